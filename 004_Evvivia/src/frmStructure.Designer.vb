Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStructure
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(400, 300), .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .TabIndex = 0}
        Me.btnAdd = New System.Windows.Forms.Button With {.Name = "btnAdd", .Text = "追加列", .Location = New System.Drawing.Point(425, 12), .TabIndex = 1}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "插入列", .Location = New System.Drawing.Point(425, 44), .TabIndex = 2}
        Me.btnRename = New System.Windows.Forms.Button With {.Name = "btnRename", .Text = "修改列", .Location = New System.Drawing.Point(425, 76), .TabIndex = 3}
        Me.btnDelete = New System.Windows.Forms.Button With {.Name = "btnDelete", .Text = "删除列", .Location = New System.Drawing.Point(425, 108), .TabIndex = 4}
        Me.Button4 = New System.Windows.Forms.Button With {.Name = "Button4", .Text = "预览", .Location = New System.Drawing.Point(425, 150), .TabIndex = 7}
        Me.btnPrint = New System.Windows.Forms.Button With {.Name = "btnPrint", .Text = "打印", .Location = New System.Drawing.Point(425, 182), .TabIndex = 8}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "确定", .Location = New System.Drawing.Point(425, 257), .TabIndex = 5}
        Me.Button3 = New System.Windows.Forms.Button With {.Name = "Button3", .Text = "取消", .Location = New System.Drawing.Point(425, 289), .TabIndex = 6, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.C1FlexGrid1, Me.btnAdd, Me.Button1, Me.btnRename, Me.btnDelete, Me.Button4, Me.btnPrint, Me.Button2, Me.Button3})
        Me.CancelButton = Me.Button3
        Me.ClientSize = New System.Drawing.Size(512, 324)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmStructure"
        Me.Text = "修改表结构"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
