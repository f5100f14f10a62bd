Imports System.Windows.Forms.RichTextBox
Imports System.Windows.Forms.Design
Imports System.Security.Permissions
Imports System.Drawing.Design

Partial Friend Class CodeEditorForm2
  Dim Source, _Command As String
  Dim _RichTextBox As System.Windows.Forms.RichTextBox
  ''' <summary>
  ''' Only wraps the Source field. No other field changes.
  ''' </summary>
  Friend Property SourceCode() As String
    Get
      Return Source
    End Get
    Set(ByVal value As String)
      Source = value
    End Set
  End Property

  Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Call Syscmd.Project.CommandWindow()
  End Sub
End Class
'编辑器
Friend Class CodeEditor
  Inherits System.Drawing.Design.UITypeEditor

  Private _EditorService As System.Windows.Forms.Design.IWindowsFormsEditorService
  Private _EditorForm As CodeEditorForm2
  ''' <summary>
  ''' A UITypeEditor named in an EditorAttribute is created through a public parameterless
  ''' constructor, so this constructor must stay public.
  ''' </summary>
  Public Sub New()
    MyBase.New()
  End Sub
End Class
