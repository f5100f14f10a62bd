Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertyPagesForm
  Inherits System.Windows.Forms.Form

  'Form 重写 Dispose，以清理组件列表。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Windows 窗体设计器所必需的
  Private components As System.ComponentModel.IContainer

  Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
  Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents PropertyGrid2 As System.Windows.Forms.PropertyGrid
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents txtCode2 As System.Windows.Forms.RichTextBox
  Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
  Friend WithEvents PropertyGrid3 As System.Windows.Forms.PropertyGrid
  Friend WithEvents txtCode3 As System.Windows.Forms.RichTextBox
  Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
  Friend WithEvents PropertyGrid4 As System.Windows.Forms.PropertyGrid
  Friend WithEvents txtCode4 As System.Windows.Forms.RichTextBox
  Friend WithEvents C1DockingTabPage5 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents PropertyGrid6 As System.Windows.Forms.PropertyGrid
  Friend WithEvents C1DockingTabPage6 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
  Friend WithEvents PropertyGrid5 As System.Windows.Forms.PropertyGrid
  Friend WithEvents txtCode5 As System.Windows.Forms.RichTextBox
  Friend WithEvents C1DockingTabPage7 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
  Friend WithEvents PropertyGrid7 As System.Windows.Forms.PropertyGrid
  Friend WithEvents txtCode7 As System.Windows.Forms.RichTextBox
  Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
