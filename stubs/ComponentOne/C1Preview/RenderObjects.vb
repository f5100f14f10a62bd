' Stand-in for ComponentOne C1.C1Preview render objects (not served by any registry): text, areas and tables with
' their styles, measured and drawn with GDI+ onto the print page (positions in the page's 1/100 inch). A plain number
' given as a Unit is taken as millimetres (the callers' 0.3 line width and 0.5 spacing are millimetre sizes).
Imports System.Text.RegularExpressions

Namespace C1.C1Preview

    Public Enum AlignHorzEnum
        Left
        Center
        Right
        Justify
    End Enum

    Public Enum TableHeaderEnum
        None
        Page
        Column
        All
    End Enum

    ' A length; an unset Unit means "take the default", Auto means "fit the content".
    Public Structure Unit
        Friend ReadOnly Mm As Double
        Friend ReadOnly IsSet As Boolean
        Friend ReadOnly IsAuto As Boolean

        Private Sub New(mm As Double, auto As Boolean)
            Me.Mm = mm
            IsSet = True
            IsAuto = auto
        End Sub

        Public Shared ReadOnly Auto As New Unit(0, True)

        Public Shared Widening Operator CType(mm As Double) As Unit
            Return New Unit(mm, False)
        End Operator

        ' "Auto", or a number with an optional mm, cm, in or pt suffix.
        Public Shared Widening Operator CType(s As String) As Unit
            If String.Equals(Trim(s), "auto", StringComparison.OrdinalIgnoreCase) Then Return Auto
            ' A percentage such as "50%" does not match this pattern and throws FormatException in
            ' this stub, unlike C1Preview's Unit, which accepts percentages of the parent's size.
            Dim m = Regex.Match(If(s, ""), "^\s*([-\d.]+)\s*(mm|cm|in|pt)?\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New FormatException("Not a length: " & s)
            Dim v = Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
            Select Case m.Groups(2).Value.ToLowerInvariant()
                Case "cm" : v *= 10
                Case "in" : v *= 25.4
                Case "pt" : v *= 25.4 / 72
            End Select
            Return New Unit(v, False)
        End Operator

        Friend ReadOnly Property Fixed As Boolean
            Get
                Return IsSet AndAlso Not IsAuto
            End Get
        End Property

        ' In 1/100 inch; 0 when unset or Auto.
        Friend ReadOnly Property Hundredths As Single
            Get
                Return If(Fixed, CSng(Mm * 100 / 25.4), 0)
            End Get
        End Property
    End Structure

    Public Class LineDef
        Public ReadOnly Property Width As Unit
        Public ReadOnly Property Color As Color

        Public Sub New(color As Color)
            Me.New(25.4 / 72, color)
        End Sub

        Public Sub New(width As Unit, color As Color)
            Me.Width = width
            Me.Color = color
        End Sub

        Friend Sub Draw(g As Graphics, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
            Using p As New Pen(Color, Math.Max(1.0F, Width.Hundredths))
                g.DrawLine(p, x1, y1, x2, y2)
            End Using
        End Sub
    End Class

    ' Four sides; All sets them together (and reads the top one).
    Public Class Borders
        Public Property Left As LineDef
        Public Property Top As LineDef
        Public Property Right As LineDef
        Public Property Bottom As LineDef

        Public Property All As LineDef
            Get
                Return Top
            End Get
            Set(value As LineDef)
                Left = value : Top = value : Right = value : Bottom = value
            End Set
        End Property

        Friend Sub Draw(g As Graphics, r As RectangleF)
            If Left IsNot Nothing Then Left.Draw(g, r.Left, r.Top, r.Left, r.Bottom)
            If Top IsNot Nothing Then Top.Draw(g, r.Left, r.Top, r.Right, r.Top)
            If Right IsNot Nothing Then Right.Draw(g, r.Right, r.Top, r.Right, r.Bottom)
            If Bottom IsNot Nothing Then Bottom.Draw(g, r.Left, r.Bottom, r.Right, r.Bottom)
        End Sub
    End Class

    Public Class Offsets
        Public Property Left As Unit
        Public Property Top As Unit
        Public Property Right As Unit
        Public Property Bottom As Unit

        Public Property All As Unit
            Get
                Return Top
            End Get
            Set(value As Unit)
                Left = value : Top = value : Right = value : Bottom = value
            End Set
        End Property

        Friend Function Deflate(r As RectangleF) As RectangleF
            Return New RectangleF(r.X + Left.Hundredths, r.Y + Top.Hundredths,
                                  Math.Max(1, r.Width - Left.Hundredths - Right.Hundredths), Math.Max(1, r.Height - Top.Hundredths - Bottom.Hundredths))
        End Function

        Friend ReadOnly Property Horz As Single
            Get
                Return Left.Hundredths + Right.Hundredths
            End Get
        End Property

        Friend ReadOnly Property Vert As Single
            Get
                Return Top.Hundredths + Bottom.Hundredths
            End Get
        End Property
    End Class

    ' Font and alignment left unset are taken from the enclosing object (column from table, table from document).
    Public Class Style
        Private _font As Font
        Private _align As AlignHorzEnum?
        Friend Shared ReadOnly DefaultFont As New Font(SystemFonts.DefaultFont.FontFamily, 10)

        Public ReadOnly Property Borders As New Borders
        Public ReadOnly Property GridLines As New Borders
        Public ReadOnly Property Padding As New Offsets
        Public ReadOnly Property Spacing As New Offsets

        Public Property Font As Font
            Get
                Return If(_font, DefaultFont)
            End Get
            Set(value As Font)
                _font = value
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return Font.SizeInPoints
            End Get
            Set(value As Single)
                _font = New Font(Font.FontFamily, value, Font.Style)
            End Set
        End Property

        Public Property TextAlignHorz As AlignHorzEnum
            Get
                Return If(_align, AlignHorzEnum.Left)
            End Get
            Set(value As AlignHorzEnum)
                _align = value
            End Set
        End Property

        Friend Function FontOr(parent As Font) As Font
            Return If(_font, parent)
        End Function

        Friend Function AlignOr(parent As AlignHorzEnum) As AlignHorzEnum
            Return If(_align, parent)
        End Function

        Friend Shared Function Format(align As AlignHorzEnum, vcenter As Boolean) As StringFormat
            Dim sf As New StringFormat()
            sf.Alignment = If(align = AlignHorzEnum.Center, StringAlignment.Center, If(align = AlignHorzEnum.Right, StringAlignment.Far, StringAlignment.Near))
            sf.LineAlignment = If(vcenter, StringAlignment.Center, StringAlignment.Near)
            Return sf
        End Function
    End Class

    ' Collects the drawing of each page while the document is laid out.
    Friend Class Flow
        Friend G As Graphics
        Friend Top, Bottom, Y As Single
        ' The page columns, the one filled and its offset from the first (X).
        Friend Columns As Integer = 1, Column As Integer, ColumnStep, X As Single
        Friend ReadOnly Pages As New List(Of List(Of Action(Of Graphics)))

        Friend ReadOnly Property Page As List(Of Action(Of Graphics))
            Get
                Return Pages(Pages.Count - 1)
            End Get
        End Property

        ' The next page column, else a new page.
        Friend Sub NewPage()
            Column = If(Pages.Count > 0 AndAlso Column < Columns - 1, Column + 1, 0)
            If Column = 0 Then Pages.Add(New List(Of Action(Of Graphics)))
            X = Column * ColumnStep
            Y = Top
        End Sub
    End Class

    Public MustInherit Class RenderObject
        ' Page number and count while a page is drawn, for the [PageNo] and [PageCount] fields of a text.
        Friend Shared PageNo, PageCount As Integer

        Friend Shared Function Expand(text As String) As String
            Return If(text, "").Replace("[PageNo]", PageNo.ToString()).Replace("[PageCount]", PageCount.ToString())
        End Function

        Public ReadOnly Property Style As New Style
        Public Property Width As Unit

        Friend MustOverride Function Measure(g As Graphics, width As Single) As Single
        Friend MustOverride Sub Draw(g As Graphics, r As RectangleF)

        ' The width the object wants when nothing limits it (for AutoRotate).
        Friend Overridable Function NaturalWidth(g As Graphics) As Single
            Return Width.Hundredths
        End Function

        Friend Function OwnWidth(avail As Single) As Single
            Return If(Width.Fixed, Math.Min(avail, Width.Hundredths), avail)
        End Function

        ' Places the object below the previous one, on a new page when it does not fit.
        Friend Overridable Sub Flow(f As Flow, x As Single, width As Single)
            Dim w = OwnWidth(width)
            Dim h = Measure(f.G, w)
            If f.Y + h > f.Bottom AndAlso f.Y > f.Top Then f.NewPage()
            Dim r As New RectangleF(x + f.X, f.Y, w, h)
            f.Page.Add(Sub(g) Draw(g, r))
            f.Y += h
        End Sub
    End Class

    Public Class RenderText
        Inherits RenderObject

        Public Property Text As String = ""

        Private Function Expanded() As String
            Return Expand(Text)
        End Function

        Friend Overrides Function Measure(g As Graphics, width As Single) As Single
            Dim sz = g.MeasureString(Expanded(), Style.Font, CInt(Math.Max(1, width - Style.Padding.Horz)), Style.Format(Style.TextAlignHorz, False))
            Return sz.Height + Style.Padding.Vert
        End Function

        Friend Overrides Sub Draw(g As Graphics, r As RectangleF)
            Using sf = Style.Format(Style.TextAlignHorz, False)
                g.DrawString(Expanded(), Style.Font, Brushes.Black, Style.Padding.Deflate(r), sf)
            End Using
            Style.Borders.Draw(g, r)
        End Sub
    End Class

    ' Objects one below the other (the document body).
    Public Class RenderArea
        Inherits RenderObject

        Public ReadOnly Property Children As New List(Of RenderObject)

        Friend Overrides Function Measure(g As Graphics, width As Single) As Single
            Return Children.Sum(Function(c) c.Measure(g, c.OwnWidth(width)))
        End Function

        Friend Overrides Sub Draw(g As Graphics, r As RectangleF)
            Dim y = r.Top
            For Each c In Children
                Dim w = c.OwnWidth(r.Width)
                Dim h = c.Measure(g, w)
                c.Draw(g, New RectangleF(r.Left, y, w, h))
                y += h
            Next
        End Sub

        Friend Overrides Function NaturalWidth(g As Graphics) As Single
            Return If(Children.Count = 0, 0, Children.Max(Function(c) c.NaturalWidth(g)))
        End Function

        Friend Overrides Sub Flow(f As Flow, x As Single, width As Single)
            For Each c In Children
                c.Flow(f, x, OwnWidth(width))
            Next
        End Sub
    End Class

    Public Class TableCell
        Public Property Text As String = ""
    End Class

    Public Class TableCells
        Private ReadOnly _cells As New Dictionary(Of Point, TableCell)
        Friend RowCount, ColCount As Integer

        Default Public ReadOnly Property Item(row As Integer, col As Integer) As TableCell
            Get
                Dim key As New Point(col, row)
                Dim c As TableCell = Nothing
                If Not _cells.TryGetValue(key, c) Then
                    c = New TableCell()
                    _cells(key) = c
                    RowCount = Math.Max(RowCount, row + 1)
                    ColCount = Math.Max(ColCount, col + 1)
                End If
                Return c
            End Get
        End Property

        Friend Function TextAt(row As Integer, col As Integer) As String
            Dim c As TableCell = Nothing
            Return If(_cells.TryGetValue(New Point(col, row), c), c.Text, "")
        End Function
    End Class

    Public Class TableCol
        Public Property Width As Unit
        Public ReadOnly Property Style As New Style
    End Class

    Public Class TableCols
        Private ReadOnly _cols As New List(Of TableCol)

        Default Public ReadOnly Property Item(index As Integer) As TableCol
            Get
                While _cols.Count <= index
                    _cols.Add(New TableCol())
                End While
                Return _cols(index)
            End Get
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return _cols.Count
            End Get
        End Property

        Friend Function At(index As Integer) As TableCol
            Return If(index < _cols.Count, _cols(index), Nothing)
        End Function
    End Class

    Public Class TableVectorGroup
        Friend ReadOnly Start, Count As Integer
        Public Property Header As TableHeaderEnum

        Friend Sub New(start As Integer, count As Integer)
            Me.Start = start
            Me.Count = count
        End Sub
    End Class

    ' Rows of cells with grid lines; header row groups are repeated at the top of each page the table runs onto.
    ' Width Auto sizes the columns to their text; otherwise columns without a width share the table's width.
    ' A table wider than the page is narrowed to fit.
    Public Class RenderTable
        Inherits RenderObject

        Public ReadOnly Property Cells As New TableCells
        Public ReadOnly Property Cols As New TableCols
        Public ReadOnly Property CellStyle As New Style
        Private ReadOnly _groups As New List(Of TableVectorGroup)

        Public ReadOnly Property RowGroups(start As Integer, count As Integer) As TableVectorGroup
            Get
                Dim grp = _groups.Find(Function(x) x.Start = start AndAlso x.Count = count)
                If grp Is Nothing Then
                    grp = New TableVectorGroup(start, count)
                    _groups.Add(grp)
                End If
                Return grp
            End Get
        End Property

        Private ReadOnly Property ColCount As Integer
            Get
                Return Math.Max(Cells.ColCount, Cols.Count)
            End Get
        End Property

        Private Function ColStyle(c As Integer) As Style
            Dim col = Cols.At(c)
            Return If(col Is Nothing, Style, col.Style)
        End Function

        Private Function CellFont(c As Integer) As Font
            Return ColStyle(c).FontOr(CellStyle.FontOr(Style.Font))
        End Function

        Private Function TextWidth(g As Graphics, c As Integer) As Single
            Dim w As Single = 0
            For r = 0 To Cells.RowCount - 1
                w = Math.Max(w, g.MeasureString(Cells.TextAt(r, c), CellFont(c)).Width)
            Next
            Return w + CellStyle.Spacing.Horz + 2
        End Function

        Private Function ColWidths(g As Graphics, avail As Single) As Single()
            Dim n = ColCount
            Dim w(n - 1) As Single
            Dim nShared = 0
            For c = 0 To n - 1
                Dim col = Cols.At(c)
                If col IsNot Nothing AndAlso col.Width.Fixed Then
                    w(c) = col.Width.Hundredths
                ElseIf Width.IsAuto OrElse (col IsNot Nothing AndAlso col.Width.IsAuto) Then
                    w(c) = TextWidth(g, c)
                Else
                    w(c) = -1
                    nShared += 1
                End If
            Next
            If nShared > 0 Then
                Dim rest = Math.Max(0, OwnWidth(avail) - w.Where(Function(x) x > 0).Sum()) / nShared
                For c = 0 To n - 1
                    If w(c) < 0 Then w(c) = Math.Max(rest, TextWidth(g, c) / 4)
                Next
            End If
            Dim total = w.Sum()
            If total > avail Then
                For c = 0 To n - 1
                    w(c) *= avail / total
                Next
            End If
            Return w
        End Function

        Private Function RowHeights(g As Graphics, w As Single()) As Single()
            Dim h(Cells.RowCount - 1) As Single
            For r = 0 To h.Length - 1
                h(r) = Style.Font.GetHeight(g)
                For c = 0 To w.Length - 1
                    Dim t = Cells.TextAt(r, c)
                    If t <> "" Then h(r) = Math.Max(h(r), g.MeasureString(t, CellFont(c), CInt(Math.Max(1, w(c) - CellStyle.Spacing.Horz))).Height)
                Next
                h(r) += CellStyle.Spacing.Vert
            Next
            Return h
        End Function

        Private Sub DrawRow(g As Graphics, r As Integer, x As Single, y As Single, w As Single(), h As Single)
            For c = 0 To w.Length - 1
                Dim rc As New RectangleF(x, y, w(c), h)
                Using sf = Style.Format(ColStyle(c).AlignOr(Style.TextAlignHorz), True)
                    g.DrawString(Expand(Cells.TextAt(r, c)), CellFont(c), Brushes.Black, CellStyle.Spacing.Deflate(rc), sf)
                End Using
                Style.GridLines.Draw(g, rc)
                x += w(c)
            Next
        End Sub

        Friend Overrides Function NaturalWidth(g As Graphics) As Single
            Return ColWidths(g, Single.MaxValue).Sum()
        End Function

        Friend Overrides Function Measure(g As Graphics, width As Single) As Single
            Return RowHeights(g, ColWidths(g, width)).Sum()
        End Function

        Friend Overrides Sub Draw(g As Graphics, r As RectangleF)
            Dim w = ColWidths(g, r.Width)
            Dim h = RowHeights(g, w)
            Dim y = r.Top
            For i = 0 To h.Length - 1
                DrawRow(g, i, r.Left, y, w, h(i))
                y += h(i)
            Next
            Style.Borders.Draw(g, r)
        End Sub

        Friend Overrides Sub Flow(f As Flow, x As Single, width As Single)
            Dim w = ColWidths(f.G, width)
            Dim h = RowHeights(f.G, w)
            Dim headers = _groups.Where(Function(grp) grp.Header <> TableHeaderEnum.None).
                SelectMany(Function(grp) Enumerable.Range(grp.Start, grp.Count)).Distinct().OrderBy(Function(i) i).ToList()
            For r = 0 To h.Length - 1
                If f.Y + h(r) > f.Bottom AndAlso f.Y > f.Top Then
                    f.NewPage()
                    For Each hr In headers.Where(Function(i) i < r AndAlso i < h.Length)
                        AddRow(f, hr, x, w, h(hr))
                    Next
                End If
                AddRow(f, r, x, w, h(r))
            Next
        End Sub

        Private Sub AddRow(f As Flow, r As Integer, x As Single, w As Single(), h As Single)
            Dim y = f.Y, left = x + f.X
            f.Page.Add(Sub(g) DrawRow(g, r, left, y, w, h))
            f.Y += h
        End Sub
    End Class

End Namespace
