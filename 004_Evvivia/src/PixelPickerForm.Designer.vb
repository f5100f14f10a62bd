<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PixelPickerForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'PixelPickerForm: the design surface of one form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Name = "PixelPickerForm"
        Me.ShowIcon = False
        Me.Text = "窗体"
        Me.ResumeLayout(False)
    End Sub

End Class
