<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridPreviewForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(8, 8), .Size = New System.Drawing.Size(560, 320), .TabIndex = 0,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(408, 338), .TabIndex = 1, .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "关闭", .Location = New System.Drawing.Point(493, 338), .TabIndex = 2, .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.C1FlexGrid1, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(576, 372)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "GridPreviewForm"
        Me.Text = "预览"
        Me.ResumeLayout(False)
    End Sub
End Class
