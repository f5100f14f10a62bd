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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab With {.Name = "C1DockingTab1", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(400, 400), .TabIndex = 0}
        Me.PropertyPage = New C1.Win.C1Command.C1DockingTabPage With {.Name = "PropertyPage", .Text = "属性"}
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid With {.Name = "PropertyGrid1", .Dock = DockStyle.Fill, .ToolbarVisible = False}
        Me.DataMapPage = New C1.Win.C1Command.C1DockingTabPage With {.Name = "DataMapPage", .Text = "数据映射"}
        Me.DataMapGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "DataMapGrid", .Location = New System.Drawing.Point(6, 6), .Size = New System.Drawing.Size(380, 320)}
        Me.btnAddRows = New System.Windows.Forms.Button With {.Name = "btnAddRows", .Text = "增加行", .Location = New System.Drawing.Point(6, 334)}
        Me.btnDeleteRows = New System.Windows.Forms.Button With {.Name = "btnDeleteRows", .Text = "删除行", .Location = New System.Drawing.Point(90, 334)}
        Me.btnAccept = New System.Windows.Forms.Button With {.Name = "btnAccept", .Text = "确定", .Location = New System.Drawing.Point(256, 420), .TabIndex = 1}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(337, 420), .TabIndex = 2, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.PropertyPage.Controls.Add(Me.PropertyGrid1)
        Me.DataMapPage.Controls.AddRange({Me.DataMapGrid, Me.btnAddRows, Me.btnDeleteRows})
        Me.C1DockingTab1.TabPages.Add(Me.PropertyPage)
        Me.C1DockingTab1.TabPages.Add(Me.DataMapPage)
        Me.Controls.AddRange({Me.C1DockingTab1, Me.btnAccept, Me.btnCancel})
        Me.AcceptButton = Me.btnAccept
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 456)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmDataColumnProperty"
        Me.Text = "列属性"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
