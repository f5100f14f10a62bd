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

  Public Sub New()
    InitializeComponent()
  End Sub

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
    Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
    Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1DockingTabPage6 = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1DockingTabPage7 = New C1.Win.C1Command.C1DockingTabPage()
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
    Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
    Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
    Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
    Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
    Me.PropertyGrid2 = New System.Windows.Forms.PropertyGrid()
    Me.PropertyGrid3 = New System.Windows.Forms.PropertyGrid()
    Me.PropertyGrid4 = New System.Windows.Forms.PropertyGrid()
    Me.PropertyGrid5 = New System.Windows.Forms.PropertyGrid()
    Me.PropertyGrid6 = New System.Windows.Forms.PropertyGrid()
    Me.PropertyGrid7 = New System.Windows.Forms.PropertyGrid()
    Me.txtCode2 = New System.Windows.Forms.RichTextBox()
    Me.txtCode3 = New System.Windows.Forms.RichTextBox()
    Me.txtCode4 = New System.Windows.Forms.RichTextBox()
    Me.txtCode5 = New System.Windows.Forms.RichTextBox()
    Me.txtCode7 = New System.Windows.Forms.RichTextBox()
    Me.SuspendLayout()
    Me.PropertyGrid1.Name = "PropertyGrid1"
    Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
    Me.C1DockingTabPage1.Text = "项目属性"
    Me.C1DockingTabPage1.Controls.Add(Me.PropertyGrid1)
    Me.C1DockingTab1.Name = "C1DockingTab1"
    Me.C1DockingTab1.Location = New System.Drawing.Point(8, 8)
    Me.C1DockingTab1.Size = New System.Drawing.Size(464, 440)
    Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage1)
    Me.C1DockingTab1.MultiLine = True
    Me.C1DockingTabPage2.Text = "项目事件"
    Me.C1DockingTabPage3.Text = "表事件"
    Me.C1DockingTabPage4.Text = "报表事件"
    Me.C1DockingTabPage5.Text = "文件监视器"
    Me.C1DockingTabPage6.Text = "设备事件"
    Me.C1DockingTabPage7.Text = "监视器事件"
    Me.C1DockingTabPage5.Controls.Add(Me.PropertyGrid6)
    Me.PropertyGrid6.Name = "PropertyGrid6"
    Me.PropertyGrid6.Dock = System.Windows.Forms.DockStyle.Fill
    For Each page In {(Me.C1DockingTabPage2, Me.SplitContainer1, Me.PropertyGrid2, Me.txtCode2), (Me.C1DockingTabPage3, Me.SplitContainer2, Me.PropertyGrid3, Me.txtCode3), (Me.C1DockingTabPage4, Me.SplitContainer3, Me.PropertyGrid4, Me.txtCode4), (Me.C1DockingTabPage6, Me.SplitContainer4, Me.PropertyGrid5, Me.txtCode5), (Me.C1DockingTabPage7, Me.SplitContainer5, Me.PropertyGrid7, Me.txtCode7)}
      page.Item3.Dock = System.Windows.Forms.DockStyle.Fill
      page.Item4.Dock = System.Windows.Forms.DockStyle.Fill
      page.Item4.ReadOnly = True
      page.Item4.WordWrap = False
      page.Item2.Dock = System.Windows.Forms.DockStyle.Fill
      page.Item2.Orientation = System.Windows.Forms.Orientation.Horizontal
      page.Item2.SplitterDistance = 240
      page.Item2.Panel1.Controls.Add(page.Item3)
      page.Item2.Panel2.Controls.Add(page.Item4)
      page.Item1.Controls.Add(page.Item2)
    Next
    Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage2)
    Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage3)
    Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage4)
    Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage5)
    Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage6)
    Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage7)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Text = "确定"
    Me.btnOK.Location = New System.Drawing.Point(220, 458)
    Me.btnOK.Size = New System.Drawing.Size(80, 26)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Text = "取消"
    Me.btnCancel.Location = New System.Drawing.Point(306, 458)
    Me.btnCancel.Size = New System.Drawing.Size(80, 26)
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Button1.Name = "Button1"
    Me.Button1.Text = "应用"
    Me.Button1.Location = New System.Drawing.Point(392, 458)
    Me.Button1.Size = New System.Drawing.Size(80, 26)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.C1DockingTab1, Me.btnOK, Me.btnCancel, Me.Button1})
    Me.AcceptButton = Me.btnOK
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(480, 494)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Name = "PropertyPagesForm"
    Me.Text = "项目属性"
    Me.ResumeLayout(False)
  End Sub
End Class
