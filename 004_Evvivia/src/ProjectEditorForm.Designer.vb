<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProjectEditorForm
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnFolderBrowser As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Public WithEvents chkCreateFolder As System.Windows.Forms.CheckBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents TablePages As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents StructureEditor1 As Evvivia.ReorderableGridControl
    Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents StructureEditor2 As Evvivia.ReorderableGridControl
    Friend WithEvents StructureEditor3 As Evvivia.ReorderableGridControl
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.btnFolderBrowser = New System.Windows.Forms.Button()
        Me.chkCreateFolder = New System.Windows.Forms.CheckBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.TablePages = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage()
        Me.StructureEditor1 = New Evvivia.ReorderableGridControl()
        Me.StructureEditor2 = New Evvivia.ReorderableGridControl()
        Me.StructureEditor3 = New Evvivia.ReorderableGridControl()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "项目名称:"
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.txtName.Name = "txtName"
        Me.txtName.Location = New System.Drawing.Point(100, 20)
        Me.txtName.Size = New System.Drawing.Size(380, 23)
        Me.txtName.TabIndex = 0
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "保存位置:"
        Me.Label2.Location = New System.Drawing.Point(16, 60)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Location = New System.Drawing.Point(100, 56)
        Me.txtFolder.Size = New System.Drawing.Size(340, 23)
        Me.txtFolder.TabIndex = 1
        Me.btnFolderBrowser.Name = "btnFolderBrowser"
        Me.btnFolderBrowser.Text = "..."
        Me.btnFolderBrowser.Location = New System.Drawing.Point(446, 55)
        Me.btnFolderBrowser.Size = New System.Drawing.Size(34, 25)
        Me.btnFolderBrowser.TabIndex = 2
        Me.chkCreateFolder.Name = "chkCreateFolder"
        Me.chkCreateFolder.Text = "创建与项目同名的文件夹"
        Me.chkCreateFolder.Location = New System.Drawing.Point(100, 92)
        Me.chkCreateFolder.Size = New System.Drawing.Size(300, 24)
        Me.chkCreateFolder.Checked = True
        Me.chkCreateFolder.TabIndex = 3
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Location = New System.Drawing.Point(16, 130)
        Me.lblDescription.Size = New System.Drawing.Size(464, 60)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Text = "项目"
        Me.C1DockingTabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtName, Me.Label2, Me.txtFolder, Me.btnFolderBrowser, Me.chkCreateFolder, Me.lblDescription})
        For Each p As Object() In {New Object() {Me.C1DockingTabPage3, "表A", Me.StructureEditor1}, New Object() {Me.C1DockingTabPage4, "表B", Me.StructureEditor2}, New Object() {Me.C1DockingTabPage5, "表C", Me.StructureEditor3}}
            Dim page As C1.Win.C1Command.C1DockingTabPage = p(0), editor As Evvivia.ReorderableGridControl = p(2)
            page.Name = "TablePage" & CStr(p(1))
            page.Text = CStr(p(1))
            editor.Dock = System.Windows.Forms.DockStyle.Fill
            page.Controls.Add(editor)
            Me.TablePages.TabPages.Add(page)
        Next
        Me.StructureEditor1.Name = "StructureEditor1"
        Me.StructureEditor2.Name = "StructureEditor2"
        Me.StructureEditor3.Name = "StructureEditor3"
        Me.TablePages.Name = "TablePages"
        Me.TablePages.Location = New System.Drawing.Point(8, 8)
        Me.TablePages.Size = New System.Drawing.Size(390, 300)
        Dim buttons As System.Windows.Forms.Button() = {Me.btnAdd, Me.btnRename, Me.btnDel, Me.btnMoveUp, Me.btnMoveDown, Me.btnDelete}
        Dim captions As String() = {"增加表", "重命名表", "删除表", "上移列", "下移列", "删除列"}
        For i As Integer = 0 To buttons.Length - 1
            buttons(i).Name = {"btnAdd", "btnRename", "btnDel", "btnMoveUp", "btnMoveDown", "btnDelete"}(i)
            buttons(i).Text = captions(i)
            buttons(i).Location = New System.Drawing.Point(406, 8 + i * 32 + If(i >= 3, 16, 0))
            buttons(i).Size = New System.Drawing.Size(80, 26)
        Next
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Text = "数据表"
        Me.C1DockingTabPage2.Controls.Add(Me.TablePages)
        Me.C1DockingTabPage2.Controls.AddRange(buttons)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.Location = New System.Drawing.Point(8, 8)
        Me.C1DockingTab1.Size = New System.Drawing.Size(504, 350)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "确定"
        Me.btnOK.Location = New System.Drawing.Point(346, 368)
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.Location = New System.Drawing.Point(432, 368)
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.C1DockingTab1, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 404)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "ProjectEditorForm"
        Me.Text = "新建项目"
        Me.ResumeLayout(False)
    End Sub
End Class
