<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintProcess
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "正在准备打印...", .Location = New System.Drawing.Point(15, 18), .Size = New System.Drawing.Size(290, 20), .TabIndex = 0}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "取消", .Location = New System.Drawing.Point(230, 48), .Size = New System.Drawing.Size(75, 25), .TabIndex = 1}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.Button1})
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(320, 85)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmPrintProcess"
        Me.Text = "打印"
        Me.ResumeLayout(False)
    End Sub
End Class
