' Stand-in for ComponentOne C1.Win.C1Chart (not served by any registry): a 2D chart control drawn with GDI+.
' Two chart groups (the first on the Y axis, the second on the Y2 axis at the right) of data series, each
' drawn as bars, lines (XYPlot), areas or a pie, stacked or side by side; a header, a footer, a legend and
' axis titles. The chart is saved, copied and printed as the image it draws.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace C1.Win.C1Chart

    ''' <summary>
    ''' Only four chart types are offered here. The library's Chart2DTypeEnum has more, such as
    ''' Polar, Radar and Bubble.
    ''' </summary>
    Public Enum Chart2DTypeEnum
        XYPlot = 0
        Pie = 1
        Bar = 2
        Area = 3
    End Enum

    Public Enum CompassEnum
        North = 0
        South = 1
        East = 2
        West = 3
    End Enum

    Public Enum FitTypeEnum
        Line = 0
        Spline = 1
        Beziers = 2
    End Enum

    Public Enum TickMarksEnum
        None = 0
        Cross = 1
        Inside = 2
        Outside = 3
    End Enum

    Public Class ChartGridStyle
        Public Property Visible As Boolean
    End Class

    ''' <summary>The point marks of a series: their size and fill and outline colours (Empty: the series' colour).</summary>
    Public Class ChartSymbolStyle
        Public Property Size As Integer = 6
        Public Property Color As Color = Color.Empty
        Public Property OutlineColor As Color = Color.Empty
    End Class

    Public Class Title
        Public Property Text As String = ""
    End Class

    Public Class Legend
        Public Property Visible As Boolean
        Public Property Text As String = ""
        Public Property Compass As CompassEnum = CompassEnum.East
    End Class

    Public Class Axis
        Public Property Text As String = ""
        ''' <summary>The angle (degrees) the value labels of the axis are drawn at.</summary>
        Public Property AnnoRotation As Integer
        ''' <summary>The .NET format of the axis' value labels ("" for the plain number).</summary>
        Public Property AnnoFormatString As String = ""
        ''' <summary>
        ''' The axis' range and its major and minor units; while the Auto flag is on the chart finds
        ''' them. On the X axis they count categories (the first is 1).
        ''' </summary>
        Public Property AutoMin As Boolean = True
        Public Property AutoMax As Boolean = True
        Public Property AutoMajor As Boolean = True
        Public Property AutoMinor As Boolean = True
        Public Property Min As Double
        Public Property Max As Double
        Public Property UnitMajor As Double
        Public Property UnitMinor As Double
        ''' <summary>Lines across the plot at the major and minor units (the major ones on at first).</summary>
        Public ReadOnly Property GridMajor As New ChartGridStyle With {.Visible = True}
        Public ReadOnly Property GridMinor As New ChartGridStyle
        Public Property TickMajor As TickMarksEnum = TickMarksEnum.Outside
        Public Property TickMinor As TickMarksEnum = TickMarksEnum.None
    End Class

    Public Class Area
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        ''' <summary>The plot turned a quarter: the categories up the side, the values along the bottom.</summary>
        Public Property Inverted As Boolean
    End Class

    ''' <summary>The values of a series along one axis.</summary>
    Public Class ChartDataArray
        Friend Values As Object() = {}

        ''' <summary>Takes the values of an array (or any list) as the series' values.</summary>
        Public Sub CopyDataIn(ByVal data As Object)
            Values = DirectCast(data, IEnumerable).Cast(Of Object)().ToArray()
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return Values.Length
            End Get
        End Property

        Friend Function Number(ByVal i As Integer) As Double
            ' Missing, null, DBNull and non-numeric entries all read as 0 here, so bars, lines and
            ' areas drop to zero at those points. The library can instead treat such entries as
            ' holes and leave the point out.
            If i >= Values.Length OrElse Values(i) Is Nothing OrElse IsDBNull(Values(i)) OrElse Not IsNumeric(Values(i)) Then Return 0
            Return CDbl(Values(i))
        End Function
    End Class

    Public Class ChartDataSeries
        Public Property Label As String = ""
        Public ReadOnly Property X As New ChartDataArray
        Public ReadOnly Property Y As New ChartDataArray
        ''' <summary>How the line through the points is drawn: straight, a spline or Bezier curves.</summary>
        Public Property FitType As FitTypeEnum = FitTypeEnum.Line
        Public ReadOnly Property SymbolStyle As New ChartSymbolStyle
    End Class

    Public Class ChartDataSeriesCollection
        Inherits List(Of ChartDataSeries)

        Public Function AddNewSeries() As ChartDataSeries
            Dim s As New ChartDataSeries
            Add(s)
            Return s
        End Function
    End Class

    Public Class ChartData
        Public ReadOnly Property SeriesList As New ChartDataSeriesCollection
    End Class

    Public Class BarStyle
        ''' <summary>The share (percent) of a category's room its bars take.</summary>
        Public Property ClusterWidth As Integer = 60
    End Class

    Public Class ChartGroup
        Public Property ChartType As Chart2DTypeEnum = Chart2DTypeEnum.Bar
        Public Property Stacked As Boolean
        ''' <summary>Whether each point's value is written beside it.</summary>
        Public Property ShowValueLabels As Boolean
        ''' <summary>Bars and lines drawn with depth.</summary>
        Public Property Use3D As Boolean
        Public ReadOnly Property Bar As New BarStyle
        Public ReadOnly Property ChartData As New ChartData
    End Class

    Public Class ChartGroups
        Public ReadOnly Property Group0 As New ChartGroup
        Public ReadOnly Property Group1 As New ChartGroup

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartGroup
            Get
                Return If(index = 0, Group0, Group1)
            End Get
        End Property
    End Class

    Public Class C1Chart
        Inherits Control

        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.DarkOrange, Color.ForestGreen, Color.Firebrick, Color.MediumPurple, Color.Sienna, Color.HotPink, Color.Gray, Color.Olive, Color.DarkCyan}

        Public ReadOnly Property ChartGroups As New ChartGroups
        Public ReadOnly Property Header As New Title
        Public ReadOnly Property Footer As New Title
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property ChartArea As New Area

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.White
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>The chart as drawn at the control's size.</summary>
        Public Function GetImage() As Image
            Dim image As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g As Graphics = Graphics.FromImage(image)
                Draw(g, New Rectangle(0, 0, image.Width, image.Height))
            End Using
            Return image
        End Function

        Public Sub SaveImage(ByVal fileName As String, ByVal format As ImageFormat)
            Using image As Image = GetImage()
                image.Save(fileName, format)
            End Using
        End Sub

        ''' <summary>Draws the whole chart in the rectangle.</summary>
        Public Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using back As New SolidBrush(BackColor)
                g.FillRectangle(back, bounds)
            End Using
            Dim area As RectangleF = bounds
            area.Inflate(-8, -8)
            Using titleFont As New Font(Font.FontFamily, Font.Size + 3, FontStyle.Bold)
                area = DrawTitle(g, Header.Text, titleFont, area, True)
            End Using
            area = DrawTitle(g, Footer.Text, Font, area, False)
            Dim groups As ChartGroup() = {ChartGroups.Group0, ChartGroups.Group1}
            Dim series = groups.SelectMany(Function(cg, i) cg.ChartData.SeriesList.Select(Function(s) New With {.Group = cg, .Series = s, .Index = i})).ToList()
            If Legend.Visible AndAlso series.Count > 0 Then area = DrawLegend(g, series.Select(Function(s) s.Series.Label).ToList(), area)
            Dim pie As ChartGroup = groups.FirstOrDefault(Function(cg) cg.ChartType = Chart2DTypeEnum.Pie AndAlso cg.ChartData.SeriesList.Count > 0)
            If pie IsNot Nothing Then
                DrawPie(g, pie, area)
            ElseIf series.Count > 0 AndAlso ChartArea.Inverted Then
                Dim state As GraphicsState = g.Save()
                g.TranslateTransform(area.Right, area.Top)
                g.RotateTransform(90)
                DrawPlot(g, groups, New RectangleF(0, 0, area.Height, area.Width))
                g.Restore(state)
            ElseIf series.Count > 0 Then
                DrawPlot(g, groups, area)
            End If
        End Sub

        Private Function DrawTitle(ByVal g As Graphics, ByVal text As String, ByVal font As Font, ByVal area As RectangleF, ByVal top As Boolean) As RectangleF
            If String.IsNullOrEmpty(text) Then Return area
            Dim size As SizeF = g.MeasureString(text, font)
            Dim y As Single = If(top, area.Top, area.Bottom - size.Height)
            Using brush As New SolidBrush(ForeColor)
                g.DrawString(text, font, brush, area.Left + (area.Width - size.Width) / 2, y)
            End Using
            Return New RectangleF(area.Left, If(top, area.Top + size.Height + 4, area.Top), area.Width, area.Height - size.Height - 4)
        End Function

        Private Function DrawLegend(ByVal g As Graphics, ByVal labels As List(Of String), ByVal area As RectangleF) As RectangleF
            Dim lines As List(Of String) = If(String.IsNullOrEmpty(Legend.Text), labels, {Legend.Text}.Concat(labels).ToList())
            Dim lineHeight As Single = Font.GetHeight(g) + 4
            Dim width As Single = lines.Max(Function(l) g.MeasureString(l, Font).Width) + 24
            Dim height As Single = lines.Count * lineHeight + 4
            Dim box As RectangleF
            Select Case Legend.Compass
                Case CompassEnum.North : box = New RectangleF(area.Left + (area.Width - width) / 2, area.Top, width, height) : area = New RectangleF(area.Left, area.Top + height + 4, area.Width, area.Height - height - 4)
                Case CompassEnum.South : box = New RectangleF(area.Left + (area.Width - width) / 2, area.Bottom - height, width, height) : area.Height -= height + 4
                Case CompassEnum.West : box = New RectangleF(area.Left, area.Top + (area.Height - height) / 2, width, height) : area = New RectangleF(area.Left + width + 4, area.Top, area.Width - width - 4, area.Height)
                Case Else : box = New RectangleF(area.Right - width, area.Top + (area.Height - height) / 2, width, height) : area.Width -= width + 4
            End Select
            g.DrawRectangle(Pens.Gray, box.X, box.Y, box.Width, box.Height)
            Using brush As New SolidBrush(ForeColor)
                Dim y As Single = box.Top + 2
                For j As Integer = 0 To lines.Count - 1
                    Dim k As Integer = j - (lines.Count - labels.Count)
                    If k >= 0 Then
                        Using mark As New SolidBrush(Palette(k Mod Palette.Length))
                            g.FillRectangle(mark, box.Left + 4, y + 3, 12, lineHeight - 10)
                        End Using
                    End If
                    g.DrawString(lines(j), Font, brush, box.Left + If(k >= 0, 20, 4), y)
                    y += lineHeight
                Next
            End Using
            Return area
        End Function

        ''' <summary>A pie of the group's first series: a slice for each point, named by its X value.</summary>
        Private Sub DrawPie(ByVal g As Graphics, ByVal group As ChartGroup, ByVal area As RectangleF)
            ' Only the first series is drawn, with one slice for each of its points. The library
            ' lays a pie out the other way round: each series gives a slice, and each point index
            ' makes its own pie.
            Dim s As ChartDataSeries = group.ChartData.SeriesList(0)
            Dim values As Double() = Enumerable.Range(0, s.Y.Length).Select(Function(i) Math.Max(0, s.Y.Number(i))).ToArray()
            Dim sum As Double = values.Sum()
            If sum <= 0 Then Return
            Dim d As Single = Math.Min(area.Width, area.Height) - 40
            Dim circle As New RectangleF(area.Left + (area.Width - d) / 2, area.Top + (area.Height - d) / 2, d, d)
            Dim start As Single = -90
            Using brush As New SolidBrush(ForeColor)
                For i As Integer = 0 To values.Length - 1
                    Dim sweep As Single = CSng(360 * values(i) / sum)
                    Using fill As New SolidBrush(Palette(i Mod Palette.Length))
                        g.FillPie(fill, circle.X, circle.Y, circle.Width, circle.Height, start, sweep)
                    End Using
                    Dim middle As Double = (start + sweep / 2) * Math.PI / 180
                    Dim text As String = Convert.ToString(If(i < s.X.Length, s.X.Values(i), "")) & If(group.ShowValueLabels, " " & values(i), "")
                    g.DrawString(text, Font, brush, CSng(circle.Left + d / 2 + Math.Cos(middle) * d * 0.35), CSng(circle.Top + d / 2 + Math.Sin(middle) * d * 0.35))
                    start += sweep
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Bars, lines and areas over the categories (the X values of the first series), the first
        ''' group against the Y axis at the left, the second against the Y2 axis at the right.
        ''' </summary>
        Private Sub DrawPlot(ByVal g As Graphics, ByVal groups As ChartGroup(), ByVal area As RectangleF)
            Dim first As ChartDataSeries = groups.SelectMany(Function(cg) cg.ChartData.SeriesList).First()
            Dim categories As String() = first.X.Values.Select(Function(v) Convert.ToString(v)).ToArray()
            Dim count As Integer = Math.Max(1, groups.Max(Function(cg) If(cg.ChartData.SeriesList.Count = 0, 0, cg.ChartData.SeriesList.Max(Function(s) s.Y.Length))))
            Dim ranges As Double()() = {Range(groups(0), count, ChartArea.AxisY), Range(groups(1), count, ChartArea.AxisY2)}
            Dim labelHeight As Single = Font.GetHeight(g) + 4
            Dim plot As New RectangleF(area.Left + 60, area.Top + labelHeight, area.Width - 60 - If(groups(1).ChartData.SeriesList.Count > 0, 60, 10), area.Height - labelHeight * 3 - If(ChartArea.AxisX.AnnoRotation <> 0, 30, 0))
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Using brush As New SolidBrush(ForeColor)
                g.DrawRectangle(Pens.Gray, plot.X, plot.Y, plot.Width, plot.Height)
                DrawValueAxis(g, brush, ranges(0), ChartArea.AxisY, plot, plot.Left, True)
                If groups(1).ChartData.SeriesList.Count > 0 Then DrawValueAxis(g, brush, ranges(1), ChartArea.AxisY2, plot, plot.Right, False)
                Dim x As Axis = ChartArea.AxisX
                Dim lo As Integer = If(x.AutoMin, 0, Math.Max(0, CInt(x.Min) - 1)), hi As Integer = If(x.AutoMax, count - 1, Math.Min(count - 1, CInt(x.Max) - 1))
                Dim slot As Single = plot.Width / Math.Max(1, hi - lo + 1), origin As Single = plot.Left - slot * lo
                For Each grid In {(x.GridMinor, If(x.AutoMinor, 0, x.UnitMinor), Pens.WhiteSmoke), (x.GridMajor, If(x.AutoMajor, 0, x.UnitMajor), Pens.Gainsboro)}
                    If Not grid.Item1.Visible OrElse grid.Item2 <= 0 Then Continue For
                    For v As Double = 0 To hi - lo + 1 Step grid.Item2
                        g.DrawLine(grid.Item3, CSng(plot.Left + slot * v), plot.Top, CSng(plot.Left + slot * v), plot.Bottom)
                    Next
                Next
                ' The X axis' TickMajor and TickMinor are never read, so this stub draws no tick
                ' marks on the category axis whatever they are set to. The library draws them as
                ' set.
                For i As Integer = lo To hi
                    If Not x.AutoMajor AndAlso x.UnitMajor >= 1 AndAlso (i - lo) Mod CInt(x.UnitMajor) <> 0 Then Continue For
                    Dim text As String = If(i < categories.Length, categories(i), "")
                    Dim size As SizeF = g.MeasureString(text, Font)
                    Dim state As GraphicsState = g.Save()
                    g.TranslateTransform(origin + slot * (i + 0.5F), plot.Bottom + 2)
                    g.RotateTransform(ChartArea.AxisX.AnnoRotation)
                    g.DrawString(text, Font, brush, If(ChartArea.AxisX.AnnoRotation = 0, -size.Width / 2, 0), 0)
                    g.Restore(state)
                Next
                Dim axisText As SizeF = g.MeasureString(ChartArea.AxisX.Text, Font)
                g.DrawString(ChartArea.AxisX.Text, Font, brush, plot.Left + (plot.Width - axisText.Width) / 2, area.Bottom - labelHeight)
                Dim colorIndex As Integer = 0
                Dim clip As Region = g.Clip
                g.SetClip(plot)
                For k As Integer = 0 To 1
                    DrawGroup(g, brush, groups(k), ranges(k), plot, count, colorIndex, slot, origin)
                    colorIndex += groups(k).ChartData.SeriesList.Count
                Next
                g.Clip = clip
            End Using
        End Sub

        ''' <summary>The lowest and highest value the group's axis shows (0 always among them).</summary>
        Private Shared Function Range(ByVal group As ChartGroup, ByVal count As Integer, ByVal axis As Axis) As Double()
            Dim list As ChartDataSeriesCollection = group.ChartData.SeriesList
            If list.Count = 0 Then Return {0, 1}
            Dim values As IEnumerable(Of Double)
            If group.Stacked Then
                values = Enumerable.Range(0, count).SelectMany(Function(i) {list.Sum(Function(s) Math.Max(0, s.Y.Number(i))), list.Sum(Function(s) Math.Min(0, s.Y.Number(i)))})
            Else
                values = list.SelectMany(Function(s) Enumerable.Range(0, s.Y.Length).Select(Function(i) s.Y.Number(i)))
            End If
            Dim low As Double = Math.Min(0, values.DefaultIfEmpty(0).Min()), high As Double = Math.Max(0, values.DefaultIfEmpty(0).Max())
            If high = low Then high = low + 1
            If Not axis.AutoMin Then low = axis.Min
            If Not axis.AutoMax Then high = axis.Max
            If high <= low Then high = low + 1
            Dim [step] As Double = If(axis.AutoMajor OrElse axis.UnitMajor <= 0, NiceStep((high - low) / 5), axis.UnitMajor)
            Return {If(axis.AutoMin, Math.Floor(low / [step]) * [step], low), If(axis.AutoMax, Math.Ceiling(high / [step]) * [step], high), [step]}
        End Function

        ''' <summary>1, 2 or 5 times a power of ten, at least the value.</summary>
        Private Shared Function NiceStep(ByVal value As Double) As Double
            Dim power As Double = Math.Pow(10, Math.Floor(Math.Log10(value)))
            For Each f As Double In {1, 2, 5, 10}
                If f * power >= value Then Return f * power
            Next
            Return 10 * power
        End Function

        Private Function DrawValueAxis(ByVal g As Graphics, ByVal brush As Brush, ByVal range As Double(), ByVal axis As Axis, ByVal plot As RectangleF, ByVal x As Single, ByVal left As Boolean) As Boolean
            If range.Length < 3 Then Return False
            Dim minor As Double = If(axis.AutoMinor OrElse axis.UnitMinor <= 0, range(2) / 2, axis.UnitMinor)
            Dim side As Single = If(left, -1, 1)
            For m As Double = range(0) To range(1) + minor / 2 Step minor
                Dim y As Single = ToY(m, range, plot)
                If axis.GridMinor.Visible Then g.DrawLine(Pens.WhiteSmoke, plot.Left, y, plot.Right, y)
                If axis.TickMinor <> TickMarksEnum.None Then g.DrawLine(Pens.Gray, x, y, x + side * 3, y)
            Next
            Dim v As Double = range(0)
            While v <= range(1) + range(2) / 2
                Dim y As Single = ToY(v, range, plot)
                Dim text As String = If(String.IsNullOrEmpty(axis.AnnoFormatString), v.ToString(), v.ToString(axis.AnnoFormatString))
                Dim size As SizeF = g.MeasureString(text, Font)
                If axis.GridMajor.Visible Then g.DrawLine(Pens.Gainsboro, plot.Left, y, plot.Right, y)
                ' Cross and Inside are drawn the same as Outside here, as a tick pointing away
                ' from the plot. The library draws them across the axis line or into the plot.
                If axis.TickMajor <> TickMarksEnum.None Then g.DrawLine(Pens.Gray, x, y, x + side * 6, y)
                g.DrawString(text, Font, brush, If(left, x - size.Width - 6, x + 6), y - size.Height / 2)
                v += range(2)
            End While
            If Not String.IsNullOrEmpty(axis.Text) Then g.DrawString(axis.Text, Font, brush, If(left, x - 58, x + 4), plot.Top - Font.GetHeight(g) - 4)
            Return True
        End Function

        Private Shared Function ToY(ByVal value As Double, ByVal range As Double(), ByVal plot As RectangleF) As Single
            Return CSng(plot.Bottom - (value - range(0)) / (range(1) - range(0)) * plot.Height)
        End Function

        Private Sub DrawGroup(ByVal g As Graphics, ByVal brush As Brush, ByVal group As ChartGroup, ByVal range As Double(), ByVal plot As RectangleF, ByVal count As Integer, ByVal colorIndex As Integer, ByVal slot As Single, ByVal origin As Single)
            Dim list As ChartDataSeriesCollection = group.ChartData.SeriesList
            If list.Count = 0 OrElse range.Length < 3 Then Return
            Dim depth As Single = If(group.Use3D, slot / 8, 0)
            Dim below(count - 1) As Double, above(count - 1) As Double
            For k As Integer = 0 To list.Count - 1
                Dim s As ChartDataSeries = list(k)
                Dim color As Color = Palette((colorIndex + k) Mod Palette.Length)
                Dim points As New List(Of PointF), bases As New List(Of PointF)
                For i As Integer = 0 To count - 1
                    Dim value As Double = s.Y.Number(i)
                    Dim start As Double = If(group.Stacked, If(value >= 0, above(i), below(i)), 0)
                    If group.Stacked Then
                        If value >= 0 Then above(i) += value Else below(i) += value
                    End If
                    Dim top As Single = ToY(start + value, range, plot), bottom As Single = ToY(start, range, plot)
                    ' Every point, including XYPlot points, goes at the centre of the slot for its
                    ' index. Here the X values only name the categories, while the library places
                    ' XYPlot points at their numeric X values.
                    Dim center As Single = origin + slot * (i + 0.5F)
                    If group.ChartType = Chart2DTypeEnum.Bar Then
                        Dim width As Single = slot * group.Bar.ClusterWidth / 100
                        Dim barWidth As Single = If(group.Stacked, width, width / list.Count)
                        Dim x As Single = center - width / 2 + If(group.Stacked, 0, barWidth * k)
                        Dim y As Single = Math.Min(top, bottom), h As Single = Math.Abs(bottom - top)
                        If depth > 0 Then
                            Using side As New SolidBrush(ControlPaint.Dark(color))
                                g.FillPolygon(side, {New PointF(x, y), New PointF(x + depth, y - depth), New PointF(x + barWidth + depth, y - depth), New PointF(x + barWidth + depth, y + h - depth), New PointF(x + barWidth, y + h), New PointF(x + barWidth, y)})
                            End Using
                        End If
                        Using fill As New SolidBrush(color)
                            g.FillRectangle(fill, x, y, barWidth, h)
                        End Using
                        If group.ShowValueLabels Then g.DrawString(value.ToString(), Font, brush, x, Math.Min(top, bottom) - Font.GetHeight(g))
                    Else
                        points.Add(New PointF(center, top))
                        bases.Insert(0, New PointF(center, bottom))
                        If group.ShowValueLabels Then g.DrawString(value.ToString(), Font, brush, center + 3, top - Font.GetHeight(g))
                    End If
                Next
                If points.Count = 0 Then Continue For
                If group.ChartType = Chart2DTypeEnum.Area Then
                    Using fill As New SolidBrush(Color.FromArgb(160, color))
                        g.FillPolygon(fill, points.Concat(bases).ToArray())
                    End Using
                End If
                Using pen As New Pen(color, 2), shade As New Pen(ControlPaint.Dark(color), 2)
                    If depth > 0 Then DrawLine(g, shade, s.FitType, points.Select(Function(p) New PointF(p.X + depth, p.Y - depth)).ToArray())
                    DrawLine(g, pen, s.FitType, points.ToArray())
                    Dim mark As Integer = s.SymbolStyle.Size
                    Using fill As New SolidBrush(If(s.SymbolStyle.Color.IsEmpty, color, s.SymbolStyle.Color)), outline As New Pen(If(s.SymbolStyle.OutlineColor.IsEmpty, color, s.SymbolStyle.OutlineColor))
                        For Each p As PointF In points
                            g.FillEllipse(fill, p.X - mark / 2.0F, p.Y - mark / 2.0F, mark, mark)
                            g.DrawEllipse(outline, p.X - mark / 2.0F, p.Y - mark / 2.0F, mark, mark)
                        Next
                    End Using
                End Using
            Next
        End Sub

        ''' <summary>The line through the points as the series' FitType draws it.</summary>
        Private Shared Sub DrawLine(ByVal g As Graphics, ByVal pen As Pen, ByVal fit As FitTypeEnum, ByVal points As PointF())
            If points.Length < 2 Then Return
            If fit = FitTypeEnum.Spline Then
                g.DrawCurve(pen, points)
            ElseIf fit = FitTypeEnum.Beziers AndAlso points.Length Mod 3 = 1 Then
                g.DrawBeziers(pen, points)
            Else
                g.DrawLines(pen, points)
            End If
        End Sub

    End Class

End Namespace
