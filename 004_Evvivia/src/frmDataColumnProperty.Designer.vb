<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataColumnProperty
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所必需的
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableDataMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DisplayColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ValueColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DropColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DropTable As System.Windows.Forms.ComboBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents DataMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DataMapGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnDeleteRows As System.Windows.Forms.Button
    Friend WithEvents ImageMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents btnDeleteRows2 As System.Windows.Forms.Button
    Friend WithEvents ImageMapGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtDropFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents OnlyShowImage As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeSomeColumns As System.Windows.Forms.RadioButton
    Friend WithEvents IncludeAllColumns As System.Windows.Forms.RadioButton
    Friend WithEvents PropertyPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents txtDropSort As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MultiDataMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents MultiDataMapGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents MultiDataMapDisplayCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MultiDataMapCols As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAddRows As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents MultiDataMapValueCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAddRows2 As System.Windows.Forms.Button
End Class
