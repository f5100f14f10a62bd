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

End Class
