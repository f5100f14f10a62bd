' Lets the user pick a text or Excel file, a separator and whether the first row is a header, and
' previews the file in the grid. Both the file button and OK call Source, which rebuilds an
' Importer from the current choices. OK closes the dialog only when Source returns one.
Option Compare Text
Imports C1.Win.C1FlexGrid
Partial Friend Class SeparatorOptionsForm

    Friend _separator As String

    ''' <summary>
    ''' The file chosen, read with the separator and header chosen: an Importer, shown in the grid.
    ''' A text without the separator is told here.
    ''' </summary>
    Friend Function Source() As Importer
        ' Tab wins over Comma, and otherwise the typed text is used; with neither checked and an
        ' empty box, a text file is not read.
        _separator = If(Tab.Checked, vbTab, If(Comma.Checked, ",", txtSeparator.Text))
        Dim ext As String = IO.Path.GetExtension(dlg.FileName).ToLowerInvariant()
        ' Only .xls and .xlsx read as Excel, matched without case, so Data.XLSX is Excel and
        ' data.csv is Text.
        Dim ie As New Importer With {.SourcePath = dlg.FileName, .Format = If(ext = ".xls" OrElse ext = ".xlsx", "Excel", "Text"), .Header = FirstRowIsFixed.Checked, .Separator = _separator}
        Grid.DataSource = Nothing
        If dlg.FileName = "" OrElse (ie.Format = "Text" AndAlso _separator = "") Then Return Nothing
        Try
            Grid.DataSource = Importer.ReadSource(ie.Format, ie.SourcePath, Nothing, ie.Header, _separator)
            Return ie
        Catch ex As ImportException
            MessageBox.Show(ex.Message, "导入", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try
    End Function

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If dlg.ShowDialog(Me) = DialogResult.OK Then Source()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If dlg.FileName = "" Then
            MessageBox.Show("请选择要导入的文件！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Source() IsNot Nothing Then
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
