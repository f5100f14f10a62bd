Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChartOptionsForm
   Inherits System.Windows.Forms.Form

  'Form 重写 Dispose，以清理组件列表。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Windows 窗体设计器所必需的
  Private components As System.ComponentModel.IContainer

  Friend WithEvents chkVisual As System.Windows.Forms.CheckBox
  Friend WithEvents chkInverted As System.Windows.Forms.CheckBox
  Friend WithEvents BarClusterWidth As System.Windows.Forms.NumericUpDown
  Friend WithEvents lstYType As System.Windows.Forms.ComboBox
  Friend WithEvents lstY As RoleComboBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents lstX As System.Windows.Forms.ComboBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Private WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents AnnoRotation As System.Windows.Forms.NumericUpDown
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents chkStacked As System.Windows.Forms.CheckBox
  Friend WithEvents chkLabel As System.Windows.Forms.CheckBox
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents AxisXText As System.Windows.Forms.TextBox
  Friend WithEvents AnnoFormatString As System.Windows.Forms.TextBox
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents AxixYMajor As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents AxisYMax As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents AxixYMinor As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents AxisYMin As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents AxixYMinorMark As System.Windows.Forms.CheckBox
  Friend WithEvents AxixYMajorG As System.Windows.Forms.CheckBox
  Friend WithEvents Label16 As System.Windows.Forms.Label
  Friend WithEvents Label25 As System.Windows.Forms.Label
  Friend WithEvents chkLegendVisible As System.Windows.Forms.CheckBox
  Friend WithEvents lstLegendCompass As System.Windows.Forms.ComboBox
  Friend WithEvents FooterText As System.Windows.Forms.TextBox
  Friend WithEvents Label28 As System.Windows.Forms.Label
  Friend WithEvents HeaderText As System.Windows.Forms.TextBox
  Friend WithEvents Label27 As System.Windows.Forms.Label
  Friend WithEvents Label26 As System.Windows.Forms.Label
  Friend WithEvents LegendText As System.Windows.Forms.TextBox
  Friend WithEvents Label29 As System.Windows.Forms.Label
  Friend WithEvents AxisYText As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents FitType As System.Windows.Forms.ComboBox
  Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents AxixXMajorGrid As System.Windows.Forms.CheckBox
  Friend WithEvents AxixXMinorGrid As System.Windows.Forms.CheckBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents AxisXMin As System.Windows.Forms.NumericUpDown
  Friend WithEvents AxixXMajor As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents AxixXMinor As System.Windows.Forms.NumericUpDown
  Friend WithEvents AxisXMax As System.Windows.Forms.NumericUpDown
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents groupbox111 As System.Windows.Forms.GroupBox
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Friend WithEvents AxixY2MajorMark As System.Windows.Forms.CheckBox
  Friend WithEvents AxixY2MinorMark As System.Windows.Forms.CheckBox
  Friend WithEvents Label18 As System.Windows.Forms.Label
  Friend WithEvents AxisY2Min As System.Windows.Forms.NumericUpDown
  Friend WithEvents AxixY2Major As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label19 As System.Windows.Forms.Label
  Friend WithEvents Label20 As System.Windows.Forms.Label
  Friend WithEvents AxixY2Minor As System.Windows.Forms.NumericUpDown
  Friend WithEvents AxisY2Max As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label21 As System.Windows.Forms.Label
  Friend WithEvents FitType2 As System.Windows.Forms.ComboBox
  Friend WithEvents Label22 As System.Windows.Forms.Label
  Friend WithEvents AxisY2Text As System.Windows.Forms.TextBox
  Friend WithEvents Label23 As System.Windows.Forms.Label
  Friend WithEvents lstY2 As RoleComboBox
  Private WithEvents Label24 As System.Windows.Forms.Label
  Friend WithEvents BarClusterWidth2 As System.Windows.Forms.NumericUpDown
  Friend WithEvents chkStacked2 As System.Windows.Forms.CheckBox
  Friend WithEvents lstY2Type As System.Windows.Forms.ComboBox
  Friend WithEvents chkLabel2 As System.Windows.Forms.CheckBox
  Friend WithEvents Label30 As System.Windows.Forms.Label
  Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
  Friend WithEvents MarkSize As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label31 As System.Windows.Forms.Label
  Friend WithEvents MarkBackColor As System.Windows.Forms.Label
  Friend WithEvents Label32 As System.Windows.Forms.Label
  Friend WithEvents MarkForeColor As System.Windows.Forms.Label
  Friend WithEvents Label35 As System.Windows.Forms.Label

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox1", .Text = "数据", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(260, 112), .TabIndex = 0}
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "X轴列:", .Location = New System.Drawing.Point(10, 25), .AutoSize = True}
        Me.lstX = New System.Windows.Forms.ComboBox With {.Name = "lstX", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(80, 22), .Size = New System.Drawing.Size(165, 21), .TabIndex = 0}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "Y轴列:", .Location = New System.Drawing.Point(10, 54), .AutoSize = True}
        Me.lstY = New RoleComboBox With {.Name = "lstY", .Location = New System.Drawing.Point(80, 51), .Size = New System.Drawing.Size(165, 21), .TabIndex = 1}
        Me.Label23 = New System.Windows.Forms.Label With {.Name = "Label23", .Text = "Y2轴列:", .Location = New System.Drawing.Point(10, 83), .AutoSize = True}
        Me.lstY2 = New RoleComboBox With {.Name = "lstY2", .Location = New System.Drawing.Point(80, 80), .Size = New System.Drawing.Size(165, 21), .TabIndex = 2}
        Me.GroupBox1.Controls.AddRange({Me.Label1, Me.lstX, Me.Label2, Me.lstY, Me.Label23, Me.lstY2})
        Me.GroupBox2 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox2", .Text = "Y轴图表", .Location = New System.Drawing.Point(12, 132), .Size = New System.Drawing.Size(260, 112), .TabIndex = 1}
        Me.Label3 = New System.Windows.Forms.Label With {.Name = "Label3", .Text = "类型:", .Location = New System.Drawing.Point(10, 25), .AutoSize = True}
        Me.lstYType = New System.Windows.Forms.ComboBox With {.Name = "lstYType", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(80, 22), .Size = New System.Drawing.Size(165, 21), .TabIndex = 0}
        Me.chkStacked = New System.Windows.Forms.CheckBox With {.Name = "chkStacked", .Text = "堆积", .Location = New System.Drawing.Point(12, 52), .AutoSize = True, .TabIndex = 1}
        Me.chkLabel = New System.Windows.Forms.CheckBox With {.Name = "chkLabel", .Text = "显示数值", .Location = New System.Drawing.Point(120, 52), .AutoSize = True, .TabIndex = 2}
        Me.Label4 = New System.Windows.Forms.Label With {.Name = "Label4", .Text = "柱宽(%):", .Location = New System.Drawing.Point(10, 83), .AutoSize = True}
        Me.BarClusterWidth = New System.Windows.Forms.NumericUpDown With {.Name = "BarClusterWidth", .Minimum = 10, .Maximum = 100, .Value = 60, .Location = New System.Drawing.Point(80, 80), .Size = New System.Drawing.Size(60, 21), .TabIndex = 3}
        Me.GroupBox2.Controls.AddRange({Me.Label3, Me.lstYType, Me.chkStacked, Me.chkLabel, Me.Label4, Me.BarClusterWidth})
        Me.GroupBox4 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox4", .Text = "Y2轴图表", .Location = New System.Drawing.Point(12, 252), .Size = New System.Drawing.Size(260, 112), .TabIndex = 2}
        Me.Label21 = New System.Windows.Forms.Label With {.Name = "Label21", .Text = "类型:", .Location = New System.Drawing.Point(10, 25), .AutoSize = True}
        Me.lstY2Type = New System.Windows.Forms.ComboBox With {.Name = "lstY2Type", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(80, 22), .Size = New System.Drawing.Size(165, 21), .TabIndex = 0}
        Me.chkStacked2 = New System.Windows.Forms.CheckBox With {.Name = "chkStacked2", .Text = "堆积", .Location = New System.Drawing.Point(12, 52), .AutoSize = True, .TabIndex = 1}
        Me.chkLabel2 = New System.Windows.Forms.CheckBox With {.Name = "chkLabel2", .Text = "显示数值", .Location = New System.Drawing.Point(120, 52), .AutoSize = True, .TabIndex = 2}
        Me.Label24 = New System.Windows.Forms.Label With {.Name = "Label24", .Text = "柱宽(%):", .Location = New System.Drawing.Point(10, 83), .AutoSize = True}
        Me.BarClusterWidth2 = New System.Windows.Forms.NumericUpDown With {.Name = "BarClusterWidth2", .Minimum = 10, .Maximum = 100, .Value = 60, .Location = New System.Drawing.Point(80, 80), .Size = New System.Drawing.Size(60, 21), .TabIndex = 3}
        Me.GroupBox4.Controls.AddRange({Me.Label21, Me.lstY2Type, Me.chkStacked2, Me.chkLabel2, Me.Label24, Me.BarClusterWidth2})
        Me.GroupBox3 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox3", .Text = "标题与坐标轴", .Location = New System.Drawing.Point(285, 12), .Size = New System.Drawing.Size(260, 232), .TabIndex = 3}
        Me.Label27 = New System.Windows.Forms.Label With {.Name = "Label27", .Text = "标题:", .Location = New System.Drawing.Point(10, 25), .AutoSize = True}
        Me.HeaderText = New System.Windows.Forms.TextBox With {.Name = "HeaderText", .Location = New System.Drawing.Point(90, 22), .Size = New System.Drawing.Size(155, 21), .TabIndex = 0}
        Me.Label28 = New System.Windows.Forms.Label With {.Name = "Label28", .Text = "脚注:", .Location = New System.Drawing.Point(10, 54), .AutoSize = True}
        Me.FooterText = New System.Windows.Forms.TextBox With {.Name = "FooterText", .Location = New System.Drawing.Point(90, 51), .Size = New System.Drawing.Size(155, 21), .TabIndex = 1}
        Me.Label6 = New System.Windows.Forms.Label With {.Name = "Label6", .Text = "X轴标题:", .Location = New System.Drawing.Point(10, 83), .AutoSize = True}
        Me.AxisXText = New System.Windows.Forms.TextBox With {.Name = "AxisXText", .Location = New System.Drawing.Point(90, 80), .Size = New System.Drawing.Size(155, 21), .TabIndex = 2}
        Me.Label29 = New System.Windows.Forms.Label With {.Name = "Label29", .Text = "Y轴标题:", .Location = New System.Drawing.Point(10, 112), .AutoSize = True}
        Me.AxisYText = New System.Windows.Forms.TextBox With {.Name = "AxisYText", .Location = New System.Drawing.Point(90, 109), .Size = New System.Drawing.Size(155, 21), .TabIndex = 3}
        Me.Label22 = New System.Windows.Forms.Label With {.Name = "Label22", .Text = "Y2轴标题:", .Location = New System.Drawing.Point(10, 141), .AutoSize = True}
        Me.AxisY2Text = New System.Windows.Forms.TextBox With {.Name = "AxisY2Text", .Location = New System.Drawing.Point(90, 138), .Size = New System.Drawing.Size(155, 21), .TabIndex = 4}
        Me.Label5 = New System.Windows.Forms.Label With {.Name = "Label5", .Text = "X轴标签角度:", .Location = New System.Drawing.Point(10, 170), .AutoSize = True}
        Me.AnnoRotation = New System.Windows.Forms.NumericUpDown With {.Name = "AnnoRotation", .Minimum = -90, .Maximum = 90, .Location = New System.Drawing.Point(110, 167), .Size = New System.Drawing.Size(60, 21), .TabIndex = 5}
        Me.Label11 = New System.Windows.Forms.Label With {.Name = "Label11", .Text = "Y轴数值格式:", .Location = New System.Drawing.Point(10, 199), .AutoSize = True}
        Me.AnnoFormatString = New System.Windows.Forms.TextBox With {.Name = "AnnoFormatString", .Location = New System.Drawing.Point(110, 196), .Size = New System.Drawing.Size(135, 21), .TabIndex = 6}
        Me.GroupBox3.Controls.AddRange({Me.Label27, Me.HeaderText, Me.Label28, Me.FooterText, Me.Label6, Me.AxisXText, Me.Label29, Me.AxisYText, Me.Label22, Me.AxisY2Text, Me.Label5, Me.AnnoRotation, Me.Label11, Me.AnnoFormatString})
        Me.GroupBox5 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox5", .Text = "图例", .Location = New System.Drawing.Point(285, 252), .Size = New System.Drawing.Size(260, 112), .TabIndex = 4}
        Me.chkLegendVisible = New System.Windows.Forms.CheckBox With {.Name = "chkLegendVisible", .Text = "显示图例", .Location = New System.Drawing.Point(12, 22), .AutoSize = True, .TabIndex = 0}
        Me.Label25 = New System.Windows.Forms.Label With {.Name = "Label25", .Text = "位置:", .Location = New System.Drawing.Point(10, 53), .AutoSize = True}
        Me.lstLegendCompass = New System.Windows.Forms.ComboBox With {.Name = "lstLegendCompass", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(90, 50), .Size = New System.Drawing.Size(155, 21), .TabIndex = 1}
        Me.Label26 = New System.Windows.Forms.Label With {.Name = "Label26", .Text = "图例标题:", .Location = New System.Drawing.Point(10, 82), .AutoSize = True}
        Me.LegendText = New System.Windows.Forms.TextBox With {.Name = "LegendText", .Location = New System.Drawing.Point(90, 79), .Size = New System.Drawing.Size(155, 21), .TabIndex = 2}
        Me.GroupBox5.Controls.AddRange({Me.chkLegendVisible, Me.Label25, Me.lstLegendCompass, Me.Label26, Me.LegendText})
        Me.GroupBox7 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox7", .Text = "X轴与Y轴", .Location = New System.Drawing.Point(558, 12), .Size = New System.Drawing.Size(260, 232), .TabIndex = 5}
        Me.Label7 = New System.Windows.Forms.Label With {.Name = "Label7", .Text = "X最小值:", .Location = New System.Drawing.Point(10, 25), .AutoSize = True}
        Me.AxisXMin = New System.Windows.Forms.NumericUpDown With {.Name = "AxisXMin", .Minimum = -1000000000, .Maximum = 1000000000, .DecimalPlaces = 0, .Location = New System.Drawing.Point(70, 22), .Size = New System.Drawing.Size(55, 21), .TabIndex = 0}
        Me.Label8 = New System.Windows.Forms.Label With {.Name = "Label8", .Text = "X最大值:", .Location = New System.Drawing.Point(132, 25), .AutoSize = True}
        Me.AxisXMax = New System.Windows.Forms.NumericUpDown With {.Name = "AxisXMax", .Minimum = -1000000000, .Maximum = 1000000000, .DecimalPlaces = 0, .Location = New System.Drawing.Point(192, 22), .Size = New System.Drawing.Size(55, 21), .TabIndex = 1}
        Me.Label9 = New System.Windows.Forms.Label With {.Name = "Label9", .Text = "X主单位:", .Location = New System.Drawing.Point(10, 53), .AutoSize = True}
        Me.AxixXMajor = New System.Windows.Forms.NumericUpDown With {.Name = "AxixXMajor", .Minimum = 0, .Maximum = 1000000000, .DecimalPlaces = 1, .Location = New System.Drawing.Point(70, 50), .Size = New System.Drawing.Size(55, 21), .TabIndex = 2}
        Me.Label10 = New System.Windows.Forms.Label With {.Name = "Label10", .Text = "X次单位:", .Location = New System.Drawing.Point(132, 53), .AutoSize = True}
        Me.AxixXMinor = New System.Windows.Forms.NumericUpDown With {.Name = "AxixXMinor", .Minimum = 0, .Maximum = 1000000000, .DecimalPlaces = 1, .Location = New System.Drawing.Point(192, 50), .Size = New System.Drawing.Size(55, 21), .TabIndex = 3}
        Me.AxixXMajorGrid = New System.Windows.Forms.CheckBox With {.Name = "AxixXMajorGrid", .Text = "X主网格", .Location = New System.Drawing.Point(12, 78), .AutoSize = True, .TabIndex = 4}
        Me.AxixXMinorGrid = New System.Windows.Forms.CheckBox With {.Name = "AxixXMinorGrid", .Text = "X次网格", .Location = New System.Drawing.Point(134, 78), .AutoSize = True, .TabIndex = 5}
        Me.Label14 = New System.Windows.Forms.Label With {.Name = "Label14", .Text = "Y最小值:", .Location = New System.Drawing.Point(10, 113), .AutoSize = True}
        Me.AxisYMin = New System.Windows.Forms.NumericUpDown With {.Name = "AxisYMin", .Minimum = -1000000000, .Maximum = 1000000000, .DecimalPlaces = 0, .Location = New System.Drawing.Point(70, 110), .Size = New System.Drawing.Size(55, 21), .TabIndex = 6}
        Me.Label12 = New System.Windows.Forms.Label With {.Name = "Label12", .Text = "Y最大值:", .Location = New System.Drawing.Point(132, 113), .AutoSize = True}
        Me.AxisYMax = New System.Windows.Forms.NumericUpDown With {.Name = "AxisYMax", .Minimum = -1000000000, .Maximum = 1000000000, .DecimalPlaces = 0, .Location = New System.Drawing.Point(192, 110), .Size = New System.Drawing.Size(55, 21), .TabIndex = 7}
        Me.Label15 = New System.Windows.Forms.Label With {.Name = "Label15", .Text = "Y主单位:", .Location = New System.Drawing.Point(10, 141), .AutoSize = True}
        Me.AxixYMajor = New System.Windows.Forms.NumericUpDown With {.Name = "AxixYMajor", .Minimum = 0, .Maximum = 1000000000, .DecimalPlaces = 1, .Location = New System.Drawing.Point(70, 138), .Size = New System.Drawing.Size(55, 21), .TabIndex = 8}
        Me.Label13 = New System.Windows.Forms.Label With {.Name = "Label13", .Text = "Y次单位:", .Location = New System.Drawing.Point(132, 141), .AutoSize = True}
        Me.AxixYMinor = New System.Windows.Forms.NumericUpDown With {.Name = "AxixYMinor", .Minimum = 0, .Maximum = 1000000000, .DecimalPlaces = 1, .Location = New System.Drawing.Point(192, 138), .Size = New System.Drawing.Size(55, 21), .TabIndex = 9}
        Me.AxixYMajorG = New System.Windows.Forms.CheckBox With {.Name = "AxixYMajorG", .Text = "Y主网格", .Location = New System.Drawing.Point(12, 166), .AutoSize = True, .TabIndex = 10, .Checked = True}
        Me.AxixYMinorMark = New System.Windows.Forms.CheckBox With {.Name = "AxixYMinorMark", .Text = "Y次刻度", .Location = New System.Drawing.Point(134, 166), .AutoSize = True, .TabIndex = 11}
        Me.Label16 = New System.Windows.Forms.Label With {.Name = "Label16", .Text = "Y线型:", .Location = New System.Drawing.Point(10, 199), .AutoSize = True}
        Me.FitType = New System.Windows.Forms.ComboBox With {.Name = "FitType", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(70, 196), .Size = New System.Drawing.Size(175, 21), .TabIndex = 12}
        Me.GroupBox7.Controls.AddRange({Me.Label7, Me.AxisXMin, Me.Label8, Me.AxisXMax, Me.Label9, Me.AxixXMajor, Me.Label10, Me.AxixXMinor, Me.AxixXMajorGrid, Me.AxixXMinorGrid, Me.Label14, Me.AxisYMin, Me.Label12, Me.AxisYMax, Me.Label15, Me.AxixYMajor, Me.Label13, Me.AxixYMinor, Me.AxixYMajorG, Me.AxixYMinorMark, Me.Label16, Me.FitType})
        Me.groupbox111 = New System.Windows.Forms.GroupBox With {.Name = "groupbox111", .Text = "Y2轴", .Location = New System.Drawing.Point(558, 252), .Size = New System.Drawing.Size(260, 140), .TabIndex = 6}
        Me.Label17 = New System.Windows.Forms.Label With {.Name = "Label17", .Text = "最小值:", .Location = New System.Drawing.Point(10, 25), .AutoSize = True}
        Me.AxisY2Min = New System.Windows.Forms.NumericUpDown With {.Name = "AxisY2Min", .Minimum = -1000000000, .Maximum = 1000000000, .DecimalPlaces = 0, .Location = New System.Drawing.Point(70, 22), .Size = New System.Drawing.Size(55, 21), .TabIndex = 0}
        Me.Label18 = New System.Windows.Forms.Label With {.Name = "Label18", .Text = "最大值:", .Location = New System.Drawing.Point(132, 25), .AutoSize = True}
        Me.AxisY2Max = New System.Windows.Forms.NumericUpDown With {.Name = "AxisY2Max", .Minimum = -1000000000, .Maximum = 1000000000, .DecimalPlaces = 0, .Location = New System.Drawing.Point(192, 22), .Size = New System.Drawing.Size(55, 21), .TabIndex = 1}
        Me.Label19 = New System.Windows.Forms.Label With {.Name = "Label19", .Text = "主单位:", .Location = New System.Drawing.Point(10, 53), .AutoSize = True}
        Me.AxixY2Major = New System.Windows.Forms.NumericUpDown With {.Name = "AxixY2Major", .Minimum = 0, .Maximum = 1000000000, .DecimalPlaces = 1, .Location = New System.Drawing.Point(70, 50), .Size = New System.Drawing.Size(55, 21), .TabIndex = 2}
        Me.Label20 = New System.Windows.Forms.Label With {.Name = "Label20", .Text = "次单位:", .Location = New System.Drawing.Point(132, 53), .AutoSize = True}
        Me.AxixY2Minor = New System.Windows.Forms.NumericUpDown With {.Name = "AxixY2Minor", .Minimum = 0, .Maximum = 1000000000, .DecimalPlaces = 1, .Location = New System.Drawing.Point(192, 50), .Size = New System.Drawing.Size(55, 21), .TabIndex = 3}
        Me.AxixY2MajorMark = New System.Windows.Forms.CheckBox With {.Name = "AxixY2MajorMark", .Text = "主刻度", .Location = New System.Drawing.Point(12, 78), .AutoSize = True, .TabIndex = 4, .Checked = True}
        Me.AxixY2MinorMark = New System.Windows.Forms.CheckBox With {.Name = "AxixY2MinorMark", .Text = "次刻度", .Location = New System.Drawing.Point(134, 78), .AutoSize = True, .TabIndex = 5}
        Me.Label30 = New System.Windows.Forms.Label With {.Name = "Label30", .Text = "线型:", .Location = New System.Drawing.Point(10, 111), .AutoSize = True}
        Me.FitType2 = New System.Windows.Forms.ComboBox With {.Name = "FitType2", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(70, 108), .Size = New System.Drawing.Size(175, 21), .TabIndex = 6}
        Me.groupbox111.Controls.AddRange({Me.Label17, Me.AxisY2Min, Me.Label18, Me.AxisY2Max, Me.Label19, Me.AxixY2Major, Me.Label20, Me.AxixY2Minor, Me.AxixY2MajorMark, Me.AxixY2MinorMark, Me.Label30, Me.FitType2})
        Me.GroupBox8 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox8", .Text = "标记与效果", .Location = New System.Drawing.Point(12, 372), .Size = New System.Drawing.Size(533, 56), .TabIndex = 7}
        Me.Label31 = New System.Windows.Forms.Label With {.Name = "Label31", .Text = "标记大小:", .Location = New System.Drawing.Point(10, 25), .AutoSize = True}
        Me.MarkSize = New System.Windows.Forms.NumericUpDown With {.Name = "MarkSize", .Maximum = 30, .Value = 6, .Location = New System.Drawing.Point(75, 22), .Size = New System.Drawing.Size(50, 21), .TabIndex = 0}
        Me.Label32 = New System.Windows.Forms.Label With {.Name = "Label32", .Text = "填充色:", .Location = New System.Drawing.Point(140, 25), .AutoSize = True}
        Me.MarkBackColor = New System.Windows.Forms.Label With {.Name = "MarkBackColor", .BackColor = System.Drawing.Color.Transparent, .BorderStyle = BorderStyle.FixedSingle, .Cursor = Cursors.Hand, .Location = New System.Drawing.Point(190, 22), .Size = New System.Drawing.Size(30, 20)}
        Me.Label35 = New System.Windows.Forms.Label With {.Name = "Label35", .Text = "边框色:", .Location = New System.Drawing.Point(235, 25), .AutoSize = True}
        Me.MarkForeColor = New System.Windows.Forms.Label With {.Name = "MarkForeColor", .BackColor = System.Drawing.Color.Transparent, .BorderStyle = BorderStyle.FixedSingle, .Cursor = Cursors.Hand, .Location = New System.Drawing.Point(285, 22), .Size = New System.Drawing.Size(30, 20)}
        Me.chkVisual = New System.Windows.Forms.CheckBox With {.Name = "chkVisual", .Text = "3D效果", .Location = New System.Drawing.Point(335, 23), .AutoSize = True, .TabIndex = 1}
        Me.chkInverted = New System.Windows.Forms.CheckBox With {.Name = "chkInverted", .Text = "转置", .Location = New System.Drawing.Point(425, 23), .AutoSize = True, .TabIndex = 2}
        Me.GroupBox8.Controls.AddRange({Me.Label31, Me.MarkSize, Me.Label32, Me.MarkBackColor, Me.Label35, Me.MarkForeColor, Me.chkVisual, Me.chkInverted})
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(743, 405), .Size = New System.Drawing.Size(75, 25), .TabIndex = 8}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.GroupBox1, Me.GroupBox2, Me.GroupBox4, Me.GroupBox3, Me.GroupBox5, Me.GroupBox7, Me.groupbox111, Me.GroupBox8, Me.Button1})
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(830, 440)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ChartOptionsForm"
        Me.Text = "图表设置"
        Me.ResumeLayout(False)
        Me.PerformLayout()
  End Sub
End Class
