' Stand-in for ComponentOne C1.C1Excel (not served by any registry): the workbook, its sheet list, styles and the
' picture-shape type. The workbook lives in an NPOI workbook (NuGet NPOI 2.4.1); Load reads an .xls or .xlsx, Save writes
' it as .xlsx, whatever the file name says.
Imports System.ComponentModel
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace C1.C1Excel

    Public Class C1XLBook
        Inherits Component

        Friend Workbook As IWorkbook
        Private ReadOnly _sheets As XLSheetCollection
        Friend ReadOnly Styles As New Dictionary(Of Short, XLStyle)
        Private ReadOnly _dateStyles As New Dictionary(Of Short, ICellStyle)

        Public Sub New()
            _sheets = New XLSheetCollection(Me)
            Workbook = New XSSFWorkbook()
            Workbook.CreateSheet("Sheet1")
            _sheets.Reload()
        End Sub

        Public ReadOnly Property Sheets As XLSheetCollection
            Get
                Return _sheets
            End Get
        End Property

        ' The book's default font is font 0 of the workbook (the font of the Normal style).
        Public Property DefaultFont As Font
            Get
                Dim f = Workbook.GetFontAt(0)
                Dim st = If(f.IsBold, FontStyle.Bold, FontStyle.Regular) Or If(f.IsItalic, FontStyle.Italic, FontStyle.Regular)
                Return New Font(f.FontName, CSng(f.FontHeightInPoints), st)
            End Get
            Set(value As Font)
                If value Is Nothing Then Return
                Dim f = Workbook.GetFontAt(0)
                f.FontName = If(value.OriginalFontName, value.Name)
                f.FontHeightInPoints = value.SizeInPoints
                f.IsBold = value.Bold
                f.IsItalic = value.Italic
            End Set
        End Property

        ' Reads an .xls or .xlsx file (NPOI tells them apart) in place of the book's sheets.
        Public Sub Load(fileName As String)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Workbook = WorkbookFactory.Create(fs)
            End Using
            _sheets.Reload()
        End Sub

        Public Sub Save(fileName As String)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                Workbook.Write(fs)
            End Using
        End Sub

        ' One wrapper per workbook style, so reference comparisons (IsNot) see the same object.
        Friend Function StyleOf(cs As ICellStyle) As XLStyle
            If cs Is Nothing Then Return Nothing
            Dim s As XLStyle = Nothing
            If Not Styles.TryGetValue(cs.Index, s) Then s = New XLStyle(Me, cs)
            Return s
        End Function

        ' A copy of the given style with a date format, made once per source style.
        Friend Function DateStyleFor(cs As ICellStyle) As ICellStyle
            Dim d As ICellStyle = Nothing
            If Not _dateStyles.TryGetValue(cs.Index, d) Then
                d = Workbook.CreateCellStyle()
                d.CloneStyleFrom(cs)
                d.DataFormat = Workbook.CreateDataFormat().GetFormat("yyyy-mm-dd")
                _dateStyles(cs.Index) = d
            End If
            Return d
        End Function
    End Class

    Public Class XLSheetCollection
        Implements IEnumerable(Of XLSheet)

        Private ReadOnly _book As C1XLBook
        Private ReadOnly _list As New List(Of XLSheet)

        Friend Sub New(book As C1XLBook)
            _book = book
        End Sub

        Friend Sub Reload()
            _list.Clear()
            For i = 0 To _book.Workbook.NumberOfSheets - 1
                _list.Add(New XLSheet(_book, _book.Workbook.GetSheetAt(i)))
            Next
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As XLSheet
            Get
                Return _list(index)
            End Get
        End Property

        ' By name, ignoring case as Excel does; Nothing when no sheet has that name.
        Default Public ReadOnly Property Item(name As String) As XLSheet
            Get
                Return _list.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return _book.Workbook.ActiveSheetIndex
            End Get
            Set(value As Integer)
                For i = 0 To _list.Count - 1
                    _list(i).Sheet.IsSelected = (i = value)
                Next
                _book.Workbook.SetActiveSheet(value)
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator(Of XLSheet) Implements IEnumerable(Of XLSheet).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ' A cell style of the book (type only for the host: it wraps the workbook's own style, which Save keeps).
    Public Class XLStyle
        Friend ReadOnly Inner As ICellStyle

        Friend Sub New(book As C1XLBook, cs As ICellStyle)
            Inner = cs
            book.Styles(cs.Index) = Me
        End Sub
    End Class

    ' A picture placed on a sheet (type only: the host keeps one in a field).
    Public Class XLPictureShape
    End Class

End Namespace
