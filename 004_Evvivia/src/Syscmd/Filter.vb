Option Compare Text

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Namespace Syscmd

    ''' <summary>
    ''' 筛选命令集合。
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Module Filter

#Region "类似命令"

        ''' <summary>
        ''' 开头是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub StartsWith()
            ' Each text command only picks the operator; FilterString does the filtering.
            FilterString(TextFilterForm.TextCompareOperator.开头是)
        End Sub

        ''' <summary>
        ''' 开头不是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotStartsWith()
            FilterString(TextFilterForm.TextCompareOperator.开头不是)
        End Sub

        ''' <summary>
        ''' 结尾是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub EndsWith()
            FilterString(TextFilterForm.TextCompareOperator.结尾是)
        End Sub

        ''' <summary>
        ''' 结尾不是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotEndsWith()
            FilterString(TextFilterForm.TextCompareOperator.结尾不是)
        End Sub

        ''' <summary>
        ''' 包含。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Contains()
            FilterString(TextFilterForm.TextCompareOperator.包含)
        End Sub

        ''' <summary>
        ''' 不包含。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotContains()
            FilterString(TextFilterForm.TextCompareOperator.不包含)
        End Sub

        ''' <summary>
        ''' 类似。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub [Like]()
            ' The brackets are required because Like is a Visual Basic keyword.
            FilterString(TextFilterForm.TextCompareOperator.类似)
        End Sub

#End Region

#Region "重复值和唯一值"


        ''' <summary>
        ''' 隐藏重复值。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub HideSameValues()
            ' Mode 0 hides repeated values and 1 shows them; these numbers must stay in step with
            ' SameValuesFilter.
            SameValuesFilter(0)
        End Sub

        ''' <summary>
        ''' 显示重复值。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ShowRedundantValues()
            SameValuesFilter(1)
        End Sub

#End Region

#Region "Null和非Null"


        ''' <summary>
        ''' 为空。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub [Null]()
            ' True keeps the empty values and False keeps the rest.
            NullFilter(True)
        End Sub

        ''' <summary>
        ''' 非空。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotNull()
            NullFilter(False)
        End Sub

#End Region

#Region "日期、数值、值列表、区间和高级筛选"

        ''' <summary>当天 (日期等于): the rows of that day.</summary>
        Public Sub DateEquals()
            Ask(Function(t, c) New DateFilterForm(t, c, DateFilterForm.DateCompareOperator.等于))
        End Sub

        ''' <summary>非当天 (日期不等于)。</summary>
        Public Sub DateNotEquals()
            Ask(Function(t, c) New DateFilterForm(t, c, DateFilterForm.DateCompareOperator.不等于))
        End Sub

        ''' <summary>早于。</summary>
        Public Sub Before()
            Ask(Function(t, c) New DateFilterForm(t, c, DateFilterForm.DateCompareOperator.早于))
        End Sub

        ''' <summary>不早于。</summary>
        Public Sub NotBefore()
            Ask(Function(t, c) New DateFilterForm(t, c, DateFilterForm.DateCompareOperator.不早于))
        End Sub

        ''' <summary>晚于。</summary>
        Public Sub After()
            Ask(Function(t, c) New DateFilterForm(t, c, DateFilterForm.DateCompareOperator.晚于))
        End Sub

        ''' <summary>不晚于。</summary>
        Public Sub NotAfter()
            Ask(Function(t, c) New DateFilterForm(t, c, DateFilterForm.DateCompareOperator.不晚于))
        End Sub

        ''' <summary>等于 (数值)。</summary>
        Public Sub NumberEquals()
            Ask(Function(t, c) New NumericFilterForm(t, c, NumericFilterForm.NumericCompareOperator.等于))
        End Sub

        ''' <summary>不等于 (数值)。</summary>
        Public Sub NumberNotEquals()
            Ask(Function(t, c) New NumericFilterForm(t, c, NumericFilterForm.NumericCompareOperator.不等于))
        End Sub

        ''' <summary>大于。</summary>
        Public Sub Greater()
            Ask(Function(t, c) New NumericFilterForm(t, c, NumericFilterForm.NumericCompareOperator.大于))
        End Sub

        ''' <summary>不大于。</summary>
        Public Sub NotGreater()
            Ask(Function(t, c) New NumericFilterForm(t, c, NumericFilterForm.NumericCompareOperator.不大于))
        End Sub

        ''' <summary>小于。</summary>
        Public Sub Less()
            Ask(Function(t, c) New NumericFilterForm(t, c, NumericFilterForm.NumericCompareOperator.小于))
        End Sub

        ''' <summary>不小于。</summary>
        Public Sub NotLess()
            Ask(Function(t, c) New NumericFilterForm(t, c, NumericFilterForm.NumericCompareOperator.不小于))
        End Sub

        ''' <summary>日期介于: the rows from the first day to the last.</summary>
        Public Sub DateBetween()
            Ask(Function(t, c) New DateRangeForm(t, c, True))
        End Sub

        ''' <summary>日期不介于。</summary>
        Public Sub DateNotBetween()
            Ask(Function(t, c) New DateRangeForm(t, c, False))
        End Sub

        ''' <summary>介于 (数值)。</summary>
        Public Sub NumberBetween()
            Ask(Function(t, c) New NumericRangeForm(t, c, True))
        End Sub

        ''' <summary>不介于 (数值)。</summary>
        Public Sub NumberNotBetween()
            Ask(Function(t, c) New NumericRangeForm(t, c, False))
        End Sub

        ''' <summary>选择值: the rows whose value is one of those picked or typed (CheckListForm).</summary>
        Public Sub SelectValues()
            Ask(Function(t, c) New CheckListForm(t))
        End Sub

        ''' <summary>勾选值: the rows whose value is one of those ticked (CheckListForm2).</summary>
        Public Sub CheckValues()
            Ask(Function(t, c) New CheckListForm2(t, c))
        End Sub

        ''' <summary>高级筛选: several conditions on the columns, and the filters kept.</summary>
        Public Sub Advanced()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmFilterAdvanced(t)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>取消筛选: all rows shown again.</summary>
        Public Sub ShowAll()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t IsNot Nothing Then ApplyFilter(t, "")
        End Sub

        ''' <summary>
        ''' Shows the dialog made for the current table and column, when there is a current column.
        ''' </summary>
        Private Sub Ask(ByVal dialog As Func(Of Evvivia.Table, Evvivia.Col, Form))
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Dim c As Evvivia.Col = CurrentCol(t)
            If c Is Nothing Then Return
            Using f As Form = dialog(t, c)
                f.ShowDialog()
            End Using
        End Sub

