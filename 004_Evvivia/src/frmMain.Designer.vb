Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents C1Ribbon1 As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents RibbonTab1 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonGroup1 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents C1StatusBar1 As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents MainPages As C1DockingTab
    Friend WithEvents RightDcokArea As C1.Win.C1Command.C1CommandDock
    Friend WithEvents RightDockTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1TopicBar1 As C1TopicBar
    Friend WithEvents TopicImageList As System.Windows.Forms.ImageList
    Friend WithEvents Message1 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents ProgressBar As C1.Win.C1Ribbon.RibbonProgressBar
    Friend WithEvents Message2 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents Message3 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    'Windows 窗体设计器所必需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RibbonMenuStrip1 = New RibbonMenuStrip()
        Me.C1Ribbon1 = Me.RibbonMenuStrip1
        Me.RibbonApplicationMenu1 = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonConfigToolBar1 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat()
        Me.RibbonTab1 = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroup1 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.C1StatusBar1 = New C1.Win.C1Ribbon.C1StatusBar()
        Me.Message1 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.Message2 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.Message3 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.ProgressBar = New C1.Win.C1Ribbon.RibbonProgressBar()
        Me.MainPages = New C1DockingTab()
        Me.RightDcokArea = New C1.Win.C1Command.C1CommandDock()
        Me.RightDockTab = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.C1TopicBar1 = New C1TopicBar()
        Me.TopicImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.RibbonTab1.Name = "RibbonTab1"
        Me.RibbonTab1.Text = "开始"
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonGroup1.Text = "常用"
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup1)
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RibbonApplicationMenu1.Text = "文件"
        Me.C1Ribbon1.ApplicationMenu = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab1)
        '
        'C1StatusBar1
        '
        Me.Message1.Name = "Message1"
        Me.Message2.Name = "Message2"
        Me.Message3.Name = "Message3"
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Visible = False
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.LeftPaneItems.Add(Me.Message1)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.Message2)
        Me.C1StatusBar1.RightPaneItems.Add(Me.ProgressBar)
        Me.C1StatusBar1.RightPaneItems.Add(Me.Message3)
        '
        'MainPages
        '
        Me.MainPages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPages.Name = "MainPages"
        '
        'RightDcokArea
        '
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Text = "导航"
        Me.C1TopicBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1TopicBar1.Name = "C1TopicBar1"
        Me.C1DockingTabPage1.Controls.Add(Me.C1TopicBar1)
        Me.RightDockTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RightDockTab.Name = "RightDockTab"
        Me.RightDockTab.TabPages.Add(Me.C1DockingTabPage1)
        Me.RightDcokArea.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightDcokArea.Name = "RightDcokArea"
        Me.RightDcokArea.Width = 200
        Me.RightDcokArea.Visible = False
        Me.RightDcokArea.Controls.Add(Me.RightDockTab)
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.MainPages)
        Me.Controls.Add(Me.RightDcokArea)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Evvivia"
        Me.ResumeLayout(False)

    End Sub

End Class
