' A design-time editor that opens the ribbon item designer as a modal dialog from the property
' grid. EditValue looks up the editor service and creates the form only once, passing True so that
' the form's OK does not save to the project. It reuses the form on later edits and returns the
' value on OK.
Option Compare Text
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Public Class RibbonItemCollectionEditor
    Inherits System.Drawing.Design.UITypeEditor
    Private edSvc As IWindowsFormsEditorService
    ''' <summary>
    ''' Created on the first edit and kept, so later edits reuse the same form and its state.
    ''' </summary>
    Private RibbonItemsForm1 As RibbonItemsForm
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        ' Without a context or provider, no dialog is shown and the value comes back unchanged.
        If (context Is Nothing OrElse provider Is Nothing) Then
            Return value
        End If

        edSvc = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)


        If Not (edSvc Is Nothing) AndAlso RibbonItemsForm1 Is Nothing Then
            RibbonItemsForm1 = New RibbonItemsForm(True)
        End If

        ' The value is never passed to the form, so OK returns it unchanged; any other result
        ' returns Nothing.
        If (RibbonItemsForm1.ShowDialog() = DialogResult.OK) Then
            Return value
        Else
            Return Nothing
        End If

    End Function
End Class
