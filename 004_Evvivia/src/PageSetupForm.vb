Imports System.Drawing.Printing

''' <summary>
''' Each form instance keeps its own page property and printer settings.
''' </summary>
Public Class PageSetupForm
    Dim m_PageProperty As PrintPageProperty
    Dim m_PrinterSettings As PrinterSettings
End Class
