' Form class declaring only a DataView field and a DataTable field.
Option Compare Text
Public Class GridPreviewForm2
    Private dv As System.Data.DataView
    Private dt As DataTable
End Class
