' Turns a table and its PrintInfo into a C1PrintDocument. CreateDocument sets the paper, margins,
' paper source, printer and page columns, then builds the title, subtitle, page header, footer and
' watermark; Expand fills placeholders and Parts makes a three-cell line. It then fills a
' RenderTable with the display text of each visible column for every row. While filling, it shows
' frmPrintProcess and yields to the message loop every 20 rows, and it returns Nothing if that
' form is closed before the last row.
Option Compare Text
Imports C1.C1Preview

''' <summary>
''' 打印核心类
''' </summary>
''' <remarks></remarks>
Friend Class PrintRenderer

    Private _printInfo As PrintInfo

    Private _grid As FlexGridEx

    Private WithEvents _doc As C1PrintDocument

    Private _workTable As RenderTable

    Private _offsetX As Single, _offsetY As Single

    Private _stringFormat As Drawing.StringFormat

    Private _titleHeight As Double

    Private _subtitleHeight As Double

    Private _headerHeight As Double

    Private _footerHeight As Double

    Private _availableHeight As Double

    Private _pageNumber As Integer

    Private _graphics As System.Drawing.Graphics

    ''' <summary>
    ''' Holds the table's row count during CreateDocument and bounds the fill loop.
    ''' </summary>
    Private _pageCount As Integer

    Private _lastRow As Integer

    Private _lineDef As C1.C1Preview.LineDef

    Private _columnNames As List(Of String)

    Private _progressForm As frmPrintProcess

    ''' <summary>
    ''' Set by ProgressClosed when the progress form closes, and checked after each row is filled.
    ''' </summary>
    Private _cancelled As Boolean

    ''' <summary>
    ''' The row being filled; after a finished run it equals the row count.
    ''' </summary>
    Friend Property CurRow() As Integer

    Public ReadOnly Property WorkTable() As C1.C1Preview.RenderTable
        Get
            Return Me._workTable
        End Get
    End Property

    ''' <summary>
    ''' The papers the page setting offers: raw kind, name and size in millimetres (portrait).
    ''' </summary>
    Friend Shared ReadOnly Papers As (Kind As Integer, Name As String, Width As Double, Height As Double)() = {
        (9, "A4", 210, 297), (8, "A3", 297, 420), (11, "A5", 148, 210), (12, "B4", 257, 364), (13, "B5", 182, 257),
        (1, "Letter", 215.9, 279.4), (5, "Legal", 215.9, 355.6), (0, "自定义", 0, 0)}

    ''' <summary>
    ''' Keeps the table's PrintInfo and grid; CreateDocument reaches the table itself through
    ''' PrintInfo.Table.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        _printInfo = table.PrintInfo
        _grid = table.Grid
    End Sub

    ''' <summary>
    ''' The table laid out for printing by its PrintInfo: the page, the title and subtitle, the page
    ''' header and footer (each "left|center|right"), the watermark and the visible columns of the rows
    ''' the grid shows, in the page columns of 分栏, while frmPrintProcess shows the progress; Nothing when
    ''' its 取消 was pressed.
    ''' </summary>
    Friend Function CreateDocument() As C1PrintDocument
        Dim pi As PrintInfo = _printInfo, t As Table = pi.Table
        _doc = New C1PrintDocument With {.AutoRotate = False}
        Dim ps = _doc.PageLayout.PageSettings
        ps.Landscape = pi.LandScape
        ' Kind 0, the custom entry, is excluded, and FirstOrDefault on this tuple array gives a
        ' default tuple with Name Nothing when nothing matches: raw kind 9 gives 210 by 297 mm,
        ' while 0 or 70 falls to PaperWidth and PaperHeight.
        Dim paper = Papers.FirstOrDefault(Function(p) p.Kind = pi.PaperRawKind AndAlso p.Kind <> 0)
        ' 0.254 turns hundredths of an inch into millimetres, so 827 becomes 210.058.
        ps.Width = If(paper.Name Is Nothing, pi.PaperWidth * 0.254, paper.Width)
        ps.Height = If(paper.Name Is Nothing, pi.PaperHeight * 0.254, paper.Height)
        ps.LeftMargin = pi.LeftMargin : ps.TopMargin = pi.TopMargin : ps.RightMargin = pi.RightMargin : ps.BottomMargin = pi.BottomMargin
        _doc.PaperSource = pi.PaperSource
        If Not String.IsNullOrEmpty(pi.PrinterName) Then _doc.DocumentPrinterSettings.PrinterName = pi.PrinterName
        ' 分栏: the rows flow down as many columns side by side on each page.
        For i As Integer = 1 To If(pi.PageColumns > 1, pi.PageColumns, 0)
            ' When PageColumns is 1 or less, the loop's upper bound is 0 and no page column is
            ' added.
            _doc.Columns.Add(New PageColumnDef())
        Next

        ' titles collects the title and subtitle separately, so they can go either into the body
        ' or to the front of head.
        Dim head As New RenderArea(), titles As New List(Of RenderObject)
        If pi.PrintTitle Then
            If Not String.IsNullOrEmpty(pi.Title) Then
                Dim title As New RenderText With {.Text = Expand(pi.Title)}
                title.Style.Font = pi.TitleFont
                title.Style.TextAlignHorz = AlignHorzEnum.Center
                ' The bottom padding is the gap between the title and what follows it.
                title.Style.Padding.Bottom = pi.SpaceAfterTitle
                titles.Add(title)
            End If
            If Not String.IsNullOrEmpty(pi.SubTitle) Then titles.Add(Parts(pi.SubTitle, pi.SubtitleFont, pi.SpaceAfterSubtitle, False))
        End If
        If pi.PrintHeader AndAlso Not String.IsNullOrEmpty(pi.PageHeader) Then
            Dim header = Parts(pi.PageHeader, pi.PageHeaderFont, pi.SpaceAfterPagerHeader, False)
            If pi.PageHeaderLine Then header.Style.Borders.Bottom = New LineDef(Color.Black)
            head.Children.Add(header)
        End If
        ' The body branch puts the titles before the work table, which is added later, so they
        ' print once; the header branch inserts them at index 0, above the page header line, so
        ' they repeat on every page.
        If pi.OnlyPrintTitleOnFirstPage Then _doc.Body.Children.AddRange(titles) Else head.Children.InsertRange(0, titles)
        ' The page header is set only when it has at least one piece.
        If head.Children.Count > 0 Then _doc.PageHeader = head
        If pi.PrintFooter AndAlso Not String.IsNullOrEmpty(pi.PageFooter) Then
            Dim footer = Parts(pi.PageFooter, pi.PageFooterFont, pi.SpaceBeforePagerFooter, True)
            If pi.PageFooterLine Then footer.Style.Borders.Top = New LineDef(Color.Black)
            _doc.PageFooter = footer
        End If
        If Not String.IsNullOrEmpty(pi.WaterMark) Then
            Dim mark As New RenderText With {.Text = Expand(pi.WaterMark)}
            mark.Style.Font = pi.WaterMarkFont
            mark.Style.TextAlignHorz = AlignHorzEnum.Center
            _doc.WaterMark = mark
        End If

        _workTable = New RenderTable()
        ' Only visible columns are printed, in the order of Cols, and the names are kept to find
        ' each column again while filling.
        _columnNames = t.Cols.Cast(Of Col)().Where(Function(c) c.Visible).Select(Function(c) c.Name).ToList()
        _lineDef = New LineDef(Color.Gray)
        _workTable.Style.GridLines.All = _lineDef
        _workTable.CellStyle.Spacing.All = 0.5
        For cc As Integer = 0 To _columnNames.Count - 1
            Dim c As Col = t.Cols(_columnNames(cc))
            ' Fitted to the page: the columns share its width; else each its print width, when set.
            If Not pi.FitIntoPage AndAlso c.PrintWidth > 0 Then _workTable.Cols(cc).Width = c.PrintWidth
        Next
        ' Data is written from table row 1 on (CurRow + 1), leaving row 0 above it.
        t.CreateReportHeader(_workTable, True)
        ' Row group (0, 1) is the first row only, so just that row is repeated on each page.
        If pi.RepeatFixedRows Then _workTable.RowGroups(0, 1).Header = TableHeaderEnum.All
        _doc.Body.Children.Add(_workTable)

        _cancelled = False
        _progressForm = New frmPrintProcess()
        AddHandler _progressForm.FormClosed, AddressOf ProgressClosed
        _progressForm.Show()
        ' Every row of the table is filled; nothing here skips any row.
        _pageCount = t.Rows.Count
        CurRow = 0
        While CurRow < _pageCount
            For cc As Integer = 0 To _columnNames.Count - 1
                ' Each cell gets the table's text for that row and column, and Convert.ToString
                ' turns Nothing or DBNull into "".
                _workTable.Cells(CurRow + 1, cc).Text = Convert.ToString(t(CurRow, t.Cols(_columnNames(cc)).Index, True))
            Next
            ' At rows 0, 20, 40 and so on, the message is updated and DoEvents lets the form
            ' repaint and be closed; at row 40 of 100, it shows 第 41 行，共 100 行.
            If CurRow Mod 20 = 0 Then
                _progressForm.Message = String.Format("正在处理第 {0} 行，共 {1} 行", CurRow + 1, _pageCount)
                Application.DoEvents()
            End If
            ' The flag changes only during DoEvents, so a close takes effect within 20 rows, and
            ' the partly filled document is dropped.
            If _cancelled Then Return Nothing
            CurRow += 1
        End While
        ' The handler is removed before Close, so closing the form here does not mark the run as
        ' cancelled.
        RemoveHandler _progressForm.FormClosed, AddressOf ProgressClosed
        _progressForm.Close()
        Return _doc
    End Function

    Private Sub ProgressClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        _cancelled = True
    End Sub

    ''' <summary>[TableCaption] and [Date] of a text replaced; [PageNo] and [PageCount] are left for each page.</summary>
    Private Function Expand(ByVal text As String) As String
        Dim t As Table = _printInfo.Table
        ' String.Replace compares ordinally whatever Option Compare says, so only the exact
        ' bracketed spellings are replaced; [Date] uses today's short date in the current culture.
        Return text.Replace("[TableCaption]", If(String.IsNullOrEmpty(t.DataTable.Caption), t._name, t.DataTable.Caption)).Replace("[Date]", Today.ToShortDateString())
    End Function

    ''' <summary>A line of three parts, "left|center|right", with the space below (or above) it in millimetres.</summary>
    Private Function Parts(ByVal text As String, ByVal font As Font, ByVal space As Double, ByVal above As Boolean) As RenderTable
        Dim line As New RenderTable()
        ' Appending "||" guarantees at least three parts: "A" becomes "A||", giving "A", "" and
        ' "", and extra parts past the third are ignored.
        Dim p() As String = (Expand(text) & "||").Split("|"c)
        For i As Integer = 0 To 2
            line.Cells(0, i).Text = p(i)
            ' Cell i gets the alignment whose enum value is i, so the three cells take values 0, 1
            ' and 2.
            line.Cols(i).Style.TextAlignHorz = CType(i, AlignHorzEnum)
        Next
        line.Style.Font = font
        ' The footer passes True, so its gap is above the cells; headers and subtitles pass False
        ' and get it below.
        If above Then line.CellStyle.Spacing.Top = space Else line.CellStyle.Spacing.Bottom = space
        Return line
    End Function

End Class
