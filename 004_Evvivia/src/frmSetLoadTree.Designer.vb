<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetLoadTree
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

    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAutoOpen As System.Windows.Forms.CheckBox
    Friend WithEvents LoadReverse As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPageOver As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim P = Function(x As Integer, y As Integer) New System.Drawing.Point(x, y)
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = P(10, 10), .Size = New System.Drawing.Size(360, 180), .ReadOnly = True, .TabIndex = 0}
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "加载树的列 (双击上面的列，各级以 | 分隔):", .Location = P(10, 198), .AutoSize = True}
        Me.TextBox1 = New System.Windows.Forms.TextBox With {.Name = "TextBox1", .Location = P(10, 218), .Width = 360, .TabIndex = 1}
        Me.chkAutoOpen = New System.Windows.Forms.CheckBox With {.Name = "chkAutoOpen", .Text = "打开时加载第一个分支", .Location = P(10, 248), .AutoSize = True, .TabIndex = 2}
        Me.LoadReverse = New System.Windows.Forms.CheckBox With {.Name = "LoadReverse", .Text = "倒序", .Location = P(200, 248), .AutoSize = True, .TabIndex = 3}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "每页行数:", .Location = P(10, 280), .AutoSize = True}
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown With {.Name = "NumericUpDown1", .Location = P(80, 276), .Width = 80, .Maximum = 100000, .TabIndex = 4}
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "翻页:", .Location = P(180, 280), .AutoSize = True}
        Me.cmbPageOver = New System.Windows.Forms.ComboBox With {.Name = "cmbPageOver", .Location = P(230, 276), .Width = 140, .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 5}
        Me.cmbPageOver.Items.AddRange({"PageUp/PageDown", "Ctrl+PageUp/Ctrl+PageDown"})
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "确定", .Location = P(210, 312), .TabIndex = 6}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "取消", .Location = P(295, 312), .TabIndex = 7}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.C1FlexGrid1, Me.Label1, Me.TextBox1, Me.chkAutoOpen, Me.LoadReverse, Me.Label2, Me.NumericUpDown1, Me.Label3, Me.cmbPageOver, Me.Button2, Me.Button1})
        Me.AcceptButton = Me.Button2
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(380, 346)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmSetLoadTree"
        Me.Text = "加载树"
        Me.ResumeLayout(False)
    End Sub
End Class
