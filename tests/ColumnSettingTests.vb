Imports Evvivia

''' <summary>
''' Behind the key check: column settings made in 列属性 in force in the grid after the reopen, file and
''' picture columns' drop windows, on a temp copy of the shipped project.
''' </summary>
Public Class ColumnSettingTests
    Inherits JobTests

    ''' <summary>列|列属性 on the column of 维修工单 with the settings given; the table after the reopen.</summary>
    Private Function SetColumn(ByVal column As String, ByVal change As Action(Of ColumnProperties)) As Table
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        DirectCast(t.Grid, DataGridView).CurrentCell = CellEditorTests.Cell(t, "GD0002", column)
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          change(f.Properties)
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        Return GlobalProperties.Tables("维修工单")
    End Function

    ''' <summary>Edits the cell of the work order's column in the grid; its text box.</summary>
    Private Shared Function Edit(ByVal t As Table, ByVal order As String, ByVal column As String) As TextBox
        Dim g As DataGridView = t.Grid
        g.Focus()
        g.CurrentCell = CellEditorTests.Cell(t, order, column)
        g.BeginEdit(True)
        Return DirectCast(g.EditingControl, TextBox)
    End Function

    ''' <summary>
    ''' Currency with its own symbol, percent, a date format, the 逻辑格式 of a logical column added (its
    ''' cell drawn as text), an 输入掩码 (a letter refused, a digit taken) and the alignment of cells and
    ''' header, each in force after the reopen; the table is still previewed.
    ''' </summary>
    <Fact>
    Public Sub FormatsMaskAndAlignmentAreInForce()
        SetColumn("服务费", Sub(p)
                             p.ShowCurrencySymbol = True
                             p.CurrencySymbol = "$"
                             p.Decimals = 2
                         End Sub)
        SetColumn("上门费用", Sub(p)
                              p.PercentStyle = True
                              p.Decimals = 0
                          End Sub)
        SetColumn("建单时间", Sub(p) p.DateTimeFormat = DateTimeFormatEnum.SimpleDateTime)
        TableTests.OnDialog(Of ColumnEditorForm)(Sub(f)
                                                     f.txtName.Text = "已回访"
                                                     f.TypeList.SelectedItem = f.TypeList.Items.Cast(Of DataTypePair)().First(Function(p) p.DataType = ColumnDataTypeEnum.Boolean)
                                                     f.Button1.PerformClick()
                                                 End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "追加数据列")
        SetColumn("已回访", Sub(p) p.BooleanFormat = "是;否")
        Dim t As Table = SetColumn("客户电话", Sub(p)
                                                p.EditMask = "00000000000"
                                                p.TextAlign = TextAlignEnum.CenterCenter
                                                p.TextAlignFixed = TextAlignEnum.RightCenter
                                            End Sub)
        Assert.Equal("$80.00", CellEditorTests.Cell(t, "GD0002", "服务费").FormattedValue)
        Assert.Equal("3,000%", CellEditorTests.Cell(t, "GD0002", "上门费用").FormattedValue)
        Assert.Equal("26-12-10 14:30", CellEditorTests.Cell(t, "GD0002", "建单时间").FormattedValue)
        Dim phone As DataGridViewCell = CellEditorTests.Cell(t, "GD0002", "客户电话")
        Assert.Equal(DataGridViewContentAlignment.MiddleCenter, phone.InheritedStyle.Alignment)
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, phone.OwningColumn.HeaderCell.InheritedStyle.Alignment)
        Dim answered As DataGridViewCell = CellEditorTests.Cell(t, "GD0002", "已回访")
        answered.Value = True
        Using b As New Bitmap(100, 30), gr As Graphics = Graphics.FromImage(b)
            Dim paint As New DataGridViewCellPaintingEventArgs(t.Grid, gr, New Rectangle(0, 0, 100, 30), New Rectangle(0, 0, 100, 30), answered.RowIndex, answered.ColumnIndex, DataGridViewElementStates.None, True, True, "", answered.InheritedStyle, New DataGridViewAdvancedBorderStyle(), DataGridViewPaintParts.All)
            JobFormTests.Raise(t.Grid, "OnCellPainting", paint)
            Assert.True(paint.Handled)
        End Using
        Dim box As TextBox = Edit(t, "GD0002", "客户电话")
        Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("5"c)
        JobFormTests.Raise(box, "OnKeyPress", letter)
        JobFormTests.Raise(box, "OnKeyPress", digit)
        Assert.True(letter.Handled)
        Assert.False(digit.Handled)
        ' the logical column's empty cells are printed as nothing
        GlobalProperties.CurrentTable = t
        Dim pages As List(Of Image) = PrintTests.PreviewPages()
        JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "数据表", "打印预览"))
        Assert.NotEmpty(pages)
    End Sub

    ''' <summary>禁止重复: a work-order number typed again is refused with a message, the cell keeps its value.</summary>
    <Fact>
    Public Sub UniqueRefusesARepeatedValue()
        Dim t As Table = SetColumn("工单编号", Sub(p) p.Unique = True)
        Dim box As TextBox = Edit(t, "GD0003", "工单编号")
        box.Text = "GD0001"
        Dim g As DataGridView = t.Grid
        g.NotifyCurrentCellDirty(True)
        Assert.Equal({"""工单编号""列禁止重复，""GD0001""已经存在。"}, JobFormTests.Answering(DialogResult.OK, Sub() g.CurrentCell = CellEditorTests.Cell(t, "GD0001", "工单编号")))
        g.CancelEdit()
        Assert.Equal("GD0003", g.CurrentCell.Value)
    End Sub

    ''' <summary>
    ''' 缩写标题 is the record window's caption of the column; 启用输入助手 offers the column's values
    ''' in its cell's text box.
    ''' </summary>
    <Fact>
    Public Sub ShortCaptionAndAutoComplete()
        Dim t As Table = SetColumn("客户姓名", Sub(p)
                                                p.ShortCaption = "姓名"
                                                p.AutoComplete = True
                                            End Sub)
        CommandMenuTests.ClickEntry(_form, "行", "记录窗口")
        Dim record As DataGridView = t.Grid.Parent.Controls.OfType(Of DataGridView)().Single(Function(c) TypeOf c.Tag Is WinForm.RecordGrid)
        Assert.Contains("姓名", record.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Dim box As TextBox = Edit(t, "GD0003", "客户姓名")
        Assert.Equal(System.Windows.Forms.AutoCompleteMode.SuggestAppend, box.AutoCompleteMode)
        Assert.Equal({"刘先生", "王先生", "陈女士"}, box.AutoCompleteCustomSource.Cast(Of String)().OrderBy(Function(s) s, StringComparer.Ordinal).ToArray())
    End Sub

    ''' <summary>
    ''' A file column's cell drops its file manager, a picture column's its picture viewer (the
    ''' column's FileManager/PictureViewer, DroppedDown).
    ''' </summary>
    <Fact>
    Public Sub FileAndPictureColumnsDropTheirWindows()
        SetColumn("服务跟踪", Sub(p) p.ExtendColumnType = ExtendColumnTypeEnum.File)
        Dim t As Table = SetColumn("特殊说明", Sub(p) p.ExtendColumnType = ExtendColumnTypeEnum.Image)
        Dim g As DataGridView = t.Grid
        For Each column As String In {"服务跟踪", "特殊说明"}
            g.Focus()
            g.CurrentCell = CellEditorTests.Cell(t, "GD0001", column)
            g.BeginEdit(True)
            Dim drop As C1.Win.C1Input.C1DropDownControl = g.Controls.OfType(Of C1.Win.C1Input.C1DropDownControl)().Single()
            Dim window As WinForm.Control = If(column = "服务跟踪", DirectCast(t.Cols(column).FileManager, WinForm.Control), t.Cols(column).PictureViewer)
            Assert.True(drop.DroppedDown)
            Assert.Same(drop.DropDownForm, window.BaseControl.Parent)
            Assert.True(t.Cols(column).DroppedDown)
            drop.CloseDropDown()
            g.Focus()
            Application.DoEvents()
        Next
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' Enter and Tab pressed in a cell edited move across; 表属性's 按回车键向下移动 and 按Tab键向下移动, kept after a reopen, move
    ''' both down to the next row.
    ''' </summary>
    <Fact>
    Public Sub EnterAndTabMoveAsTheTableSets()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Dim press = Function(key As Keys) As String
                        Dim g As DataGridView = t.Grid
                        g.Focus()
                        g.CurrentCell = CellEditorTests.Cell(t, "GD0001", "客户姓名")
                        g.BeginEdit(True)
                        g.EditingControl.PreProcessMessage(Message.Create(g.EditingControl.Handle, &H100, New IntPtr(key), IntPtr.Zero))
                        Return g.Columns(g.CurrentCell.ColumnIndex).DataPropertyName & "," & CStr(t.Rows(g.CurrentCell.RowIndex)("工单编号"))
                    End Function
        Assert.Equal({"客户电话,GD0001", "客户电话,GD0001"}, {press(Keys.Enter), press(Keys.Tab)})
        GlobalProperties.CurrentTable = t
        TableTests.OnDialog(Of PropertyEditorForm)(Sub(f)
                                                       Dim s As GridTable = DirectCast(f.PropertyGrid1.SelectedObject, GridTable)
                                                       s.EnterKeyActionDown = True
                                                       s.TabKeyActionDown = True
                                                       f.btnOK.PerformClick()
                                                   End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "表属性")
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        t = GlobalProperties.Tables("维修工单")
        Dim below As String = "客户姓名," & CStr(t.Rows(CellEditorTests.Cell(t, "GD0001", "客户姓名").RowIndex + 1)("工单编号"))
        Assert.Equal({below, below}, {press(Keys.Enter), press(Keys.Tab)})
    End Sub

    ''' <summary>
    ''' 页面设置's 分栏 of 2: the rows of 维修工单 flow down two columns side by side, on half the pages of
    ''' the preview.
    ''' </summary>
    <Fact>
    Public Sub PageColumnsPutTheRowsSideBySide()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        For i As Integer = 1 To 120
            t.DataTable.BaseTable.LoadDataRow({Nothing, "GX" & i}, False)
        Next
        For Each c As Col In t.Cols.Cast(Of Col)().Where(Function(x) x.Name <> "工单编号" AndAlso x.Name <> "客户姓名")
            c.Visible = False
        Next
        Dim pages As List(Of Image) = PrintTests.PreviewPages()
        CommandMenuTests.ClickEntry(_form, "数据表", "打印预览")
        Dim one As Integer = pages.Count
        TableTests.OnDialog(Of frmPageSetting)(Sub(f)
                                                   f.txtPageColumns.Text = "2"
                                                   f.btnOK.PerformClick()
                                               End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "页面设置")
        pages = PrintTests.PreviewPages()
        CommandMenuTests.ClickEntry(_form, "数据表", "打印预览")
        Assert.True(one > 2)
        Assert.Equal((one + 1) \ 2, pages.Count)
    End Sub
End Class
