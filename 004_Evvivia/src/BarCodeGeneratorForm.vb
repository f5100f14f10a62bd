Imports System.Drawing.Printing
Imports Neodynamic.WinControls.BarcodeProfessional

Partial Class BarCodeGeneratorForm

    ''' <summary>
    ''' Paper size, orientation and margins in millimetres, edited in PropertyGridEx2 and read by
    ''' LabelDocument each time a document is built.
    ''' </summary>
    Private _printPageProperty As PrintPageProperty
    ''' <summary>
    ''' Plain fields, not WithEvents; each stays Nothing until assigned.
    ''' </summary>
    Private _mobileCard As MobileCard
    Private _mobileEmail As MobileEmail
    Private _mobilePhone As MobilePhone
    Private _mobileSMS As MobileSMS
    Private _mobileText As MobileText
    Private _mobileURL As MobileURL

    ''' <summary>
    ''' The barcode of the preview; its Binding* columns make the batch labels of the current table.
    ''' </summary>
    Friend ReadOnly Builder As BarCodeBuilder

    ''' <summary>
    ''' Builder wraps CustomBarCode1, so it can only be created after InitializeComponent. Margins
    ''' of 25.4 mm come to exactly one inch (100 hundredths) in LabelDocument. Setting
    ''' cmbType.SelectedItem last raises SelectedIndexChanged, which runs ShowPreview once the form
    ''' opens.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Builder = New BarCodeBuilder(CustomBarCode1)
        _printPageProperty = New PrintPageProperty With {.PaperKind = PaperKind.A4, .LeftMargin = 25.4, .RightMargin = 25.4, .TopMargin = 25.4, .BottomMargin = 25.4}
        PropertyGridEx1.SelectedObject = Builder
        PropertyGridEx2.SelectedObject = _printPageProperty
        ' The combo holds exactly the Symbology names, so Enum.Parse in
        ' cmbType_SelectedIndexChanged always gets a name it accepts.
        cmbType.Items.AddRange([Enum].GetNames(GetType(Symbology)))
        cmbType.SelectedItem = Builder.Symbology.ToString()
    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbType.SelectedIndexChanged
        Builder.Symbology = CType([Enum].Parse(GetType(Symbology), CStr(cmbType.SelectedItem)), Symbology)
        ShowPreview()
    End Sub

    Private Sub btnCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCode.Click
        ' The code is taken only on this click, not as the text is typed.
        Builder.Code = TextBox1.Text
        ShowPreview()
    End Sub

    Private Sub PropertyGridEx1_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGridEx1.PropertyValueChanged
        ShowPreview()
    End Sub

    ''' <summary>
    ''' The preview takes the size of the barcode's image.
    ''' </summary>
    Private Sub ShowPreview()
        ' Only the image's size is read. The Using disposes it as soon as the preview control has
        ' been resized.
        Using img As Image = Builder.Image
            CustomBarCode1.Size = img.Size
        End Using
        ' Redraws the grid so it shows the builder's values after the change.
        PropertyGridEx1.Refresh()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        Clipboard.SetImage(Builder.Image)
    End Sub

    ''' <summary>
    ''' Saves the barcode shown, or with BindingField set the sheet of the current table's labels.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Using dialog As New SaveFileDialog With {.Filter = "PNG图片|*.png", .DefaultExt = "png"}
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            ' LabelSheet is used even for a single barcode, so the saved PNG keeps the spacing as
            ' a white border around it.
            Using img As Image = LabelSheet()
                img.Save(dialog.FileName, Imaging.ImageFormat.Png)
            End Using
        End Using
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The document is disposed when the preview closes, and its Disposed handler then disposes
        ' the label images.
        Using doc As PrintDocument = LabelDocument(), preview As New PrintPreviewDialog With {.Document = doc}
            Try
                preview.ShowDialog(Me)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "预览", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Using doc As PrintDocument = LabelDocument()
            Try
                doc.Print()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "打印", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Close()
    End Sub

    ''' <summary>
    ''' With BindingField set, one label per row of the current table, else the barcode shown.
    ''' </summary>
    Private Function Labels() As List(Of Image)
        ' Falls back to a one-item list when there is no binding column or no table to bind to.
        If String.IsNullOrEmpty(Builder.BindingField) OrElse GlobalProperties.CurrentTable Is Nothing Then Return New List(Of Image) From {Builder.Image}
        Return Builder.Build(GlobalProperties.CurrentTable)
    End Function

    ''' <summary>
    ''' The labels in lines of txtCount each.
    ''' </summary>
    Private Function Lines(ByVal labels As List(Of Image)) As List(Of List(Of Image))
        Dim perLine As Integer = CInt(txtCount.Value)
        ' Ceiling division gives the line count. For example, 7 labels at 3 per line give
        ' (7+3-1)\3 = 3 lines holding 3, 3 and 1 labels. No labels give no lines.
        Return Enumerable.Range(0, (labels.Count + perLine - 1) \ perLine).Select(Function(i) labels.Skip(i * perLine).Take(perLine).ToList()).ToList()
    End Function

    ''' <summary>
    ''' The labels on one white image (96 dpi), laid out as on the printed page.
    ''' </summary>
    Private Function LabelSheet() As Bitmap
        Dim all As List(Of Image) = Labels()
        ' Millimetres become 96 dpi pixels, so 10 mm gives 10/25.4*96 ≈ 37.8, which rounds to 38.
        ' Val yields 0 for text that is not a number.
        Dim hSpace As Integer = CInt(Val(txtHoriSpace.Text) / 25.4 * 96), vSpace As Integer = CInt(Val(txtVertSpace.Text) / 25.4 * 96)
        Dim rows As List(Of List(Of Image)) = Lines(all)
        ' Each line is as wide as its images plus one gap before each image and one after the
        ' last. Three 100 px images with 38 px gaps give 300 + 38*4 = 452. The sheet takes the
        ' widest line, and its height sums each line's tallest image plus rows.Count+1 vertical
        ' gaps.
        Dim sheet As New Bitmap(rows.Max(Function(l) l.Sum(Function(i) i.Width) + hSpace * (l.Count + 1)), rows.Sum(Function(l) l.Max(Function(i) i.Height)) + vSpace * (rows.Count + 1))
        Using g As Graphics = Graphics.FromImage(sheet)
            g.Clear(Color.White)
            Dim y As Integer = vSpace
            For Each line As List(Of Image) In rows
                Dim x As Integer = hSpace
                For Each img As Image In line
                    g.DrawImageUnscaled(img, x, y)
                    x += img.Width + hSpace
                Next
                ' Each line moves down by its tallest label, so labels of mixed heights never
                ' overlap.
                y += line.Max(Function(i) i.Height) + vSpace
            Next
        End Using
        ' The labels are freed once drawn, and the caller owns the returned sheet.
        all.ForEach(Sub(i) i.Dispose())
        Return sheet
    End Function

    ''' <summary>
    ''' The labels on pages of the page settings (hundredths of an inch), laid out as LabelSheet.
    ''' </summary>
    Private Function LabelDocument() As PrintDocument
        Dim all As List(Of Image) = Labels()
        ' Converts millimetres to hundredths of an inch, the unit of Margins and MarginBounds, so
        ' 25.4 gives 100.
        Dim inch As Func(Of Double, Integer) = Function(mm) CInt(mm / 25.4 * 100)
        Dim p As PrintPageProperty = _printPageProperty
        Dim doc As New PrintDocument With {.DocumentName = "条码标签"}
        ' The paper sizes are the printer's; with no printer the page keeps its default size.
        If doc.PrinterSettings.IsValid Then
            doc.DefaultPageSettings.Landscape = p.Landscape
            Dim size As PaperSize = doc.PrinterSettings.PaperSizes.Cast(Of PaperSize)().FirstOrDefault(Function(s) s.Kind = p.PaperKind)
            If size IsNot Nothing Then doc.DefaultPageSettings.PaperSize = size
            doc.DefaultPageSettings.Margins = New Margins(inch(p.LeftMargin), inch(p.RightMargin), inch(p.TopMargin), inch(p.BottomMargin))
        End If
        Dim rows As List(Of List(Of Image)) = Lines(all)
        Dim hSpace As Integer = inch(Val(txtHoriSpace.Text)), vSpace As Integer = inch(Val(txtVertSpace.Text))
        Dim index As Integer = 0
        ' The same document can be printed more than once, for instance from the preview dialog
        ' after it has rendered. Without this reset a later run would start past the last line.
        AddHandler doc.BeginPrint, Sub() index = 0
        ' The index counter is shared across pages, so each page continues at the first line the
        ' previous page could not fit.
        AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                      Dim y As Integer = e.MarginBounds.Top
                                      While index < rows.Count
                                          ' 96 dpi pixels become hundredths of an inch, so a 96 px
                                          ' label is drawn 100 units tall.
                                          Dim h As Integer = rows(index).Max(Function(i) i.Height) * 100 \ 96
                                          ' A line that would cross the bottom margin moves to the
                                          ' next page. The y > Top test still places at least one
                                          ' line on each page, even one taller than the page, so
                                          ' printing always advances.
                                          If y + h > e.MarginBounds.Bottom AndAlso y > e.MarginBounds.Top Then Exit While
                                          Dim x As Integer = e.MarginBounds.Left
                                          For Each img As Image In rows(index)
                                              e.Graphics.DrawImage(img, x, y, img.Width * 100 \ 96, img.Height * 100 \ 96)
                                              x += img.Width * 100 \ 96 + hSpace
                                          Next
                                          index += 1
                                          y += h + vSpace
                                      End While
                                      ' Another page is requested while any lines remain undrawn.
                                      e.HasMorePages = index < rows.Count
                                  End Sub
        ' The images must outlive this method because PrintPage draws them on every run. They are
        ' freed only when the document itself is disposed.
        AddHandler doc.Disposed, Sub() all.ForEach(Sub(i) i.Dispose())
        Return doc
    End Function

End Class
