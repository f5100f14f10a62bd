Imports Evvivia

''' <summary>
''' Faults found by use (3), each from its entry on the main window behind the key check on a temp copy
''' of the shipped project; clicks and keys go to the grid as Mono's X11 driver hands them over, as
''' messages to its WndProc: the record window, ticked rows, structure and column commands with a cell
''' being edited, 列|重命名, 刷新 and the load filter, Enter and Tab.
''' </summary>
Public Class FaultTests3
    Inherits JobTests

    ''' <summary>列|重命名 of the table's column to the name given; the project opens again.</summary>
    Private Function Rename(ByVal table As String, ByVal column As String, ByVal name As String) As DataGridView
        UseCell(table, column)
        TableTests.OnDialog(Of ColumnEditorForm)(Sub(f)
                                                     f.txtName.Text = name
                                                     f.Button1.PerformClick()
                                                 End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "重命名")
        Return GlobalProperties.Tables(table).Grid
    End Function

    ''' <summary>The message to the control's WndProc, as Mono's X11 driver gives it for a real event.</summary>
    Private Shared Sub Send(ByVal c As Control, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(wParam), New IntPtr(lParam))})
        Application.DoEvents()
    End Sub

    ''' <summary>A left click (button down and up) in the middle of the grid's cell; column -1 is the row header.</summary>
    Friend Shared Sub ClickCell(ByVal g As DataGridView, ByVal column As Integer, ByVal row As Integer)
        Dim r As Rectangle = g.GetCellDisplayRectangle(column, row, False)
        Dim at As Integer = (r.Y + r.Height \ 2) << 16 Or (r.X + r.Width \ 2)
        Send(g, &H201, 1, at)
        Send(g, &H202, 0, at)
    End Sub

    ''' <summary>
    ''' 行|显示|记录窗口 shown and closed again: a click in the grid then moves to its row as before.
    ''' </summary>
    <Fact>
    Public Sub ClosedRecordWindowLeavesTheGridAlone()
        Dim g As DataGridView = UseCell("维修工单", "客户姓名")
        CommandMenuTests.ClickEntry(_form, "行", "记录窗口")
        CommandMenuTests.ClickEntry(_form, "行", "记录窗口")
        ClickCell(g, g.CurrentCell.ColumnIndex, 1)
        Assert.Equal(1, g.CurrentCell.RowIndex)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' A click on the strip of row headers, where the tick shows, ticks a row and a second click
    ''' unticks it, as a click on the fixed column does.
    ''' </summary>
    <Fact>
    Public Sub ClickOnTheRowHeaderStripTicksAndUnticks()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Dim g As DataGridView = UseCell("维修工单", "客户姓名")
        ClickCell(g, 0, 0)
        ClickCell(g, -1, 1)
        Assert.Equal({True, True}, {t.Rows(0).Checked, t.Rows(1).Checked})
        ClickCell(g, -1, 1)
        Assert.False(t.Rows(1).Checked)
    End Sub

    ''' <summary>
    ''' A value typed into a cell still being edited is saved with the file by 列|追加数据列 (which opens
    ''' the project again) and by 列|更改类型 (which makes the table anew).
    ''' </summary>
    <Fact>
    Public Sub ColumnCommandsKeepTheValueBeingTyped()
        For Each entry As String In {"追加数据列", "更改类型"}
            FaultTests1.TypeIn(UseCell("维修工单", "客户姓名"), entry)
            TableTests.OnDialog(Of ColumnEditorForm)(Sub(f)
                                                         If f.txtName.Text = "" Then f.txtName.Text = "回访"
                                                         f.Button1.PerformClick()
                                                     End Sub)
            CommandMenuTests.ClickEntry(_form, "列", entry)
            Assert.Equal(entry, Scalar("SELECT 客户姓名 FROM 维修工单 WHERE 工单编号 = 'GD0001'"))
        Next
        Assert.Equal(3L, Convert.ToInt64(Scalar("SELECT COUNT(*) FROM 维修工单")))
    End Sub

    ''' <summary>列|重命名 of a column without a caption of its own: its header shows the new name.</summary>
    <Fact>
    Public Sub RenamedColumnWithoutCaptionShowsTheNewName()
        Dim g As DataGridView = Rename("维修工单", "区块", "片区")
        Assert.Equal("片区", g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "片区").HeaderText)
    End Sub

    ''' <summary>
    ''' 列|重命名 of 技术资料.适用型号, which 技术资料编辑's text box binds: the grid's cell still moves, the
    ''' box bound to the old name shows nothing.
    ''' </summary>
    <Fact>
    Public Sub RenamedColumnOfABoundControlLeavesTheGridWorking()
        Rename("技术资料", "适用型号", "型号")
        Dim g As DataGridView = UseCell("技术资料", "文件来源")
        Assert.Equal("文件来源", g.Columns(g.CurrentCell.ColumnIndex).DataPropertyName)
        Assert.Equal("", FormTests.Ctl("技术资料编辑", "TextBox适用型号").BaseControl.Text)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 文件|刷新 and 数据表|刷新 keep the filter BeforeLoadInnerTable set; the table's BeforeLoad runs at
    ''' the open and at each refresh, and its Cancel keeps the rows as they are.
    ''' </summary>
    <Fact>
    Public Sub RefreshKeepsTheLoadFilterAndRunsBeforeLoad()
        UseCell("维修工单", "客户姓名")
        Dim write = Sub(grid As PropertyGrid, name As String, code As String) ComponentModel.TypeDescriptor.GetProperties(grid.SelectedObject)(name).SetValue(grid.SelectedObject, New EventString(code))
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "VB代码"),
                                            Sub()
                                                Dim f As CodeEditorForm = ProjectCodeTests.Dialog(Of CodeEditorForm)()
                                                f.txtCode.Text = "Public Seen As String"
                                                write(f.PropertyGrid1, "BeforeLoadInnerTable", "If e.DataTableName = ""维修工单"" Then e.Filter = ""_Identify = 1""")
                                                write(f.PropertyGrid2, "BeforeLoad", "e.Cancel = Seen Like ""*停""" & vbLf & "Seen &= ""BeforeLoad;""")
                                                f.btnOK.PerformClick()
                                            End Sub))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Dim names = Function() GlobalProperties.DataTables("维修工单").BaseTable.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) CStr(r("客户姓名"))).ToArray()
        Assert.Equal({"王先生"}, names())
        Scalar("UPDATE 维修工单 SET 客户姓名 = '新'")
        CommandMenuTests.ClickEntry(_form, "文件", "刷新")
        Assert.Equal({"新"}, names())
        UseCell("维修工单", "客户姓名")
        CommandMenuTests.ClickEntry(_form, "数据表", "刷新")
        Assert.Equal({"新"}, names())
        Assert.Equal("BeforeLoad;BeforeLoad;BeforeLoad;", CStr(ProjectCode.RunCommand("Seen")))
        ProjectCode.RunCommand("Seen &= ""停""")
        Scalar("UPDATE 维修工单 SET 客户姓名 = '又新'")
        CommandMenuTests.ClickEntry(_form, "数据表", "刷新")
        Assert.Equal({"新"}, names())
    End Sub

    ''' <summary>
    ''' Enter and Tab pressed on the grid move as 表属性 sets them: both down, then both across.
    ''' </summary>
    <Fact>
    Public Sub EnterAndTabMoveAsTheTableSets()
        Dim press = Function(key As Keys) As String
                        Dim g As DataGridView = UseCell("维修工单", "客户姓名")
                        Send(g, &H100, key, 0)
                        Return g.Columns(g.CurrentCell.ColumnIndex).DataPropertyName & g.CurrentCell.RowIndex
                    End Function
        For Each down As Boolean In {True, False}
            UseCell("维修工单", "客户姓名")
            TableTests.OnDialog(Of PropertyEditorForm)(Sub(f)
                                                           Dim s As GridTable = DirectCast(f.PropertyGrid1.SelectedObject, GridTable)
                                                           s.EnterKeyActionDown = down
                                                           s.TabKeyActionDown = down
                                                           f.btnOK.PerformClick()
                                                       End Sub)
            CommandMenuTests.ClickEntry(_form, "数据表", "表属性")
            Dim moved As String = If(down, "客户姓名1", "客户电话0")
            Assert.Equal({moved, moved}, {press(Keys.Enter), press(Keys.Tab)})
        Next
    End Sub
End Class
