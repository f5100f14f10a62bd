Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FtpFileBrowser
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Clear As System.Windows.Forms.Label
    Friend WithEvents Open As System.Windows.Forms.Label
    Friend WithEvents Add As System.Windows.Forms.Label
    Friend WithEvents Delete As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Manager As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SaveAs As System.Windows.Forms.Label
    Friend WithEvents Folder As System.Windows.Forms.Label
    Friend WithEvents Connect As System.Windows.Forms.Label
    Friend WithEvents FullView As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer With {.Name = "SplitContainer1", .Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal, .FixedPanel = FixedPanel.Panel1, .SplitterDistance = 26, .TabIndex = 0}
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel With {.Name = "FlowLayoutPanel1", .Dock = DockStyle.Fill, .TabIndex = 0}
        Me.Add = New System.Windows.Forms.Label With {.Name = "Add", .Text = "增加", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 0}
        Me.Folder = New System.Windows.Forms.Label With {.Name = "Folder", .Text = "目录", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 1}
        Me.Delete = New System.Windows.Forms.Label With {.Name = "Delete", .Text = "删除", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 2}
        Me.Clear = New System.Windows.Forms.Label With {.Name = "Clear", .Text = "清除", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 3}
        Me.Open = New System.Windows.Forms.Label With {.Name = "Open", .Text = "打开", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 4}
        Me.SaveAs = New System.Windows.Forms.Label With {.Name = "SaveAs", .Text = "另存", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 5}
        Me.Manager = New System.Windows.Forms.Label With {.Name = "Manager", .Text = "管理", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 6}
        Me.FullView = New System.Windows.Forms.Label With {.Name = "FullView", .Text = "全部", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 7}
        Me.Connect = New System.Windows.Forms.Label With {.Name = "Connect", .Text = "连接", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 8}
        Me.ListBox1 = New System.Windows.Forms.ListBox With {.Name = "ListBox1", .Dock = DockStyle.Fill, .IntegralHeight = False, .TabIndex = 0}
        Me.SuspendLayout()
        Me.FlowLayoutPanel1.Controls.AddRange({Me.Add, Me.Folder, Me.Delete, Me.Clear, Me.Open, Me.SaveAs, Me.Manager, Me.FullView, Me.Connect})
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "FtpFileBrowser"
        Me.Size = New System.Drawing.Size(360, 220)
        Me.ResumeLayout(False)
    End Sub
End Class
