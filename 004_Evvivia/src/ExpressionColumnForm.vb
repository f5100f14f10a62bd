''' <summary>
''' Dialog for an expression column's name, expression, data type, length and caption.
''' </summary>
Friend Class ExpressionColumnForm
    Private mName As String
    Private mCaption As String
    Private mEditMode As Boolean
End Class
