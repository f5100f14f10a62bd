<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetFilterTree
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "目录树列：", .Location = New System.Drawing.Point(12, 15), .AutoSize = True}
        Me.TextBox1 = New System.Windows.Forms.TextBox With {.Name = "TextBox1", .Location = New System.Drawing.Point(84, 12), .Size = New System.Drawing.Size(248, 21), .TabIndex = 0}
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(12, 42), .Size = New System.Drawing.Size(320, 240), .TabIndex = 1}
        Me.CheckBox1 = New System.Windows.Forms.CheckBox With {.Name = "CheckBox1", .Text = "显示导航树", .Location = New System.Drawing.Point(12, 294), .AutoSize = True, .Checked = True, .TabIndex = 2}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(176, 290), .TabIndex = 3}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(257, 290), .TabIndex = 4}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.TextBox1, Me.C1FlexGrid1, Me.CheckBox1, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(344, 325)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetFilterTree"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导航树"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
