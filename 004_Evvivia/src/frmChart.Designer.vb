<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmChart
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart With {.Name = "C1Chart1", .Location = New System.Drawing.Point(0, 0), .Size = New System.Drawing.Size(700, 455), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, .TabIndex = 0}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "设置", .Location = New System.Drawing.Point(12, 465), .Size = New System.Drawing.Size(75, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left, .TabIndex = 1}
        Me.btnCopy = New System.Windows.Forms.Button With {.Name = "btnCopy", .Text = "复制", .Location = New System.Drawing.Point(451, 465), .Size = New System.Drawing.Size(75, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .TabIndex = 2}
        Me.btnSave = New System.Windows.Forms.Button With {.Name = "btnSave", .Text = "保存图片", .Location = New System.Drawing.Point(532, 465), .Size = New System.Drawing.Size(75, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .TabIndex = 3}
        Me.btnPrint = New System.Windows.Forms.Button With {.Name = "btnPrint", .Text = "打印", .Location = New System.Drawing.Point(613, 465), .Size = New System.Drawing.Size(75, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .TabIndex = 4}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.C1Chart1, Me.Button1, Me.btnCopy, Me.btnSave, Me.btnPrint})
        Me.ClientSize = New System.Drawing.Size(700, 500)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmChart"
        Me.Text = "图表"
        Me.ResumeLayout(False)
    End Sub
End Class
