''' <summary>
''' Dialog for a column's name, data type, length and caption.
''' </summary>
Friend Class ColumnPropertiesForm
    Private mName As String
    Private mCaption As String
    Private mEditMode As Boolean

    ''' <summary>
    ''' The column as the dialog leaves it: name, caption and SQLite declaration.
    ''' </summary>
    Friend ColName As String
    Friend ColCaption As String
    Friend Declaration As String
    Private taken As IEnumerable(Of String)

    ''' <summary>
    ''' The dialog for a new column (name Nothing) or for the column with that name, caption and
    ''' declaration; the other columns' names are taken.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal caption As String, ByVal declaration As String, ByVal taken As IEnumerable(Of String))
        InitializeComponent()
        mName = name
        mCaption = caption
        mEditMode = name IsNot Nothing
        Me.taken = taken
        txtName.Text = name
        txtCaption.Text = caption
        cmbDataType.Items.AddRange(DataTypePair.All)
        Dim type As ColumnDataTypeEnum = If(mEditMode, DataTypePair.FromDeclaration(declaration), ColumnDataTypeEnum.String)
        cmbDataType.SelectedItem = cmbDataType.Items.Cast(Of DataTypePair)().First(Function(p) p.DataType = type)
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(If(declaration, ""), "\((\d+)\)")
        If m.Success Then Length.Value = Math.Max(1, Math.Min(255, CInt(m.Groups(1).Value)))
    End Sub

    Private Sub cmbDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDataType.SelectedIndexChanged
        Dim p As DataTypePair = DirectCast(cmbDataType.SelectedItem, DataTypePair)
        Length.Enabled = p.DataType = ColumnDataTypeEnum.String
        lblLenght.Enabled = Length.Enabled
        Description.Text = p.DisplayName & "，值为 " & DataTypePair.ValueType(p.DataType).Name & If(Length.Enabled, "，最多""长度""个字符。", "。")
    End Sub

    ''' <summary>
    ''' Accepts a name that is given and that no other column has.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim name As String = txtName.Text.Trim()
        If name = "" OrElse name.IndexOfAny({"["c, "]"c}) >= 0 Then
            MessageBox.Show("请输入列名。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf taken.Contains(name, StringComparer.OrdinalIgnoreCase) Then
            MessageBox.Show("数据表中已有列""" & name & """。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ColName = name
            ColCaption = txtCaption.Text.Trim()
            Declaration = DataTypePair.Declaration(DirectCast(cmbDataType.SelectedItem, DataTypePair).DataType, CInt(Length.Value))
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
