' A property-grid UITypeEditor holding a Windows Forms editor service field.
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Friend Class ExpressionEditor
    Inherits System.Drawing.Design.UITypeEditor

    Private IE As IWindowsFormsEditorService

    Public Sub New()
    End Sub

End Class
