Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFTPDialog
    Inherits System.Windows.Forms.Form

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnMakeDir As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents C1FlexGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtLocFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOpenLocFolder As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbFTPPath As System.Windows.Forms.ComboBox

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "本地目录:", .Location = New System.Drawing.Point(12, 13), .AutoSize = True, .TabIndex = 0}
        Me.txtLocFolder = New System.Windows.Forms.TextBox With {.Name = "txtLocFolder", .Location = New System.Drawing.Point(80, 10), .Size = New System.Drawing.Size(250, 21), .TabIndex = 1}
        Me.btnOpenLocFolder = New System.Windows.Forms.Button With {.Name = "btnOpenLocFolder", .Text = "浏览", .Location = New System.Drawing.Point(334, 8), .Size = New System.Drawing.Size(51, 25), .TabIndex = 2}
        Me.C1FlexGrid2 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid2", .Location = New System.Drawing.Point(12, 40), .Size = New System.Drawing.Size(373, 330), .ReadOnly = True, .MultiSelect = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .TabIndex = 3}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "远程目录:", .Location = New System.Drawing.Point(395, 13), .AutoSize = True, .TabIndex = 4}
        Me.cmbFTPPath = New System.Windows.Forms.ComboBox With {.Name = "cmbFTPPath", .Location = New System.Drawing.Point(463, 10), .Size = New System.Drawing.Size(190, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 5}
        Me.btnOpen = New System.Windows.Forms.Button With {.Name = "btnOpen", .Text = "打开", .Location = New System.Drawing.Point(657, 8), .Size = New System.Drawing.Size(48, 25), .TabIndex = 6}
        Me.btnRefresh = New System.Windows.Forms.Button With {.Name = "btnRefresh", .Text = "刷新", .Location = New System.Drawing.Point(708, 8), .Size = New System.Drawing.Size(48, 25), .TabIndex = 7}
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(395, 40), .Size = New System.Drawing.Size(361, 330), .ReadOnly = True, .MultiSelect = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .TabIndex = 8}
        Me.btnUpload = New System.Windows.Forms.Button With {.Name = "btnUpload", .Text = "上传 >>", .Location = New System.Drawing.Point(12, 380), .Size = New System.Drawing.Size(80, 25), .TabIndex = 9}
        Me.btnDownload = New System.Windows.Forms.Button With {.Name = "btnDownload", .Text = "<< 下载", .Location = New System.Drawing.Point(98, 380), .Size = New System.Drawing.Size(80, 25), .TabIndex = 10}
        Me.TextBox1 = New System.Windows.Forms.TextBox With {.Name = "TextBox1", .Location = New System.Drawing.Point(395, 382), .Size = New System.Drawing.Size(150, 21), .TabIndex = 11}
        Me.btnRename = New System.Windows.Forms.Button With {.Name = "btnRename", .Text = "改名", .Location = New System.Drawing.Point(550, 380), .Size = New System.Drawing.Size(55, 25), .TabIndex = 12}
        Me.btnMakeDir = New System.Windows.Forms.Button With {.Name = "btnMakeDir", .Text = "新建目录", .Location = New System.Drawing.Point(609, 380), .Size = New System.Drawing.Size(80, 25), .TabIndex = 13}
        Me.btnDelete = New System.Windows.Forms.Button With {.Name = "btnDelete", .Text = "删除", .Location = New System.Drawing.Point(693, 380), .Size = New System.Drawing.Size(63, 25), .TabIndex = 14}
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.txtLocFolder, Me.btnOpenLocFolder, Me.C1FlexGrid2, Me.Label2, Me.cmbFTPPath, Me.btnOpen, Me.btnRefresh, Me.C1FlexGrid1, Me.btnUpload, Me.btnDownload, Me.TextBox1, Me.btnRename, Me.btnMakeDir, Me.btnDelete})
        Me.ClientSize = New System.Drawing.Size(768, 416)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmFTPDialog"
        Me.Text = "FTP文件管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
