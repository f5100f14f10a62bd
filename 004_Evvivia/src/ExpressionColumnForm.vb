''' <summary>
''' Dialog for an expression column's name, expression, data type, length and caption.
''' </summary>
Friend Class ExpressionColumnForm
    ''' <summary>
    ''' Original name and caption of the edited column. mName lets the OK check accept a column that
    ''' keeps its own name.
    ''' </summary>
    Private mName As String
    Private mCaption As String
    Private mEditMode As Boolean

    ''' <summary>
    ''' These results are filled in together only once the OK checks pass, just before DialogResult
    ''' becomes OK.
    ''' </summary>
    Friend ColName As String
    Friend ColCaption As String
    Friend Expression As String
    Friend DataType As ColumnDataTypeEnum
    Friend DataLength As Integer
    Private table As DataTable

    ''' <summary>
    ''' The dialog for a new expression column of the table (name Nothing) or for the expression
    ''' column of that name.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable, ByVal name As String)
        InitializeComponent()
        Me.table = table
        ' A non-Nothing name switches the dialog to editing that existing column.
        mEditMode = name IsNot Nothing
        cmbDataType.Items.AddRange(DataTypePair.All)
        ' Double is preselected for a new column.
        Dim type As ColumnDataTypeEnum = ColumnDataTypeEnum.Double
        If mEditMode Then
            Dim c As System.Data.DataColumn = table.BaseTable.Columns(name)
            mName = name
            ' A caption equal to the name is shown as empty, so the box holds only a distinct
            ' caption.
            mCaption = If(c.Caption = name, "", c.Caption)
            txtExpression.Text = c.Expression
            ' Maps the column's runtime type back to the first enum value whose ValueType is that
            ' same Type. With no match, FirstOrDefault yields the enum's default value.
            type = DataTypePair.All.Select(Function(p) p.DataType).FirstOrDefault(Function(d) DataTypePair.ValueType(d) Is c.DataType)
        End If
        txtName.Text = mName
        txtCaption.Text = mCaption
        ' Setting SelectedItem raises SelectedIndexChanged, which updates the length box and the
        ' description.
        cmbDataType.SelectedItem = cmbDataType.Items.Cast(Of DataTypePair)().First(Function(p) p.DataType = type)
    End Sub

    Private Sub cmbDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDataType.SelectedIndexChanged
        Dim p As DataTypePair = DirectCast(cmbDataType.SelectedItem, DataTypePair)
        ' The length control is enabled only for String columns.
        Length.Enabled = p.DataType = ColumnDataTypeEnum.String
        Description.Text = "表达式的值为" & p.DisplayName & "，如 [单价] * [数量]。"
    End Sub

    ''' <summary>
    ''' The expression builder over the table's columns.
    ''' </summary>
    Private Sub ExpressionEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExpressionEditor.Click
        ' The builder starts from the current text, which is replaced only if the builder returns
        ' OK.
        Using f As New ExpressionBuilderForm2(table, txtExpression.Text)
            If f.ShowDialog(Me) = DialogResult.OK Then txtExpression.Text = f.txtExpression.Text
        End Using
    End Sub

    ''' <summary>
    ''' Accepts a name that is given and not taken and an expression the table (with its relations)
    ''' can compute.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim name As String = txtName.Text.Trim()
        Dim type As ColumnDataTypeEnum = DirectCast(cmbDataType.SelectedItem, DataTypePair).DataType
        If name = "" OrElse txtExpression.Text.Trim() = "" Then
            MessageBox.Show("请输入列名和表达式。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' An edited column may keep its own name, but any other name already in the table is
        ' rejected.
        If name <> mName AndAlso table.BaseTable.Columns.Contains(name) Then
            MessageBox.Show("数据表中已有列""" & name & """。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Try
            ' A schema clone is used for a trial add. Cloning the whole DataSet keeps its
            ' relations, so related-table references in the expression can resolve without
            ' touching the real table.
            Dim test As System.Data.DataTable = If(table.BaseTable.DataSet Is Nothing, table.BaseTable.Clone(), table.BaseTable.DataSet.Clone().Tables(table.BaseTable.TableName))
            ' The old column is removed from the clone first, so its name can be reused.
            If mEditMode Then test.Columns.Remove(mName)
            test.Columns.Add(name, DataTypePair.ValueType(type), txtExpression.Text.Trim())
        Catch ex As Exception
            MessageBox.Show("表达式有误：" & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try
        ColName = name
        ColCaption = txtCaption.Text.Trim()
        Expression = txtExpression.Text.Trim()
        DataType = type
        ' The length is copied even when its control is disabled for non-String types.
        DataLength = CInt(Length.Value)
        DialogResult = DialogResult.OK
    End Sub
End Class
