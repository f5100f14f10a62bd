Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetUserDataTable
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

	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbDataSource As System.Windows.Forms.ComboBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents cmbDataTable As System.Windows.Forms.ComboBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbDataSource = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbDataTable = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "数据源:"
        Me.Label2.Location = New System.Drawing.Point(16, 20)
        Me.Label2.Size = New System.Drawing.Size(70, 20)
        Me.cmbDataSource.Name = "cmbDataSource"
        Me.cmbDataSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataSource.Location = New System.Drawing.Point(90, 16)
        Me.cmbDataSource.Size = New System.Drawing.Size(220, 23)
        Me.cmbDataSource.TabIndex = 0
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "用户表:"
        Me.Label10.Location = New System.Drawing.Point(16, 56)
        Me.Label10.Size = New System.Drawing.Size(70, 20)
        Me.cmbDataTable.Name = "cmbDataTable"
        Me.cmbDataTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataTable.Location = New System.Drawing.Point(90, 52)
        Me.cmbDataTable.Size = New System.Drawing.Size(220, 23)
        Me.cmbDataTable.TabIndex = 1
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "替换现有用户"
        Me.CheckBox1.Location = New System.Drawing.Point(90, 86)
        Me.CheckBox1.Size = New System.Drawing.Size(220, 24)
        Me.CheckBox1.TabIndex = 2
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "确定"
        Me.btnOK.Location = New System.Drawing.Point(144, 124)
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 3
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.Location = New System.Drawing.Point(230, 124)
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 4
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.cmbDataSource, Me.Label10, Me.cmbDataTable, Me.CheckBox1, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(328, 164)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmSetUserDataTable"
        Me.Text = "用户来源"
        Me.ResumeLayout(False)
    End Sub
End Class
