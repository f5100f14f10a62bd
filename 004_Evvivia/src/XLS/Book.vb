Option Compare Text
Namespace XLS
''' <summary>
''' Wraps a C1XLBook together with the state used while filling a template: current table, rows,
''' groups, region indexes and page breaks.
''' </summary>
Public Class Book
    Private Book As C1.C1Excel.C1XLBook
    Private DefaultSheet As Integer
    Private InnerMarks As Dictionary(Of String, Object)
    Private RemoveW As Boolean
    Private CurrentFolder As String
    Private Method As String
    Private CurrentTable As DataTable
    Private CurrentR As Integer
    Private CurrentC As Integer
    Private CurrentRegion As String
    Private CurrentRows As List(Of System.Data.DataRow)
    Private CurrentGroups As Dictionary(Of String, List(Of System.Data.DataRow))
    Private CurrentOutTagHG As GroupRegionCollection
    Private CurrentOutTagFG As GroupRegionCollection
    Private DetailRIndex As Dictionary(Of String, Integer)
    Private DetailCIndex As Dictionary(Of String, Integer)
    Private HeaderRIndex As Dictionary(Of String, Integer)
    Private GroupRGN As Dictionary(Of String, String)
    Private GroupCGN As Dictionary(Of String, String)
    Private HeaderCIndex As Dictionary(Of String, Integer)
    Private FooterCIndex As Dictionary(Of String, Integer)
    Private PageBreaks As List(Of Integer)
    Private _ReportText As RichTextBox
    Private StartChange As Boolean

#Region "公开属性"
    ''' <summary>
    ''' This is the inverse of KeepMerge and always works on the first sheet. Setting True turns
    ''' KeepMerge off on Sheets(0), whatever DefaultSheet is.
    ''' </summary>
    Public Property MergeFree() As Boolean
        Get
            Return Not Me.Book.Sheets(0).KeepMerge
        End Get
        Set(ByVal value As Boolean)
            Me.Book.Sheets(0).KeepMerge = Not value
        End Set
    End Property

    Public Property DefaultFont() As Font
        Get
            Return Me.Book.DefaultFont
        End Get
        Set(ByVal value As Font)
            Me.Book.DefaultFont = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the sheet at DefaultSheet, which need not be the selected sheet.
    ''' </summary>
    Public ReadOnly Property CurrentSheetName() As String
        Get
            Return Me.Book.Sheets(DefaultSheet).Name

        End Get
    End Property

    Public ReadOnly Property Sheets() As SheetCollection
    Public ReadOnly Property TempLate() As String

    Public Property KeepFormulas As Boolean


#End Region

    ''' <summary>
    ''' Hands out the inner dictionary itself, so callers who change it change the book's marks.
    ''' </summary>
    Public ReadOnly Property Marks() As Dictionary(Of String, Object)
        Get
            Return InnerMarks
        End Get
    End Property

#Region "Helper类"
    Friend Class GroupRegion
        Friend TableNmae As String
        Friend ColumnName As String
        Friend _startRow As Integer
        Friend _endRow As Integer
        Friend DataRows As List(Of System.Data.DataRow)
        Friend BreakPage As Boolean
        Friend RepeatGroupHeaderPage As Boolean
    End Class

    ''' <summary>
    ''' A list of group regions, with extra lists named for new header, new footer and repeated
    ''' header groups.
    ''' </summary>
    Friend Class GroupRegionCollection
        Inherits List(Of GroupRegion)
        Friend NewHeaderGroups As List(Of GroupRegion)
        Friend NewFooterGroups As List(Of GroupRegion)
        Friend RepeatHeaderGroups As List(Of GroupRegion)
        Friend BreakPage As Boolean
    End Class
#End Region

End Class
End Namespace
