' A public property-grid UITypeEditor holding only a Windows Forms editor service field.
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Public Class TableColumnSelecter
    Inherits System.Drawing.Design.UITypeEditor


    Private IE As IWindowsFormsEditorService

    Public Sub New()
    End Sub

End Class
