<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckedListDropDown
    Inherits C1.Win.C1Input.DropDownForm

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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox As Evvivia.CheckedListBoxEx

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckedListBox = New Evvivia.CheckedListBoxEx With {.Name = "CheckedListBox", .Location = New System.Drawing.Point(2, 2), .Size = New System.Drawing.Size(196, 154), .CheckOnClick = True, .IntegralHeight = False, .TabIndex = 0}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(42, 160), .Size = New System.Drawing.Size(75, 23), .TabIndex = 1}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(123, 160), .Size = New System.Drawing.Size(75, 23), .TabIndex = 2}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.CheckedListBox, Me.btnOK, Me.btnCancel})
        Me.ClientSize = New System.Drawing.Size(200, 186)
        Me.Name = "CheckedListDropDown"
        Me.ResumeLayout(False)
    End Sub
End Class
