<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumericRangeForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents C1NumericEdit1 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents C1NumericEdit2 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "从:", .Location = New System.Drawing.Point(12, 18), .Size = New System.Drawing.Size(40, 18)}
        Me.C1NumericEdit1 = New C1.Win.C1Input.C1NumericEdit With {.Name = "C1NumericEdit1", .Location = New System.Drawing.Point(52, 15), .Size = New System.Drawing.Size(220, 21), .TabIndex = 0}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "到:", .Location = New System.Drawing.Point(12, 51), .Size = New System.Drawing.Size(40, 18)}
        Me.C1NumericEdit2 = New C1.Win.C1Input.C1NumericEdit With {.Name = "C1NumericEdit2", .Location = New System.Drawing.Point(52, 48), .Size = New System.Drawing.Size(220, 21), .TabIndex = 1}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(116, 84), .Size = New System.Drawing.Size(75, 25), .TabIndex = 2}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(197, 84), .Size = New System.Drawing.Size(75, 25), .TabIndex = 3, .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.C1NumericEdit1, Me.Label2, Me.C1NumericEdit2, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(284, 121)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "NumericRangeForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
