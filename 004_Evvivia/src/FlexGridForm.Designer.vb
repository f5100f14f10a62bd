<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FlexGridForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer


    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.C1FlexGrid1.Name = "C1FlexGrid1"
        Me.C1FlexGrid1.Location = New System.Drawing.Point(8, 8)
        Me.C1FlexGrid1.Size = New System.Drawing.Size(384, 250)
        Me.C1FlexGrid1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.C1FlexGrid1.AllowUserToAddRows = True
        Me.C1FlexGrid1.AllowUserToDeleteRows = True
        Me.C1FlexGrid1.TabIndex = 0
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button1.Location = New System.Drawing.Point(226, 266)
        Me.Button1.Size = New System.Drawing.Size(80, 26)
        Me.Button1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Button1.TabIndex = 1
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "取消"
        Me.Button2.Location = New System.Drawing.Point(312, 266)
        Me.Button2.Size = New System.Drawing.Size(80, 26)
        Me.Button2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.TabIndex = 2
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.C1FlexGrid1, Me.Button1, Me.Button2})
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FlexGridForm"
        Me.ResumeLayout(False)
    End Sub
End Class
