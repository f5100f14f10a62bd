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
    ''' On a modal form this closes it and ShowDialog returns Cancel; Confirmed is not touched
    ''' here.
    ''' </summary>
    Private Sub CancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
