<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class BarCodeGeneratorForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVertSpace As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHoriSpace As System.Windows.Forms.TextBox
    Friend WithEvents txtCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PropertyGridEx1 As PropertyGridEx2
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGridEx2 As PropertyGridEx2
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCode As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents CustomBarCode1 As BarcodeEngine

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.PropertyGridEx1 = New PropertyGridEx2()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.PropertyGridEx2 = New PropertyGridEx2()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnCode = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CustomBarCode1 = New BarcodeEngine()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCount = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHoriSpace = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtVertSpace = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'C1DockingTab1: 条码设置 (the barcode and the columns it takes from the table), 页面设置
        '
        Me.PropertyGridEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGridEx1.Name = "PropertyGridEx1"
        Me.C1DockingTabPage1.Controls.Add(Me.PropertyGridEx1)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Text = "条码设置"
        Me.PropertyGridEx2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGridEx2.Name = "PropertyGridEx2"
        Me.C1DockingTabPage2.Controls.Add(Me.PropertyGridEx2)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Text = "页面设置"
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Location = New System.Drawing.Point(8, 8)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.Size = New System.Drawing.Size(300, 446)
        Me.C1DockingTab1.TabIndex = 0
        '
        'Label1, cmbType
        '
        Me.Label1.Location = New System.Drawing.Point(320, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.Text = "条码类型"
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Location = New System.Drawing.Point(388, 8)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(236, 21)
        Me.cmbType.TabIndex = 1
        '
        'TextBox1, btnCode
        '
        Me.TextBox1.Location = New System.Drawing.Point(320, 40)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(224, 20)
        Me.TextBox1.TabIndex = 2
        Me.btnCode.Location = New System.Drawing.Point(552, 38)
        Me.btnCode.Name = "btnCode"
        Me.btnCode.Size = New System.Drawing.Size(72, 24)
        Me.btnCode.TabIndex = 3
        Me.btnCode.Text = "生成"
        '
        'Panel1: the preview
        '
        Me.CustomBarCode1.Location = New System.Drawing.Point(0, 0)
        Me.CustomBarCode1.Name = "CustomBarCode1"
        Me.CustomBarCode1.Size = New System.Drawing.Size(300, 150)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.CustomBarCode1)
        Me.Panel1.Location = New System.Drawing.Point(320, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 170)
        '
        'btnCopy, btnSave
        '
        Me.btnCopy.Location = New System.Drawing.Point(472, 246)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(72, 24)
        Me.btnCopy.TabIndex = 4
        Me.btnCopy.Text = "复制"
        Me.btnSave.Location = New System.Drawing.Point(552, 246)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 24)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "保存"
        '
        'GroupBox2: the batch labels of the current table's rows
        '
        Me.Label6.Location = New System.Drawing.Point(12, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 20)
        Me.Label6.Text = "每行个数"
        Me.txtCount.Location = New System.Drawing.Point(90, 22)
        Me.txtCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCount.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtCount.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(60, 20)
        Me.txtCount.TabIndex = 0
        Me.Label7.Location = New System.Drawing.Point(12, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.Text = "水平间距"
        Me.txtHoriSpace.Location = New System.Drawing.Point(90, 52)
        Me.txtHoriSpace.Name = "txtHoriSpace"
        Me.txtHoriSpace.Size = New System.Drawing.Size(60, 20)
        Me.txtHoriSpace.TabIndex = 1
        Me.txtHoriSpace.Text = "5"
        Me.Label9.Location = New System.Drawing.Point(156, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 20)
        Me.Label9.Text = "毫米"
        Me.Label8.Location = New System.Drawing.Point(12, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 20)
        Me.Label8.Text = "垂直间距"
        Me.txtVertSpace.Location = New System.Drawing.Point(90, 82)
        Me.txtVertSpace.Name = "txtVertSpace"
        Me.txtVertSpace.Size = New System.Drawing.Size(60, 20)
        Me.txtVertSpace.TabIndex = 2
        Me.txtVertSpace.Text = "5"
        Me.Label10.Location = New System.Drawing.Point(156, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 20)
        Me.Label10.Text = "毫米"
        Me.Button1.Location = New System.Drawing.Point(210, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "预览"
        Me.Button2.Location = New System.Drawing.Point(210, 56)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "打印"
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.txtCount, Me.Label7, Me.txtHoriSpace, Me.Label9, Me.Label8, Me.txtVertSpace, Me.Label10, Me.Button1, Me.Button2})
        Me.GroupBox2.Location = New System.Drawing.Point(320, 280)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 120)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "批量标签"
        '
        'Button4
        '
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button4.Location = New System.Drawing.Point(552, 424)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(72, 26)
        Me.Button4.TabIndex = 7
        Me.Button4.Text = "关闭"
        '
        'BarCodeGeneratorForm
        '
        Me.CancelButton = Me.Button4
        Me.ClientSize = New System.Drawing.Size(636, 462)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.C1DockingTab1, Me.Label1, Me.cmbType, Me.TextBox1, Me.btnCode, Me.Panel1, Me.btnCopy, Me.btnSave, Me.GroupBox2, Me.Button4})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BarCodeGeneratorForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "条码生成器"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
