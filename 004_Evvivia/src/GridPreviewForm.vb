Option Compare Text

Imports System.Data.Odbc

Partial Friend Class GridPreviewForm

    Private connection As OdbcConnection
    Private resultValue As String
    Private cellImage As System.Drawing.Image

    ''' <summary>
    ''' A read-only auto property can only be set in the constructor or through its hidden _value
    ''' field.
    ''' </summary>
    Friend ReadOnly Property value As String

End Class
