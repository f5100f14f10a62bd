Option Compare Text

Imports System.Data.Odbc

''' <summary>
''' The rows of a query or table, shown read-only for a look before they are taken.
''' </summary>
Partial Friend Class GridPreviewForm

    Private connection As OdbcConnection
    Private resultValue As String
    Private cellImage As System.Drawing.Image

    ''' <summary>
    ''' A read-only auto property can only be set in the constructor or through its hidden _value
    ''' field.
    ''' </summary>
    Friend ReadOnly Property value As String

    Friend Sub New(ByVal rows As System.Data.DataTable)
        InitializeComponent()
        C1FlexGrid1.DataSource = rows
        C1FlexGrid1.ReadOnly = True
        Text = "预览 (" & rows.Rows.Count & " 行)"
    End Sub

End Class
