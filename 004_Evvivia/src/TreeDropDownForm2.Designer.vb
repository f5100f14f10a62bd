Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeDropDownForm2
    Inherits C1.Win.C1Input.DropDownForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents tre As System.Windows.Forms.TreeView

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tre = New System.Windows.Forms.TreeView With {.Name = "tre", .Location = New System.Drawing.Point(1, 1), .Size = New System.Drawing.Size(218, 238), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, .HideSelection = False, .TabIndex = 0}
        Me.SuspendLayout()
        Me.Controls.Add(Me.tre)
        Me.ClientSize = New System.Drawing.Size(220, 240)
        Me.Name = "TreeDropDownForm2"
        Me.ResumeLayout(False)
    End Sub

End Class
