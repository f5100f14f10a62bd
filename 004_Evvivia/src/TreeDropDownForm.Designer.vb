<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeDropDownForm
    Inherits C1.Win.C1Input.DropDownForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TreeView1 = New System.Windows.Forms.TreeView With {.Name = "TreeView1", .Location = New System.Drawing.Point(1, 1), .Size = New System.Drawing.Size(198, 198), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, .HideSelection = False, .TabIndex = 0}
        Me.SuspendLayout()
        Me.Controls.Add(Me.TreeView1)
        Me.ClientSize = New System.Drawing.Size(200, 200)
        Me.Name = "TreeDropDownForm"
        Me.ResumeLayout(False)
    End Sub
End Class
