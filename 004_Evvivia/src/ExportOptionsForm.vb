' Partial export-options form that holds the export's name in a private field.
Partial Friend Class ExportOptionsForm

    Private _exportName As String

End Class
