Option Compare Text

Imports system.Diagnostics

Partial Friend Class ColumnEditorForm
    Friend Confirmed As Boolean
    Friend DataType As ColumnDataTypeEnum
    Friend DataLength As Integer
    ''' <summary>
    ''' Old and new type, length, name and caption are separate fields, so a caller can compare
    ''' them.
    ''' </summary>
    Friend OldDataType As ColumnDataTypeEnum
    Friend OldDataLength As Integer
    Friend ColName As String
    Friend ColCaption As String
    Friend OldColName As String
    Friend OldColCaption As String

    Private table As DataTable '数据表
    Private column As DataCol '列

    ''' <summary>
    ''' The editor of a new column of the table (column Nothing) or of the column, whose database
    ''' declaration (VARCHAR(16), INTEGER ...) gives its type and length.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable, ByVal column As DataCol, ByVal declaration As String)
        InitializeComponent()
        AddHandler Button2.Click, AddressOf CancelClick
        Me.table = table
        Me.column = column
        TypeList.Items.AddRange(DataTypePair.All)
        OldDataType = ColumnDataTypeEnum.String
        OldDataLength = 16
        If column IsNot Nothing Then
            OldColName = column.Name
            OldColCaption = table.BaseTable.Columns(column.Name).Caption
            If OldColCaption = OldColName Then OldColCaption = "" ' no caption of its own: a new name shows
            OldDataType = DataTypePair.FromDeclaration(declaration)
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(declaration, "\((\d+)\)")
            If m.Success Then OldDataLength = CInt(m.Groups(1).Value)
        End If
        txtName.Text = OldColName
        txtCaption.Text = OldColCaption
        TypeList.SelectedItem = TypeList.Items.Cast(Of DataTypePair)().First(Function(i) i.DataType = OldDataType)
        Length.Value = Math.Max(Length.Minimum, Math.Min(Length.Maximum, OldDataLength))
    End Sub

    ''' <summary>
    ''' The length applies to strings only; the description tells what the type holds.
    ''' </summary>
    Private Sub TypeList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TypeList.SelectedIndexChanged
        Dim p As DataTypePair = TryCast(TypeList.SelectedItem, DataTypePair)
        If p Is Nothing Then Return
        Length.Enabled = p.DataType = ColumnDataTypeEnum.String
        lblLenght.Enabled = Length.Enabled
        Description.Text = p.DisplayName & "，值为 " & DataTypePair.ValueType(p.DataType).Name & If(Length.Enabled, "，最多""长度""个字符。", "。")
    End Sub

    ''' <summary>
    ''' Accepts a name that is given and that no other column of the table has.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim name As String = txtName.Text.Trim()
        If name = "" OrElse name.IndexOfAny({"["c, "]"c}) >= 0 Then
            MessageBox.Show("请输入列名。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If Not name.Equals(OldColName, StringComparison.OrdinalIgnoreCase) AndAlso table.BaseTable.Columns.Contains(name) Then
            MessageBox.Show("数据表中已有列""" & name & """。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ColName = name
        ColCaption = txtCaption.Text.Trim()
        DataType = DirectCast(TypeList.SelectedItem, DataTypePair).DataType
        DataLength = CInt(Length.Value)
        Confirmed = True
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' On a modal form this closes it and ShowDialog returns Cancel; Confirmed is not touched
    ''' here.
    ''' </summary>
    Private Sub CancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
