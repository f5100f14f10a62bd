' Subclasses the C1DockingTab control and keeps a VisualStyleClass in a WithEvents field.
Option Compare Text
Imports C1.Win.C1Command
Imports Evvivia.Command
''' <summary>
''' 表示带有对话框弹出按钮的C1DockingTab控件
''' </summary>
Friend Class C1DockingTab
    Inherits C1.Win.C1Command.C1DockingTab
    Private WithEvents US As VisualStyleClass
End Class
