' PrintDoc is a C1PrintDocument that re-exposes a chosen set of members through Shadows
' properties. Each of them forwards to the base document: the printer name goes to
' DocumentPrinterSettings, the page settings come from PageLayout, and the header, footer,
' watermark, paper source, auto-rotate and column definitions go to the base members of the same
' name. Because the shadowing members only forward, code holding the object as a C1PrintDocument
' sees the same values. Preview opens the preview through the base PrintPreview.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System


''' <summary>
''' 定义打印文档
''' </summary>
Public Class PrintDoc
    Inherits C1.C1Preview.C1PrintDocument

    '私有变量
    Private _ProcessForm As frmPrintProcess
    Private _Text1 As String
    Private _Text2 As String
    Private _Flag As Boolean
    Private _Number As Integer

    ''' <summary>
    ''' 获取或者设置打印机名称
    ''' </summary>
    Public Shadows Property PrinterName() As String
        Get
            ' Reads the printer held in the document's printer settings rather than a field of
            ' this class, so a change made through the base document shows here too.
            Return Me.DocumentPrinterSettings.PrinterName
        End Get
        Set(ByVal value As String)
            Me.DocumentPrinterSettings.PrinterName = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否旋转远大于纸张的预览内容以更好地适应页面。
    ''' </summary>
    Public Shadows Property AutoRotate() As Boolean
        Get
            Return MyBase.AutoRotate
        End Get
        Set(ByVal value As Boolean)
            MyBase.AutoRotate = value
        End Set
    End Property


#Region "属性"
    Public Shadows ReadOnly Property PageSetting() As C1.C1Preview.C1PageSettings
        Get
            ' Returns the PageSettings held by the document's PageLayout.
            Return Me.PageLayout.PageSettings
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置整个打印的页眉样式
    ''' </summary>
    Public Shadows Property PageHeader() As C1.C1Preview.RenderObject
        Get
            Return MyBase.PageHeader
        End Get
        Set(ByVal value As C1.C1Preview.RenderObject)
            MyBase.PageHeader = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置整个打印的页脚样式
    ''' </summary>
    Public Shadows Property PageFooter() As C1.C1Preview.RenderObject
        Get
            Return MyBase.PageFooter
        End Get
        Set(ByVal value As C1.C1Preview.RenderObject)
            MyBase.PageFooter = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置整个打印的水印
    ''' </summary>
    Public Shadows Property WaterMark() As C1.C1Preview.RenderObject
        Get
            Return MyBase.WaterMark
        End Get
        Set(ByVal value As C1.C1Preview.RenderObject)
            MyBase.WaterMark = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置打印纸盒
    ''' </summary>
    Public Shadows Property PaperSource() As String
        Get
            Return MyBase.PaperSource
        End Get
        Set(ByVal value As String)
            MyBase.PaperSource = value
        End Set
    End Property

    ''' <summary>
    ''' 获取列定义集合
    ''' </summary>
    Public Shadows ReadOnly Property Columns() As C1.C1Preview.PageColumnDefCollection
        Get
            Return MyBase.Columns
        End Get
    End Property

#End Region

    ''' <summary>
    ''' 打印预览
    ''' </summary>
    Public Sub Preview()
        ' Delegates to the base PrintPreview.
        Me.PrintPreview()
    End Sub

End Class
