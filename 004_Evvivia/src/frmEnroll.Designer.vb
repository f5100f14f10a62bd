<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnroll
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Prompt As System.Windows.Forms.Label
    Friend WithEvents Quality As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Prompt = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Quality = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1, PictureBox: the fingerprint captured
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.Text = "指纹图像"
        Me.PictureBox.BackColor = System.Drawing.Color.White
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox.Location = New System.Drawing.Point(12, 32)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(160, 200)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'Label2, Prompt
        '
        Me.Label2.Location = New System.Drawing.Point(186, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 20)
        Me.Label2.Text = "提示："
        Me.Prompt.Location = New System.Drawing.Point(236, 32)
        Me.Prompt.Name = "Prompt"
        Me.Prompt.Size = New System.Drawing.Size(180, 60)
        '
        'Label3, Quality
        '
        Me.Label3.Location = New System.Drawing.Point(186, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 20)
        Me.Label3.Text = "质量："
        Me.Quality.Location = New System.Drawing.Point(236, 100)
        Me.Quality.Name = "Quality"
        Me.Quality.Size = New System.Drawing.Size(180, 20)
        '
        'Label4: the samples still needed
        '
        Me.Label4.Location = New System.Drawing.Point(186, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 40)
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'frmEnroll
        '
        Me.ClientSize = New System.Drawing.Size(428, 246)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.PictureBox, Me.Label2, Me.Prompt, Me.Label3, Me.Quality, Me.Label4})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnroll"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "指纹录入"
        Me.ResumeLayout(False)
    End Sub
End Class
