<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CodeHelpPanel
    Inherits System.Windows.Forms.UserControl

    'CodeHelpPanel overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Editor As Evvivia.MyRichTextBoxEditor
    Friend WithEvents EditMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents EventPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents HelpPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FormPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents MenuPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FieldsPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents rdoSingle As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDouble As System.Windows.Forms.RadioButton
    Friend WithEvents lstFields As System.Windows.Forms.ListBox
    Friend WithEvents cmbDataTables As System.Windows.Forms.ComboBox
    Friend WithEvents cmbForms As System.Windows.Forms.ComboBox
    Friend WithEvents lstControls As System.Windows.Forms.ListBox
    Friend WithEvents chkDimctl As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuDim As System.Windows.Forms.CheckBox
    Friend WithEvents MenuTree As System.Windows.Forms.TreeView
    Friend WithEvents chkDirectCtl As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuDirect As System.Windows.Forms.CheckBox
    Friend WithEvents lstEvents As System.Windows.Forms.ListBox
    Friend WithEvents chkSimple As System.Windows.Forms.CheckBox
    Friend WithEvents refTree As System.Windows.Forms.TreeView
    Friend WithEvents CodePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents VarsPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lstVars As System.Windows.Forms.ListBox
    Friend WithEvents rdoCol As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDataCol As System.Windows.Forms.RadioButton
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents lstCode As System.Windows.Forms.ListBox
    Friend WithEvents cmbCode As System.Windows.Forms.ComboBox
    Friend WithEvents WordPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rdoNone As System.Windows.Forms.RadioButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents IntelligencePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstDynaItems As DynamicItemListBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents chkShowDynaHelp As System.Windows.Forms.CheckBox
    Friend WithEvents rdoCommon As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents SelectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourcePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lstSource As System.Windows.Forms.ListBox
    Friend WithEvents FunctionPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lstFunctions As System.Windows.Forms.ListBox
    Friend WithEvents IndexPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents indexTre As System.Windows.Forms.TreeView
    Friend WithEvents indexBox As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer8 As System.Windows.Forms.SplitContainer
    Friend WithEvents ConfigPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lstConfigs As System.Windows.Forms.ListBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstControlType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents zhushiMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndozhushiMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmbFunctions As System.Windows.Forms.ComboBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Editor = New Evvivia.MyRichTextBoxEditor()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.zhushiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndozhushiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.FieldsPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.cmbDataTables = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.rdoSingle = New System.Windows.Forms.RadioButton()
        Me.rdoDouble = New System.Windows.Forms.RadioButton()
        Me.rdoNone = New System.Windows.Forms.RadioButton()
        Me.lstFields = New System.Windows.Forms.ListBox()
        Me.FormPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.cmbForms = New System.Windows.Forms.ComboBox()
        Me.lstControlType = New System.Windows.Forms.ComboBox()
        Me.lstControls = New System.Windows.Forms.ListBox()
        Me.chkDimctl = New System.Windows.Forms.CheckBox()
        Me.chkDirectCtl = New System.Windows.Forms.CheckBox()
        Me.MenuPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.MenuTree = New System.Windows.Forms.TreeView()
        Me.chkMenuDim = New System.Windows.Forms.CheckBox()
        Me.chkMenuDirect = New System.Windows.Forms.CheckBox()
        Me.EventPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.lstEvents = New System.Windows.Forms.ListBox()
        Me.VarsPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.lstVars = New System.Windows.Forms.ListBox()
        Me.FunctionPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.lstFunctions = New System.Windows.Forms.ListBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Editor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Editor.Font = New System.Drawing.Font("Monospace", 10.0!)
        Me.Editor.AcceptsTab = True
        Me.Editor.WordWrap = False
        Me.Editor.TabIndex = 0
        Me.Editor.ContextMenuStrip = Me.EditMenu
        'EditMenu
        Me.CutMenuItem.Text = "剪切"
        Me.CopyMenuItem.Text = "复制"
        Me.PasteMenuItem.Text = "粘贴"
        Me.UndoMenuItem.Text = "撤销"
        Me.RedoMenuItem.Text = "重做"
        Me.SelectAllMenuItem.Text = "全选"
        Me.zhushiMenuItem.Text = "注释"
        Me.UndozhushiMenuItem.Text = "取消注释"
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutMenuItem, Me.CopyMenuItem, Me.PasteMenuItem, Me.ToolStripMenuItem1, Me.UndoMenuItem, Me.RedoMenuItem, Me.SelectAllMenuItem, Me.ToolStripSeparator1, Me.zhushiMenuItem, Me.UndozhushiMenuItem})
        'FieldsPage: the table's columns, their names quoted as the option says
        Me.cmbDataTables.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbDataTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rdoSingle.Text = "单引号"
        Me.rdoDouble.Text = "双引号"
        Me.rdoNone.Text = "无"
        Me.rdoDouble.Checked = True
        Me.rdoSingle.AutoSize = True
        Me.rdoDouble.AutoSize = True
        Me.rdoNone.AutoSize = True
        Me.FlowLayoutPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rdoSingle, Me.rdoDouble, Me.rdoNone})
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.Height = 48
        Me.lstFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldsPage.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstFields, Me.FlowLayoutPanel1, Me.cmbDataTables})
        Me.FieldsPage.Text = "字段"
        'FormPage: the forms' controls, of the kind chosen
        Me.cmbForms.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbForms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstControlType.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstControlType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDimctl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkDimctl.Text = "声明变量"
        Me.chkDirectCtl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkDirectCtl.Text = "直接引用"
        Me.FormPage.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstControls, Me.chkDirectCtl, Me.chkDimctl, Me.lstControlType, Me.cmbForms})
        Me.FormPage.Text = "窗口"
        'MenuPage: the ribbon's tabs, groups and items
        Me.MenuTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMenuDim.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkMenuDim.Text = "声明变量"
        Me.chkMenuDirect.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkMenuDirect.Text = "直接引用"
        Me.MenuPage.Controls.AddRange(New System.Windows.Forms.Control() {Me.MenuTree, Me.chkMenuDirect, Me.chkMenuDim})
        Me.MenuPage.Text = "菜单"
        Me.lstEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EventPage.Controls.Add(Me.lstEvents)
        Me.EventPage.Text = "事件"
        Me.lstVars.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VarsPage.Controls.Add(Me.lstVars)
        Me.VarsPage.Text = "变量"
        Me.lstFunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FunctionPage.Controls.Add(Me.lstFunctions)
        Me.FunctionPage.Text = "函数"
        Me.C1DockingTab1.TabPages.Add(Me.FieldsPage)
        Me.C1DockingTab1.TabPages.Add(Me.FormPage)
        Me.C1DockingTab1.TabPages.Add(Me.MenuPage)
        Me.C1DockingTab1.TabPages.Add(Me.EventPage)
        Me.C1DockingTab1.TabPages.Add(Me.VarsPage)
        Me.C1DockingTab1.TabPages.Add(Me.FunctionPage)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.MultiLine = True
        'SplitContainer1: the editor beside the pages
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel1.Controls.Add(Me.Editor)
        Me.SplitContainer1.Panel2.Controls.Add(Me.C1DockingTab1)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Size = New System.Drawing.Size(300, 174)
        Me.SplitContainer1.SplitterDistance = 100
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button6.Size = New System.Drawing.Size(300, 26)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "命令窗口"
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Button6)
        Me.Size = New System.Drawing.Size(300, 200)
        Me.ResumeLayout(False)
    End Sub
End Class
