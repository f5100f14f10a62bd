<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnWidthForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所必需的
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtColWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "列宽:", .Location = New System.Drawing.Point(20, 23), .AutoSize = True, .TabIndex = 0}
        Me.txtColWidth = New System.Windows.Forms.TextBox With {.Name = "txtColWidth", .Location = New System.Drawing.Point(70, 20), .Width = 90, .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "像素", .Location = New System.Drawing.Point(166, 23), .AutoSize = True, .TabIndex = 2}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "最适列宽", .Location = New System.Drawing.Point(20, 60), .Size = New System.Drawing.Size(80, 25), .TabIndex = 3}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(110, 60), .Size = New System.Drawing.Size(70, 25), .TabIndex = 4}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(190, 60), .Size = New System.Drawing.Size(70, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 5}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.txtColWidth, Me.Label2, Me.Button1, Me.btnOK, Me.Button2})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(280, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ColumnWidthForm"
        Me.Text = "列宽"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
