Imports System.ComponentModel.Design

''' <summary>
''' Dialog listing table columns with checkboxes, for choosing which columns to hide.
''' </summary>
Class HideColumnsDialog
    Private tb As Table

    ''' <summary>
    ''' The table's columns in grid order by caption, the hidden ones checked.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        AddHandler Button2.Click, AddressOf Button2_Click_1
        tb = table
        For Each c As Col In tb.Cols
            CheckedListBox1.Items.Add(If(String.IsNullOrEmpty(c.Caption), c.Name, c.Caption), Not c.Visible)
        Next
    End Sub

    ''' <summary>
    ''' 确定: hides the checked columns and shows the others; the columns changed go on the undo
    ''' list as one HideColUndo.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim changed As New List(Of String)
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            Dim c As Col = tb.Cols(i)
            If c.Visible = CheckedListBox1.GetItemChecked(i) Then
                c.Visible = Not c.Visible
                changed.Add(c.Name)
            End If
        Next
        If changed.Count > 0 Then tb.AddUndo(New HideColUndo(tb, changed))
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        CheckAll(True)
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        CheckAll(False)
    End Sub

    Private Sub CheckAll(ByVal value As Boolean)
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, value)
        Next
    End Sub

    Private Sub Button2_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        ' Closes the dialog; nothing in this handler changes tb.
        Me.Close()
    End Sub

End Class
