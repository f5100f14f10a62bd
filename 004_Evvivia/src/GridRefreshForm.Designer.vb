<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridRefreshForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox With {.Name = "TextBox1", .Location = New System.Drawing.Point(8, 8), .Size = New System.Drawing.Size(480, 50), .Multiline = True, .TabIndex = 0,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        Me.btnRefresh = New System.Windows.Forms.Button With {.Name = "btnRefresh", .Text = "刷新", .Location = New System.Drawing.Point(496, 8), .TabIndex = 1, .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(8, 66), .Size = New System.Drawing.Size(563, 300), .TabIndex = 2, .ReadOnly = True,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.TextBox1, Me.btnRefresh, Me.C1FlexGrid1})
        Me.ClientSize = New System.Drawing.Size(580, 375)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "GridRefreshForm"
        Me.Text = "预览"
        Me.ResumeLayout(False)
    End Sub
End Class
