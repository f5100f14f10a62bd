Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class RibbonItemsForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ItemList As System.Windows.Forms.ListBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid2 As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnMove As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents txtCode As System.Windows.Forms.RichTextBox

    'Windows 窗体设计器所必需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ItemList = New System.Windows.Forms.ListBox()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PropertyGrid2 = New System.Windows.Forms.PropertyGrid()
        Me.txtCode = New System.Windows.Forms.RichTextBox()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnMove = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 12)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(620, 446)
        Me.SplitContainer1.SplitterDistance = 230
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.Panel1.Controls.Add(Me.ItemList)
        Me.SplitContainer1.Panel2.Controls.Add(Me.C1DockingTab1)
        '
        'ItemList
        '
        Me.ItemList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemList.IntegralHeight = False
        Me.ItemList.Name = "ItemList"
        Me.ItemList.TabIndex = 0
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.TabIndex = 1
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage2)
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Text = "属性"
        Me.C1DockingTabPage1.Controls.Add(Me.PropertyGrid1)
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.TabIndex = 0
        Me.PropertyGrid1.ToolbarVisible = False
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Text = "事件"
        Me.C1DockingTabPage2.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.SplitterDistance = 220
        Me.SplitContainer2.TabIndex = 0
        Me.SplitContainer2.Panel1.Controls.Add(Me.PropertyGrid2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtCode)
        '
        'PropertyGrid2
        '
        Me.PropertyGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid2.Name = "PropertyGrid2"
        Me.PropertyGrid2.TabIndex = 0
        Me.PropertyGrid2.ToolbarVisible = False
        '
        'txtCode
        '
        Me.txtCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.TabIndex = 1
        '
        'btnAddItem
        '
        Me.btnAddItem.Location = New System.Drawing.Point(644, 12)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(100, 26)
        Me.btnAddItem.TabIndex = 1
        Me.btnAddItem.Text = "添加项目"
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(644, 44)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(100, 26)
        Me.btnCopy.TabIndex = 2
        Me.btnCopy.Text = "复制"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(644, 76)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 26)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "删除"
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Location = New System.Drawing.Point(644, 118)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(100, 26)
        Me.btnMoveUp.TabIndex = 4
        Me.btnMoveUp.Text = "上移"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Location = New System.Drawing.Point(644, 150)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(100, 26)
        Me.btnMoveDown.TabIndex = 5
        Me.btnMoveDown.Text = "下移"
        '
        'btnMove
        '
        Me.btnMove.Location = New System.Drawing.Point(644, 182)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Size = New System.Drawing.Size(100, 26)
        Me.btnMove.TabIndex = 6
        Me.btnMove.Text = "移动到"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(644, 224)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(100, 26)
        Me.btnPreview.TabIndex = 7
        Me.btnPreview.Text = "预览"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(644, 400)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 26)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "确定"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(644, 432)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 26)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "关闭"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        '
        'RibbonItemsForm
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(756, 470)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnAddItem)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnMove)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RibbonItemsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "功能区设计"
        Me.ResumeLayout(False)

    End Sub
End Class
