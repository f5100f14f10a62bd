''' <summary>
''' Text selection of the editor boxes, shared by WinForm.ComboBox and WinForm.DropDownBox.
''' </summary>
Friend Module ApplicationHelper
    Friend Function GetSelectedText(ByVal box As TextBoxBase) As String
        Return box.SelectedText
    End Function
    ''' <summary>
    ''' Replaces the current selection with the value; with nothing selected, the value goes in at
    ''' the caret.
    ''' </summary>
    Friend Sub SetSelectedText(ByVal box As TextBoxBase, ByVal value As String)
        box.SelectedText = value
    End Sub
    Friend Function GetSelectionStart(ByVal box As TextBoxBase) As Integer
        Return box.SelectionStart
    End Function
    ''' <summary>
    ''' Setting the start moves the selection but keeps its length.
    ''' </summary>
    Friend Sub SetSelectionStart(ByVal box As TextBoxBase, ByVal value As Integer)
        box.SelectionStart = value
    End Sub
    Friend Function GetSelectionLength(ByVal box As TextBoxBase) As Integer
        Return box.SelectionLength
    End Function
    ''' <summary>
    ''' The length counts from SelectionStart, so to select a range, set the start first.
    ''' </summary>
    Friend Sub SetSelectionLength(ByVal box As TextBoxBase, ByVal value As Integer)
        box.SelectionLength = value
    End Sub
End Module
