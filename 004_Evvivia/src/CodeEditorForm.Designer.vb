<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeEditorForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所必需的
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid2 As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCode As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.txtCode = New System.Windows.Forms.RichTextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.PropertyGrid2 = New System.Windows.Forms.PropertyGrid()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.C1DockingTab1.Location = New System.Drawing.Point(8, 8)
        Me.C1DockingTab1.Size = New System.Drawing.Size(744, 480)
        Me.C1DockingTab1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "公共代码"
        Me.C1DockingTabPage2.Text = "事件代码"
        Me.txtCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode.Font = New System.Drawing.Font("Monospace", 10.0!)
        Me.txtCode.AcceptsTab = True
        Me.txtCode.WordWrap = False
        Me.txtCode.TabIndex = 0
        Me.C1DockingTabPage1.Controls.Add(Me.txtCode)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Size = New System.Drawing.Size(744, 454)
        Me.SplitContainer1.SplitterDistance = 370
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.TabIndex = 0
        Me.PropertyGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid2.TabIndex = 1
        Me.SplitContainer1.Panel1.Controls.Add(Me.PropertyGrid1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PropertyGrid2)
        Me.C1DockingTabPage2.Controls.Add(Me.SplitContainer1)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage2)
        Me.Button1.Location = New System.Drawing.Point(8, 500)
        Me.Button1.Size = New System.Drawing.Size(90, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "检查代码"
        Me.btnOK.Location = New System.Drawing.Point(576, 500)
        Me.btnOK.Size = New System.Drawing.Size(84, 28)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "确定"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(668, 500)
        Me.btnCancel.Size = New System.Drawing.Size(84, 28)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "取消"
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(760, 540)
        Me.Controls.Add(Me.C1DockingTab1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "VB代码"
        Me.ResumeLayout(False)
    End Sub
End Class
