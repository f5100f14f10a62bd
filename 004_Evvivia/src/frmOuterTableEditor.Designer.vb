<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOuterTableEditor
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbSourceTable As System.Windows.Forms.ComboBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents C1NumericEdit1 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents pageDataSource As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PageFilter As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbDataSource As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAllFields As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelectColumns As System.Windows.Forms.Button
    Friend WithEvents rdoInclude As System.Windows.Forms.RadioButton
    Friend WithEvents txtFields As System.Windows.Forms.TextBox
    Friend WithEvents txtTop As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoRowsPercent As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRows As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents rdoAllRows As System.Windows.Forms.RadioButton
    Friend WithEvents txtSEQUENCE As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
