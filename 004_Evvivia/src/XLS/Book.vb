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

    ''' <summary>
    ''' A new workbook with one empty sheet.
    ''' </summary>
    Public Sub New()
        Book = New C1.C1Excel.C1XLBook()
        _Sheets = New SheetCollection(Book.Sheets)
        InnerMarks = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    End Sub

    ''' <summary>
    ''' The workbook of a file (.xls or .xlsx), e.g. a report template for Build.
    ''' </summary>
    Public Sub New(ByVal template As String)
        Me.New()
        Book.Load(template)
        _TempLate = template
    End Sub

    Public Sub Save(ByVal fileName As String)
        Book.Save(fileName)
    End Sub

    ''' <summary>Raised after each detail row is filled, with its data row.</summary>
    Public Event BuildDetail(ByVal sender As Object, ByVal e As DetailEventArgs)
    ''' <summary>Raised after each group header is filled, with the first data row of the group.</summary>
    Public Event BuildGroupHeader(ByVal sender As Object, ByVal e As GroupHeaderEventArgs)
    ''' <summary>Raised after the last detail row of each group, with the group's rows and the table's so far.</summary>
    Public Event BuildGroupFooter(ByVal sender As Object, ByVal e As GroupFooterEventArgs)
    ''' <summary>Raised before a sheet (a page of the report) is filled.</summary>
    Public Event BuildPageHeader(ByVal sender As Object, ByVal e As PageHeaderEventArgs)
    ''' <summary>Raised after a sheet is filled, with its rows and the report's so far.</summary>
    Public Event BuildPageFooter(ByVal sender As Object, ByVal e As PageFooterEventArgs)
    ' The data rows of the sheet being filled and of the report so far.
    Private _pageRows, _totalRows As List(Of Evvivia.DataRow)

    ''' <summary>
    ''' Fills the book as a report template. A row whose first cell is &lt;表名&gt; is the detail
    ''' region of that table: it is repeated for each row the table shows, its [列名] fields filled
    ''' from the row. A row above it whose first cell is &lt;表名,列名&gt; is a group header: it is
    ''' repeated before each run of rows with the same value in that column, filled from the run's
    ''' first row. [%名称%] anywhere is replaced by Marks(名称). Each step is raised as its event and as
    ''' the project's (BeforeBuild, BuildPageHeader, BuildGroupHeader, BuildDetail, BuildGroupFooter,
    ''' BuildPageFooter, AfterBuild), a sheet being a page.
    ''' </summary>
    Public Sub Build()
        ProjectCode.RaiseProjectEvent("BeforeBuild", New BuildEventArgs(Me))
        _totalRows = New List(Of Evvivia.DataRow)
        For s As Integer = 0 To Book.Sheets.Count - 1
            DefaultSheet = s
            _pageRows = New List(Of Evvivia.DataRow)
            Dim header As New PageHeaderEventArgs(Me)
            RaiseEvent BuildPageHeader(Me, header)
            ProjectCode.RaiseProjectEvent("BuildPageHeader", header)
            Dim sheet As C1.C1Excel.XLSheet = Book.Sheets(s)
            DetailRIndex = New Dictionary(Of String, Integer)
            GroupRGN = New Dictionary(Of String, String)
            HeaderRIndex = New Dictionary(Of String, Integer)
            For r As Integer = 0 To sheet.Rows.Count - 1
                Dim mark As String = TryCast(sheet(r, 0).Value, String)
                If mark Is Nothing OrElse Not mark.StartsWith("<") OrElse Not mark.EndsWith(">") Then Continue For
                Dim parts() As String = mark.Trim("<"c, ">"c).Split(","c)
                If parts.Length > 1 Then
                    GroupRGN(parts(0)) = parts(1)
                    HeaderRIndex(parts(0)) = r
                Else
                    DetailRIndex(parts(0)) = r
                End If
                sheet(r, 0).Value = Nothing
            Next
            ' The regions lowest in the sheet first, so the rows of those above stay where they are.
            For Each region As KeyValuePair(Of String, Integer) In DetailRIndex.OrderByDescending(Function(d) d.Value)
                BuildRegion(sheet, region.Key, region.Value)
            Next
            Dim cols As Integer = sheet.Columns.Count
            For r As Integer = 0 To sheet.Rows.Count - 1
                For c As Integer = 0 To cols - 1
                    Dim text As String = TryCast(sheet(r, c).Value, String)
                    If text Is Nothing OrElse Not text.Contains("[%") Then Continue For
                    For Each m As KeyValuePair(Of String, Object) In InnerMarks
                        text = text.Replace("[%" & m.Key & "%]", Convert.ToString(m.Value))
                    Next
                    sheet(r, c).Value = text
                Next
            Next
            Dim footer As New PageFooterEventArgs(Me, _pageRows, _totalRows)
            RaiseEvent BuildPageFooter(Me, footer)
            ProjectCode.RaiseProjectEvent("BuildPageFooter", footer)
        Next
        ProjectCode.RaiseProjectEvent("AfterBuild", New BuildEventArgs(Me))
    End Sub

    ''' <summary>
    ''' The detail row of the table (and its group header, the row just above it) made into one row
    ''' for each row the table shows, and a header before each group; rows are inserted below.
    ''' </summary>
    Private Sub BuildRegion(ByVal sheet As C1.C1Excel.XLSheet, ByVal region As String, ByVal detail As Integer)
        Dim t As Table = GlobalProperties.Tables(region)
        CurrentRegion = region
        CurrentTable = t.DataTable
        CurrentRows = t.Rows.Cast(Of Evvivia.Row)().Where(Function(x) Not x.IsGroup).Select(Function(x) x.BaseDataRow).ToList()
        Dim groupCol As String = Nothing, start As Integer = detail
        If GroupRGN.TryGetValue(region, groupCol) Then start = HeaderRIndex(region)
        Dim cols As Integer = sheet.Columns.Count
        Dim detailCells = Take(sheet, detail, cols), headerCells = If(groupCol Is Nothing, Nothing, Take(sheet, start, cols))
        Dim made As New List(Of KeyValuePair(Of System.Data.DataRow, Boolean))
        Dim last As Object = Nothing
        For Each dr As System.Data.DataRow In CurrentRows
            If groupCol IsNot Nothing AndAlso (made.Count = 0 OrElse Not Object.Equals(dr(groupCol), last)) Then
                made.Add(New KeyValuePair(Of System.Data.DataRow, Boolean)(dr, True))
                last = dr(groupCol)
            End If
            made.Add(New KeyValuePair(Of System.Data.DataRow, Boolean)(dr, False))
        Next
        For i As Integer = detail - start + 1 To made.Count - 1
            sheet.Rows.Insert(detail + 1)
        Next
        CurrentR = start
        Dim groupRows As New List(Of Evvivia.DataRow), tableRows As New List(Of Evvivia.DataRow)
        For i As Integer = 0 To made.Count - 1
            Dim m As KeyValuePair(Of System.Data.DataRow, Boolean) = made(i)
            Put(sheet, CurrentR, If(m.Value, headerCells, detailCells), m.Key)
            Dim row As New Evvivia.DataRow(m.Key)
            If m.Value Then
                Dim e As New GroupHeaderEventArgs(Me, region, groupCol, row, False)
                RaiseEvent BuildGroupHeader(Me, e)
                ProjectCode.RaiseProjectEvent("BuildGroupHeader", e)
            Else
                Dim e As New DetailEventArgs(Me, row, region)
                RaiseEvent BuildDetail(Me, e)
                ProjectCode.RaiseProjectEvent("BuildDetail", e)
                For Each list As List(Of Evvivia.DataRow) In {groupRows, tableRows, _pageRows, _totalRows}
                    list.Add(row)
                Next
            End If
            If groupCol IsNot Nothing AndAlso Not m.Value AndAlso (i = made.Count - 1 OrElse made(i + 1).Value) Then
                Dim e As New GroupFooterEventArgs(Me, region, groupCol, groupRows, tableRows)
                RaiseEvent BuildGroupFooter(Me, e)
                ProjectCode.RaiseProjectEvent("BuildGroupFooter", e)
                groupRows = New List(Of Evvivia.DataRow)
            End If
            CurrentR += 1
        Next
        For r As Integer = CurrentR To detail
            For c As Integer = 0 To cols - 1
                sheet(r, c).Value = Nothing
            Next
        Next
    End Sub

    Private Shared Function Take(ByVal sheet As C1.C1Excel.XLSheet, ByVal r As Integer, ByVal cols As Integer) As List(Of KeyValuePair(Of Object, C1.C1Excel.XLStyle))
        Return Enumerable.Range(0, cols).Select(Function(c) New KeyValuePair(Of Object, C1.C1Excel.XLStyle)(sheet(r, c).Value, sheet(r, c).Style)).ToList()
    End Function

    ''' <summary>
    ''' The template cells put in row r, their [列名] fields filled from the data row: a cell that is
    ''' one field alone takes the value as it is (a number stays a number), else the text is replaced.
    ''' </summary>
    Private Shared Sub Put(ByVal sheet As C1.C1Excel.XLSheet, ByVal r As Integer, ByVal cells As List(Of KeyValuePair(Of Object, C1.C1Excel.XLStyle)), ByVal dr As System.Data.DataRow)
        For c As Integer = 0 To cells.Count - 1
            Dim v As Object = cells(c).Key
            Dim text As String = TryCast(v, String)
            If text IsNot Nothing Then
                Dim one = System.Text.RegularExpressions.Regex.Match(text, "^\[([^\[\]%]+)\]$")
                If one.Success AndAlso dr.Table.Columns.Contains(one.Groups(1).Value) Then
                    v = If(dr(one.Groups(1).Value) Is DBNull.Value, Nothing, dr(one.Groups(1).Value))
                Else
                    v = System.Text.RegularExpressions.Regex.Replace(text, "\[([^\[\]%]+)\]",
                        Function(m) If(dr.Table.Columns.Contains(m.Groups(1).Value), Convert.ToString(dr(m.Groups(1).Value)), m.Value))
                End If
            End If
            If cells(c).Value IsNot Nothing Then sheet(r, c).Style = cells(c).Value
            sheet(r, c).Value = v
        Next
    End Sub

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
