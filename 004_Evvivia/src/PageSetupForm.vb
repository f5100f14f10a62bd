' Dialog that copies a PrintPageProperty's printer, paper, orientation and margin settings into
' its controls when built. When OK is clicked, it copies them back and closes with
' DialogResult.OK; the page is written only in btnOK_Click.
Imports System.Drawing.Printing

Public Class PageSetupForm
    Dim m_PageProperty As PrintPageProperty
    Dim m_PrinterSettings As PrinterSettings

    ''' <summary>
    ''' The settings of page shown to be edited: the printers installed, the paper sizes and
    ''' sources, the orientation, a custom paper size and the margins (millimetres); 确定 writes
    ''' them back to page.
    ''' </summary>
    Friend Sub New(ByVal page As PrintPageProperty)
        InitializeComponent()
        m_PageProperty = page
        m_PrinterSettings = New PrinterSettings
        For Each name As String In PrinterSettings.InstalledPrinters
            cmbPrinters.Items.Add(name)
        Next
        ' A printer name not in the installed list leaves nothing selected.
        cmbPrinters.SelectedItem = page.PrinterName
        ' Items are boxed enum values, so assigning the page's enum value selects the matching
        ' entry by value.
        cmbPaperSize.Items.AddRange([Enum].GetValues(GetType(PaperKind)).Cast(Of Object)().ToArray())
        cmbPaperSize.SelectedItem = page.PaperKind
        cmbPaperSource.Items.AddRange([Enum].GetValues(GetType(PaperSourceKind)).Cast(Of Object)().ToArray())
        cmbPaperSource.SelectedItem = page.PaperSourceKind
        rdoLandScape.Checked = page.Landscape
        txtPaperWidth.Text = CStr(page.Width)
        txtPaperHeight.Text = CStr(page.Height)
        txtLeftMargin.Text = CStr(page.LeftMargin)
        txtRightMargin.Text = CStr(page.RightMargin)
        txtTopMargin.Text = CStr(page.TopMargin)
        txtBottomMargin.Text = CStr(page.BottomMargin)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Text is read rather than SelectedItem, so an empty selection stores an empty name.
        m_PageProperty.PrinterName = cmbPrinters.Text
        ' If nothing is selected, CType of Nothing yields the enum's zero value.
        m_PageProperty.PaperKind = CType(cmbPaperSize.SelectedItem, PaperKind)
        m_PageProperty.PaperSourceKind = CType(cmbPaperSource.SelectedItem, PaperSourceKind)
        m_PageProperty.Landscape = rdoLandScape.Checked
        ' Val reads the leading number and ignores the rest: "210mm" gives 210 and "abc" gives 0.
        m_PageProperty.Width = Val(txtPaperWidth.Text)
        m_PageProperty.Height = Val(txtPaperHeight.Text)
        m_PageProperty.LeftMargin = Val(txtLeftMargin.Text)
        m_PageProperty.RightMargin = Val(txtRightMargin.Text)
        m_PageProperty.TopMargin = Val(txtTopMargin.Text)
        m_PageProperty.BottomMargin = Val(txtBottomMargin.Text)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
