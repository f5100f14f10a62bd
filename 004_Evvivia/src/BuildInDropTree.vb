Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' A drop-down tree editor whose list is shown by a TreeDropDownForm.
''' </summary>
Public Class BuildInDropTree
    Inherits C1DropDownControl
    Friend frm As TreeDropDownForm
    Private _allowEditValue As Boolean
    Friend WriteOnly Property Row() As Row
        Set(ByVal value As Row)
            ' Writes straight into the form's fields, so frm must be assigned before Row is set.
            Me.frm._selectedRow = value
        End Set
    End Property
    Public WriteOnly Property AllowEditValue() As Boolean
        Set(ByVal value As Boolean)
            ' The value is only stored; this class has no getter for it.
            _allowEditValue = value
        End Set
    End Property

    ''' <summary>
    ''' Joins the form frm holds: shown as the drop-down (filled at its first showing), a leaf clicked
    ''' is the value (its path: the values from the root joined by the path separator), its row's
    ''' source columns written to the receiving columns of the Row, the drop-down closed.
    ''' </summary>
    Friend Sub Join()
        DropDownForm = frm
        AddHandler frm.TreeView1.NodeMouseClick, Sub(s As Object, e As TreeNodeMouseClickEventArgs)
                                                     If e.Node.Nodes.Count > 0 Then Return
                                                     Value = e.Node.FullPath
                                                     frm.Receive(e.Node)
                                                     CloseDropDown()
                                                 End Sub
    End Sub

    Public Overrides Sub OpenDropDown()
        frm.Fill()
        MyBase.OpenDropDown()
    End Sub

End Class
