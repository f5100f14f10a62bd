' Declares two fields for the form: a System.Data table and one of its columns.
Option Compare Text

Partial Friend Class ExpressionBuilderForm

    Private sourceTable As System.Data.DataTable
    Private sourceColumn As System.Data.DataColumn

End Class
