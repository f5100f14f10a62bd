<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableRelationForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbParentTable As System.Windows.Forms.ComboBox
    Friend WithEvents cmbChildTable As System.Windows.Forms.ComboBox
    Friend WithEvents grdCols As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CascateUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents CascateDelete As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmRelationTable As System.Windows.Forms.ComboBox
End Class
