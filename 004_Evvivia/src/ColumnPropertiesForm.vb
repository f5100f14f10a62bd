''' <summary>
''' Dialog for a column's name, data type, length and caption.
''' </summary>
Friend Class ColumnPropertiesForm
    Private mName As String
    Private mCaption As String
    Private mEditMode As Boolean
End Class
