' Lets a property grid edit an event's code in a modal dialog. CodeEditor.EditValue builds a new
' CodeEditorForm2 for each edit with the current value as its SourceCode. It shows the form
' through the designer's editor service when one is provided, or as a plain dialog otherwise, and
' then disposes it. The form copies SourceCode into the embedded rich text box on load and copies
' the text back only when Button1 is clicked, so a dialog closed any other way leaves SourceCode
' as it was. An OK result becomes a new EventString, and any other result hands back the original
' value.
Imports System.Windows.Forms.RichTextBox
Imports System.Windows.Forms.Design
Imports System.Security.Permissions
Imports System.Drawing.Design

Partial Friend Class CodeEditorForm2
  ''' <summary>
  ''' Source holds the code handed in through SourceCode and, once Button1 is clicked, the editor's
  ''' text; EditValue reads it back after the dialog closes.
  ''' </summary>
  Dim Source, _Command As String
  Dim _RichTextBox As System.Windows.Forms.RichTextBox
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

  ''' <summary>
  ''' Shows the code being edited; its help panel's 命令窗口 button opens the command window.
  ''' </summary>
  Private Sub CodeEditorForm2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
    _RichTextBox = MyCodeEditor1.Editor
    _RichTextBox.Text = Source
    ' The form is built anew for each edit, so this handler is attached once per form instance.
    AddHandler MyCodeEditor1.Button6.Click, AddressOf Button6_Click
  End Sub

  ''' <summary>
  ''' 确定: the code typed is the new source.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
    Source = _RichTextBox.Text
  End Sub
End Class
'编辑器
Friend Class CodeEditor
  Inherits System.Drawing.Design.UITypeEditor

  Private _EditorService As System.Windows.Forms.Design.IWindowsFormsEditorService
  Private _EditorForm As CodeEditorForm2
  Public Sub New()
    MyBase.New()
  End Sub

  Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As UITypeEditorEditStyle
    Return UITypeEditorEditStyle.Modal
  End Function

  ''' <summary>
  ''' Edits an event's code (an EventString) in CodeEditorForm2.
  ''' </summary>
  Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
    _EditorService = If(provider Is Nothing, Nothing, TryCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService))
    ' Convert.ToString turns a Nothing value into an empty string, so a property with no code
    ' opens a blank editor.
    _EditorForm = New CodeEditorForm2 With {.SourceCode = Convert.ToString(value)}
    If context IsNot Nothing AndAlso context.PropertyDescriptor IsNot Nothing Then _EditorForm.Text = context.PropertyDescriptor.DisplayName
    If context IsNot Nothing AndAlso context.PropertyDescriptor IsNot Nothing Then _EditorForm.MyCodeEditor1.Tag = context.PropertyDescriptor
    Dim result As DialogResult = If(_EditorService Is Nothing, _EditorForm.ShowDialog(), _EditorService.ShowDialog(_EditorForm))
    Dim code As String = _EditorForm.SourceCode
    _EditorForm.Dispose()
    ' Handing back the same value object on cancel tells the grid that nothing changed; OK always
    ' yields a new EventString, even when the text is unchanged.
    Return If(result = DialogResult.OK, New EventString(code), value)
  End Function
End Class
