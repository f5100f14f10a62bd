' A property-grid UITypeEditor with fields for the editor service and a SaveFileDialog.
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Friend Class SaveFileSelector
    Inherits System.Drawing.Design.UITypeEditor

    Private _editorService As IWindowsFormsEditorService

    Private _saveFileDialog As SaveFileDialog

    Public Sub New()
    End Sub

End Class
