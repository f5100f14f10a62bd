Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSetSubtotalMode
    Inherits System.Windows.Forms.Form

    Private components As IContainer

    Friend WithEvents SubtotalGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TreeVisible As System.Windows.Forms.CheckBox
    Friend WithEvents GroupAbove As System.Windows.Forms.CheckBox
    Friend WithEvents btnViewCode As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents chkSpill As System.Windows.Forms.CheckBox
End Class
