Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FtpImageViewer
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PrevRecord As System.Windows.Forms.Label
    Friend WithEvents NextRecord As System.Windows.Forms.Label
    Friend WithEvents Add As System.Windows.Forms.Label
    Friend WithEvents Delete As System.Windows.Forms.Label
    Friend WithEvents Open As System.Windows.Forms.Label
    Friend WithEvents PictureSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents C1PictureBox1 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents Clear As System.Windows.Forms.Label
    Friend WithEvents Full As System.Windows.Forms.Label
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents Manager As System.Windows.Forms.Label
    Friend WithEvents Stretch As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SaveAs As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblConnect As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents C1PictureBox2 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PictureSplitContainer = New System.Windows.Forms.SplitContainer With {.Name = "PictureSplitContainer", .Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal, .FixedPanel = FixedPanel.Panel1, .SplitterDistance = 44, .TabIndex = 0}
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel With {.Name = "FlowLayoutPanel1", .Dock = DockStyle.Fill, .TabIndex = 0}
        Me.PrevRecord = New System.Windows.Forms.Label With {.Name = "PrevRecord", .Text = "上一张", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 0}
        Me.NextRecord = New System.Windows.Forms.Label With {.Name = "NextRecord", .Text = "下一张", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 1}
        Me.Add = New System.Windows.Forms.Label With {.Name = "Add", .Text = "增加", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 2}
        Me.Delete = New System.Windows.Forms.Label With {.Name = "Delete", .Text = "删除", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 3}
        Me.Clear = New System.Windows.Forms.Label With {.Name = "Clear", .Text = "清除", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 4}
        Me.Open = New System.Windows.Forms.Label With {.Name = "Open", .Text = "打开", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 5}
        Me.SaveAs = New System.Windows.Forms.Label With {.Name = "SaveAs", .Text = "另存", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 6}
        Me.Full = New System.Windows.Forms.Label With {.Name = "Full", .Text = "全屏", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 7}
        Me.Stretch = New System.Windows.Forms.Label With {.Name = "Stretch", .Text = "缩放", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 8}
        Me.Manager = New System.Windows.Forms.Label With {.Name = "Manager", .Text = "管理", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 9}
        Me.lblConnect = New System.Windows.Forms.Label With {.Name = "lblConnect", .Text = "连接", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 10}
        Me.lblUpdate = New System.Windows.Forms.Label With {.Name = "lblUpdate", .Text = "更新", .AutoSize = True, .Cursor = Cursors.Hand, .TabIndex = 11}
        Me.SplitContainer = New System.Windows.Forms.SplitContainer With {.Name = "SplitContainer", .Dock = DockStyle.Fill, .FixedPanel = FixedPanel.Panel2, .SplitterDistance = 260, .TabIndex = 0}
        Me.C1PictureBox1 = New C1.Win.C1Input.C1PictureBox With {.Name = "C1PictureBox1", .Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .TabIndex = 0}
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel With {.Name = "FlowLayoutPanel2", .Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .TabIndex = 0}
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "下一张:", .AutoSize = True, .TabIndex = 0}
        Me.C1PictureBox2 = New C1.Win.C1Input.C1PictureBox With {.Name = "C1PictureBox2", .Size = New System.Drawing.Size(80, 60), .SizeMode = PictureBoxSizeMode.Zoom, .TabIndex = 1}
        Me.Panel2 = New System.Windows.Forms.Panel With {.Name = "Panel2", .Dock = DockStyle.Bottom, .Height = 0, .TabIndex = 1}
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        Me.FlowLayoutPanel1.Controls.AddRange({Me.PrevRecord, Me.NextRecord, Me.Add, Me.Delete, Me.Clear, Me.Open, Me.SaveAs, Me.Full, Me.Stretch, Me.Manager, Me.lblConnect, Me.lblUpdate})
        Me.FlowLayoutPanel2.Controls.AddRange({Me.Label1, Me.C1PictureBox2})
        Me.SplitContainer.Panel1.Controls.Add(Me.C1PictureBox1)
        Me.SplitContainer.Panel2.Controls.Add(Me.FlowLayoutPanel2)
        Me.PictureSplitContainer.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.PictureSplitContainer.Panel2.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.PictureSplitContainer)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "FtpImageViewer"
        Me.Size = New System.Drawing.Size(360, 300)
        Me.ResumeLayout(False)
    End Sub
End Class
