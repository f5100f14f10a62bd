Option Compare Text

Partial Friend Class ChildTableTabPage
    Inherits C1.Win.C1Command.C1DockingTabPage

    ''' <summary>
    ''' Declared WithEvents so this page can handle events that Table raises.
    ''' </summary>
    Friend WithEvents Table As Table

    ''' <summary>
    ''' The page of a child table ("Parent.Child"), captioned with the child data table's caption.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        Me.Table = table
        Name = table._name
        Text = table.DataTable.Caption
        FillData()
    End Sub

    ''' <summary>
    ''' Reloads the page only by calling FillData.
    ''' </summary>
    ''' <summary>
    ''' Shows the child table's grid on this page, filling it, and repaints it.
    ''' </summary>
    Private Sub FillData()
        If Table Is Nothing OrElse Table.Grid Is Nothing Then Return
        If Table.Grid.Parent IsNot Me Then
            Table.Grid.Dock = DockStyle.Fill
            Me.Controls.Add(Table.Grid)
        End If
        Table.Grid.Refresh()
    End Sub

    Private Sub RefreshData()
        Me.FillData()
    End Sub
End Class
