Imports Evvivia

''' <summary>
''' Behind the key check: the cell editors and 列属性 pages left by the grid's parts, on a temp copy of
''' the shipped project.
''' </summary>
Public Class CellEditorTests
    Inherits JobTests

    ''' <summary>
    ''' 列属性 gives 工程师 a list and a 多值分隔符 of its own: editing its cell drops a checked list down
    ''' over the cell, the cell's values checked; the items checked on 确定 are the cell's value, joined
    ''' by the separator and saved in the file.
    ''' </summary>
    <Fact>
    Public Sub CheckedListEditorWritesTheItemsCheckedJoined()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        DirectCast(t.Grid, DataGridView).CurrentCell = Cell(t, "GD0003", "工程师")
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.Properties.ComboList = "李工|张工|王工"
                                                          f.Properties.Separator = "、"
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        t = GlobalProperties.Tables("维修工单")
        Dim g As DataGridView = t.Grid
        g.Focus()
        g.CurrentCell = Cell(t, "GD0003", "工程师")
        g.CurrentCell.Value = "张工"
        g.BeginEdit(True)
        Dim editor As CheckedListDropDown2 = g.Controls.OfType(Of CheckedListDropDown2)().Single()
        Assert.True(editor.DroppedDown)
        Dim drop As CheckedListDropDown = DirectCast(editor.DropDownForm, CheckedListDropDown)
        Assert.Equal({1}, drop.CheckedListBox.CheckedIndices.Cast(Of Integer)().ToArray())
        drop.CheckedListBox.SetItemChecked(1, False)
        drop.CheckedListBox.SetItemChecked(0, True)
        drop.CheckedListBox.SetItemChecked(2, True)
        drop.btnOK.PerformClick()
        Assert.False(editor.DroppedDown)
        t.DataTable.Save()
        Assert.Equal("李工、王工", Scalar("SELECT 工程师 FROM 维修工单 WHERE 工单编号 = 'GD0003'"))
    End Sub

    ''' <summary>The grid cell of the named data column in the row of the work order.</summary>
    Friend Shared Function Cell(ByVal t As Table, ByVal order As String, ByVal name As String) As DataGridViewCell
        Dim g As DataGridView = t.Grid
        Dim col As DataGridViewColumn = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = name)
        Return g.Rows(t.FindRow("工单编号 = '" & order & "'", 0, True)).Cells(col.Index)
    End Function
End Class
