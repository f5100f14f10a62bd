Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownProcess
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(376, 36), .TabIndex = 0}
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar With {.Name = "ProgressBar1", .Location = New System.Drawing.Point(12, 52), .Size = New System.Drawing.Size(376, 20), .TabIndex = 1}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "取消", .Location = New System.Drawing.Point(318, 82), .Size = New System.Drawing.Size(70, 25), .TabIndex = 2}
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components) With {.Interval = 200}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.ProgressBar1, Me.Button1})
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(400, 118)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmDownProcess"
        Me.Text = "下载文件"
        Me.ResumeLayout(False)
    End Sub
End Class
