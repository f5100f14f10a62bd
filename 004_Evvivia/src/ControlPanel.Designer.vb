<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ControlPanel
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    Friend WithEvents FocusLabel As System.Windows.Forms.TextBox

    Private Sub InitializeComponent()
        Me.FocusLabel = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'FocusLabel: takes the keyboard while the control is selected, out of sight
        '
        Me.FocusLabel.Location = New System.Drawing.Point(-20, -20)
        Me.FocusLabel.Name = "FocusLabel"
        Me.FocusLabel.Size = New System.Drawing.Size(1, 1)
        Me.FocusLabel.TabIndex = 0
        '
        'ControlPanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FocusLabel)
        Me.Name = "ControlPanel"
        Me.Size = New System.Drawing.Size(120, 24)
        Me.ResumeLayout(False)
    End Sub

End Class
