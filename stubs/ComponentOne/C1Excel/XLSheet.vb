' Stand-in for ComponentOne C1.C1Excel (not served by any registry): a sheet with its rows, columns, cells and print
' settings, each reading and writing the NPOI sheet of the book. Sizes are in twips as in C1Excel (a column width
' is converted at 105 twips, i.e. 7 pixels, per character of the default font).
Imports System.Text.RegularExpressions
Imports NPOI.SS.UserModel

Namespace C1.C1Excel

    Public Class XLSheet
        Friend Const TwipsPerChar As Integer = 105
        Friend ReadOnly Book As C1XLBook
        Friend ReadOnly Sheet As ISheet
        Friend MaxCol As Integer = -1
        Private ReadOnly _rows As XLRowCollection
        Private ReadOnly _cols As XLColumnCollection
        Private ReadOnly _print As XLPrintSettings

        Friend Sub New(book As C1XLBook, sheet As ISheet)
            Me.Book = book
            Me.Sheet = sheet
            _rows = New XLRowCollection(Me)
            _cols = New XLColumnCollection(Me)
            _print = New XLPrintSettings(Me)
        End Sub

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(value As String)
                Book.Workbook.SetSheetName(Index, value)
            End Set
        End Property

        Private ReadOnly Property Index As Integer
            Get
                Return Book.Workbook.GetSheetIndex(Sheet)
            End Get
        End Property

        Public Property DefaultColumnWidth As Integer
            Get
                Return Sheet.DefaultColumnWidth * TwipsPerChar
            End Get
            Set(value As Integer)
                Sheet.DefaultColumnWidth = Math.Max(1, value \ TwipsPerChar)
            End Set
        End Property

        Public Property DefaultRowHeight As Integer
            Get
                Return Sheet.DefaultRowHeight
            End Get
            Set(value As Integer)
                Sheet.DefaultRowHeight = CShort(value)
            End Set
        End Property

        ' Kept with the sheet while the book is open (NPOI 2.4.1 offers no grid colour for both file formats).
        Public Property GridColor As Color = Color.Empty

        Public Property ShowGridLines As Boolean
            Get
                Return Sheet.DisplayGridlines
            End Get
            Set(value As Boolean)
                Sheet.DisplayGridlines = value
            End Set
        End Property

        Public Property ShowHeaders As Boolean
            Get
                Return Sheet.DisplayRowColHeadings
            End Get
            Set(value As Boolean)
                Sheet.DisplayRowColHeadings = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Not Book.Workbook.IsSheetHidden(Index)
            End Get
            Set(value As Boolean)
                Book.Workbook.SetSheetHidden(Index, If(value, SheetState.Visible, SheetState.Hidden))
            End Set
        End Property

        ' Sheet protection without a password.
        Public Property Locked As Boolean
            Get
                Return Sheet.Protect
            End Get
            Set(value As Boolean)
                Sheet.ProtectSheet(If(value, "", Nothing))
            End Set
        End Property

        ' Whether merged ranges of a template are kept when rows are filled (read by the host's own merge code).
        Public Property KeepMerge As Boolean = True

        Public ReadOnly Property PrintSettings As XLPrintSettings
            Get
                Return _print
            End Get
        End Property

        Public ReadOnly Property Rows As XLRowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Columns As XLColumnCollection
            Get
                Return _cols
            End Get
        End Property

        ''' <summary>
        ''' Reading an item here adds no row or cell to the sheet (only MaxCol grows, so
        ''' Columns.Count follows while Rows.Count does not), unlike C1Excel, whose indexer creates
        ''' the cell when it is missing; here a row and cell appear only once a value, formula,
        ''' style or hyperlink is written through XLCell.
        ''' </summary>
        Default Public ReadOnly Property Item(row As Integer, col As Integer) As XLCell
            Get
                If col > MaxCol Then MaxCol = col
                Return New XLCell(Me, row, col)
            End Get
        End Property

        Friend Function GetRow(r As Integer, create As Boolean) As IRow
            Dim row = Sheet.GetRow(r)
            If row Is Nothing AndAlso create Then row = Sheet.CreateRow(r)
            Return row
        End Function

        Friend Function GetCell(r As Integer, c As Integer, create As Boolean) As ICell
            Dim row = GetRow(r, create)
            If row Is Nothing Then Return Nothing
            Dim cell = row.GetCell(c)
            If cell Is Nothing AndAlso create Then cell = row.CreateCell(c)
            Return cell
        End Function

        Friend Function StyleOrDefault(s As XLStyle) As ICellStyle
            Return If(s Is Nothing, Book.Workbook.GetCellStyleAt(0), s.Inner)
        End Function

        ' The frozen rows (True) or columns (False) of the sheet's freeze pane; 0 without one.
        Friend Function Frozen(rows As Boolean) As Integer
            Dim p = Sheet.PaneInformation
            If p Is Nothing OrElse Not p.IsFreezePane() Then Return 0
            Return If(rows, p.HorizontalSplitPosition, p.VerticalSplitPosition)
        End Function
    End Class

    Public Class XLRowCollection
        Private ReadOnly _sheet As XLSheet

        Friend Sub New(sheet As XLSheet)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As XLRow
            Get
                Return New XLRow(_sheet, index)
            End Get
        End Property

        ' Moves the rows from index on one row down, leaving an empty row at index.
        Public Sub Insert(index As Integer)
            Dim sh = _sheet.Sheet
            If sh.PhysicalNumberOfRows > 0 AndAlso index <= sh.LastRowNum Then sh.ShiftRows(index, sh.LastRowNum, 1, True, False)
        End Sub

        ' Rows up to the last one that exists in the sheet.
        Public ReadOnly Property Count As Integer
            Get
                Return If(_sheet.Sheet.PhysicalNumberOfRows = 0, 0, _sheet.Sheet.LastRowNum + 1)
            End Get
        End Property

        Public Property Frozen As Integer
            Get
                Return _sheet.Frozen(True)
            End Get
            Set(value As Integer)
                _sheet.Sheet.CreateFreezePane(_sheet.Frozen(False), value)
            End Set
        End Property
    End Class

    Public Class XLColumnCollection
        Private ReadOnly _sheet As XLSheet

        Friend Sub New(sheet As XLSheet)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As XLColumn
            Get
                If index > _sheet.MaxCol Then _sheet.MaxCol = index
                Return New XLColumn(_sheet, index)
            End Get
        End Property

        ' Columns up to the last cell of any row, or the last column addressed through this book.
        Public ReadOnly Property Count As Integer
            Get
                Dim n = _sheet.MaxCol + 1
                Dim e = _sheet.Sheet.GetRowEnumerator()
                While e.MoveNext()
                    n = Math.Max(n, CInt(DirectCast(e.Current, IRow).LastCellNum))
                End While
                Return n
            End Get
        End Property

        Public Property Frozen As Integer
            Get
                Return _sheet.Frozen(False)
            End Get
            Set(value As Integer)
                _sheet.Sheet.CreateFreezePane(value, _sheet.Frozen(True))
            End Set
        End Property
    End Class

    Public Class XLRow
        Private ReadOnly _sheet As XLSheet
        Private ReadOnly _index As Integer

        Friend Sub New(sheet As XLSheet, index As Integer)
            _sheet = sheet
            _index = index
        End Sub

        ' Twips; -1 returns the row to the sheet's default height.
        Public Property Height As Integer
            Get
                Dim r = _sheet.GetRow(_index, False)
                Return If(r Is Nothing, _sheet.Sheet.DefaultRowHeight, r.Height)
            End Get
            Set(value As Integer)
                _sheet.GetRow(_index, True).Height = CShort(If(value < 0, -1, value))
            End Set
        End Property

        Public Property PageBreak As Boolean
            Get
                Return _sheet.Sheet.IsRowBroken(_index)
            End Get
            Set(value As Boolean)
                If value Then _sheet.Sheet.SetRowBreak(_index) Else _sheet.Sheet.RemoveRowBreak(_index)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Dim r = _sheet.GetRow(_index, False)
                Return r Is Nothing OrElse Not r.ZeroHeight
            End Get
            Set(value As Boolean)
                _sheet.GetRow(_index, True).ZeroHeight = Not value
            End Set
        End Property

        Public Property Style As XLStyle
            Get
                Dim r = _sheet.GetRow(_index, False)
                Return If(r Is Nothing, Nothing, _sheet.Book.StyleOf(r.RowStyle))
            End Get
            Set(value As XLStyle)
                _sheet.GetRow(_index, True).RowStyle = _sheet.StyleOrDefault(value)
            End Set
        End Property
    End Class

    Public Class XLColumn
        Private ReadOnly _sheet As XLSheet
        Private ReadOnly _index As Integer

        Friend Sub New(sheet As XLSheet, index As Integer)
            _sheet = sheet
            _index = index
        End Sub

        ' Twips; -1 returns the column to the sheet's default width.
        Public Property Width As Integer
            Get
                Return _sheet.Sheet.GetColumnWidth(_index) * XLSheet.TwipsPerChar \ 256
            End Get
            Set(value As Integer)
                Dim w = If(value < 0, _sheet.Sheet.DefaultColumnWidth * 256, value * 256 \ XLSheet.TwipsPerChar)
                _sheet.Sheet.SetColumnWidth(_index, Math.Min(255 * 256, Math.Max(0, w)))
            End Set
        End Property

        Public Property PageBreak As Boolean
            Get
                Return _sheet.Sheet.IsColumnBroken(_index)
            End Get
            Set(value As Boolean)
                If value Then _sheet.Sheet.SetColumnBreak(_index) Else _sheet.Sheet.RemoveColumnBreak(_index)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Not _sheet.Sheet.IsColumnHidden(_index)
            End Get
            Set(value As Boolean)
                _sheet.Sheet.SetColumnHidden(_index, Not value)
            End Set
        End Property

        Public Property Style As XLStyle
            Get
                Return _sheet.Book.StyleOf(_sheet.Sheet.GetColumnStyle(_index))
            End Get
            Set(value As XLStyle)
                _sheet.Sheet.SetDefaultColumnStyle(_index, _sheet.StyleOrDefault(value))
            End Set
        End Property
    End Class

    ' One cell; reading never creates it, writing does.
    Public Class XLCell
        Private ReadOnly _sheet As XLSheet
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Friend Sub New(sheet As XLSheet, row As Integer, col As Integer)
            _sheet = sheet
            _row = row
            _col = col
        End Sub

        Private Function Cell(create As Boolean) As ICell
            Return _sheet.GetCell(_row, _col, create)
        End Function

        ' Double, String, Boolean, DateTime (date-formatted numbers) or Nothing; a formula gives its last result.
        Public Property Value As Object
            Get
                Dim c = Cell(False)
                If c Is Nothing Then Return Nothing
                Dim t = c.CellType
                If t = CellType.Formula Then t = c.CachedFormulaResultType
                Select Case t
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                        Return c.NumericCellValue
                    Case CellType.String
                        Return c.StringCellValue
                    Case CellType.Boolean
                        Return c.BooleanCellValue
                    Case Else
                        Return Nothing
                End Select
            End Get
            Set(value As Object)
                Dim c = Cell(True)
                If c.CellType = CellType.Formula Then c.SetCellType(CellType.Blank)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    c.SetCellType(CellType.Blank)
                ElseIf TypeOf value Is Boolean Then
                    c.SetCellValue(CBool(value))
                ElseIf TypeOf value Is DateTime Then
                    c.SetCellValue(CDate(value))
                    If Not DateUtil.IsCellDateFormatted(c) Then c.CellStyle = _sheet.Book.DateStyleFor(c.CellStyle)
                ElseIf Type.GetTypeCode(value.GetType()) >= TypeCode.SByte AndAlso Type.GetTypeCode(value.GetType()) <= TypeCode.Decimal Then
                    c.SetCellValue(CDbl(value))
                Else
                    c.SetCellValue(value.ToString())
                End If
            End Set
        End Property

        ' The value as Excel shows it, with the cell's number format.
        Public ReadOnly Property Text As String
            Get
                Dim c = Cell(False)
                If c Is Nothing Then Return ""
                Try
                    Return New DataFormatter().FormatCellValue(c, _sheet.Book.Workbook.GetCreationHelper().CreateFormulaEvaluator())
                Catch ex As Exception
                    Return If(Value Is Nothing, "", Value.ToString())
                End Try
            End Get
        End Property

        Public Property Hyperlink As String
            Get
                Dim c = Cell(False)
                If c Is Nothing OrElse c.Hyperlink Is Nothing Then Return Nothing
                Return c.Hyperlink.Address
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    Dim c = Cell(False)
                    If c IsNot Nothing AndAlso c.Hyperlink IsNot Nothing Then c.RemoveHyperlink()
                    Return
                End If
                Dim kind = If(value.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase), HyperlinkType.Email,
                              If(value.Contains("://"), HyperlinkType.Url, HyperlinkType.File))
                Dim link = _sheet.Book.Workbook.GetCreationHelper().CreateHyperlink(kind)
                link.Address = value
                Cell(True).Hyperlink = link
            End Set
        End Property

        ' Without the leading "=" (one is accepted when setting); empty when the cell has no formula.
        Public Property Formula As String
            Get
                Dim c = Cell(False)
                Return If(c IsNot Nothing AndAlso c.CellType = CellType.Formula, c.CellFormula, "")
            End Get
            Set(value As String)
                Dim c = Cell(True)
                If String.IsNullOrEmpty(value) Then
                    If c.CellType = CellType.Formula Then c.SetCellType(CellType.Blank)
                Else
                    c.SetCellFormula(value.TrimStart("="c))
                End If
            End Set
        End Property

        ' Nothing while the cell has the book's default style.
        Public Property Style As XLStyle
            Get
                Dim c = Cell(False)
                If c Is Nothing OrElse c.CellStyle.Index = 0 Then Return Nothing
                Return _sheet.Book.StyleOf(c.CellStyle)
            End Get
            Set(value As XLStyle)
                Cell(True).CellStyle = _sheet.StyleOrDefault(value)
            End Set
        End Property
    End Class

    ' Page setup of a sheet; margins in inches as in Excel.
    Public Class XLPrintSettings
        Private ReadOnly _s As XLSheet

        Friend Sub New(sheet As XLSheet)
            _s = sheet
        End Sub

        Private ReadOnly Property Setup As IPrintSetup
            Get
                Return _s.Sheet.PrintSetup
            End Get
        End Property

        Public Property AutoScale As Boolean
            Get
                Return _s.Sheet.FitToPage
            End Get
            Set(value As Boolean)
                _s.Sheet.FitToPage = value
            End Set
        End Property

        Public Property BlackAndWhite As Boolean
            Get
                Return Setup.NoColor
            End Get
            Set(value As Boolean)
                Setup.NoColor = value
            End Set
        End Property

        Public Property CenterHorizontal As Boolean
            Get
                Return _s.Sheet.HorizontallyCenter
            End Get
            Set(value As Boolean)
                _s.Sheet.HorizontallyCenter = value
            End Set
        End Property

        Public Property CenterVertical As Boolean
            Get
                Return _s.Sheet.VerticallyCenter
            End Get
            Set(value As Boolean)
                _s.Sheet.VerticallyCenter = value
            End Set
        End Property

        Public Property Landscape As Boolean
            Get
                Return Setup.Landscape
            End Get
            Set(value As Boolean)
                Setup.Landscape = value
            End Set
        End Property

        Public Property PrintGridlines As Boolean
            Get
                Return _s.Sheet.IsPrintGridlines
            End Get
            Set(value As Boolean)
                _s.Sheet.IsPrintGridlines = value
            End Set
        End Property

        ' Row and column headings on paper: kept while the book is open (NPOI 2.4.1 has no common setter).
        Public Property PrintHeaders As Boolean

        ' Pages over, then down.
        Public Property PrintPagesInRows As Boolean
            Get
                Return Setup.LeftToRight
            End Get
            Set(value As Boolean)
                Setup.LeftToRight = value
            End Set
        End Property

        Public Property FitPagesAcross As Integer
            Get
                Return Setup.FitWidth
            End Get
            Set(value As Integer)
                Setup.FitWidth = CShort(value)
            End Set
        End Property

        Public Property FitPagesDown As Integer
            Get
                Return Setup.FitHeight
            End Get
            Set(value As Integer)
                Setup.FitHeight = CShort(value)
            End Set
        End Property

        ' Percent.
        Public Property ScalingFactor As Integer
            Get
                Return Setup.Scale
            End Get
            Set(value As Integer)
                Setup.Scale = CShort(value)
            End Set
        End Property

        Public Property StartPage As Integer
            Get
                Return If(Setup.UsePage, Setup.PageStart, 1)
            End Get
            Set(value As Integer)
                Setup.PageStart = CShort(value)
                Setup.UsePage = True
            End Set
        End Property

        ' Excel paper code; the common ones equal System.Drawing.Printing.PaperKind (1 Letter, 9 A4, 8 A3).
        Public Property PaperKind As Integer
            Get
                Return Setup.PaperSize
            End Get
            Set(value As Integer)
                Setup.PaperSize = CShort(value)
            End Set
        End Property

        ' Excel header text: "&L", "&C", "&R" start the left, centre and right parts; text without them is centred.
        Public Property Header As String
            Get
                Return JoinParts(_s.Sheet.Header)
            End Get
            Set(value As String)
                SplitParts(_s.Sheet.Header, value)
            End Set
        End Property

        Public Property Footer As String
            Get
                Return JoinParts(_s.Sheet.Footer)
            End Get
            Set(value As String)
                SplitParts(_s.Sheet.Footer, value)
            End Set
        End Property

        Public Property MarginLeft As Double
            Get
                Return _s.Sheet.GetMargin(MarginType.LeftMargin)
            End Get
            Set(value As Double)
                _s.Sheet.SetMargin(MarginType.LeftMargin, value)
            End Set
        End Property

        Public Property MarginRight As Double
            Get
                Return _s.Sheet.GetMargin(MarginType.RightMargin)
            End Get
            Set(value As Double)
                _s.Sheet.SetMargin(MarginType.RightMargin, value)
            End Set
        End Property

        Public Property MarginTop As Double
            Get
                Return _s.Sheet.GetMargin(MarginType.TopMargin)
            End Get
            Set(value As Double)
                _s.Sheet.SetMargin(MarginType.TopMargin, value)
            End Set
        End Property

        Public Property MarginBottom As Double
            Get
                Return _s.Sheet.GetMargin(MarginType.BottomMargin)
            End Get
            Set(value As Double)
                _s.Sheet.SetMargin(MarginType.BottomMargin, value)
            End Set
        End Property

        Public Property MarginHeader As Double
            Get
                Return _s.Sheet.GetMargin(MarginType.HeaderMargin)
            End Get
            Set(value As Double)
                _s.Sheet.SetMargin(MarginType.HeaderMargin, value)
            End Set
        End Property

        Public Property MarginFooter As Double
            Get
                Return _s.Sheet.GetMargin(MarginType.FooterMargin)
            End Get
            Set(value As Double)
                _s.Sheet.SetMargin(MarginType.FooterMargin, value)
            End Set
        End Property

        Private Shared Function JoinParts(h As IHeaderFooter) As String
            If h.Left = "" AndAlso h.Right = "" Then Return h.Center
            Return If(h.Left = "", "", "&L" & h.Left) & If(h.Center = "", "", "&C" & h.Center) & If(h.Right = "", "", "&R" & h.Right)
        End Function

        Private Shared Sub SplitParts(h As IHeaderFooter, value As String)
            Dim parts As New Dictionary(Of String, String) From {{"L", ""}, {"C", ""}, {"R", ""}}
            Dim key = "C"
            For Each t In Regex.Split(If(value, ""), "(&[LCR])")
                If Regex.IsMatch(t, "^&[LCR]$") Then key = t.Substring(1) Else parts(key) &= t
            Next
            h.Left = parts("L")
            h.Center = parts("C")
            h.Right = parts("R")
        End Sub
    End Class

End Namespace