#End Region

#Region "筛选的实现"

        ''' <summary>
        ''' Asks for the text in a TextFilterForm (the current cell's text given first), which filters
        ''' the current table on the current column with the operator.
        ''' </summary>
        Friend Sub FilterString(ByVal op As TextFilterForm.TextCompareOperator)
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Dim c As Evvivia.Col = CurrentCol(t)
            If c Is Nothing Then Return
            Dim cell As FlexGridEx.GridCell = t.Grid.CurrentCell
            Using f As New TextFilterForm(t, c, op, If(cell.Row >= t.Grid.Rows.Fixed, Convert.ToString(t.Grid.Rows(cell.Row)(cell.Col)), ""))
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' The filter that keeps the rows whose value in the column compares with the text v by the
        ''' operator. Values are compared as text; the negative operators also keep empty cells.
        ''' </summary>
        Friend Function TextFilter(ByVal c As Evvivia.Col, ByVal op As TextFilterForm.TextCompareOperator, ByVal v As String) As String
            Dim field As String = "Convert(" & FieldName(c) & ", 'System.String')"
            Dim expr As String
            Select Case op
                Case TextFilterForm.TextCompareOperator.等于, TextFilterForm.TextCompareOperator.不等于
                    expr = field & " = " & Literal(v)
                Case TextFilterForm.TextCompareOperator.开头是, TextFilterForm.TextCompareOperator.开头不是
                    expr = field & " LIKE '" & LikeText(v) & "*'"
                Case TextFilterForm.TextCompareOperator.结尾是, TextFilterForm.TextCompareOperator.结尾不是
                    expr = field & " LIKE '*" & LikeText(v) & "'"
                Case TextFilterForm.TextCompareOperator.包含, TextFilterForm.TextCompareOperator.不包含
                    expr = field & " LIKE '*" & LikeText(v) & "*'"
                Case Else
                    expr = field & " LIKE " & Literal(v)
            End Select
            Select Case op
                Case TextFilterForm.TextCompareOperator.不等于, TextFilterForm.TextCompareOperator.开头不是, TextFilterForm.TextCompareOperator.结尾不是,
                     TextFilterForm.TextCompareOperator.不包含, TextFilterForm.TextCompareOperator.不类似
                    expr = "NOT (" & expr & ") OR " & FieldName(c) & " IS NULL"
            End Select
            Return expr
        End Function

        ''' <summary>
        ''' Mode 0 keeps the rows whose value in the current column occurs only once, mode 1 the
        ''' rows whose value occurs more than once.
        ''' </summary>
        Friend Sub SameValuesFilter(ByVal mode As Integer)
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Dim c As Evvivia.Col = CurrentCol(t)
            If c Is Nothing Then Return
            Dim column As DataColumn = c.DataCol.BaseColumn
            Dim repeated As New List(Of String)
            For Each g In t.DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso Not r.IsNull(column)).GroupBy(Function(r) r(column))
                If g.Count() > 1 Then repeated.Add(Literal(g.Key))
            Next
            Dim inList As String = FieldName(c) & " IN (" & String.Join(", ", repeated) & ")"
            If repeated.Count = 0 Then
                ApplyFilter(t, If(mode = 1, "1 = 0", ""))
            Else
                ApplyFilter(t, If(mode = 1, inList, "NOT (" & inList & ")"))
            End If
        End Sub

        ''' <summary>
        ''' Keeps the rows whose value in the current column is empty (isNull True) or not empty.
        ''' </summary>
        Friend Sub NullFilter(ByVal isNull As Boolean)
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Dim c As Evvivia.Col = CurrentCol(t)
            If c Is Nothing Then Return
            ApplyFilter(t, FieldName(c) & If(isNull, " IS NULL", " IS NOT NULL"))
        End Sub

        ''' <summary>
        ''' The column of the table's current cell, or Nothing.
        ''' </summary>
        Friend Function CurrentCol(ByVal t As Evvivia.Table) As Evvivia.Col
            If t Is Nothing OrElse t.Grid Is Nothing OrElse t.Grid.CurrentCell.Col < 1 Then Return Nothing
            Return TryCast(t.Grid.Cols(t.Grid.CurrentCell.Col).UserData, Evvivia.Col)
        End Function

        ''' <summary>
        ''' Applies the filter to the view the table's grid shows, between the BeforeFilter (which may
        ''' change the filter or cancel) and AfterFilter handlers of the table's code; an expression
        ''' the view rejects is reported and the old filter kept; the rows whose FilterRow sets Visible to
        ''' False are left out. Whether the filter was applied.
        ''' </summary>
        Friend Function ApplyFilter(ByVal t As Evvivia.Table, ByVal filter As String) As Boolean
            Dim e As New FilterEventArgs(t, filter)
            ProjectLoader.RaiseTableEvent(t, "BeforeFilter", e)
            If e.Canceled Then Return False
            Try
                Dim check As New DataView(t.View.Table) With {.RowFilter = e.Filter}
                t.Filter = e.Filter
                ' FilterRow of the table's code may hide a row the filter shows (Visible = False).
                Dim hidden As New List(Of System.Data.DataRow)
                For Each r As Evvivia.Row In t.Rows
                    Dim row As New FilterRowEventArgs(t, r)
                    ProjectLoader.RaiseTableEvent(t, "FilterRow", row)
                    If Not row.Shown AndAlso r.BaseDataRow IsNot Nothing Then hidden.Add(r.BaseDataRow)
                Next
                Dim key As String = If(hidden.Count = 0, "", "[" & t.DataTable.KeyColumns()(0).ColumnName & "] NOT IN (" & String.Join(", ", hidden.Select(Function(r) Literal(r(t.DataTable.KeyColumns()(0))))) & ")")
                If key <> "" Then t.Filter = If(e.Filter = "", key, "(" & e.Filter & ") AND " & key)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "筛选", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
            ProjectLoader.RaiseTableEvent(t, "AfterFilter", New FilterEventArgs(t, e.Filter))
            Return True
        End Function

        ''' <summary>
        ''' The column's caption, or its name when it has none, as the dialogs show it.
        ''' </summary>
        Friend Function Title(ByVal c As Evvivia.Col) As String
            Return If(String.IsNullOrEmpty(c.Caption), c.Name, c.Caption)
        End Function

        Friend Function FieldName(ByVal c As Evvivia.Col) As String
            Return "[" & c.DataCol.Name.Replace("\", "\\").Replace("]", "\]") & "]"
        End Function

        ''' <summary>
        ''' The value written as a literal of a filter expression.
        ''' </summary>
        Friend Function Literal(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return "NULL"
            If TypeOf value Is Date Then Return "#" & CDate(value).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
            If TypeOf value Is String OrElse TypeOf value Is Char OrElse TypeOf value Is Guid Then Return "'" & value.ToString().Replace("'", "''") & "'"
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' The text for inside a LIKE pattern: wildcard and bracket characters are bracketed.
        ''' </summary>
        Friend Function LikeText(ByVal text As String) As String
            Dim sb As New System.Text.StringBuilder
            For Each ch As Char In text
                Select Case ch
                    Case "*"c, "%"c, "["c, "]"c
                        sb.Append("[").Append(ch).Append("]")
                    Case "'"c
                        sb.Append("''")
                    Case Else
                        sb.Append(ch)
                End Select
            Next
            Return sb.ToString()
        End Function

#End Region

    End Module

End Namespace
