Imports System
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Design
Imports System.Drawing

Namespace WinForm
    Public Class WebBrowser
        Inherits Control

#Region "私有变量"
        Private _InnerBrowser As System.Windows.Forms.WebBrowser
#End Region


        Friend Sub New(ByVal name As String)
            _InnerBrowser = New System.Windows.Forms.WebBrowser()
            Attach(name, _InnerBrowser)
        End Sub

#Region "URL属性"
        Public Property Address() As String
            Get
                ' Url is Nothing until an address is set, and this read throws until then.
                Return _InnerBrowser.Url.ToString
            End Get
            Set(ByVal value As String)
                ' The value must be an absolute URI; System.Uri throws UriFormatException for
                ' relative text.
                _InnerBrowser.Url = New System.Uri(value)
            End Set
        End Property

#End Region

    End Class
End Namespace
