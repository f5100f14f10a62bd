<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PropertyEditorForm
   Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCancelChanges As System.Windows.Forms.Button
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGrid2 As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnApply As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab With {.Name = "C1DockingTab1", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(400, 440), .TabIndex = 0}
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage1", .Text = "表属性"}
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid With {.Name = "PropertyGrid1", .Dock = DockStyle.Fill, .ToolbarVisible = False}
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage2", .Text = "外观"}
        Me.PropertyGrid2 = New System.Windows.Forms.PropertyGrid With {.Name = "PropertyGrid2", .Dock = DockStyle.Fill, .ToolbarVisible = False}
        Me.btnCancelChanges = New System.Windows.Forms.Button With {.Name = "btnCancelChanges", .Text = "撤销更改", .Location = New System.Drawing.Point(12, 460), .TabIndex = 1}
        Me.btnApply = New System.Windows.Forms.Button With {.Name = "btnApply", .Text = "应用", .Location = New System.Drawing.Point(175, 460), .TabIndex = 2}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(256, 460), .TabIndex = 3}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(337, 460), .TabIndex = 4}
        Me.SuspendLayout()
        Me.C1DockingTabPage1.Controls.Add(Me.PropertyGrid1)
        Me.C1DockingTabPage2.Controls.Add(Me.PropertyGrid2)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage2)
        Me.Controls.AddRange({Me.C1DockingTab1, Me.btnCancelChanges, Me.btnApply, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 496)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "PropertyEditorForm"
        Me.Text = "表属性"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
