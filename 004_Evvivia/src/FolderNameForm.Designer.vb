Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderNameForm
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

	Public WithEvents txtFolder As System.Windows.Forms.TextBox
	Public WithEvents txtName As System.Windows.Forms.TextBox
	Public WithEvents chkCreateFolder As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents btnFolderBrowser As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents FolderDialog As System.Windows.Forms.FolderBrowserDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.btnFolderBrowser = New System.Windows.Forms.Button()
        Me.chkCreateFolder = New System.Windows.Forms.CheckBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "项目名称:"
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.txtName.Name = "txtName"
        Me.txtName.Location = New System.Drawing.Point(100, 16)
        Me.txtName.Size = New System.Drawing.Size(340, 23)
        Me.txtName.TabIndex = 0
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "保存位置:"
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Location = New System.Drawing.Point(100, 52)
        Me.txtFolder.Size = New System.Drawing.Size(300, 23)
        Me.txtFolder.TabIndex = 1
        Me.btnFolderBrowser.Name = "btnFolderBrowser"
        Me.btnFolderBrowser.Text = "..."
        Me.btnFolderBrowser.Location = New System.Drawing.Point(406, 51)
        Me.btnFolderBrowser.Size = New System.Drawing.Size(34, 25)
        Me.btnFolderBrowser.TabIndex = 2
        Me.chkCreateFolder.Name = "chkCreateFolder"
        Me.chkCreateFolder.Text = "创建与项目同名的文件夹"
        Me.chkCreateFolder.Location = New System.Drawing.Point(100, 86)
        Me.chkCreateFolder.Size = New System.Drawing.Size(300, 24)
        Me.chkCreateFolder.TabIndex = 3
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Location = New System.Drawing.Point(16, 118)
        Me.lblDescription.Size = New System.Drawing.Size(424, 40)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "确定"
        Me.btnOK.Location = New System.Drawing.Point(274, 166)
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 4
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.Location = New System.Drawing.Point(360, 166)
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtName, Me.Label2, Me.txtFolder, Me.btnFolderBrowser, Me.chkCreateFolder, Me.lblDescription, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(456, 204)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FolderNameForm"
        Me.Text = "另存为项目"
        Me.ResumeLayout(False)
    End Sub
End Class
