' A property-grid UITypeEditor with fields for the editor service and an OpenFileDialog.
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Friend Class OpenFileSelector
    Inherits System.Drawing.Design.UITypeEditor


    Private IE As IWindowsFormsEditorService

    Private _openFileDialog As OpenFileDialog

    Public Sub New()
    End Sub

End Class
