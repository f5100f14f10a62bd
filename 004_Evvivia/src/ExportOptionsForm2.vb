Imports System.Drawing.Drawing2D

Friend Class ExportOptionsForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend, so other code in the assembly can read this separator.
    ''' </summary>
    Friend _separatorValue As String

End Class
