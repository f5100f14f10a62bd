Option Compare Text

Imports System.Drawing.Printing
Partial Friend Class frmPageSetting
    ''' <summary>
    ''' The print settings being edited; every value in it stays as it was until btnOK_Click writes
    ''' the controls back into it, so closing the form any other way changes nothing.
    ''' </summary>
    Private mPrintInfo As PrintInfo
    ''' <summary>
    ''' One font field each for title, subtitle, page header, page footer and watermark.
    ''' </summary>
    Dim mTitleFont As Font
    Dim mSubtitleFont As Font
    Dim mPageHeaderFont As Font
    Dim mPageFooterFont As Font
    Dim mWaterMarkFont As Font
    ''' <summary>
    ''' Used as the fallback in btnFont_Click, so any sender other than the five named font buttons
    ''' edits this font.
    ''' </summary>
    Dim mDirectHeaderFont As Font

    ''' <summary>
    ''' The page setting of a table's print settings: shown from them, written back by 确定.
    ''' </summary>
    Friend Sub New(ByVal printInfo As PrintInfo)
        InitializeComponent()
        mPrintInfo = printInfo
        ' From here on the constructor only copies values from pi into controls and fields;
        ' nothing is written to the settings object here.
        Dim pi As PrintInfo = printInfo
        cmbPrinters.Items.AddRange(GlobalProperties.InstalledPrinters.ToArray())
        ' With no printers installed, a placeholder item is added so the list is never empty;
        ' btnOK_Click never stores it because it is not in InstalledPrinters.
        If cmbPrinters.Items.Count = 0 Then cmbPrinters.Items.Add("(没有安装打印机)")
        ' IndexOf gives -1 for a null/unknown printer name, and Math.Max turns that into 0, so the
        ' first printer is selected.
        cmbPrinters.SelectedIndex = Math.Max(0, cmbPrinters.Items.IndexOf(If(pi.PrinterName, "")))
        cmbPaperSource.Text = pi.PaperSource
        cmbPaperSize.Items.AddRange(PrintRenderer.Papers.Select(Function(p) p.Name).ToArray())
        ' FindIndex gives -1 when no paper matches PaperRawKind, so the first entry of
        ' PrintRenderer.Papers is used instead.
        cmbPaperSize.SelectedIndex = Math.Max(0, Array.FindIndex(PrintRenderer.Papers, Function(p) p.Kind = pi.PaperRawKind))
        rdoLandScape.Checked = pi.LandScape
        ' RadioButton1 is the counterpart of rdoLandScape, so exactly one orientation starts
        ' checked.
        RadioButton1.Checked = Not pi.LandScape
        txtLeftMargin.Text = pi.LeftMargin.ToString() : txtRightMargin.Text = pi.RightMargin.ToString()
        txtTopMargin.Text = pi.TopMargin.ToString() : txtBottomMargin.Text = pi.BottomMargin.ToString()
        txtTitle.Text = pi.Title
        Show3(pi.SubTitle, txtSubtitle1, txtSubTitle2, txtSubTitle3)
        Show3(pi.PageHeader, txtPageHeader1, txtPageHeader2, txtPageHeader3)
        Show3(pi.PageFooter, txtPageFooter1, txtPageFooter2, txtPageFooter3)
        Show3(pi.DirectPageHeader, txtDirectPageHeader1, txtDirectPageHeader2, txtDirectPageHeader3)
        Show3(pi.DirectPageFooter, txtDirectPageFooter1, txtDirectPageFooter2, txtDirectPageFooter3)
        chkOnlyPrintTitleOnFirstPage.Checked = pi.OnlyPrintTitleOnFirstPage
        txtSpaceAfterTitle.Text = pi.SpaceAfterTitle.ToString() : txtSpaceAfterSubTitle.Text = pi.SpaceAfterSubtitle.ToString()
        chkPageHeaderLine.Checked = pi.PageHeaderLine : chkPageFooterLine.Checked = pi.PageFooterLine
        txtSpacingAfterPagerHeader.Text = pi.SpaceAfterPagerHeader.ToString() : txtSpacingBeforePageFooter.Text = pi.SpaceBeforePagerFooter.ToString()
        chkRepeatFixedRows.Checked = pi.RepeatFixedRows : chkRepeatFixedColumn.Checked = pi.RepeatFixedCols : chkPrintFixedColumns.Checked = pi.PrintFixedCols
        chkExeceuteDrawCell.Checked = pi.ExcuteDrawCell : chkCanSplitHorz.Checked = Not pi.FitIntoPage : chkWrapMemo.Checked = pi.WrapMemo
        chkExtendMemoRow.Checked = pi.ExtendMemoRow : chkAdjustFontSize.Checked = pi.AdjustFontSize : chkExtendLastCol.Checked = pi.ExtendLastCol
        chkRenumber.Checked = pi.Renumber : chkEnableStyle.Checked = pi.EnableStyle
        txtPageColumns.Text = pi.PageColumns.ToString()
        txtWaterMark.Text = pi.WaterMark
        chkDirectFitIntoPage.Checked = pi.DirectFitIntoPage : chkDirectFitIntoOnePage.Checked = pi.DirectFitIntoOnePage
        DirectExtendLastCol.Checked = pi.DirectExtendLastCol : chkDirectHighLight.Checked = pi.DirectHighLight
        ' Fonts are held in fields rather than controls, so choices made through btnFont_Click
        ' reach PrintInfo only when OK is clicked.
        mTitleFont = pi.TitleFont : mSubtitleFont = pi.SubtitleFont : mPageHeaderFont = pi.PageHeaderFont
        mPageFooterFont = pi.PageFooterFont : mWaterMarkFont = pi.WaterMarkFont : mDirectHeaderFont = pi.DirectPageHeaderFont
        ' Must run after cmbPaperSize has its selection and mPrintInfo is assigned, since it reads
        ' both.
        ShowPaperSize()
        TextBox1.Text = "标题、页眉和页脚中可用:" & vbCrLf & "[TableCaption]  表的标题" & vbCrLf & "[Date]  今天的日期" & vbCrLf &
            "[PageNo]  页号" & vbCrLf & "[PageCount]  总页数" & vbCrLf & vbCrLf &
            "副标题、页眉和页脚各分左、中、右三部分。" & vbCrLf & "页边距和间距以毫米为单位。"
    End Sub

    Private Shared Sub Show3(ByVal text As String, ByVal a As TextBox, ByVal b As TextBox, ByVal c As TextBox)
        ' Two bars are appended so the split always yields at least three parts: "A|B" becomes
        ' "A|B||" → A, B, "", "". A null gives three empty boxes, and any part past the third is
        ' dropped.
        Dim p() As String = (If(text, "") & "||").Split("|"c)
        a.Text = p(0) : b.Text = p(1) : c.Text = p(2)
    End Sub

    ''' <summary>The three parts as "left|center|right"; empty when all are empty.</summary>
    Private Shared Function Join3(ByVal a As TextBox, ByVal b As TextBox, ByVal c As TextBox) As String
        ' Example: only a center part "X" gives "|X|", while three empty boxes give "" rather than
        ' "||", which Show3 reads back as three empty parts either way.
        Return If(a.Text & b.Text & c.Text = "", "", a.Text & "|" & b.Text & "|" & c.Text)
    End Function

    ''' <summary>The size of the chosen paper in millimetres; only a custom paper's can be typed.</summary>
    Private Sub ShowPaperSize()
        ' A SelectedIndex of -1 is treated as the first paper, matching btnOK_Click.
        Dim paper = PrintRenderer.Papers(Math.Max(0, cmbPaperSize.SelectedIndex))
        ' Kind 0 marks the custom paper; only then does the size come from PrintInfo instead of
        ' the paper table.
        Dim custom As Boolean = paper.Kind = 0
        ' The stored custom size is multiplied by 0.254 to show millimetres, so it is kept in
        ' hundredths of an inch: 827 → 210.058 → shown as 210.1.
        txtPaperWidth.Text = Math.Round(If(custom, mPrintInfo.PaperWidth * 0.254, paper.Width), 1).ToString()
        txtPaperHeight.Text = Math.Round(If(custom, mPrintInfo.PaperHeight * 0.254, paper.Height), 1).ToString()
        txtPaperWidth.Enabled = custom
        txtPaperHeight.Enabled = custom
    End Sub

    Private Sub cmbPaperSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPaperSize.SelectedIndexChanged
        ' The handler does nothing while mPrintInfo is unset, so a selection change raised before
        ' the constructor assigns it cannot reach ShowPaperSize.
        If mPrintInfo IsNot Nothing Then ShowPaperSize()
    End Sub

    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTitleFont.Click, btnSubtitleFont.Click, btnPageHeaderFont.Click, btnPageFooterFont.Click, btnWaterMark.Click, btnDirectHeaderFont.Click
        ' Picks the current font of the field matching the clicked button, to preselect it in the
        ' dialog.
        Dim font As Font = If(sender Is btnTitleFont, mTitleFont, If(sender Is btnSubtitleFont, mSubtitleFont, If(sender Is btnPageHeaderFont, mPageHeaderFont,
                              If(sender Is btnPageFooterFont, mPageFooterFont, If(sender Is btnWaterMark, mWaterMarkFont, mDirectHeaderFont)))))
        Using d As New FontDialog With {.Font = font}
            ' Cancel returns before any field is touched, so the previous font stays.
            If d.ShowDialog(Me) <> DialogResult.OK Then Return
            font = d.Font
        End Using
        If sender Is btnTitleFont Then
            mTitleFont = font
        ElseIf sender Is btnSubtitleFont Then
            mSubtitleFont = font
        ElseIf sender Is btnPageHeaderFont Then
            mPageHeaderFont = font
        ElseIf sender Is btnPageFooterFont Then
            mPageFooterFont = font
        ElseIf sender Is btnWaterMark Then
            mWaterMarkFont = font
        Else
            mDirectHeaderFont = font
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim pi As PrintInfo = mPrintInfo
        ' Only a name found among installed printers is stored; otherwise PrinterName keeps its
        ' old value.
        If GlobalProperties.InstalledPrinters.Contains(cmbPrinters.Text) Then pi.PrinterName = cmbPrinters.Text
        pi.PaperSource = cmbPaperSource.Text
        Dim paper = PrintRenderer.Papers(Math.Max(0, cmbPaperSize.SelectedIndex))
        pi.PaperRawKind = paper.Kind
        ' Width and height are written only for the custom paper; for a preset size the previous
        ' custom size stays in PrintInfo. Example: 210.1 / 0.254 ≈ 827.2.
        If paper.Kind = 0 Then
            pi.PaperWidth = Val(txtPaperWidth.Text) / 0.254
            pi.PaperHeight = Val(txtPaperHeight.Text) / 0.254
        End If
        pi.LandScape = rdoLandScape.Checked
        ' Val reads the leading number and ignores the rest, so "12mm" gives 12 and non-numeric
        ' text gives 0.
        pi.LeftMargin = Val(txtLeftMargin.Text) : pi.RightMargin = Val(txtRightMargin.Text)
        pi.TopMargin = Val(txtTopMargin.Text) : pi.BottomMargin = Val(txtBottomMargin.Text)
        pi.Title = txtTitle.Text
        pi.SubTitle = Join3(txtSubtitle1, txtSubTitle2, txtSubTitle3)
        pi.PageHeader = Join3(txtPageHeader1, txtPageHeader2, txtPageHeader3)
        pi.PageFooter = Join3(txtPageFooter1, txtPageFooter2, txtPageFooter3)
        pi.DirectPageHeader = Join3(txtDirectPageHeader1, txtDirectPageHeader2, txtDirectPageHeader3)
        pi.DirectPageFooter = Join3(txtDirectPageFooter1, txtDirectPageFooter2, txtDirectPageFooter3)
        pi.OnlyPrintTitleOnFirstPage = chkOnlyPrintTitleOnFirstPage.Checked
        ' CInt rounds to the nearest integer, with halves going to the even neighbour, so "2.5"
        ' becomes 2 and "3.5" becomes 4.
        pi.SpaceAfterTitle = CInt(Val(txtSpaceAfterTitle.Text)) : pi.SpaceAfterSubtitle = CInt(Val(txtSpaceAfterSubTitle.Text))
        pi.PageHeaderLine = chkPageHeaderLine.Checked : pi.PageFooterLine = chkPageFooterLine.Checked
        pi.SpaceAfterPagerHeader = CInt(Val(txtSpacingAfterPagerHeader.Text)) : pi.SpaceBeforePagerFooter = CInt(Val(txtSpacingBeforePageFooter.Text))
        pi.RepeatFixedRows = chkRepeatFixedRows.Checked : pi.RepeatFixedCols = chkRepeatFixedColumn.Checked : pi.PrintFixedCols = chkPrintFixedColumns.Checked
        ' FitIntoPage is stored as the opposite of the "can split horizontally" box, mirroring the
        ' constructor.
        pi.ExcuteDrawCell = chkExeceuteDrawCell.Checked : pi.FitIntoPage = Not chkCanSplitHorz.Checked : pi.WrapMemo = chkWrapMemo.Checked
        pi.ExtendMemoRow = chkExtendMemoRow.Checked : pi.AdjustFontSize = chkAdjustFontSize.Checked : pi.ExtendLastCol = chkExtendLastCol.Checked
        pi.Renumber = chkRenumber.Checked : pi.EnableStyle = chkEnableStyle.Checked
        ' At least one page column is kept: empty, "0" or negative text all store 1.
        pi.PageColumns = Math.Max(1, CInt(Val(txtPageColumns.Text)))
        pi.WaterMark = txtWaterMark.Text
        pi.DirectFitIntoPage = chkDirectFitIntoPage.Checked : pi.DirectFitIntoOnePage = chkDirectFitIntoOnePage.Checked
        pi.DirectExtendLastCol = DirectExtendLastCol.Checked : pi.DirectHighLight = chkDirectHighLight.Checked
        pi.TitleFont = mTitleFont : pi.SubtitleFont = mSubtitleFont : pi.PageHeaderFont = mPageHeaderFont : pi.PageFooterFont = mPageFooterFont
        pi.WaterMarkFont = mWaterMarkFont : pi.DirectPageHeaderFont = mDirectHeaderFont
        ' Setting DialogResult on a modal form closes it and returns OK to the ShowDialog caller.
        DialogResult = DialogResult.OK
    End Sub

End Class
