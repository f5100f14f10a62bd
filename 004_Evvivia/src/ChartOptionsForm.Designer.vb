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
End Class
