Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageSetting
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPaperWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBottomMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRightMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLeftMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoLandScape As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPaperHeight As System.Windows.Forms.TextBox
    Friend WithEvents chkOnlyPrintTitleOnFirstPage As System.Windows.Forms.CheckBox
    Friend WithEvents btnTitleFont As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSubtitleFont As System.Windows.Forms.Button
    Friend WithEvents txtSubTitle3 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSubTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSubtitle1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSpaceAfterSubTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSpaceAfterTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPageFooterFont As System.Windows.Forms.Button
    Friend WithEvents txtPageFooter3 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtPageFooter2 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPageFooter1 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPageHeaderLine As System.Windows.Forms.CheckBox
    Friend WithEvents btnPageHeaderFont As System.Windows.Forms.Button
    Friend WithEvents txtPageHeader3 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPageHeader2 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPageHeader1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSpacingBeforePageFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtSpacingAfterPagerHeader As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkPageFooterLine As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnWaterMark As System.Windows.Forms.Button
    Friend WithEvents txtWaterMark As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chkRepeatFixedColumn As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepeatFixedRows As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintFixedColumns As System.Windows.Forms.CheckBox
    Friend WithEvents chkExeceuteDrawCell As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanSplitHorz As System.Windows.Forms.CheckBox
    Friend WithEvents chkWrapMemo As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtPageColumns As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkExtendMemoRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdjustFontSize As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents chkExtendLastCol As System.Windows.Forms.CheckBox
    Friend WithEvents C1DockingTabPage5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents btnDirectHeaderFont As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDirectPageFooter3 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDirectPageFooter2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtDirectPageFooter1 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDirectPageHeader3 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtDirectPageHeader2 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtDirectPageHeader1 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chkDirectFitIntoOnePage As System.Windows.Forms.CheckBox
    Friend WithEvents DirectExtendLastCol As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirectFitIntoPage As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkDirectHighLight As System.Windows.Forms.CheckBox
    Friend WithEvents chkRenumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableStyle As System.Windows.Forms.CheckBox
    Friend WithEvents C1DockingTabPage6 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmbPrinters As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label30 = New System.Windows.Forms.Label With {.Name = "Label30", .Text = "打印机:", .Location = New System.Drawing.Point(15, 25), .AutoSize = True, .TabIndex = 0}
        Me.cmbPrinters = New System.Windows.Forms.ComboBox With {.Name = "cmbPrinters", .Location = New System.Drawing.Point(90, 22), .Size = New System.Drawing.Size(380, 21), .TabIndex = 1, .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "纸张来源:", .Location = New System.Drawing.Point(15, 55), .AutoSize = True, .TabIndex = 2}
        Me.cmbPaperSource = New System.Windows.Forms.ComboBox With {.Name = "cmbPaperSource", .Location = New System.Drawing.Point(90, 52), .Size = New System.Drawing.Size(380, 21), .TabIndex = 3}
        Me.GroupBox8 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox8", .Text = "打印机", .Location = New System.Drawing.Point(10, 8), .Size = New System.Drawing.Size(490, 85), .TabIndex = 0}
        Me.GroupBox8.Controls.AddRange({Me.Label30, Me.cmbPrinters, Me.Label1, Me.cmbPaperSource})
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "纸张:", .Location = New System.Drawing.Point(15, 25), .AutoSize = True, .TabIndex = 0}
        Me.cmbPaperSize = New System.Windows.Forms.ComboBox With {.Name = "cmbPaperSize", .Location = New System.Drawing.Point(90, 22), .Size = New System.Drawing.Size(140, 21), .TabIndex = 1, .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.Label3 = New System.Windows.Forms.Label With {.Name = "Label3", .Text = "宽度(毫米):", .Location = New System.Drawing.Point(15, 55), .AutoSize = True, .TabIndex = 2}
        Me.txtPaperWidth = New System.Windows.Forms.TextBox With {.Name = "txtPaperWidth", .Location = New System.Drawing.Point(90, 52), .Size = New System.Drawing.Size(60, 21), .TabIndex = 3}
        Me.Label4 = New System.Windows.Forms.Label With {.Name = "Label4", .Text = "高度:", .Location = New System.Drawing.Point(160, 55), .AutoSize = True, .TabIndex = 4}
        Me.txtPaperHeight = New System.Windows.Forms.TextBox With {.Name = "txtPaperHeight", .Location = New System.Drawing.Point(200, 52), .Size = New System.Drawing.Size(60, 21), .TabIndex = 5}
        Me.GroupBox1 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox1", .Text = "纸张", .Location = New System.Drawing.Point(10, 100), .Size = New System.Drawing.Size(280, 85), .TabIndex = 1}
        Me.GroupBox1.Controls.AddRange({Me.Label2, Me.cmbPaperSize, Me.Label3, Me.txtPaperWidth, Me.Label4, Me.txtPaperHeight})
        Me.RadioButton1 = New System.Windows.Forms.RadioButton With {.Name = "RadioButton1", .Text = "纵向", .Location = New System.Drawing.Point(20, 25), .AutoSize = True, .TabIndex = 0}
        Me.rdoLandScape = New System.Windows.Forms.RadioButton With {.Name = "rdoLandScape", .Text = "横向", .Location = New System.Drawing.Point(20, 52), .AutoSize = True, .TabIndex = 1}
        Me.GroupBox2 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox2", .Text = "方向", .Location = New System.Drawing.Point(300, 100), .Size = New System.Drawing.Size(200, 85), .TabIndex = 2}
        Me.GroupBox2.Controls.AddRange({Me.RadioButton1, Me.rdoLandScape})
        Me.Label5 = New System.Windows.Forms.Label With {.Name = "Label5", .Text = "左:", .Location = New System.Drawing.Point(15, 25), .AutoSize = True, .TabIndex = 0}
        Me.txtLeftMargin = New System.Windows.Forms.TextBox With {.Name = "txtLeftMargin", .Location = New System.Drawing.Point(50, 22), .Size = New System.Drawing.Size(60, 21), .TabIndex = 1}
        Me.Label6 = New System.Windows.Forms.Label With {.Name = "Label6", .Text = "右:", .Location = New System.Drawing.Point(130, 25), .AutoSize = True, .TabIndex = 2}
        Me.txtRightMargin = New System.Windows.Forms.TextBox With {.Name = "txtRightMargin", .Location = New System.Drawing.Point(165, 22), .Size = New System.Drawing.Size(60, 21), .TabIndex = 3}
        Me.Label8 = New System.Windows.Forms.Label With {.Name = "Label8", .Text = "上:", .Location = New System.Drawing.Point(15, 55), .AutoSize = True, .TabIndex = 4}
        Me.txtTopMargin = New System.Windows.Forms.TextBox With {.Name = "txtTopMargin", .Location = New System.Drawing.Point(50, 52), .Size = New System.Drawing.Size(60, 21), .TabIndex = 5}
        Me.Label7 = New System.Windows.Forms.Label With {.Name = "Label7", .Text = "下:", .Location = New System.Drawing.Point(130, 55), .AutoSize = True, .TabIndex = 6}
        Me.txtBottomMargin = New System.Windows.Forms.TextBox With {.Name = "txtBottomMargin", .Location = New System.Drawing.Point(165, 52), .Size = New System.Drawing.Size(60, 21), .TabIndex = 7}
        Me.GroupBox3 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox3", .Text = "页边距(毫米)", .Location = New System.Drawing.Point(10, 192), .Size = New System.Drawing.Size(280, 85), .TabIndex = 3}
        Me.GroupBox3.Controls.AddRange({Me.Label5, Me.txtLeftMargin, Me.Label6, Me.txtRightMargin, Me.Label8, Me.txtTopMargin, Me.Label7, Me.txtBottomMargin})
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage1", .Text = "页面"}
        Me.C1DockingTabPage1.Controls.AddRange({Me.GroupBox8, Me.GroupBox1, Me.GroupBox2, Me.GroupBox3})
        Me.Label9 = New System.Windows.Forms.Label With {.Name = "Label9", .Text = "主标题:", .Location = New System.Drawing.Point(15, 28), .AutoSize = True, .TabIndex = 0}
        Me.txtTitle = New System.Windows.Forms.TextBox With {.Name = "txtTitle", .Location = New System.Drawing.Point(90, 25), .Size = New System.Drawing.Size(300, 21), .TabIndex = 1}
        Me.btnTitleFont = New System.Windows.Forms.Button With {.Name = "btnTitleFont", .Text = "字体...", .Location = New System.Drawing.Point(400, 24), .Size = New System.Drawing.Size(75, 23), .TabIndex = 2}
        Me.Label11 = New System.Windows.Forms.Label With {.Name = "Label11", .Text = "副标题左:", .Location = New System.Drawing.Point(15, 63), .AutoSize = True, .TabIndex = 3}
        Me.txtSubtitle1 = New System.Windows.Forms.TextBox With {.Name = "txtSubtitle1", .Location = New System.Drawing.Point(90, 60), .Size = New System.Drawing.Size(300, 21), .TabIndex = 4}
        Me.btnSubtitleFont = New System.Windows.Forms.Button With {.Name = "btnSubtitleFont", .Text = "字体...", .Location = New System.Drawing.Point(400, 59), .Size = New System.Drawing.Size(75, 23), .TabIndex = 5}
        Me.Label10 = New System.Windows.Forms.Label With {.Name = "Label10", .Text = "副标题中:", .Location = New System.Drawing.Point(15, 93), .AutoSize = True, .TabIndex = 6}
        Me.txtSubTitle2 = New System.Windows.Forms.TextBox With {.Name = "txtSubTitle2", .Location = New System.Drawing.Point(90, 90), .Size = New System.Drawing.Size(300, 21), .TabIndex = 7}
        Me.Label12 = New System.Windows.Forms.Label With {.Name = "Label12", .Text = "副标题右:", .Location = New System.Drawing.Point(15, 123), .AutoSize = True, .TabIndex = 8}
        Me.txtSubTitle3 = New System.Windows.Forms.TextBox With {.Name = "txtSubTitle3", .Location = New System.Drawing.Point(90, 120), .Size = New System.Drawing.Size(300, 21), .TabIndex = 9}
        Me.chkOnlyPrintTitleOnFirstPage = New System.Windows.Forms.CheckBox With {.Name = "chkOnlyPrintTitleOnFirstPage", .Text = "标题只打印在第一页", .Location = New System.Drawing.Point(90, 152), .AutoSize = True, .TabIndex = 10}
        Me.GroupBox4 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox4", .Text = "标题", .Location = New System.Drawing.Point(10, 8), .Size = New System.Drawing.Size(490, 185), .TabIndex = 0}
        Me.GroupBox4.Controls.AddRange({Me.Label9, Me.txtTitle, Me.btnTitleFont, Me.Label11, Me.txtSubtitle1, Me.btnSubtitleFont, Me.Label10, Me.txtSubTitle2, Me.Label12, Me.txtSubTitle3, Me.chkOnlyPrintTitleOnFirstPage})
        Me.Label14 = New System.Windows.Forms.Label With {.Name = "Label14", .Text = "主标题后(毫米):", .Location = New System.Drawing.Point(15, 28), .AutoSize = True, .TabIndex = 0}
        Me.txtSpaceAfterTitle = New System.Windows.Forms.TextBox With {.Name = "txtSpaceAfterTitle", .Location = New System.Drawing.Point(125, 25), .Size = New System.Drawing.Size(50, 21), .TabIndex = 1}
        Me.Label13 = New System.Windows.Forms.Label With {.Name = "Label13", .Text = "副标题后(毫米):", .Location = New System.Drawing.Point(200, 28), .AutoSize = True, .TabIndex = 2}
        Me.txtSpaceAfterSubTitle = New System.Windows.Forms.TextBox With {.Name = "txtSpaceAfterSubTitle", .Location = New System.Drawing.Point(310, 25), .Size = New System.Drawing.Size(50, 21), .TabIndex = 3}
        Me.GroupBox5 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox5", .Text = "间距", .Location = New System.Drawing.Point(10, 200), .Size = New System.Drawing.Size(490, 65), .TabIndex = 1}
        Me.GroupBox5.Controls.AddRange({Me.Label14, Me.txtSpaceAfterTitle, Me.Label13, Me.txtSpaceAfterSubTitle})
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage2", .Text = "标题"}
        Me.C1DockingTabPage2.Controls.AddRange({Me.GroupBox4, Me.GroupBox5})
        Me.Label17 = New System.Windows.Forms.Label With {.Name = "Label17", .Text = "左:", .Location = New System.Drawing.Point(15, 28), .AutoSize = True, .TabIndex = 0}
        Me.txtPageHeader1 = New System.Windows.Forms.TextBox With {.Name = "txtPageHeader1", .Location = New System.Drawing.Point(45, 25), .Size = New System.Drawing.Size(330, 21), .TabIndex = 1}
        Me.btnPageHeaderFont = New System.Windows.Forms.Button With {.Name = "btnPageHeaderFont", .Text = "字体...", .Location = New System.Drawing.Point(400, 24), .Size = New System.Drawing.Size(75, 23), .TabIndex = 2}
        Me.Label16 = New System.Windows.Forms.Label With {.Name = "Label16", .Text = "中:", .Location = New System.Drawing.Point(15, 55), .AutoSize = True, .TabIndex = 3}
        Me.txtPageHeader2 = New System.Windows.Forms.TextBox With {.Name = "txtPageHeader2", .Location = New System.Drawing.Point(45, 52), .Size = New System.Drawing.Size(330, 21), .TabIndex = 4}
        Me.Label15 = New System.Windows.Forms.Label With {.Name = "Label15", .Text = "右:", .Location = New System.Drawing.Point(15, 82), .AutoSize = True, .TabIndex = 5}
        Me.txtPageHeader3 = New System.Windows.Forms.TextBox With {.Name = "txtPageHeader3", .Location = New System.Drawing.Point(45, 79), .Size = New System.Drawing.Size(330, 21), .TabIndex = 6}
        Me.chkPageHeaderLine = New System.Windows.Forms.CheckBox With {.Name = "chkPageHeaderLine", .Text = "页眉下加横线", .Location = New System.Drawing.Point(45, 108), .AutoSize = True, .TabIndex = 7}
        Me.Label22 = New System.Windows.Forms.Label With {.Name = "Label22", .Text = "页眉后间距(毫米):", .Location = New System.Drawing.Point(200, 111), .AutoSize = True, .TabIndex = 8}
        Me.txtSpacingAfterPagerHeader = New System.Windows.Forms.TextBox With {.Name = "txtSpacingAfterPagerHeader", .Location = New System.Drawing.Point(325, 108), .Size = New System.Drawing.Size(50, 21), .TabIndex = 9}
        Me.GroupBox6 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox6", .Text = "页眉", .Location = New System.Drawing.Point(10, 8), .Size = New System.Drawing.Size(490, 140), .TabIndex = 0}
        Me.GroupBox6.Controls.AddRange({Me.Label17, Me.txtPageHeader1, Me.btnPageHeaderFont, Me.Label16, Me.txtPageHeader2, Me.Label15, Me.txtPageHeader3, Me.chkPageHeaderLine, Me.Label22, Me.txtSpacingAfterPagerHeader})
        Me.Label20 = New System.Windows.Forms.Label With {.Name = "Label20", .Text = "左:", .Location = New System.Drawing.Point(15, 28), .AutoSize = True, .TabIndex = 0}
        Me.txtPageFooter1 = New System.Windows.Forms.TextBox With {.Name = "txtPageFooter1", .Location = New System.Drawing.Point(45, 25), .Size = New System.Drawing.Size(330, 21), .TabIndex = 1}
        Me.btnPageFooterFont = New System.Windows.Forms.Button With {.Name = "btnPageFooterFont", .Text = "字体...", .Location = New System.Drawing.Point(400, 24), .Size = New System.Drawing.Size(75, 23), .TabIndex = 2}
        Me.Label19 = New System.Windows.Forms.Label With {.Name = "Label19", .Text = "中:", .Location = New System.Drawing.Point(15, 55), .AutoSize = True, .TabIndex = 3}
        Me.txtPageFooter2 = New System.Windows.Forms.TextBox With {.Name = "txtPageFooter2", .Location = New System.Drawing.Point(45, 52), .Size = New System.Drawing.Size(330, 21), .TabIndex = 4}
        Me.Label18 = New System.Windows.Forms.Label With {.Name = "Label18", .Text = "右:", .Location = New System.Drawing.Point(15, 82), .AutoSize = True, .TabIndex = 5}
        Me.txtPageFooter3 = New System.Windows.Forms.TextBox With {.Name = "txtPageFooter3", .Location = New System.Drawing.Point(45, 79), .Size = New System.Drawing.Size(330, 21), .TabIndex = 6}
        Me.chkPageFooterLine = New System.Windows.Forms.CheckBox With {.Name = "chkPageFooterLine", .Text = "页脚上加横线", .Location = New System.Drawing.Point(45, 108), .AutoSize = True, .TabIndex = 7}
        Me.Label21 = New System.Windows.Forms.Label With {.Name = "Label21", .Text = "页脚前间距(毫米):", .Location = New System.Drawing.Point(200, 111), .AutoSize = True, .TabIndex = 8}
        Me.txtSpacingBeforePageFooter = New System.Windows.Forms.TextBox With {.Name = "txtSpacingBeforePageFooter", .Location = New System.Drawing.Point(325, 108), .Size = New System.Drawing.Size(50, 21), .TabIndex = 9}
        Me.GroupBox7 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox7", .Text = "页脚", .Location = New System.Drawing.Point(10, 155), .Size = New System.Drawing.Size(490, 140), .TabIndex = 1}
        Me.GroupBox7.Controls.AddRange({Me.Label20, Me.txtPageFooter1, Me.btnPageFooterFont, Me.Label19, Me.txtPageFooter2, Me.Label18, Me.txtPageFooter3, Me.chkPageFooterLine, Me.Label21, Me.txtSpacingBeforePageFooter})
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage3", .Text = "页眉页脚"}
        Me.C1DockingTabPage3.Controls.AddRange({Me.GroupBox6, Me.GroupBox7})
        Me.chkRepeatFixedRows = New System.Windows.Forms.CheckBox With {.Name = "chkRepeatFixedRows", .Text = "每页重复列标题", .Location = New System.Drawing.Point(15, 15), .AutoSize = True, .TabIndex = 0}
        Me.chkRepeatFixedColumn = New System.Windows.Forms.CheckBox With {.Name = "chkRepeatFixedColumn", .Text = "每页重复固定列", .Location = New System.Drawing.Point(185, 15), .AutoSize = True, .TabIndex = 1}
        Me.chkPrintFixedColumns = New System.Windows.Forms.CheckBox With {.Name = "chkPrintFixedColumns", .Text = "打印固定列", .Location = New System.Drawing.Point(355, 15), .AutoSize = True, .TabIndex = 2}
        Me.chkExeceuteDrawCell = New System.Windows.Forms.CheckBox With {.Name = "chkExeceuteDrawCell", .Text = "执行绘制单元格代码", .Location = New System.Drawing.Point(15, 45), .AutoSize = True, .TabIndex = 3}
        Me.chkCanSplitHorz = New System.Windows.Forms.CheckBox With {.Name = "chkCanSplitHorz", .Text = "宽表可横向分页", .Location = New System.Drawing.Point(185, 45), .AutoSize = True, .TabIndex = 4}
        Me.chkWrapMemo = New System.Windows.Forms.CheckBox With {.Name = "chkWrapMemo", .Text = "备注自动换行", .Location = New System.Drawing.Point(355, 45), .AutoSize = True, .TabIndex = 5}
        Me.chkExtendMemoRow = New System.Windows.Forms.CheckBox With {.Name = "chkExtendMemoRow", .Text = "扩展备注行的行高", .Location = New System.Drawing.Point(15, 75), .AutoSize = True, .TabIndex = 6}
        Me.chkAdjustFontSize = New System.Windows.Forms.CheckBox With {.Name = "chkAdjustFontSize", .Text = "自动调整字号", .Location = New System.Drawing.Point(185, 75), .AutoSize = True, .TabIndex = 7}
        Me.chkExtendLastCol = New System.Windows.Forms.CheckBox With {.Name = "chkExtendLastCol", .Text = "扩展最后一列", .Location = New System.Drawing.Point(355, 75), .AutoSize = True, .TabIndex = 8}
        Me.chkRenumber = New System.Windows.Forms.CheckBox With {.Name = "chkRenumber", .Text = "重新编号", .Location = New System.Drawing.Point(15, 105), .AutoSize = True, .TabIndex = 9}
        Me.chkEnableStyle = New System.Windows.Forms.CheckBox With {.Name = "chkEnableStyle", .Text = "应用表格样式", .Location = New System.Drawing.Point(185, 105), .AutoSize = True, .TabIndex = 10}
        Me.Label28 = New System.Windows.Forms.Label With {.Name = "Label28", .Text = "分栏数:", .Location = New System.Drawing.Point(15, 143), .AutoSize = True, .TabIndex = 11}
        Me.txtPageColumns = New System.Windows.Forms.TextBox With {.Name = "txtPageColumns", .Location = New System.Drawing.Point(90, 140), .Size = New System.Drawing.Size(50, 21), .TabIndex = 12}
        Me.Label23 = New System.Windows.Forms.Label With {.Name = "Label23", .Text = "水印:", .Location = New System.Drawing.Point(15, 178), .AutoSize = True, .TabIndex = 13}
        Me.txtWaterMark = New System.Windows.Forms.TextBox With {.Name = "txtWaterMark", .Location = New System.Drawing.Point(90, 175), .Size = New System.Drawing.Size(300, 21), .TabIndex = 14}
        Me.btnWaterMark = New System.Windows.Forms.Button With {.Name = "btnWaterMark", .Text = "字体...", .Location = New System.Drawing.Point(400, 174), .Size = New System.Drawing.Size(75, 23), .TabIndex = 15}
        Me.Label24 = New System.Windows.Forms.Label With {.Name = "Label24", .Text = "水印文字打印在每页的中央。", .Location = New System.Drawing.Point(90, 208), .AutoSize = True, .TabIndex = 16}
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage4", .Text = "表格"}
        Me.C1DockingTabPage4.Controls.AddRange({Me.chkRepeatFixedRows, Me.chkRepeatFixedColumn, Me.chkPrintFixedColumns, Me.chkExeceuteDrawCell, Me.chkCanSplitHorz, Me.chkWrapMemo, Me.chkExtendMemoRow, Me.chkAdjustFontSize, Me.chkExtendLastCol, Me.chkRenumber, Me.chkEnableStyle, Me.Label28, Me.txtPageColumns, Me.Label23, Me.txtWaterMark, Me.btnWaterMark, Me.Label24})
        Me.Label33 = New System.Windows.Forms.Label With {.Name = "Label33", .Text = "左:", .Location = New System.Drawing.Point(15, 28), .AutoSize = True, .TabIndex = 0}
        Me.txtDirectPageHeader1 = New System.Windows.Forms.TextBox With {.Name = "txtDirectPageHeader1", .Location = New System.Drawing.Point(45, 25), .Size = New System.Drawing.Size(330, 21), .TabIndex = 1}
        Me.btnDirectHeaderFont = New System.Windows.Forms.Button With {.Name = "btnDirectHeaderFont", .Text = "字体...", .Location = New System.Drawing.Point(400, 24), .Size = New System.Drawing.Size(75, 23), .TabIndex = 2}
        Me.Label32 = New System.Windows.Forms.Label With {.Name = "Label32", .Text = "中:", .Location = New System.Drawing.Point(15, 55), .AutoSize = True, .TabIndex = 3}
        Me.txtDirectPageHeader2 = New System.Windows.Forms.TextBox With {.Name = "txtDirectPageHeader2", .Location = New System.Drawing.Point(45, 52), .Size = New System.Drawing.Size(330, 21), .TabIndex = 4}
        Me.Label31 = New System.Windows.Forms.Label With {.Name = "Label31", .Text = "右:", .Location = New System.Drawing.Point(15, 82), .AutoSize = True, .TabIndex = 5}
        Me.txtDirectPageHeader3 = New System.Windows.Forms.TextBox With {.Name = "txtDirectPageHeader3", .Location = New System.Drawing.Point(45, 79), .Size = New System.Drawing.Size(330, 21), .TabIndex = 6}
        Me.GroupBox10 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox10", .Text = "页眉", .Location = New System.Drawing.Point(10, 32), .Size = New System.Drawing.Size(490, 110), .TabIndex = 1}
        Me.GroupBox10.Controls.AddRange({Me.Label33, Me.txtDirectPageHeader1, Me.btnDirectHeaderFont, Me.Label32, Me.txtDirectPageHeader2, Me.Label31, Me.txtDirectPageHeader3})
        Me.Label29 = New System.Windows.Forms.Label With {.Name = "Label29", .Text = "左:", .Location = New System.Drawing.Point(15, 28), .AutoSize = True, .TabIndex = 0}
        Me.txtDirectPageFooter1 = New System.Windows.Forms.TextBox With {.Name = "txtDirectPageFooter1", .Location = New System.Drawing.Point(45, 25), .Size = New System.Drawing.Size(330, 21), .TabIndex = 1}
        Me.Label27 = New System.Windows.Forms.Label With {.Name = "Label27", .Text = "中:", .Location = New System.Drawing.Point(15, 55), .AutoSize = True, .TabIndex = 2}
        Me.txtDirectPageFooter2 = New System.Windows.Forms.TextBox With {.Name = "txtDirectPageFooter2", .Location = New System.Drawing.Point(45, 52), .Size = New System.Drawing.Size(330, 21), .TabIndex = 3}
        Me.Label26 = New System.Windows.Forms.Label With {.Name = "Label26", .Text = "右:", .Location = New System.Drawing.Point(15, 82), .AutoSize = True, .TabIndex = 4}
        Me.txtDirectPageFooter3 = New System.Windows.Forms.TextBox With {.Name = "txtDirectPageFooter3", .Location = New System.Drawing.Point(45, 79), .Size = New System.Drawing.Size(330, 21), .TabIndex = 5}
        Me.GroupBox9 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox9", .Text = "页脚", .Location = New System.Drawing.Point(10, 148), .Size = New System.Drawing.Size(490, 110), .TabIndex = 2}
        Me.GroupBox9.Controls.AddRange({Me.Label29, Me.txtDirectPageFooter1, Me.Label27, Me.txtDirectPageFooter2, Me.Label26, Me.txtDirectPageFooter3})
        Me.Label25 = New System.Windows.Forms.Label With {.Name = "Label25", .Text = "快速打印按表格当前的外观直接打印:", .Location = New System.Drawing.Point(10, 9), .AutoSize = True, .TabIndex = 0}
        Me.chkDirectFitIntoPage = New System.Windows.Forms.CheckBox With {.Name = "chkDirectFitIntoPage", .Text = "适合页宽", .Location = New System.Drawing.Point(15, 268), .AutoSize = True, .TabIndex = 3}
        Me.chkDirectFitIntoOnePage = New System.Windows.Forms.CheckBox With {.Name = "chkDirectFitIntoOnePage", .Text = "缩放到一页", .Location = New System.Drawing.Point(120, 268), .AutoSize = True, .TabIndex = 4}
        Me.DirectExtendLastCol = New System.Windows.Forms.CheckBox With {.Name = "DirectExtendLastCol", .Text = "扩展最后一列", .Location = New System.Drawing.Point(225, 268), .AutoSize = True, .TabIndex = 5}
        Me.chkDirectHighLight = New System.Windows.Forms.CheckBox With {.Name = "chkDirectHighLight", .Text = "突出显示选定区域", .Location = New System.Drawing.Point(345, 268), .AutoSize = True, .TabIndex = 6}
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage5", .Text = "快速打印"}
        Me.C1DockingTabPage5.Controls.AddRange({Me.Label25, Me.GroupBox10, Me.GroupBox9, Me.chkDirectFitIntoPage, Me.chkDirectFitIntoOnePage, Me.DirectExtendLastCol, Me.chkDirectHighLight})
        Me.TextBox1 = New System.Windows.Forms.TextBox With {.Name = "TextBox1", .Location = New System.Drawing.Point(10, 10), .Size = New System.Drawing.Size(490, 290), .TabIndex = 0, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
        Me.C1DockingTabPage6 = New C1.Win.C1Command.C1DockingTabPage With {.Name = "C1DockingTabPage6", .Text = "说明"}
        Me.C1DockingTabPage6.Controls.AddRange({Me.TextBox1})
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab With {.Name = "C1DockingTab1", .Location = New System.Drawing.Point(10, 10), .Size = New System.Drawing.Size(515, 345), .TabIndex = 0}
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage3)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage4)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage5)
        Me.C1DockingTab1.TabPages.Add(Me.C1DockingTabPage6)
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(365, 365), .Size = New System.Drawing.Size(75, 25), .TabIndex = 1}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(450, 365), .Size = New System.Drawing.Size(75, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 2}
        Me.ToolTip1.SetToolTip(Me.txtTitle, "[TableCaption] 为表的标题")
        Me.ToolTip1.SetToolTip(Me.txtPageFooter3, "[PageNo] 为页号, [PageCount] 为总页数")
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.C1DockingTab1, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(535, 400)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmPageSetting"
        Me.Text = "页面设置"
        Me.ResumeLayout(False)
    End Sub
End Class
