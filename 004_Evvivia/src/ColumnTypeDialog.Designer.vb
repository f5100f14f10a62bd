Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ColumnTypeDialog
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdoTextBox As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDateTimePicker As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNumericComboBox As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCheckBox As System.Windows.Forms.RadioButton
    Friend WithEvents WithLabel As System.Windows.Forms.CheckBox
    Friend WithEvents WithColon As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents rdoComboBox As System.Windows.Forms.RadioButton
    Friend WithEvents WithCaption As System.Windows.Forms.CheckBox
    Friend WithEvents rdoTimeSpanBox As System.Windows.Forms.RadioButton
End Class
