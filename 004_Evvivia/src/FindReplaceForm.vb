Imports System.Drawing.Drawing2D

Friend Class FindReplaceForm


    Private _table As Table
    ''' <summary>
    ''' -1 means no earlier match is held for the current search.
    ''' </summary>
    Private _lastFoundRow As Integer = -1


    ''' <summary>
    ''' Find and replace in table t: in the column chosen (by caption, _columnMap gives its name) or
    ''' the whole table, with the match mode, replace mode and case setting used last.
    ''' </summary>
    Friend Sub New(ByVal t As Table)
        InitializeComponent()
        _table = t
        _columnMap = t.Cols.Where(Function(c) c.DataCol IsNot Nothing).ToDictionary(AddressOf Syscmd.Filter.Title, Function(c) c.Name)
        ColList.Items.Add("整个表")
        ColList.Items.AddRange(_columnMap.Keys.ToArray())
        Dim current As Col = Syscmd.Filter.CurrentCol(t)
        ColList.SelectedIndex = If(current Is Nothing, 0, ColList.Items.IndexOf(Syscmd.Filter.Title(current)))
        MatchMode.SelectedIndex = _lastMatchMode
        ReplaceMode.SelectedIndex = _lastReplaceMode
        CaseSensitive.Checked = _lastCaseSensitive
    End Sub

    Private Sub FindReplaceForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        _lastMatchMode = MatchMode.SelectedIndex
        _lastReplaceMode = ReplaceMode.SelectedIndex
        _lastCaseSensitive = CaseSensitive.Checked
    End Sub

    ''' <summary>
    ''' The names of the columns searched.
    ''' </summary>
    Private Function SearchedColumns() As IEnumerable(Of String)
        Return If(ColList.SelectedIndex <= 0, _columnMap.Values, {_columnMap(ColList.Text)})
    End Function

    ''' <summary>
    ''' Whether the value matches the text to find: 包含 (any part), 等于 (the whole value) or
    ''' 开头是 (its start), with or without case.
    ''' </summary>
    Private Function Matches(ByVal value As Object) As Boolean
        Dim s As String = Convert.ToString(value), cmp As StringComparison = If(CaseSensitive.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Select Case MatchMode.SelectedIndex
            Case 1 : Return String.Equals(s, ContentFind.Text, cmp)
            Case 2 : Return s.StartsWith(ContentFind.Text, cmp)
            Case Else : Return s.IndexOf(ContentFind.Text, cmp) >= 0
        End Select
    End Function

    ''' <summary>
    ''' An empty text to find is refused with a message.
    ''' </summary>
    Private Function HasText() As Boolean
        If ContentFind.Text <> "" Then Return True
        MessageBox.Show("请输入查找内容。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

    ''' <summary>
    ''' 查找下一个: makes current the next cell that matches, from the row after the last match
    ''' (from the current row when none is held), going on from the first row; says when none does.
    ''' </summary>
    Private Sub FindNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindNext.Click
        If Not HasText() Then Return
        Dim count As Integer = _table.Rows.Count
        Dim start As Integer = If(_lastFoundRow < 0, Math.Max(_table.Position, 0), _lastFoundRow + 1)
        For n As Integer = 0 To count - 1
            Dim i As Integer = (start + n) Mod count
            Dim name As String = SearchedColumns().FirstOrDefault(Function(c) Matches(_table.Rows(i)(c)))
            If name IsNot Nothing Then
                Dim grid As DataGridView = _table.Grid
                grid.CurrentCell = grid.Rows(i).Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = name).Index)
                _lastFoundRow = i
                Return
            End If
        Next
        _lastFoundRow = -1
        MessageBox.Show("找不到""" & ContentFind.Text & """。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Writes the replacement into the cell: in place of the text found, or (替换整个单元格) as the
    ''' whole value. A value the column cannot take is reported; whether it was written.
    ''' </summary>
    Private Function ReplaceIn(ByVal row As Row, ByVal name As String) As Boolean
        Dim s As String = Convert.ToString(row(name))
        Dim value As String = If(ReplaceMode.SelectedIndex = 1, ContentReplace.Text,
            System.Text.RegularExpressions.Regex.Replace(s, System.Text.RegularExpressions.Regex.Escape(ContentFind.Text), ContentReplace.Text.Replace("$", "$$"),
                If(CaseSensitive.Checked, System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.RegexOptions.IgnoreCase)))
        Try
            row(name) = If(value = "", DBNull.Value, CObj(value))
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 替换: replaces in the cell found last, when it still matches, and finds the next one.
    ''' </summary>
    Private Sub cmdReplace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReplace.Click
        If Not HasText() Then Return
        Dim col As Col = Syscmd.Filter.CurrentCol(_table)
        If _lastFoundRow >= 0 AndAlso _lastFoundRow = _table.Position AndAlso col IsNot Nothing AndAlso SearchedColumns().Contains(col.Name) _
            AndAlso Matches(_table.Current(col.Name)) AndAlso Not ReplaceIn(_table.Current, col.Name) Then Return
        FindNext_Click(sender, e)
    End Sub

    ''' <summary>
    ''' 全部替换: replaces in every cell searched that matches and tells how many.
    ''' </summary>
    Private Sub cmdReplaceAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReplaceAll.Click
        If Not HasText() Then Return
        Dim done As Integer = 0
        For Each row As Row In Enumerable.Range(0, _table.Rows.Count).Select(Function(i) _table.Rows(i)).ToList()
            For Each name As String In SearchedColumns()
                If Not Matches(row(name)) Then Continue For
                If Not ReplaceIn(row, name) Then Return
                done += 1
            Next
        Next
        _lastFoundRow = -1
        MessageBox.Show("已替换 " & done & " 处。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' A find window (False) shows no replace box, mode or buttons.
    ''' </summary>
    Public WriteOnly Property IsReplaceWindow() As Boolean
        Set(ByVal Value As Boolean)
            For Each c As Control In {Label4, ContentReplace, Label5, ReplaceMode, cmdReplace, cmdReplaceAll}
                c.Visible = Value
            Next
            Text = If(Value, "查找和替换", "查找")
        End Set
    End Property

    ''' <summary>
    ''' These Shared fields outlive one dialog and are common to every instance.
    ''' </summary>
    Private Shared _lastMatchMode As Integer

    Private Shared _lastReplaceMode As Integer

    Private Shared _lastCaseSensitive As Boolean

    Private _columnMap As Dictionary(Of String, String)
    ''' <summary>
    ''' Any change to text, column, case or match mode invalidates the last match.
    ''' </summary>
    Private Sub ContentFind_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContentFind.TextChanged
        _lastFoundRow = -1
    End Sub

    Private Sub ColList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ColList.SelectedIndexChanged
        _lastFoundRow = -1
    End Sub

    Private Sub CaseSensitive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CaseSensitive.CheckedChanged
        _lastFoundRow = -1
    End Sub


    Private Sub MatchMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MatchMode.SelectedIndexChanged
        _lastFoundRow = -1
    End Sub


End Class
