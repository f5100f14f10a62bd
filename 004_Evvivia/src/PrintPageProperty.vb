Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Printing

''' <summary>
''' 打印页面属性
''' </summary>
Public Class PrintPageProperty
    ''' <summary>
    ''' 打印机名称
    ''' </summary>
    Public Property PrinterName() As String

    ''' <summary>
    ''' 纸张种类
    ''' </summary>
    <DefaultValue(PaperKind.A4)> _
    Public Property PaperKind() As System.Drawing.Printing.PaperKind
        Get
            Return _PaperKind
        End Get
        Set(ByVal value As System.Drawing.Printing.PaperKind)
            _PaperKind = value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue only guides the designer's reset and serialisation. It does not set this field,
    ''' so the field is initialised to A4 to match it. The same applies to PaperSourceKind
    ''' and to the margins, which start at 25.4.
    ''' </summary>
    Private _PaperKind As System.Drawing.Printing.PaperKind = System.Drawing.Printing.PaperKind.A4

    ''' <summary>
    '''  纸张来源
    ''' </summary>
    <DefaultValue(PaperSourceKind.FormSource)> _
    Public Property PaperSourceKind() As PaperSourceKind
        Get
            Return _PaperSourceKind
        End Get
        Set(ByVal value As PaperSourceKind)
            _PaperSourceKind = value
        End Set
    End Property
    Private _PaperSourceKind As PaperSourceKind = System.Drawing.Printing.PaperSourceKind.FormSource

    ''' <summary>
    ''' 是否横向打印
    ''' </summary>
    <DefaultValue(False)> _
    Public Property Landscape() As Boolean

    ''' <summary>
    ''' 宽度
    ''' </summary>
    Public Property Width() As Double

    ''' <summary>
    ''' 高度
    ''' </summary>
    Public Property Height() As Double

    ''' <summary>
    ''' 左边距
    ''' </summary>
    <DefaultValue(25.4)> _
    Public Property LeftMargin() As Double = 25.4

    ''' <summary>
    ''' 右边距
    ''' </summary>
    <DefaultValue(25.4)> _
      Public Property RightMargin() As Double = 25.4

    ''' <summary>
    ''' 上边距
    ''' </summary>
    <DefaultValue(25.4)> _
    Public Property TopMargin() As Double = 25.4
    ''' <summary>
    ''' 下边距
    ''' </summary>
    <DefaultValue(25.4)> _
    Public Property BottomMargin() As Double = 25.4

    Private _printerSettings As PrinterSettings

    ''' <summary>
    ''' The settings as name=value pairs split by "|", as a form keeps them (its PageSetting).
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Join("|", TypeDescriptor.GetProperties(Me).Cast(Of PropertyDescriptor)().Select(Function(p) p.Name & "=" & p.Converter.ConvertToInvariantString(p.GetValue(Me))))
    End Function

    ''' <summary>
    ''' The page of the settings ToString gave; A4 with margins of 25.4 mm for the others.
    ''' </summary>
    Friend Shared Function Parse(ByVal text As String) As PrintPageProperty
        Dim page As New PrintPageProperty With {.PaperKind = PaperKind.A4, .PaperSourceKind = PaperSourceKind.FormSource, .LeftMargin = 25.4, .RightMargin = 25.4, .TopMargin = 25.4, .BottomMargin = 25.4}
        For Each pair As String In text.Split("|"c).Where(Function(x) x.Contains("="))
            Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(page)(pair.Substring(0, pair.IndexOf("="c)))
            p.SetValue(page, p.Converter.ConvertFromInvariantString(pair.Substring(pair.IndexOf("="c) + 1)))
        Next
        Return page
    End Function

End Class
