<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMdi
    Inherits System.Windows.Forms.Form
#Region "Windows 窗体设计器生成的代码 "
    Private components As System.ComponentModel.IContainer
    Friend WithEvents C1CommandDock1 As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1DockingTab2 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents PropertyPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents CodePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ControlPropertyGrid As Evvivia.PropertyGridEx2
    Friend WithEvents ControlEventGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents CommandSave As C1.Win.C1Command.C1Command
    Friend WithEvents CommandSaveAsFile As C1.Win.C1Command.C1Command
    Friend WithEvents CommandCreateFromFile As C1.Win.C1Command.C1Command
    Friend WithEvents CommandDelete As C1.Win.C1Command.C1Command
    Friend WithEvents CommandUndo As C1.Win.C1Command.C1Command
    Friend WithEvents CommandSetTabIndex As C1.Win.C1Command.C1Command
    Friend WithEvents CommandAlignLeft As C1.Win.C1Command.C1Command
    Friend WithEvents CommandAlignRight As C1.Win.C1Command.C1Command
    Friend WithEvents CommandAlignTop As C1.Win.C1Command.C1Command
    Friend WithEvents CommandAlignBottom As C1.Win.C1Command.C1Command
    Friend WithEvents CommandSameWidth As C1.Win.C1Command.C1Command
    Friend WithEvents CommandSameHeight As C1.Win.C1Command.C1Command
    Friend WithEvents CommandSameSize As C1.Win.C1Command.C1Command
    Friend WithEvents CommandSameVerticalSpace As C1.Win.C1Command.C1Command
    Friend WithEvents CommandSameHorizontalSpace As C1.Win.C1Command.C1Command
    Friend WithEvents CommandTemplate As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1MainMenu1 As C1.Win.C1Command.C1MainMenu
    Friend WithEvents C1CommandLink18 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink11 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink13 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink12 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink15 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink17 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandFile As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents CommandFormat As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink20 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandEdit As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink21 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink22 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink23 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink24 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink19 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandExit As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink28 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink29 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink30 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink31 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink32 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink33 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink34 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink35 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink25 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink27 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink36 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink37 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandHelp As C1.Win.C1Command.C1Command
    Friend WithEvents CommandAbout As C1.Win.C1Command.C1Command
    Friend WithEvents CommandMenuHelp As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink38 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink39 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink40 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ToolsPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ControlTree As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents C1CommandControl1 As C1.Win.C1Command.C1CommandControl
    Friend WithEvents objList As System.Windows.Forms.ComboBox
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink26 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandPreview As C1.Win.C1Command.C1Command
    Friend WithEvents txtEventCode As System.Windows.Forms.RichTextBox
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandSameFont As C1.Win.C1Command.C1Command
    Friend WithEvents FieldPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FieldTree As System.Windows.Forms.TreeView
    Friend WithEvents CommandDouble As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink41 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents Ruler2 As Evvivia.Ruler
    Friend WithEvents Ruler1 As Evvivia.Ruler
    Friend WithEvents C1CommandLink42 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmdPageSetup As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink43 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink44 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmdExportCode As C1.Win.C1Command.C1Command

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.C1CommandDock1 = New C1.Win.C1Command.C1CommandDock()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.C1DockingTab2 = New C1.Win.C1Command.C1DockingTab()
        Me.PropertyPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.CodePage = New C1.Win.C1Command.C1DockingTabPage()
        Me.ControlPropertyGrid = New Evvivia.PropertyGridEx2()
        Me.ControlEventGrid = New System.Windows.Forms.PropertyGrid()
        Me.CommandSave = New C1.Win.C1Command.C1Command()
        Me.CommandSaveAsFile = New C1.Win.C1Command.C1Command()
        Me.CommandCreateFromFile = New C1.Win.C1Command.C1Command()
        Me.CommandDelete = New C1.Win.C1Command.C1Command()
        Me.CommandUndo = New C1.Win.C1Command.C1Command()
        Me.CommandSetTabIndex = New C1.Win.C1Command.C1Command()
        Me.CommandAlignLeft = New C1.Win.C1Command.C1Command()
        Me.CommandAlignRight = New C1.Win.C1Command.C1Command()
        Me.CommandAlignTop = New C1.Win.C1Command.C1Command()
        Me.CommandAlignBottom = New C1.Win.C1Command.C1Command()
        Me.CommandSameWidth = New C1.Win.C1Command.C1Command()
        Me.CommandSameHeight = New C1.Win.C1Command.C1Command()
        Me.CommandSameSize = New C1.Win.C1Command.C1Command()
        Me.CommandSameVerticalSpace = New C1.Win.C1Command.C1Command()
        Me.CommandSameHorizontalSpace = New C1.Win.C1Command.C1Command()
        Me.CommandTemplate = New C1.Win.C1Command.C1CommandMenu()
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.C1MainMenu1 = New C1.Win.C1Command.C1MainMenu()
        Me.C1CommandLink18 = New C1.Win.C1Command.C1CommandLink()
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink11 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink13 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink12 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink14 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink15 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink17 = New C1.Win.C1Command.C1CommandLink()
        Me.CommandFile = New C1.Win.C1Command.C1CommandMenu()
        Me.CommandFormat = New C1.Win.C1Command.C1CommandMenu()
        Me.C1CommandLink20 = New C1.Win.C1Command.C1CommandLink()
        Me.CommandEdit = New C1.Win.C1Command.C1CommandMenu()
        Me.C1CommandLink21 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink22 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink23 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink24 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink19 = New C1.Win.C1Command.C1CommandLink()
        Me.CommandExit = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink28 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink29 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink30 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink31 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink32 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink33 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink34 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink35 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink25 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink27 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink36 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink37 = New C1.Win.C1Command.C1CommandLink()
        Me.CommandHelp = New C1.Win.C1Command.C1Command()
        Me.CommandAbout = New C1.Win.C1Command.C1Command()
        Me.CommandMenuHelp = New C1.Win.C1Command.C1CommandMenu()
        Me.C1CommandLink38 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink39 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink40 = New C1.Win.C1Command.C1CommandLink()
        Me.ToolsPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.ControlTree = New System.Windows.Forms.TreeView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.C1CommandControl1 = New C1.Win.C1Command.C1CommandControl()
        Me.objList = New System.Windows.Forms.ComboBox()
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink26 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink16 = New C1.Win.C1Command.C1CommandLink()
        Me.CommandPreview = New C1.Win.C1Command.C1Command()
        Me.txtEventCode = New System.Windows.Forms.RichTextBox()
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink()
        Me.CommandSameFont = New C1.Win.C1Command.C1Command()
        Me.FieldPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.FieldTree = New System.Windows.Forms.TreeView()
        Me.CommandDouble = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink41 = New C1.Win.C1Command.C1CommandLink()
        Me.Ruler2 = New Evvivia.Ruler()
        Me.Ruler1 = New Evvivia.Ruler()
        Me.C1CommandLink42 = New C1.Win.C1Command.C1CommandLink()
        Me.cmdPageSetup = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink43 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink44 = New C1.Win.C1Command.C1CommandLink()
        Me.cmdExportCode = New C1.Win.C1Command.C1Command()
        Me.SuspendLayout()
        '命令
        Me.CommandSave.Name = "CommandSave"
        Me.CommandSave.Text = "保存"
        Me.CommandSaveAsFile.Name = "CommandSaveAsFile"
        Me.CommandSaveAsFile.Text = "另存为文件"
        Me.CommandCreateFromFile.Name = "CommandCreateFromFile"
        Me.CommandCreateFromFile.Text = "从文件创建"
        Me.CommandDelete.Name = "CommandDelete"
        Me.CommandDelete.Text = "删除"
        Me.CommandUndo.Name = "CommandUndo"
        Me.CommandUndo.Text = "撤销"
        Me.CommandSetTabIndex.Name = "CommandSetTabIndex"
        Me.CommandSetTabIndex.Text = "Tab顺序"
        Me.CommandAlignLeft.Name = "CommandAlignLeft"
        Me.CommandAlignLeft.Text = "左对齐"
        Me.CommandAlignRight.Name = "CommandAlignRight"
        Me.CommandAlignRight.Text = "右对齐"
        Me.CommandAlignTop.Name = "CommandAlignTop"
        Me.CommandAlignTop.Text = "顶端对齐"
        Me.CommandAlignBottom.Name = "CommandAlignBottom"
        Me.CommandAlignBottom.Text = "底端对齐"
        Me.CommandSameWidth.Name = "CommandSameWidth"
        Me.CommandSameWidth.Text = "同宽"
        Me.CommandSameHeight.Name = "CommandSameHeight"
        Me.CommandSameHeight.Text = "同高"
        Me.CommandSameSize.Name = "CommandSameSize"
        Me.CommandSameSize.Text = "同大小"
        Me.CommandSameVerticalSpace.Name = "CommandSameVerticalSpace"
        Me.CommandSameVerticalSpace.Text = "垂直间距相同"
        Me.CommandSameHorizontalSpace.Name = "CommandSameHorizontalSpace"
        Me.CommandSameHorizontalSpace.Text = "水平间距相同"
        Me.CommandExit.Name = "CommandExit"
        Me.CommandExit.Text = "退出"
        Me.CommandHelp.Name = "CommandHelp"
        Me.CommandHelp.Text = "帮助"
        Me.CommandAbout.Name = "CommandAbout"
        Me.CommandAbout.Text = "关于"
        Me.CommandPreview.Name = "CommandPreview"
        Me.CommandPreview.Text = "预览"
        Me.CommandSameFont.Name = "CommandSameFont"
        Me.CommandSameFont.Text = "同字体"
        Me.CommandDouble.Name = "CommandDouble"
        Me.CommandDouble.Text = "复制"
        Me.cmdPageSetup.Name = "cmdPageSetup"
        Me.cmdPageSetup.Text = "页面设置"
        Me.cmdExportCode.Name = "cmdExportCode"
        Me.cmdExportCode.Text = "导出代码"
        Me.CommandTemplate.Name = "CommandTemplate"
        Me.CommandTemplate.Text = "模板"
        Me.CommandFile.Name = "CommandFile"
        Me.CommandFile.Text = "文件"
        Me.CommandFormat.Name = "CommandFormat"
        Me.CommandFormat.Text = "格式"
        Me.CommandEdit.Name = "CommandEdit"
        Me.CommandEdit.Text = "编辑"
        Me.CommandMenuHelp.Name = "CommandMenuHelp"
        Me.CommandMenuHelp.Text = "帮助"
        Me.C1CommandControl1.Name = "C1CommandControl1"
        Me.C1CommandControl1.Text = "窗体"
        Me.C1CommandControl1.Control = Me.objList
        Me.C1CommandLink1.Command = Me.C1CommandControl1
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink1)
        Me.C1CommandLink2.Command = Me.CommandSave
        Me.C1CommandLink2.BeginGroup = True
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink2)
        Me.C1CommandLink3.Command = Me.CommandPreview
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink3)
        Me.C1CommandLink4.Command = Me.CommandUndo
        Me.C1CommandLink4.BeginGroup = True
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink4)
        Me.C1CommandLink5.Command = Me.CommandDelete
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink5)
        Me.C1CommandLink6.Command = Me.CommandSetTabIndex
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink6)
        Me.C1CommandLink7.Command = Me.CommandAlignLeft
        Me.C1CommandLink7.BeginGroup = True
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink7)
        Me.C1CommandLink8.Command = Me.CommandAlignRight
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink8)
        Me.C1CommandLink9.Command = Me.CommandAlignTop
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink9)
        Me.C1CommandLink10.Command = Me.CommandAlignBottom
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink10)
        Me.C1CommandLink11.Command = Me.CommandSameWidth
        Me.C1CommandLink11.BeginGroup = True
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink11)
        Me.C1CommandLink12.Command = Me.CommandSameHeight
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink12)
        Me.C1CommandLink13.Command = Me.CommandSameSize
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink13)
        Me.C1CommandLink14.Command = Me.CommandSameHorizontalSpace
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink14)
        Me.C1CommandLink15.Command = Me.CommandSameVerticalSpace
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink15)
        Me.C1CommandLink16.Command = Me.CommandSameFont
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink16)
        Me.C1CommandLink18.Command = Me.CommandFile
        Me.C1MainMenu1.CommandLinks.Add(Me.C1CommandLink18)
        Me.C1CommandLink19.Command = Me.CommandEdit
        Me.C1MainMenu1.CommandLinks.Add(Me.C1CommandLink19)
        Me.C1CommandLink20.Command = Me.CommandFormat
        Me.C1MainMenu1.CommandLinks.Add(Me.C1CommandLink20)
        Me.C1CommandLink21.Command = Me.CommandTemplate
        Me.C1MainMenu1.CommandLinks.Add(Me.C1CommandLink21)
        Me.C1CommandLink22.Command = Me.CommandMenuHelp
        Me.C1MainMenu1.CommandLinks.Add(Me.C1CommandLink22)
        Me.C1CommandLink23.Command = Me.CommandSave
        Me.CommandFile.CommandLinks.Add(Me.C1CommandLink23)
        Me.C1CommandLink24.Command = Me.CommandSaveAsFile
        Me.CommandFile.CommandLinks.Add(Me.C1CommandLink24)
        Me.C1CommandLink25.Command = Me.CommandCreateFromFile
        Me.CommandFile.CommandLinks.Add(Me.C1CommandLink25)
        Me.C1CommandLink26.Command = Me.cmdPageSetup
        Me.CommandFile.CommandLinks.Add(Me.C1CommandLink26)
        Me.C1CommandLink27.Command = Me.CommandPreview
        Me.CommandFile.CommandLinks.Add(Me.C1CommandLink27)
        Me.C1CommandLink28.Command = Me.cmdExportCode
        Me.CommandFile.CommandLinks.Add(Me.C1CommandLink28)
        Me.C1CommandLink29.Command = Me.CommandExit
        Me.CommandFile.CommandLinks.Add(Me.C1CommandLink29)
        Me.C1CommandLink30.Command = Me.CommandUndo
        Me.CommandEdit.CommandLinks.Add(Me.C1CommandLink30)
        Me.C1CommandLink31.Command = Me.CommandDelete
        Me.CommandEdit.CommandLinks.Add(Me.C1CommandLink31)
        Me.C1CommandLink32.Command = Me.CommandDouble
        Me.CommandEdit.CommandLinks.Add(Me.C1CommandLink32)
        Me.C1CommandLink33.Command = Me.CommandSetTabIndex
        Me.CommandEdit.CommandLinks.Add(Me.C1CommandLink33)
        Me.C1CommandLink34.Command = Me.CommandAlignLeft
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink34)
        Me.C1CommandLink35.Command = Me.CommandAlignRight
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink35)
        Me.C1CommandLink36.Command = Me.CommandAlignTop
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink36)
        Me.C1CommandLink37.Command = Me.CommandAlignBottom
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink37)
        Me.C1CommandLink38.Command = Me.CommandSameWidth
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink38)
        Me.C1CommandLink39.Command = Me.CommandSameHeight
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink39)
        Me.C1CommandLink40.Command = Me.CommandSameSize
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink40)
        Me.C1CommandLink41.Command = Me.CommandSameHorizontalSpace
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink41)
        Me.C1CommandLink42.Command = Me.CommandSameVerticalSpace
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink42)
        Me.C1CommandLink43.Command = Me.CommandSameFont
        Me.CommandFormat.CommandLinks.Add(Me.C1CommandLink43)
        Me.C1CommandLink44.Command = Me.CommandHelp
        Me.CommandMenuHelp.CommandLinks.Add(Me.C1CommandLink44)
        Me.C1CommandLink17.Command = Me.CommandAbout
        Me.CommandMenuHelp.CommandLinks.Add(Me.C1CommandLink17)
        Me.CommandFile.CommandLinks(Me.CommandFile.CommandLinks.Count - 1).BeginGroup = True
        Me.CommandFormat.CommandLinks(4).BeginGroup = True
        '
        'objList
        '
        Me.objList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.objList.Name = "objList"
        Me.objList.Size = New System.Drawing.Size(160, 24)
        Me.objList.TabIndex = 0
        '
        'C1MainMenu1
        '
        Me.C1MainMenu1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1MainMenu1.Name = "C1MainMenu1"
        Me.C1MainMenu1.TabIndex = 0
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.TabIndex = 1
        '
        'ControlTree: 工具箱, the control kinds
        '
        Me.ControlTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlTree.HideSelection = False
        Me.ControlTree.Name = "ControlTree"
        Me.ControlTree.TabIndex = 0
        Me.ToolsPage.Controls.Add(Me.ControlTree)
        Me.ToolsPage.Name = "ToolsPage"
        Me.ToolsPage.Text = "工具箱"
        '
        'FieldTree: the tables and their fields
        '
        Me.FieldTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldTree.Name = "FieldTree"
        Me.FieldTree.TabIndex = 0
        Me.FieldPage.Controls.Add(Me.FieldTree)
        Me.FieldPage.Name = "FieldPage"
        Me.FieldPage.Text = "字段"
        '
        'ControlPropertyGrid
        '
        Me.ControlPropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlPropertyGrid.Name = "ControlPropertyGrid"
        Me.ControlPropertyGrid.TabIndex = 0
        Me.PropertyPage.Controls.Add(Me.ControlPropertyGrid)
        Me.PropertyPage.Name = "PropertyPage"
        Me.PropertyPage.Text = "属性"
        '
        'ControlEventGrid, txtEventCode
        '
        Me.ControlEventGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ControlEventGrid.Name = "ControlEventGrid"
        Me.ControlEventGrid.Size = New System.Drawing.Size(260, 260)
        Me.ControlEventGrid.TabIndex = 0
        Me.txtEventCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEventCode.Name = "txtEventCode"
        Me.txtEventCode.TabIndex = 1
        Me.CodePage.Controls.Add(Me.txtEventCode)
        Me.CodePage.Controls.Add(Me.ControlEventGrid)
        Me.CodePage.Name = "CodePage"
        Me.CodePage.Text = "事件"
        '
        'C1DockingTab2
        '
        Me.C1DockingTab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab2.Name = "C1DockingTab2"
        Me.C1DockingTab2.TabIndex = 0
        Me.C1DockingTab2.TabPages.Add(Me.ToolsPage)
        Me.C1DockingTab2.TabPages.Add(Me.FieldPage)
        Me.C1DockingTab2.TabPages.Add(Me.PropertyPage)
        Me.C1DockingTab2.TabPages.Add(Me.CodePage)
        '
        'C1CommandDock1
        '
        Me.C1CommandDock1.Controls.Add(Me.C1DockingTab2)
        Me.C1CommandDock1.Dock = System.Windows.Forms.DockStyle.Right
        Me.C1CommandDock1.Name = "C1CommandDock1"
        Me.C1CommandDock1.Size = New System.Drawing.Size(280, 600)
        Me.C1CommandDock1.TabIndex = 2
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 600)
        Me.Splitter1.TabStop = False
        '
        'Ruler1 (top), Ruler2 (left)
        '
        Me.Ruler1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Ruler1.Name = "Ruler1"
        Me.Ruler1.Size = New System.Drawing.Size(700, 16)
        Me.Ruler2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Ruler2.Name = "Ruler2"
        Me.Ruler2.Size = New System.Drawing.Size(16, 600)
        '
        'frmMdi
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.Ruler2)
        Me.Controls.Add(Me.Ruler1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.C1CommandDock1)
        Me.Controls.Add(Me.C1ToolBar1)
        Me.Controls.Add(Me.C1MainMenu1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.C1MainMenu1
        Me.Name = "frmMdi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "窗体设计"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

End Class
