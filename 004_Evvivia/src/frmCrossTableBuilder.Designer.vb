Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Partial Class frmCrossTableBuilder
    Inherits System.Windows.Forms.Form

    Private components As IContainer

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TotalGrid As C1.Win.C1FlexGrid.C1FlexGrid

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnViewCode As System.Windows.Forms.Button
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnEditExpression As System.Windows.Forms.Button
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HGroupGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents VGroupGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveUpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkOrderByTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkHorizontalTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerticalTotal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkHorizontalProportion As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerticalProportion As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHorizontalProportionCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtVerticalProportionCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Decimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFromServer As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubtotal As System.Windows.Forms.CheckBox


End Class
