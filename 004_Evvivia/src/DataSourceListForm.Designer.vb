<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataSourceListForm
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

    Friend WithEvents DataSourceList As System.Windows.Forms.ListBox
    Friend WithEvents Add As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataSourceList = New System.Windows.Forms.ListBox With {.Name = "DataSourceList", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(220, 200), .TabIndex = 0}
        Me.Add = New System.Windows.Forms.Button With {.Name = "Add", .Text = "新建", .Location = New System.Drawing.Point(245, 12), .TabIndex = 1}
        Me.btnEdit = New System.Windows.Forms.Button With {.Name = "btnEdit", .Text = "修改", .Location = New System.Drawing.Point(245, 44), .TabIndex = 2}
        Me.btnDelete = New System.Windows.Forms.Button With {.Name = "btnDelete", .Text = "删除", .Location = New System.Drawing.Point(245, 76), .TabIndex = 3}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "测试", .Location = New System.Drawing.Point(245, 108), .TabIndex = 4}
        Me.btnClose = New System.Windows.Forms.Button With {.Name = "btnClose", .Text = "关闭", .Location = New System.Drawing.Point(245, 186), .TabIndex = 5}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.DataSourceList, Me.Add, Me.btnEdit, Me.btnDelete, Me.Button1, Me.btnClose})
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(335, 225)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "DataSourceListForm"
        Me.Text = "数据源"
        Me.ResumeLayout(False)
    End Sub
End Class
