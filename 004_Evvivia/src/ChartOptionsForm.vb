Imports System.Drawing.Design
Imports Evvivia.Lib
Imports Evvivia.Chart3D

Partial Public Class ChartOptionsForm
  ''' <summary>
  ''' The designer half of this partial class declares the controls and Dispose.
  ''' </summary>
  Private chartTable As Table
  ''' <summary>
  ''' At class level, Dim makes this field Private.
  ''' </summary>
  Dim nameMap As Dictionary(Of String, String)

  ''' <summary>
  ''' The chart types offered, in the order of the type lists, and the legend's places.
  ''' </summary>
  Private Shared ReadOnly ChartTypes As C1.Win.C1Chart.Chart2DTypeEnum() = {C1.Win.C1Chart.Chart2DTypeEnum.Bar, C1.Win.C1Chart.Chart2DTypeEnum.XYPlot, C1.Win.C1Chart.Chart2DTypeEnum.Area, C1.Win.C1Chart.Chart2DTypeEnum.Pie}
  Private Shared ReadOnly ChartTypeNames As String() = {"柱形图", "折线图", "面积图", "饼图"}
  Private Shared ReadOnly Compasses As String() = {"上", "下", "右", "左"}
  ' The line kinds, in the order of FitTypeEnum.
  Private Shared ReadOnly FitTypeNames As String() = {"直线", "样条曲线", "贝塞尔曲线"}

  ''' <summary>
  ''' A chart of the table's rows as shown: the X axis column (a category for each row) and the
  ''' Y (and Y2) axis columns (a series each, several separated by commas), listed by caption.
  ''' </summary>
  Friend Sub New(ByVal table As Table)
    InitializeComponent()
    chartTable = table
    nameMap = New Dictionary(Of String, String)
    Dim source As System.Data.DataTable = table.DataTable.BaseTable
    For Each c As Col In table.Cols
      Dim column As System.Data.DataColumn = source.Columns(c.Name)
      Dim caption As String = If(column.Caption <> "" AndAlso Not nameMap.ContainsKey(column.Caption), column.Caption, column.ColumnName)
      nameMap(caption) = column.ColumnName
      lstX.Items.Add(caption)
      ' The numbers of the rows, not the columns the program keeps (_Identify ...).
      If Not column.ColumnName.StartsWith("_") AndAlso {GetType(Double), GetType(Decimal), GetType(Single), GetType(Integer), GetType(Long), GetType(Short)}.Contains(column.DataType) Then
        lstY.Items.Add(caption)
        lstY2.Items.Add(caption)
      End If
    Next
    lstYType.Items.AddRange(ChartTypeNames)
    lstY2Type.Items.AddRange(ChartTypeNames)
    lstLegendCompass.Items.AddRange(Compasses)
    FitType.Items.AddRange(FitTypeNames)
    FitType2.Items.AddRange(FitTypeNames)
    FitType.SelectedIndex = 0
    FitType2.SelectedIndex = 0
    lstX.SelectedIndex = Math.Max(0, nameMap.Values.ToList().FindIndex(Function(n) source.Columns(n).DataType Is GetType(String)))
    If lstY.Items.Count > 0 Then lstY.SelectedIndex = 0
    lstYType.SelectedIndex = 0
    lstY2Type.SelectedIndex = 1
    lstLegendCompass.SelectedIndex = 2
    chkLegendVisible.Checked = True
    HeaderText.Text = table.DataTable.Caption
  End Sub

  ''' <summary>
  ''' The data columns of the captions separated by commas; Nothing (after telling the user) when
  ''' one is not a column of the table.
  ''' </summary>
  Private Function Columns(ByVal text As String) As List(Of String)
    Dim captions As String() = text.Split(","c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToArray()
    Dim unknown As String = captions.FirstOrDefault(Function(c) Not nameMap.ContainsKey(c))
    If unknown IsNot Nothing Then
      MessageBox.Show("表中没有列""" & unknown & """。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Return Nothing
    End If
    Return captions.ToList()
  End Function

  ''' <summary>
  ''' 确定: the columns named must be the table's, and there must be a Y axis column.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
    Dim y As List(Of String) = Columns(lstY.Text), y2 As List(Of String) = Columns(lstY2.Text)
    If y Is Nothing OrElse y2 Is Nothing OrElse Columns(lstX.Text) Is Nothing Then Return
    If y.Count = 0 Then
      MessageBox.Show("请指定Y轴列。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Return
    End If
    DialogResult = DialogResult.OK
  End Sub

  ''' <summary>
  ''' 填充色, 边框色: the colour of the point marks (clear: the series' colour).
  ''' </summary>
  Private Sub MarkColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MarkBackColor.Click, MarkForeColor.Click
    Using dlg As New ColorDialog With {.Color = sender.BackColor}
      If dlg.ShowDialog(Me) = DialogResult.OK Then sender.BackColor = dlg.Color
    End Using
  End Sub

  ''' <summary>
  ''' The axis' range (found by the chart while the lowest and highest are equal) and units (found
  ''' by the chart while 0).
  ''' </summary>
  Private Shared Sub SetAxis(ByVal axis As C1.Win.C1Chart.Axis, ByVal min As NumericUpDown, ByVal max As NumericUpDown, ByVal major As NumericUpDown, ByVal minor As NumericUpDown)
    axis.AutoMin = min.Value = max.Value
    axis.AutoMax = axis.AutoMin
    axis.Min = min.Value
    axis.Max = max.Value
    axis.AutoMajor = major.Value = 0
    axis.UnitMajor = major.Value
    axis.AutoMinor = minor.Value = 0
    axis.UnitMinor = minor.Value
  End Sub

  ''' <summary>
  ''' Gives the chart the options and a series for each Y (and Y2) column over the rows the table
  ''' shows, in their order, the X column's values as the categories.
  ''' </summary>
  Friend Sub Apply(ByVal chart As C1.Win.C1Chart.C1Chart)
    chart.Header.Text = HeaderText.Text
    chart.Footer.Text = FooterText.Text
    chart.Legend.Visible = chkLegendVisible.Checked
    chart.Legend.Text = LegendText.Text
    chart.Legend.Compass = CType(lstLegendCompass.SelectedIndex, C1.Win.C1Chart.CompassEnum)
    chart.ChartArea.AxisX.Text = AxisXText.Text
    chart.ChartArea.AxisY.Text = AxisYText.Text
    chart.ChartArea.AxisY2.Text = AxisY2Text.Text
    chart.ChartArea.AxisX.AnnoRotation = CInt(AnnoRotation.Value)
    chart.ChartArea.AxisY.AnnoFormatString = AnnoFormatString.Text
    chart.ChartArea.AxisY2.AnnoFormatString = AnnoFormatString.Text
    SetAxis(chart.ChartArea.AxisX, AxisXMin, AxisXMax, AxixXMajor, AxixXMinor)
    SetAxis(chart.ChartArea.AxisY, AxisYMin, AxisYMax, AxixYMajor, AxixYMinor)
    SetAxis(chart.ChartArea.AxisY2, AxisY2Min, AxisY2Max, AxixY2Major, AxixY2Minor)
    chart.ChartArea.AxisX.GridMajor.Visible = AxixXMajorGrid.Checked
    chart.ChartArea.AxisX.GridMinor.Visible = AxixXMinorGrid.Checked
    chart.ChartArea.AxisY.GridMajor.Visible = AxixYMajorG.Checked
    chart.ChartArea.AxisY.TickMinor = If(AxixYMinorMark.Checked, C1.Win.C1Chart.TickMarksEnum.Outside, C1.Win.C1Chart.TickMarksEnum.None)
    chart.ChartArea.AxisY2.TickMajor = If(AxixY2MajorMark.Checked, C1.Win.C1Chart.TickMarksEnum.Outside, C1.Win.C1Chart.TickMarksEnum.None)
    chart.ChartArea.AxisY2.TickMinor = If(AxixY2MinorMark.Checked, C1.Win.C1Chart.TickMarksEnum.Outside, C1.Win.C1Chart.TickMarksEnum.None)
    chart.ChartArea.Inverted = chkInverted.Checked
    Dim rows As List(Of DataRowView) = chartTable.View.Cast(Of DataRowView)().ToList()
    Dim x As Object() = rows.Select(Function(r) r(nameMap(lstX.Text))).ToArray()
    For Each g In {New With {.Group = chart.ChartGroups.Group0, .Y = lstY.Text, .Type = lstYType, .Stacked = chkStacked, .Label = chkLabel, .Width = BarClusterWidth, .Fit = FitType},
                   New With {.Group = chart.ChartGroups.Group1, .Y = lstY2.Text, .Type = lstY2Type, .Stacked = chkStacked2, .Label = chkLabel2, .Width = BarClusterWidth2, .Fit = FitType2}}
      g.Group.ChartType = ChartTypes(g.Type.SelectedIndex)
      g.Group.Stacked = g.Stacked.Checked
      g.Group.ShowValueLabels = g.Label.Checked
      g.Group.Bar.ClusterWidth = CInt(g.Width.Value)
      g.Group.Use3D = chkVisual.Checked
      g.Group.ChartData.SeriesList.Clear()
      For Each caption As String In Columns(g.Y)
        Dim s As C1.Win.C1Chart.ChartDataSeries = g.Group.ChartData.SeriesList.AddNewSeries()
        s.Label = caption
        s.X.CopyDataIn(x)
        s.Y.CopyDataIn(rows.Select(Function(r) r(nameMap(caption))).ToArray())
        s.FitType = CType(g.Fit.SelectedIndex, C1.Win.C1Chart.FitTypeEnum)
        s.SymbolStyle.Size = CInt(MarkSize.Value)
        If MarkBackColor.BackColor <> Color.Transparent Then s.SymbolStyle.Color = MarkBackColor.BackColor
        If MarkForeColor.BackColor <> Color.Transparent Then s.SymbolStyle.OutlineColor = MarkForeColor.BackColor
      Next
    Next
    chart.Invalidate()
  End Sub
End Class
