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

#Region "筛选的实现"

        ''' <summary>
        ''' Asks for the text and filters the current table on the current column with the operator.
        ''' Values are compared as text; the negative operators also keep empty cells.
        ''' </summary>
        Friend Sub FilterString(ByVal op As TextFilterForm.TextCompareOperator)
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Dim c As Evvivia.Col = CurrentCol(t)
            If c Is Nothing Then Return
            Dim cell As FlexGridEx.GridCell = t.Grid.CurrentCell
            Dim v As String = InputBox(c.Caption, op.ToString(), If(cell.Row >= t.Grid.Rows.Fixed, CStr(t.Grid.Rows(cell.Row)(cell.Col)), ""))
            If v = "" Then Return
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
            ApplyFilter(t, expr)
        End Sub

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
        ''' Applies the filter to the view the table's grid shows; an expression the view rejects is
        ''' reported and the old filter kept.
        ''' </summary>
        Friend Sub ApplyFilter(ByVal t As Evvivia.Table, ByVal filter As String)
            Try
                t.DataTable.BaseTable.DefaultView.RowFilter = filter
            Catch ex As Exception
                MessageBox.Show(ex.Message, "筛选", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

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
        Private Function LikeText(ByVal text As String) As String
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
