Option Compare Text
''' <summary>
''' DataTable carrying Friend references to a GroupTableBuilder and a CrossTableBuilder.
''' </summary>
Public Class fxDataSource
    Inherits System.Data.DataTable

    Friend grp As GroupTableBuilder
    Friend crp As CrossTableBuilder


End Class
