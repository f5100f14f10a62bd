Partial Class frmChart

    ''' <summary>
    ''' The options the chart is drawn with, kept while the window is open.
    ''' </summary>
    Private options As ChartOptionsForm

    ''' <summary>
    ''' A chart of the table's rows (see ChartOptionsForm).
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        options = New ChartOptionsForm(table)
        Text = "图表 - " & table.DataTable.Caption
    End Sub

    ''' <summary>
    ''' Asks for the chart's options (ChartOptionsForm) and draws the chart with them; False when
    ''' the user closes the options without 确定.
    ''' </summary>
    Friend Function EditOptions() As Boolean
        If options.ShowDialog(If(Visible, Me, Nothing)) <> DialogResult.OK Then Return False
        options.Apply(C1Chart1)
        Return True
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        EditOptions()
    End Sub

    ''' <summary>
    ''' 复制: the chart's image to the clipboard.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        Clipboard.SetImage(C1Chart1.GetImage())
    End Sub

    ''' <summary>
    ''' 保存图片: the chart's image to a file of the kind chosen.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Using dlg As New SaveFileDialog With {.Title = btnSave.Text, .Filter = "PNG 图片|*.png|JPEG 图片|*.jpg|BMP 图片|*.bmp|GIF 图片|*.gif", .FileName = Text.Replace(" ", "")}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim formats As Imaging.ImageFormat() = {Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Gif}
            C1Chart1.SaveImage(dlg.FileName, formats(dlg.FilterIndex - 1))
        End Using
    End Sub

    ''' <summary>
    ''' 打印: the chart on a page of the printer chosen, within its margins.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        Using doc As New Printing.PrintDocument With {.DocumentName = Text}, dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
            AddHandler doc.PrintPage, Sub(s As Object, p As Printing.PrintPageEventArgs) C1Chart1.Draw(p.Graphics, p.MarginBounds)
            If dlg.ShowDialog(Me) = DialogResult.OK Then doc.Print()
        End Using
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then options.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
