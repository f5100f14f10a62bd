''' <summary>
''' Dialog for setting a column width; holds the grid and its table.
''' </summary>
Friend Class ColumnWidthForm
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
    Dim currentTable As Table
    ''' <summary>
    ''' The columns that take the width.
    ''' </summary>
    Private ReadOnly _cols As List(Of Col)

    Friend Sub New(ByVal table As Table, ByVal cols As List(Of Col))
        InitializeComponent()
        currentTable = table
        grid = table.Grid
        _cols = cols
        txtColWidth.Text = cols(0).Width.ToString()
    End Sub

    ''' <summary>
    ''' 确定: the columns take the width typed, a whole number above 0.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim width As Integer
        If Not Integer.TryParse(txtColWidth.Text, width) OrElse width <= 0 Then
            MessageBox.Show("列宽必须是大于0的整数。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtColWidth.Focus()
            Return
        End If
        SetWidths(Function(c) width)
    End Sub

    ''' <summary>
    ''' 最适列宽: each column as wide as its caption and values need, measured in the grid's font
    ''' (Mono's GetPreferredWidth gives a few pixels only).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim view As DataGridView = grid
        SetWidths(Function(c) {view.Columns(c.Index + 1).HeaderText}.Concat(view.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(c.Index + 1).FormattedValue))).Max(Function(s) TextRenderer.MeasureText(s, view.Font).Width) + 8)
    End Sub

    ''' <summary>
    ''' Gives each column its width, one step on the table's undo list, and closes.
    ''' </summary>
    Private Sub SetWidths(ByVal width As Func(Of Col, Integer))
        Dim undo As New TableViewUndo(currentTable)
        For Each c As Col In _cols
            c.Width = width(c)
        Next
        currentTable.AddUndo(undo)
        DialogResult = DialogResult.OK
    End Sub

End Class
