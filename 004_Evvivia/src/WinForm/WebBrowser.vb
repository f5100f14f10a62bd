' WebBrowser wraps a WinForms WebBrowser attached under the given name and exposes its address as
' text, redirecting the address's host when the configuration names one for it.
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
                Return _InnerBrowser.Url.ToString
            End Get
            Set(ByVal value As String)
                ' Throws UriFormatException unless value is an absolute URI.
                Dim url As New System.Uri(value)
                ' A server the project names is reached where Evvivia.exe.config's appSettings
                ' point its host:port (here: this machine).
                Dim served = System.Configuration.ConfigurationManager.OpenExeConfiguration(GetType(WebBrowser).Assembly.Location).AppSettings.Settings(url.Authority)
                ' The configuration is reread on each set and looked up by Authority, which is the
                ' host plus a port when the port is not the scheme's default. Any fragment is
                ' dropped, since PathAndQuery excludes it.
                If served IsNot Nothing Then url = New System.Uri(url.Scheme & "://" & served.Value & url.PathAndQuery)
                _InnerBrowser.Url = url
            End Set
        End Property

#End Region

    End Class
End Namespace
