Imports Evvivia

''' <summary>
''' Behind the key check: controls of dialogs that the first commit declares,
''' each dialog opened from its entry on a temp copy of the shipped project and answered as a user does.
''' </summary>
Public Class DialogTests2
    Inherits JobTests

    ''' <summary>
    ''' 增加用户: the tag typed over several lines in the tag's box (btnTag) is kept with the user, and
    ''' the user read by the program (User.Tag) has it.
    ''' </summary>
    <Fact>
    Public Sub UserTagIsKeptAndRead()
        ' The tag holds a CRLF, and Assert.Equal compares exactly, so both the stored value and
        ' the one read back must keep the line break.
        Dim tag As String = "维修" & vbCrLf & "二组"
        ' Each dialog's answer is registered before the click that opens it: this one before the
        ' 增加用户 entry, and the InputDialog's before btnTag.
        TableTests.OnDialog(Of UserEditForm)(Sub(f)
                                                 f.txtName.Text = "孙工"
                                                 TableTests.OnDialog(Of InputDialog)(Sub(d)
                                                                                         d.TextBox1.Text = tag
                                                                                         d.btnAccept.PerformClick()
                                                                                     End Sub)
                                                 f.btnTag.PerformClick()
                                                 f.btnOk.PerformClick()
                                             End Sub)
        CommandMenuTests.ClickEntry(_form, "项目", "增加用户")
        ' This checks the stored column first, then the value as the program reads it, so a fault
        ' in saving and a fault in reading show up as different failures.
        Assert.Equal(tag, Scalar("SELECT 附加数据 FROM Users WHERE 用户名 = '孙工'"))
        ' The UserInfos is built only after the entry has run, so it reads the user the dialog
        ' added, not an earlier state.
        Dim users As New UserInfos
        Assert.Equal(tag, users("孙工").Tag)
    End Sub

    ''' <summary>
    ''' 修改表结构: 预览 shows the structure on a page; 打印 with no printer installed says so and
    ''' shows it in the preview, as 数据表|打印 does.
    ''' </summary>
    <Fact>
    Public Sub StructureIsPreviewedAndPrinted()
        ' CurrentTable is set so that 修改表结构 opens on 维修工单.
        GlobalProperties.CurrentTable = GlobalProperties.Tables("维修工单")
        Dim pages As New List(Of Image)
        Dim shown As List(Of String) = Nothing
        ' The poll returns False while no modal Print Preview is open. Each time one is open, it
        ' takes that preview's page images and closes it, and it returns True only once more than
        ' one image has been gathered. 预览 gives the first page and the no-printer fallback of 打印
        ' gives the second.
        JobTablesTests.Later(Function()
                                 Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Text = "Print Preview")
                                 If preview Is Nothing Then Return False
                                 ' The PictureBox images inside the preview are the rendered
                                 ' pages.
                                 pages.AddRange(ProjectTests.AllControls(preview).OfType(Of PictureBox)().Select(Function(p) p.Image))
                                 preview.Close()
                                 Return pages.Count > 1
                             End Function)
        TableTests.OnDialog(Of frmStructure)(Sub(f)
                                                 f.Button4.PerformClick()
                                                 ' Answering OK collects the texts of the message
                                                 ' boxes raised by the print click; exactly one, the
                                                 ' no-printer notice, is expected.
                                                 shown = JobFormTests.Answering(DialogResult.OK, Sub() f.btnPrint.PerformClick())
                                                 f.Button3.PerformClick()
                                             End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "修改表结构")
        Assert.Equal({"本机没有安装打印机，将在预览中显示打印结果。"}, shown)
        ' 2 means one page from 预览 and one from the fallback preview, with no extra images from
        ' either.
        Assert.Equal(2, pages.Count)
    End Sub

    ''' <summary>
    ''' 分组统计: the condition written in the expression builder (...) is the builder's condition,
    ''' the groups counting only the rows it passes; 交叉统计's ... does the same for its condition.
    ''' </summary>
    <Fact>
    Public Sub ConditionIsWrittenInTheExpressionBuilder()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        ' This test makes 维修工单 the table in use by focusing its grid, not by setting CurrentTable;
        ' DoEvents lets the focus messages run before the entry is clicked.
        t.Grid.Focus()
        Application.DoEvents()
        Dim condition As String = "[上门费用] > 30"
        ' Both builders use this lambda. It registers the expression builder's answer (write the
        ' condition, confirm with Button1) and then clicks the given button that opens the
        ' builder.
        Dim writeCondition = Sub(button As Button)
                                 TableTests.OnDialog(Of ExpressionBuilderForm2)(Sub(x)
                                                                                    x.txtExpression.Text = condition
                                                                                    x.Button1.PerformClick()
                                                                                End Sub)
                                 button.PerformClick()
                             End Sub
        TableTests.OnDialog(Of frmGroupTableBuilder)(Sub(f)
                                                         ' The group is 网点 with empty extra cells, and the
                                                         ' total counts 工单编号 under the caption 工单数, which is
                                                         ' the column read back below.
                                                         DirectCast(f.GroupGrid, DataGridView).Rows.Add("网点", "", "")
                                                         DirectCast(f.TotalGrid, DataGridView).Rows.Add("工单编号", "计数", "工单数")
                                                         writeCondition(f.btnEditExpression)
                                                         f.txtName.Text = "高费用"
                                                         f.btnOk.PerformClick()
                                                     End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "分组统计")
        Dim rows = GlobalProperties.Tables("高费用").DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)()
        ' The counts over all groups must add up to the rows that pass the condition. For example,
        ' if three orders cost more than 30, in two 网点 with 2 and 1, the sum 2+1 equals Select's
        ' 3. A condition the builder ignored would give the full row count instead.
        Assert.Equal(t.DataTable.BaseTable.Select(condition).Length, rows.Sum(Function(r) CInt(r("工单数"))))
        Dim crossCondition As String = Nothing
        ' The grid is focused again before the second entry, as it was before the first.
        t.Grid.Focus()
        TableTests.OnDialog(Of frmCrossTableBuilder)(Sub(f)
                                                         writeCondition(f.btnEditExpression)
                                                         ' txtFilter is read before Cancel, so no cross table
                                                         ' is made; only the text the builder wrote back is
                                                         ' checked.
                                                         crossCondition = f.txtFilter.Text
                                                         f.btnCancel.PerformClick()
                                                     End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "交叉统计")
        Assert.Equal(condition, crossCondition)
    End Sub

    ''' <summary>
    ''' 列属性's 图片映射 page: a row added, another added and deleted, 只显示图片; kept in the column's
    ''' Setting and, after the reopen, the cell of 张江网点 drawn as the shipped picture.
    ''' </summary>
    <Fact>
    Public Sub ImageMapShowsThePictureInTheGrid()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        ' The current cell sits in 网点, so 列属性 edits that column, the one the Setting query reads.
        DirectCast(t.Grid, DataGridView).CurrentCell = CellEditorTests.Cell(t, "GD0001", "网点")
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.C1DockingTab1.SelectedTab = f.ImageMapPage
                                                          Dim grid As DataGridView = f.ImageMapGrid
                                                          ' Two rows are added. The second gets 徐汇网点, is made
                                                          ' current and is deleted, so only the 张江网点 mapping
                                                          ' should survive.
                                                          f.btnAddRows2.PerformClick()
                                                          f.btnAddRows2.PerformClick()
                                                          grid.Rows(0).Cells(0).Value = "张江网点"
                                                          grid.Rows(0).Cells(1).Value = "开锁.ico"
                                                          grid.Rows(1).Cells(0).Value = "徐汇网点"
                                                          grid.CurrentCell = grid.Rows(1).Cells(0)
                                                          f.btnDeleteRows2.PerformClick()
                                                          f.OnlyShowImage.Checked = True
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        ' The trailing vbLf makes every line end with a break, even the last one, so each Contains
        ' check below matches a whole entry up to its line end.
        Dim setting As String = Scalar("SELECT Setting FROM SysExpression WHERE TableName = '维修工单' AND Name = '网点'").ToString() & vbLf
        Assert.Contains("ImageMap=张江网点,开锁.ico" & vbLf, setting)
        ' Checking 只显示图片 is expected to store as ImageAndText=False.
        Assert.Contains("ImageAndText=False" & vbLf, setting)
        ' The table is fetched again after the entry, so the cell comes from the grid shown now.
        t = GlobalProperties.Tables("维修工单")
        Dim cell As DataGridViewCell = CellEditorTests.Cell(t, "GD0001", "网点")
        Using b As New Bitmap(120, 40), g As Graphics = Graphics.FromImage(b)
            ' The paint arguments cover the whole 120×40 bitmap, so whatever the grid's handlers
            ' draw for the cell lands in b.
            Dim e As New DataGridViewCellPaintingEventArgs(t.Grid, g, New Rectangle(0, 0, 120, 40), New Rectangle(0, 0, 120, 40), cell.RowIndex, cell.ColumnIndex,
                                                           DataGridViewElementStates.None, cell.Value, cell.FormattedValue, "", cell.InheritedStyle, New DataGridViewAdvancedBorderStyle(), DataGridViewPaintParts.All)
            ' OnCellPainting is protected, so it is called through reflection; this raises
            ' CellPainting as a real paint would. Handled set to True shows that a handler drew
            ' the cell itself.
            GetType(DataGridView).GetMethod("OnCellPainting", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t.Grid, {e})
            Assert.True(e.Handled)
            ' The picture is read from beside the project file _file. The check expects it scaled
            ' to 36×36 and drawn from (2,2): its centre (18,18) then lands at (20,20), since 40−36
            ' leaves 2 pixels on each side.
            Using picture As New Bitmap(IO.Path.Combine(IO.Path.GetDirectoryName(_file), "开锁.ico")), scaled As New Bitmap(picture, 36, 36)
                Assert.Equal(scaled.GetPixel(18, 18).ToArgb(), b.GetPixel(20, 20).ToArgb())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' 新建内部查询: a cell of the columns' grid drops the tree of the tables joined and their columns;
    ''' the columns clicked are written as 表.列 and make the query's page.
    ''' </summary>
    <Fact>
    Public Sub JoinBuilderColumnsArePickedFromTheTree()
        TableTests.OnDialog(Of frmJoinTableBuilder)(Sub(f)
                                                        ' The first row names only the base table. The
                                                        ' second joins 维修工单 to 售出配件 by an inner join on 工单编号
                                                        ' in both tables.
                                                        f.Tables.Rows.Add("售出配件")
                                                        f.Tables.Rows.Add("维修工单", "内连接", "工单编号", "售出配件", "工单编号")
                                                        Dim grid As DataGridView = f.grdColumns
                                                        For Each column As String() In {New String() {"售出配件", "产品名称"}, New String() {"维修工单", "客户姓名"}}
                                                            f.Columns.Rows.Add()
                                                            ' Each pick uses a fresh last row, with the current
                                                            ' cell on its 列 column.
                                                            grid.CurrentCell = grid("列", f.Columns.Rows.Count - 1)
                                                            grid.BeginEdit(True)
                                                            ' BeginEdit drops the tree. Single requires exactly
                                                            ' one visible TreeDropDownForm2, so a drop-down left
                                                            ' open by the previous pick would fail here.
                                                            Dim tree As TreeView = Application.OpenForms.OfType(Of TreeDropDownForm2)().Single(Function(d) d.Visible).tre
                                                            ' The tree has two levels, tables and then their
                                                            ' columns; each Single fails if a name is missing or
                                                            ' repeated.
                                                            Dim node As TreeNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = column(0)).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = column(1))
                                                            ' OnNodeMouseClick is protected, so a left single
                                                            ' click is raised through reflection, as the mouse
                                                            ' would raise it.
                                                            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
                                                            ' Focus returns to the grid, and pending messages
                                                            ' run, before the next row opens its own drop-down.
                                                            grid.Focus()
                                                            Application.DoEvents()
                                                        Next
                                                        ' NewTableForm is answered before btnOK, whose click
                                                        ' opens it to ask for the query's name.
                                                        TableTests.OnDialog(Of NewTableForm)(Sub(n)
                                                                                                 n.txtName.Text = "配件客户"
                                                                                                 n.btnAccept.PerformClick()
                                                                                             End Sub)
                                                        f.btnOK.PerformClick()
                                                    End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "新建内部查询")
        ' The columns must come out in the order they were clicked, named without their table
        ' prefix.
        Assert.Equal({"产品名称", "客户姓名"}, GlobalProperties.Tables("配件客户").DataTable.BaseTable.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
    End Sub

    ''' <summary>
    ''' 加载树 with 每页行数 1 and 翻页 PageUp/PageDown: a branch of 维修工单 is read a row at a time, the
    ''' keys in the grid turning its pages (Ctrl+PageUp, the other choice, does not).
    ''' </summary>
    <Fact>
    Public Sub LoadTreeReadsABranchAPageAtATime()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        TableTests.OnDialog(Of frmSetLoadTree)(Sub(f)
                                                   f.TextBox1.Text = "网点"
                                                   ' One row per page makes each page hold a single
                                                   ' order, so every page turn is visible as one 工单编号.
                                                   ' Index 0 of cmbPageOver is the PageUp/PageDown
                                                   ' choice.
                                                   f.NumericUpDown1.Value = 1
                                                   f.cmbPageOver.SelectedIndex = 0
                                                   f.Button2.PerformClick()
                                               End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "加载树")
        ' The setting is kept in SysProject under the name LoadTree|维修工单.
        Assert.Contains("PageRows=1", Scalar("SELECT Config FROM SysProject WHERE Name = 'LoadTree|维修工单'").ToString())
        t = GlobalProperties.Tables("维修工单")
        ' Single expects exactly one TreeView beside the reloaded grid.
        Dim tree As TreeView = t.Grid.Parent.Controls.OfType(Of TreeView)().Single()
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "张江网点")
        Dim orders As New List(Of String)
        ' Keys.None records the first page before any key. The expected trace: GD0001, then
        ' PageDown gives GD0003, Ctrl+PageUp leaves it at GD0003, and PageUp returns to GD0001.
        For Each key As Keys In {Keys.None, Keys.PageDown, Keys.Control Or Keys.PageUp, Keys.PageUp}
            ' OnKeyDown is protected, so it is called through reflection on Control, so that the
            ' grid's KeyDown handlers see the key.
            If key <> Keys.None Then GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t.Grid, New Object() {New System.Windows.Forms.KeyEventArgs(key)})
            ' The 工单编号 of all loaded rows are joined; with one row per page, this is a single
            ' number.
            orders.Add(String.Join(",", t.Rows.Cast(Of Row)().Select(Function(r) r("工单编号").ToString())))
        Next
        Assert.Equal({"GD0001", "GD0003", "GD0003", "GD0001"}, orders)
    End Sub
End Class
