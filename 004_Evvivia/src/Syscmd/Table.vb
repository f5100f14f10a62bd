Option Compare Text

Imports System.Data.Odbc

Namespace Syscmd
    Partial Public Module Table

        '菜单：数据表|新建数据表
        ''' <summary>
        ''' A new table (named and captioned in NewTableForm) with its key column _Identify in the
        ''' database and SysTable, after the others; it opens as a new page.
        ''' </summary>
        Public Sub AddDataTable()
            Using f As New NewTableForm With {.TableNames = ExistingTableNames()}
                f.ShowDialog()
                If Not f.Accepted Then Return
                Dim name As String = f.txtName.Text.Trim()
                RunCommands(Command("CREATE TABLE [" & name & "] (_Identify INTEGER PRIMARY KEY AUTOINCREMENT)"),
                            Command("INSERT INTO [" & DataConfigTableName & "] (Name, Caption, Assembly, Sort) SELECT ?, ?, '', IFNULL(MAX(Sort), 0) + 1 FROM [" & DataConfigTableName & "]", name, If(f.txtCaption.Text.Trim() = "", name, f.txtCaption.Text.Trim())))
                Reopen(name)
            End Using
        End Sub

        '菜单：数据表|修改表结构
        ''' <summary>
        ''' frmStructure over the current table: its columns added, inserted, deleted, renamed and
        ''' retyped in the database.
        ''' </summary>
        Public Sub ModiStructure()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmStructure With {.TableName = t.DataTable.Name}
                f.ShowDialog()
            End Using
        End Sub

        '菜单：数据表|新建外部表
        Public Sub AddOuterTable()
            EditOuterTable(Nothing)
        End Sub

        '菜单：数据表|修改外部表设置
        Public Sub ModifyOuterTableSetting()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t IsNot Nothing AndAlso GetConfigValue(OuterTablePrefix & t.DataTable.Name, "") <> "" Then EditOuterTable(t.DataTable.Name)
        End Sub

        '菜单：数据表|新建外部查询
        Public Sub AddOuterQuery()
            EditOuterQuery(Nothing)
        End Sub

        '菜单：数据表|修改外部查询设置
        Public Sub ModifyOuterQuerySetting()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t IsNot Nothing AndAlso GetConfigValue(OuterQueryPrefix & t.DataTable.Name, "") <> "" Then EditOuterQuery(t.DataTable.Name)
        End Sub

        '菜单：数据表|新建内部查询
        Public Sub AddInnerQuery()
            EditInnerQuery(Nothing)
        End Sub

        Public Sub ModifyInnerQuery()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t IsNot Nothing AndAlso GetConfigValue(InnerQueryPrefix & t.DataTable.Name, "") <> "" Then EditInnerQuery(t.DataTable.Name)
        End Sub

        ''' <summary>
        ''' Removes the current table, when the user confirms, from the database, SysTable, its
        ''' relations and column expressions, and the window.
        ''' </summary>
        Public Sub Delete()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim name As String = t.DataTable.Name
            If MessageBox.Show("确定要删除数据表""" & name & """吗？", "删除数据表", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            RunCommands(Command("DROP TABLE [" & name & "]"),
                        Command("DELETE FROM [" & DataConfigTableName & "] WHERE Name = ?", name),
                        Command("DELETE FROM [" & RelationTableName & "] WHERE ParentTable = ? OR ChildTable = ?", name, name),
                        Command("DELETE FROM [" & ColumnExpressionTableName & "] WHERE TableName = ?", name))
            Reopen(Nothing)
        End Sub

        ''' <summary>
        ''' RelationsForm: the relations of the project, each a parent and a child column (with
        ''' cascade update and delete) defined in TableRelationForm; the child table shows under its
        ''' parent.
        ''' </summary>
        Public Sub ModifyDataRelation()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Using f As New RelationsForm
                f.ShowDialog()
                If f.Changed Then Reopen(If(t Is Nothing, Nothing, t.DataTable.Name))
            End Using
        End Sub

        '菜单：数据表|获取全部值
        Public Sub GetAllValue()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            If GetConfigValue(LoadTreePrefix & t.DataTable.Name, "") <> "" Then t.DataTable.Save() : Reload(t.DataTable)
            For Each c As String In ProjectCode.FunctionColumns(t.DataTable.Name)
                t.DataTable.DataCols(c).Recalc()
            Next
            t.DataTable.Save()
        End Sub

        '菜单：数据表|状态查看器
        ''' <summary>
        ''' The current table's state (rows loaded, shown, added, changed, deleted, filter, sort,
        ''' columns) in a message box.
        ''' </summary>
        Public Sub StatusViewer()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim dt As System.Data.DataTable = t.DataTable.BaseTable
            Dim count = Function(state As DataViewRowState) dt.Select("", "", state).Length
            MessageBox.Show(String.Join(vbCrLf, {
                "数据表：" & t._name, "标题：" & t.DataTable.Caption,
                "已加载行数：" & dt.Rows.Count, "显示行数：" & t.Rows.Count,
                "新增行数：" & count(DataViewRowState.Added), "修改行数：" & count(DataViewRowState.ModifiedCurrent), "删除行数：" & count(DataViewRowState.Deleted),
                "未保存修改：" & If(t.DataTable.HasChanges, "是", "否"),
                "筛选：" & t.Filter, "排序：" & t.View.Sort, "列数：" & dt.Columns.Count}), "状态查看器", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        '菜单：数据表|刷新
        Public Sub Refresh()
            ' Refresh has no logic of its own; it only calls Load, so any change to what a refresh
            ' does belongs in Load.
            Load()
        End Sub

        ''' <summary>
        ''' Reads the data of the current table from the database again, through its DataTable.Load:
        ''' its load filter kept, its BeforeLoad run (a Cancel keeps the rows as they are).
        ''' </summary>
        Private Sub Load()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t IsNot Nothing Then Reload(t.DataTable)
        End Sub

        Friend Sub Reload(ByVal dt As DataTable)
            dt.Load(True)
            dt.Refresh()
        End Sub

        ''' <summary>
        ''' The relation's cascades (kept in SysRelation): a changed parent key goes to its child
        ''' rows, a deleted parent row takes its child rows with it.
        ''' </summary>
        Friend Sub Cascade(ByVal relation As System.Data.DataRelation, ByVal update As Boolean, ByVal delete As Boolean)
            If update Then
                AddHandler relation.ParentTable.ColumnChanging, Sub(s As Object, e As DataColumnChangeEventArgs)
                                                                    If e.Column IsNot relation.ParentColumns(0) OrElse e.Row.RowState = DataRowState.Detached OrElse Object.Equals(e.Row(e.Column), e.ProposedValue) Then Return
                                                                    For Each child As System.Data.DataRow In e.Row.GetChildRows(relation)
                                                                        child(relation.ChildColumns(0)) = e.ProposedValue
                                                                    Next
                                                                End Sub
            End If
            If delete Then
                AddHandler relation.ParentTable.RowDeleting, Sub(s As Object, e As DataRowChangeEventArgs)
                                                                 For Each child As System.Data.DataRow In e.Row.GetChildRows(relation)
                                                                     child.Delete()
                                                                 Next
                                                             End Sub
            End If
        End Sub

        ''' <summary>
        ''' The names SysTable lists and those of the tables in the database, which a new table
        ''' may not take.
        ''' </summary>
        Friend Function ExistingTableNames() As List(Of String)
            Dim names As New System.Data.DataTable
            DataTable.FillTable(Command("SELECT Name FROM [" & DataConfigTableName & "] UNION SELECT name FROM sqlite_master WHERE type = 'table'"), names)
            Return names.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r(0).ToString()).ToList()
        End Function

        ''' <summary>
        ''' A command on a new connection to the project's database, its values as parameters.
        ''' </summary>
        Friend Function Command(ByVal sql As String, ByVal ParamArray values As Object()) As OdbcCommand
            Dim c As New OdbcCommand(sql, NewConnection())
            For Each v As Object In values
                c.Parameters.Add(New OdbcParameter With {.Value = If(v, DBNull.Value)})
            Next
            Return c
        End Function

        ''' <summary>
        ''' Runs the commands on one connection in one transaction: all are done or none.
        ''' </summary>
        Friend Sub RunCommands(ByVal ParamArray commands As OdbcCommand())
            Using connection As OdbcConnection = NewConnection()
                connection.Open()
                Using transaction As OdbcTransaction = connection.BeginTransaction()
                    For Each c As OdbcCommand In commands
                        c.Connection = connection
                        c.Transaction = transaction
                        c.ExecuteNonQuery()
                    Next
                    transaction.Commit()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' The columns of the table in the database, in order: name and declaration (the key's
        ''' with its PRIMARY KEY AUTOINCREMENT).
        ''' </summary>
        Friend Function DatabaseColumns(ByVal table As String) As List(Of String())
            Dim info As New System.Data.DataTable
            DataTable.FillTable(Command("SELECT name, type, pk FROM pragma_table_info(?)", table), info)
            Return info.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) {r(0).ToString(),
                If(Convert.ToInt32(r(2)) = 1 AndAlso r(1).ToString() = "INTEGER", "INTEGER PRIMARY KEY AUTOINCREMENT", r(1).ToString())}).ToList()
        End Function

        ''' <summary>
        ''' Ends the edit of the current table's grid before its rows are saved (保存, the table changes):
        ''' the value typed goes into its row.
        ''' </summary>
        Friend Sub EndEdit()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t IsNot Nothing AndAlso t.Grid.EndEdit() Then t.Grid.RowView(t.Grid.CurrentCell.Row)?.EndEdit()
        End Sub

        ''' <summary>
        ''' Makes the table anew with the columns given (name, declaration, and the expression over
        ''' the old table that fills it, Nothing for none), copies the rows, drops the old table and
        ''' gives the new one its name; with the other commands, in one transaction. The table's
        ''' changed rows (the grid's edit ended) are saved first, under the old names.
        ''' </summary>
        Friend Sub RebuildTable(ByVal table As String, ByVal columns As List(Of String()), ByVal ParamArray others As OdbcCommand())
            EndEdit()
            GlobalProperties.DataTables(table).Save()
            Dim temp As String = TemporaryTableName & "_" & Guid.NewGuid().ToString("N")
            Dim filled As List(Of String()) = columns.Where(Function(c) c(2) IsNot Nothing).ToList()
            Dim commands As New List(Of OdbcCommand) From {
                Command("CREATE TABLE [" & temp & "] (" & String.Join(", ", columns.Select(Function(c) "[" & c(0) & "] " & c(1))) & ")"),
                Command("INSERT INTO [" & temp & "] (" & String.Join(", ", filled.Select(Function(c) "[" & c(0) & "]")) & ") SELECT " & String.Join(", ", filled.Select(Function(c) c(2))) & " FROM [" & table & "]"),
                Command("DROP TABLE [" & table & "]"),
                Command("ALTER TABLE [" & temp & "] RENAME TO [" & table & "]")}
            commands.AddRange(others)
            RunCommands(commands.ToArray())
        End Sub

        ''' <summary>
        ''' The main window follows a change of the project's tables: the changed rows are saved
        ''' (the grid's edit ended), the project opens again in place for the same user, and the page
        ''' of the table (when given) is shown and current.
        ''' </summary>
        Friend Sub Reopen(ByVal table As String)
            Dim form As frmMain = Application.OpenForms.OfType(Of frmMain)().First()
            EndEdit()
            For Each dt As DataTable In GlobalProperties.DataTables
                dt.Save()
            Next
            Dim user As UserInfo = GlobalProperties.User
            ProjectLoader.CloseProject(form)
            ProjectLoader.OpenProject(form, ProjectFile)
            GlobalProperties.User = user
            SystemReady = True
            form.ApplyDevelopLock()
            If table Is Nothing OrElse GlobalProperties.Tables(table) Is Nothing Then Return
            form.MainPages.SelectedTab = form.MainPages.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().First(Function(p) p.Name = table)
            GlobalProperties.CurrentTable = GlobalProperties.Tables(table)
        End Sub

        '菜单：数据表|设置函数字段
        Public Sub SetFunctionColumn()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmTableColumnSlector(t)
                If f.ShowDialog() <> DialogResult.OK Then Return
                SaveConfigValue(ProjectCode.FunctionColumnsPrefix & t.DataTable.Name, f.Cols)
            End Using
            ProjectCode.Compile()
        End Sub

        ''' <summary>
        ''' 分组统计: a group table of the current table's rows (frmGroupTableBuilder), shown as a page.
        ''' </summary>
        Public Sub GroupTable()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmGroupTableBuilder(t)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' 交叉统计: a cross table of the current table's rows (frmCrossTableBuilder), shown as a page.
        ''' </summary>
        Public Sub CrossTable()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmCrossTableBuilder(t)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' 图表: a chart of the current table's rows (ChartOptionsForm, then frmChart).
        ''' </summary>
        Public Sub Chart()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmChart(t)
                If f.EditOptions() Then f.ShowDialog()
            End Using
        End Sub

        '菜单：数据表|打印预览
        ''' <summary>
        ''' Previews the current table as its print settings (页面设置) lay it out.
        ''' </summary>
        Public Sub PrintPreview()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim doc = New PrintRenderer(t).CreateDocument()
            If doc IsNot Nothing Then doc.PrintPreview()
        End Sub

        '菜单：数据表|打印
        ''' <summary>
        ''' Prints the current table on the printer of its print settings; with no printer installed
        ''' that is said and the pages are shown in the preview instead.
        ''' </summary>
        Public Sub Print()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            If GlobalProperties.InstalledPrinters.Count = 0 Then
                MessageBox.Show("本机没有安装打印机，将在预览中显示打印结果。", "打印", MessageBoxButtons.OK, MessageBoxIcon.Information)
                PrintPreview()
                Return
            End If
            Dim doc = New PrintRenderer(t).CreateDocument()
            If doc IsNot Nothing Then doc.Print()
        End Sub

        '菜单：数据表|页面设置
        ''' <summary>
        ''' Edits the print settings of the current table in frmPageSetting.
        ''' </summary>
        Public Sub PageSetting()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmPageSetting(t.PrintInfo)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>The file chosen in a file dialog, or Nothing when it was cancelled.</summary>
        Private Function ChooseFile(ByVal dialog As FileDialog, ByVal title As String, ByVal filter As String) As String
            Using dialog
                dialog.Title = title
                dialog.Filter = filter
                Return If(dialog.ShowDialog() = DialogResult.OK, dialog.FileName, Nothing)
            End Using
        End Function

        '菜单：数据表|RTF模板
        ''' <summary>
        ''' Fills the [列名] fields of an RTF template from the current row of the current table and
        ''' saves the result as a new RTF file.
        ''' </summary>
        Public Sub RtfTemplate()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing OrElse t.Current Is Nothing Then Return
            Dim template = ChooseFile(New OpenFileDialog(), "选择RTF模板", "RTF文件(*.rtf)|*.rtf")
            If template Is Nothing Then Return
            Dim target = ChooseFile(New SaveFileDialog(), "保存报表", "RTF文件(*.rtf)|*.rtf")
            If target Is Nothing Then Return
            Using p As New RtfPrinter() With {.DataRow = t.Current.DataRow}
                p.Load(template)
                p.Save(target)
            End Using
            MessageBox.Show("报表已生成：" & target, "RTF模板", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        '菜单：数据表|模板报表
        ''' <summary>
        ''' Builds an Excel report from a template (see XLS.Book.Build) over the rows of the current
        ''' table and saves it.
        ''' </summary>
        Public Sub ExcelReport()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim template = ChooseFile(New OpenFileDialog(), "选择报表模板", "Excel文件(*.xls;*.xlsx)|*.xls;*.xlsx")
            If template Is Nothing Then Return
            Dim target = ChooseFile(New SaveFileDialog(), "保存报表", "Excel文件(*.xlsx)|*.xlsx")
            If target Is Nothing Then Return
            Dim book As New XLS.Book(template)
            book.Build()
            book.Save(target)
            MessageBox.Show("报表已生成：" & target, "模板报表", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        '菜单：数据表|导航树
        ''' <summary>
        ''' 导航树: the columns of the current table's navigation tree, chosen in frmSetFilterTree.
        ''' </summary>
        Public Sub FilterTree()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmSetFilterTree(t)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' The columns of the table's navigation tree kept with the project (SysProject row
        ''' FilterTree|table), "a|b"; "" for none.
        ''' </summary>
        Friend Function FilterTreeColumns(ByVal t As Evvivia.Table) As String
            Return GetConfigValue("FilterTree|" & t._name, "")
        End Function

        ''' <summary>
        ''' Shows the table's navigation tree over the columns beside its grid (none for ""), kept with
        ''' the project when save is set.
        ''' </summary>
        Friend Sub ShowFilterTree(ByVal t As Evvivia.Table, ByVal columns As String, ByVal save As Boolean)
            If save Then SaveConfigValue("FilterTree|" & t._name, columns)
            t.TreeNavigator = If(columns = "", Nothing, New TreeNavigator(t, columns))
        End Sub

        '菜单：数据表|表属性
        ''' <summary>
        ''' 表属性: the current table's grid settings (GridTable) in PropertyEditorForm.
        ''' </summary>
        Public Sub TableProperty()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New PropertyEditorForm(t.DataTable)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' The data table's grid settings as kept with the project (SysProject row TableSetting|table,
        ''' a line "name=value" for each flag not at its default) read into its GridTable, the others
        ''' at their defaults, and put in force.
        ''' </summary>
        Friend Sub ReadGridSettings(ByVal dt As DataTable)
            Dim s As GridTable = dt._frdSetting
            Dim flags As List(Of System.ComponentModel.PropertyDescriptor) = GridFlags(s)
            For Each p As System.ComponentModel.PropertyDescriptor In flags
                p.ResetValue(s)
            Next
            For Each line As String In GetConfigValue("TableSetting|" & dt.Name, "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim pair() As String = line.Split("="c)
                Dim p As System.ComponentModel.PropertyDescriptor = flags.FirstOrDefault(Function(f) f.Name = pair(0))
                If p IsNot Nothing AndAlso pair.Length = 2 Then p.SetValue(s, CBool(pair(1)))
            Next
            PutGridSettings(dt)
        End Sub

        ''' <summary>
        ''' Keeps the data table's grid settings with the project and puts them in force.
        ''' </summary>
        Friend Sub SaveGridSettings(ByVal dt As DataTable)
            Dim s As GridTable = dt._frdSetting
            SaveConfigValue("TableSetting|" & dt.Name, String.Join(vbLf, GridFlags(s).Where(Function(p) p.ShouldSerializeValue(s)).Select(Function(p) p.Name & "=" & p.GetValue(s).ToString())))
            PutGridSettings(dt)
        End Sub

        ''' <summary>
        ''' The GridTable's flags that have a default.
        ''' </summary>
        Private Function GridFlags(ByVal s As GridTable) As List(Of System.ComponentModel.PropertyDescriptor)
            Return System.ComponentModel.TypeDescriptor.GetProperties(s).Cast(Of System.ComponentModel.PropertyDescriptor)().Where(Function(p) p.PropertyType Is GetType(Boolean) AndAlso Not p.IsReadOnly AndAlso p.Attributes(GetType(System.ComponentModel.DefaultValueAttribute)) IsNot Nothing).ToList()
        End Function

        ''' <summary>
        ''' The GridTable's flags go to the data table's flags of the same name (AllowEdit, AllowAddNew,
        ''' AllowDelete, DeleteRowPrompt ... in force where rows are edited, added and deleted); the
        ''' grids of its tables take the resizing, column dragging and clipboard flags.
        ''' </summary>
        Private Sub PutGridSettings(ByVal dt As DataTable)
            Dim s As GridTable = dt._frdSetting
            For Each p As System.ComponentModel.PropertyDescriptor In GridFlags(s)
                Dim target As Reflection.PropertyInfo = GetType(DataTable).GetProperty(p.Name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If target IsNot Nothing AndAlso target.CanWrite AndAlso target.PropertyType Is GetType(Boolean) Then target.SetValue(dt, p.GetValue(s))
            Next
            For Each t As Evvivia.Table In If(GlobalProperties.Tables, New TableCollection).Where(Function(x) x.DataTable Is dt)
                Dim g As DataGridView = t.Grid
                g.AllowUserToResizeColumns = dt.AllowResizeColumn
                g.AllowUserToResizeRows = dt.AllowResizeRow
                g.AllowUserToOrderColumns = dt.AllowDragColumn
                g.ClipboardCopyMode = If(Not dt.AllowClipBoard, DataGridViewClipboardCopyMode.Disable, If(dt.AllowCopyHeader, DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText, DataGridViewClipboardCopyMode.EnableWithoutHeaderText))
            Next
        End Sub

        '菜单：数据表|停靠
        ''' <summary>
        ''' 停靠: the current table's dock settings in DockSettingsForm.
        ''' </summary>
        Public Sub DockSetting()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing OrElse TypeOf t.Grid.Parent IsNot C1.Win.C1Command.C1DockingTabPage OrElse TypeOf t.Grid.Parent Is ChildTableTabPage Then Return
            Using f As New DockSettingsForm(t)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' The table's dock settings kept with the project (SysProject row DockSetting|table, lines
        ''' "name=value"): DockArea (a DockAreaEnum name; none when the table is not docked), Title,
        ''' AutoOpen, AutoHide, ShowCaption and AllowClose.
        ''' </summary>
        Friend Function DockSettings(ByVal t As Evvivia.Table) As Dictionary(Of String, String)
            Dim s As New Dictionary(Of String, String)
            For Each line As String In GetConfigValue("DockSetting|" & t._name, "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim pair() As String = line.Split({"="c}, 2)
                If pair.Length = 2 Then s(pair(0)) = pair(1)
            Next
            Return s
        End Function

        ''' <summary>
        ''' Keeps the table's dock settings with the project and docks it as they say.
        ''' </summary>
        Friend Sub SaveDockSettings(ByVal t As Evvivia.Table, ByVal s As Dictionary(Of String, String))
            SaveConfigValue("DockSetting|" & t._name, String.Join(vbLf, s.Select(Function(p) p.Key & "=" & p.Value)))
            DockTable(Application.OpenForms.OfType(Of frmMain)().First(), t, s)
        End Sub

        ''' <summary>
        ''' Puts the table's page in the dock area of the main window on the side of its DockArea (a
        ''' C1DockArea for each side, its tabs shown with Title, the page captioned with the table's
        ''' caption with ShowCaption and else its name, folding away with AutoHide); without a DockArea
        ''' the page goes back among the main pages. A dock area left without pages is hidden.
        ''' </summary>
        Friend Sub DockTable(ByVal form As frmMain, ByVal t As Evvivia.Table, ByVal s As Dictionary(Of String, String))
            Dim page As C1.Win.C1Command.C1DockingTabPage = TryCast(t.Grid.Parent, C1.Win.C1Command.C1DockingTabPage)
            If page Is Nothing Then Return
            Dim flag = Function(name As String) s.ContainsKey(name) AndAlso CBool(s(name))
            Dim area As DockAreaEnum
            Dim docked As Boolean = s.ContainsKey("DockArea") AndAlso [Enum].TryParse(s("DockArea"), area)
            Dim target As C1.Win.C1Command.C1DockingTab = form.MainPages
            Dim dock As C1DockArea = Nothing
            If docked Then
                Dim side As DockStyle = {DockStyle.Left, DockStyle.Right, DockStyle.Top, DockStyle.Bottom}(CInt(area))
                dock = form.Controls.OfType(Of C1DockArea)().FirstOrDefault(Function(d) d.Dock = side)
                If dock Is Nothing Then
                    dock = New C1DockArea With {.Name = area.ToString() & "DockArea", .Dock = side, .DockSize = 260, .Width = 260, .Height = 200}
                    dock.Controls.Add(New C1.Win.C1Command.C1DockingTab With {.Name = area.ToString() & "DockTab", .Dock = DockStyle.Fill})
                    form.Controls.Add(dock)
                    form.Controls.SetChildIndex(dock, 0)
                    form.MainPages.BringToFront()
                End If
                target = DirectCast(dock.Controls(0), C1.Win.C1Command.C1DockingTab)
                target.ShowTabs = flag("Title")
            End If
            page.Text = If(Not docked OrElse flag("ShowCaption"), If(t.DataTable.Caption, t._name), t._name)
            target.TabPages.Add(page)
            target.SelectedTab = page
            For Each d As C1DockArea In form.Controls.OfType(Of C1DockArea)()
                d.Visible = DirectCast(d.Controls(0), C1.Win.C1Command.C1DockingTab).TabPages.Count > 0
            Next
            If dock IsNot Nothing Then dock.AutoHide = flag("AutoHide")
        End Sub

        '菜单：数据表|导入导出|导入数据库
        ''' <summary>
        ''' Rows of a table of another SQLite database (TableImportForm), into a new or existing table.
        ''' </summary>
        Public Sub ImportDatabase()
            Using f As New TableImportForm
                If f.ShowDialog() <> DialogResult.OK Then Return
                ImportInto(New Importer With {.Format = "Database", .SourcePath = f._filePath, .SourceTableName = f.lstTables.Text}, f._importData.Tables(0))
            End Using
        End Sub

        '菜单：数据表|导入导出|导入文件
        ''' <summary>
        ''' Rows of an Excel sheet or a delimited text (SeparatorOptionsForm), into a new or existing table.
        ''' </summary>
        Public Sub ImportFile()
            Using f As New SeparatorOptionsForm
                If f.ShowDialog() <> DialogResult.OK Then Return
                ImportInto(f.Source(), DirectCast(f.Grid.DataSource, System.Data.DataTable))
            End Using
        End Sub

        ''' <summary>
        ''' ImportColumnsForm chooses the columns of the source and the table (typed: a new one); the
        ''' rows go there and the project opens again on it. What cannot be done is told.
        ''' </summary>
        Private Sub ImportInto(ByVal ie As Importer, ByVal source As System.Data.DataTable)
            Using f As New ImportColumnsForm With {.Ie = ie}
                For Each c As DataColumn In source.Columns
                    If c.ColumnName <> "_Identify" Then f.lstCols.Items.Add(c.ColumnName)
                Next
                If f.ShowDialog() <> DialogResult.OK Then Return
            End Using
            If Told(Sub() ie.Import()) Then Reopen(ie.NewTableName)
        End Sub

        ''' <summary>
        ''' Runs the work; an ImportException's message is shown to the user. True when done.
        ''' </summary>
        Private Function Told(ByVal work As Action) As Boolean
            Try
                work()
                Return True
            Catch ex As ImportException
                MessageBox.Show(ex.Message, "导入导出", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        End Function

        '菜单：数据表|导入导出|导出到新表
        ''' <summary>
        ''' The current table's chosen columns to a new table of the project (ExportColumnsForm).
        ''' </summary>
        Public Sub ExportTable()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim ex As New Exporter With {.SourceTableName = t.DataTable.Name}
            Using f As New ExportColumnsForm With {.e = ex}
                f.lstCols.Items.AddRange(ExportColumns(t))
                If f.ShowDialog() <> DialogResult.OK Then Return
            End Using
            t.DataTable.Save()
            If Told(Sub() ex.Export()) Then Reopen(ex.NewTableName)
        End Sub

        ''' <summary>
        ''' The table's columns that hold data (no key, no expression).
        ''' </summary>
        Private Function ExportColumns(ByVal t As Evvivia.Table) As Object()
            Return t.DataTable.BaseTable.Columns.Cast(Of DataColumn)().Where(Function(c) c.Expression = "" AndAlso c.ColumnName <> "_Identify").Select(Function(c) CObj(c.ColumnName)).ToArray()
        End Function

        ''' <summary>
        ''' A filter of the grid's selected rows, by their key.
        ''' </summary>
        Private Function SelectedRows(ByVal t As Evvivia.Table) As String
            Dim keys = t.Grid.SelectedCells.Cast(Of DataGridViewCell)().Select(Function(c) TryCast(c.OwningRow.DataBoundItem, DataRowView)).Where(Function(v) v IsNot Nothing).Select(Function(v) v("_Identify").ToString()).Distinct()
            Return "_Identify IN (" & String.Join(",", keys.DefaultIfEmpty("-1")) & ")"
        End Function

        '菜单：数据表|导入导出|导出Excel
        ''' <summary>
        ''' The current table's chosen columns (and rows) to an .xlsx/.xls file (ExportColumnsForm2).
        ''' </summary>
        Public Sub ExportExcel()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New ExportColumnsForm2
                f.lstColumns.Items.AddRange(ExportColumns(t))
                If f.ShowDialog() <> DialogResult.OK Then Return
                Dim ex As New Exporter With {.SourceTableName = t.DataTable.Name, .Format = "Excel", .FilePath = f.dlg.FileName, .Header = True,
                    .Fields = String.Join(",", f.lstColumns.CheckedItems.Cast(Of String)()), .Filter = If(f.OnlySelected.Checked, SelectedRows(t), "")}
                Told(Sub() ex.Export())
            End Using
        End Sub

        '菜单：数据表|导入导出|导出文本
        ''' <summary>
        ''' The current table's chosen columns (and rows) to a delimited text (ExportOptionsForm2).
        ''' </summary>
        Public Sub ExportText()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New ExportOptionsForm2
                f.lstColumns.Items.AddRange(ExportColumns(t))
                If f.ShowDialog() <> DialogResult.OK Then Return
                Dim ex As New Exporter With {.SourceTableName = t.DataTable.Name, .Format = "Text", .FilePath = f.dlg.FileName, .Header = f.IncludeFixed.Checked, .Separator = f._separatorValue,
                    .Fields = String.Join(",", f.lstColumns.CheckedItems.Cast(Of String)()), .Filter = If(f.OnlySelected.Checked, SelectedRows(t), "")}
                Told(Sub() ex.Export())
            End Using
        End Sub

        '菜单：数据表|导入导出|合并
        ''' <summary>
        ''' Rows of a table of another SQLite database (TableImportForm) merged into the current table
        ''' by its columns of the same names (Merger).
        ''' </summary>
        Public Sub MergeData()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New TableImportForm
                If f.ShowDialog() <> DialogResult.OK Then Return
                Dim m As New Merger With {.Format = "Database", .SourcePath = f._filePath, .SourceTableName = f.lstTables.Text, .DataTableName = t.DataTable.Name}
                t.DataTable.Save()
                Told(Sub() m.Merge())
            End Using
        End Sub

        '菜单：数据表|导入导出|导入到当前表
        ''' <summary>
        ''' Rows of a table of another SQLite file (ImportTablesForm) into the current table by its
        ''' columns of the same names: all appended with new keys, or by _Identify those whose key the
        ''' table has skipped or updated.
        ''' </summary>
        Public Sub ImportIntoTable()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New ImportTablesForm
                If f.dlg.ShowDialog() <> DialogResult.OK OrElse f.ShowDialog() <> DialogResult.OK Then Return
                Dim source As System.Data.DataTable = f._importData.Tables(0), name As String = t.DataTable.Name
                Dim keyed As Boolean = Not f.IgnorePrimaryKey.Checked
                If keyed AndAlso Not source.Columns.Contains("_Identify") Then
                    MessageBox.Show("表""" & source.TableName & """没有主键列_Identify！", "导入导出", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                Dim cols As String() = DatabaseColumns(name).Select(Function(c) c(0)).Where(Function(c) source.Columns.Contains(c) AndAlso (keyed OrElse c <> "_Identify")).ToArray()
                Dim insert As String = "INSERT OR IGNORE INTO [" & name & "] (" & String.Join(", ", cols.Select(Function(c) "[" & c & "]")) & ") VALUES (" & String.Join(", ", cols.Select(Function(c) "?")) & ")"
                Dim others As String() = cols.Where(Function(c) c <> "_Identify").ToArray()
                Dim update As String = "UPDATE [" & name & "] SET " & String.Join(", ", others.Select(Function(c) "[" & c & "] = ?")) & " WHERE _Identify = ?"
                Dim commands As New List(Of OdbcCommand)
                For Each r As System.Data.DataRow In source.Rows
                    If f.UpdateExistRow.Checked Then commands.Add(Command(update, others.Select(Function(c) r(c)).Concat({r("_Identify")}).ToArray()))
                    commands.Add(Command(insert, cols.Select(Function(c) r(c)).ToArray()))
                Next
                t.DataTable.Save()
                RunCommands(commands.ToArray())
                t.DataTable.Load(True)
            End Using
        End Sub
        '菜单：数据表|数据源
        ''' <summary>
        ''' DataSourceListForm: the project's outside data sources; after a change the project opens
        ''' again so that its connections follow.
        ''' </summary>
        Public Sub DataSources()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Using f As New DataSourceListForm
                f.ShowDialog()
                If f._hasChanges Then Reopen(If(t Is Nothing, Nothing, t._name))
            End Using
        End Sub

        Friend Const OuterTablePrefix As String = "OuterTable|"

        ''' <summary>
        ''' frmOuterTableEditor over the outside table of the name (Nothing for a new one, named as its
        ''' table in the source); its settings kept in SysProject, its page shown.
        ''' </summary>
        Private Sub EditOuterTable(ByVal name As String)
            Using f As New frmOuterTableEditor(If(name Is Nothing, Nothing, frmOuterTableEditor.ReadSettings(GetConfigValue(OuterTablePrefix & name, ""))))
                If f.ShowDialog() <> DialogResult.OK Then Return
                name = f.Settings("Table")
                If GetConfigValue(OuterTablePrefix & name, "") = "" AndAlso GlobalProperties.Tables(name) IsNot Nothing Then
                    MessageBox.Show("已有名为""" & name & """的表。", "外部表", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                SaveConfigValue(OuterTablePrefix & name, frmOuterTableEditor.WriteSettings(f.Settings))
                Reopen(name)
            End Using
        End Sub

        ''' <summary>
        ''' A new, closed connection to the outside data source of the name.
        ''' </summary>
        Friend Function OuterConnection(ByVal source As String) As OdbcConnection
            Dim c As Connection = GlobalProperties.Connections.FirstOrDefault(Function(x) String.Equals(x.Name, source, StringComparison.OrdinalIgnoreCase))
            Return If(c Is Nothing, Nothing, New OdbcConnection(OdbcText(c.ConnectionString)))
        End Function

        ''' <summary>
        ''' The project's outside tables (OuterTable| rows of SysProject) as pages of the main window,
        ''' then its outside and inner queries (OuterQuery|, InnerQuery| rows) as read-only pages. For a table:
        ''' BeforeLoadOuterTable may change the SELECT ([] is the table) or load nothing; the rows are
        ''' read from the source and, when the source table has a key that is among the fields, the
        ''' page is editable and its changes are saved back to the source. A source that cannot be
        ''' read is told to the user.
        ''' </summary>
        Friend Const OuterQueryPrefix As String = "OuterQuery|"

        ''' <summary>
        ''' SqlQueryForm over the outside query of the name (Nothing for a new one, then named and
        ''' captioned in NewTableForm); kept in SysProject as OuterQuery|name, its page shown.
        ''' </summary>
        Private Sub EditOuterQuery(ByVal name As String)
            Dim s As Dictionary(Of String, String) = If(name Is Nothing, Nothing, frmOuterTableEditor.ReadSettings(GetConfigValue(OuterQueryPrefix & name, "")))
            Using f As New SqlQueryForm(If(s Is Nothing, Nothing, New QueryBuilder With {.ConnectionName = s("Source"), .SelectString = s("Sql")}))
                If f.ShowDialog() <> DialogResult.OK Then Return
                If s Is Nothing Then
                    Using n As New NewTableForm With {.TableNames = ExistingTableNames().Concat(GlobalProperties.Tables.Cast(Of Evvivia.Table)().Select(Function(x) x._name)).ToList(), .Text = "新建外部查询"}
                        n.ShowDialog()
                        If Not n.Accepted Then Return
                        name = n.txtName.Text.Trim()
                        s = New Dictionary(Of String, String) From {{"Caption", If(n.txtCaption.Text.Trim() = "", name, n.txtCaption.Text.Trim())}}
                    End Using
                End If
                s("Source") = f.Query.ConnectionName
                s("Sql") = f.Query.SelectString
                SaveConfigValue(OuterQueryPrefix & name, frmOuterTableEditor.WriteSettings(s))
                Reopen(name)
            End Using
        End Sub

        Friend Const InnerQueryPrefix As String = "InnerQuery|"

        ''' <summary>
        ''' frmJoinTableBuilder over the inner query of the name (Nothing for a new one, then named
        ''' and captioned in NewTableForm); kept in SysProject as InnerQuery|name, its page shown.
        ''' </summary>
        Private Sub EditInnerQuery(ByVal name As String)
            Dim s As Dictionary(Of String, String) = If(name Is Nothing, Nothing, frmOuterTableEditor.ReadSettings(GetConfigValue(InnerQueryPrefix & name, "")))
            Using f As New frmJoinTableBuilder(s)
                If f.ShowDialog() <> DialogResult.OK Then Return
                Dim caption As String = If(s Is Nothing, Nothing, s("Caption"))
                If name Is Nothing Then
                    Using n As New NewTableForm With {.TableNames = ExistingTableNames().Concat(GlobalProperties.Tables.Cast(Of Evvivia.Table)().Select(Function(x) x._name)).ToList(), .Text = "新建内部查询"}
                        n.ShowDialog()
                        If Not n.Accepted Then Return
                        name = n.txtName.Text.Trim()
                        caption = If(n.txtCaption.Text.Trim() = "", name, n.txtCaption.Text.Trim())
                    End Using
                End If
                f.Settings("Caption") = caption
                SaveConfigValue(InnerQueryPrefix & name, frmOuterTableEditor.WriteSettings(f.Settings))
                Reopen(name)
            End Using
        End Sub

        Friend Sub ShowOuterTables(ByVal form As frmMain, ByVal config As System.Data.DataTable)
            For Each r As System.Data.DataRow In config.Select("Name LIKE '" & OuterTablePrefix & "%'")
                Dim s As Dictionary(Of String, String) = frmOuterTableEditor.ReadSettings(r("Config").ToString())
                Dim name As String = s("Table")
                Dim e As New BeforeLoadOuterTableEventArgs(GlobalProperties.User, name, frmOuterTableEditor.SelectText(s))
                ProjectCode.RaiseProjectEvent("BeforeLoadOuterTable", e)
                If e.Cancelled Then Continue For
                Dim connection As OdbcConnection = OuterConnection(s("Source"))
                Dim dt As New DataTable With {.BaseTable = New System.Data.DataTable(name), .Caption = name, .SEQUENCE = s("SEQUENCE")}
                Dim keys As New System.Data.DataTable
                Try
                    If connection Is Nothing Then Throw New ArgumentException("没有名为 " & s("Source") & " 的数据源")
                    dt._Adapter = New OdbcDataAdapter(e.SelectString.Replace("[]", "[" & name & "]"), connection)
                    DataTable.FillTable(dt._Adapter.SelectCommand, dt.BaseTable)
                    DataTable.FillTable(New OdbcCommand("SELECT name FROM pragma_table_info('" & name.Replace("'", "''") & "') WHERE pk > 0 ORDER BY pk", connection), keys)
                Catch ex As Exception
                    MessageBox.Show("外部表""" & name & """无法加载：" & ex.Message, "外部表", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Continue For
                End Try
                Dim keyNames As List(Of String) = keys.Rows.Cast(Of System.Data.DataRow)().Select(Function(k) k(0).ToString()).ToList()
                Dim editable As Boolean = keyNames.Count > 0 AndAlso keyNames.All(Function(k) dt.BaseTable.Columns.Contains(k))
                If editable Then dt.BaseTable.PrimaryKey = keyNames.Select(Function(k) dt.BaseTable.Columns(k)).ToArray()
                GlobalProperties.DataTables.Add(dt)
                Dim t As New Evvivia.Table(name, name)
                GlobalProperties.Tables.Add(t)
                t.AllowEdit = editable
                t.Grid.Dock = DockStyle.Fill
                Dim page As New C1.Win.C1Command.C1DockingTabPage With {.Name = name, .Text = name}
                page.Controls.Add(t.Grid)
                form.MainPages.TabPages.Add(page)
            Next
            ' The outside and inner queries: read-only pages of their rows.
            Dim selected As C1.Win.C1Command.C1DockingTabPage = form.MainPages.SelectedTab
            For Each r As System.Data.DataRow In config.Select("Name LIKE '" & OuterQueryPrefix & "%' OR Name LIKE '" & InnerQueryPrefix & "%'")
                Dim s As Dictionary(Of String, String) = frmOuterTableEditor.ReadSettings(r("Config").ToString())
                Dim rows As New fxDataSource
                Try
                    Using connection As OdbcConnection = If(s("Source") = frmJoinTableBuilder.ProjectSource, NewConnection(), OuterConnection(s("Source")))
                        If connection Is Nothing Then Throw New ArgumentException("没有名为 " & s("Source") & " 的数据源")
                        DataTable.FillTable(New OdbcCommand(s("Sql"), connection), rows)
                    End Using
                Catch ex As Exception
                    MessageBox.Show("查询""" & s("Caption") & """无法加载：" & ex.Message, "查询", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Continue For
                End Try
                rows.Show(form, r("Name").ToString().Substring(r("Name").ToString().IndexOf("|"c) + 1), s("Caption"))
            Next
            If selected IsNot Nothing Then form.MainPages.SelectedTab = selected
        End Sub

        Friend Const LoadTreePrefix As String = "LoadTree|"

        '菜单：数据表|加载树
        ''' <summary>
        ''' frmSetLoadTree over the current table: its load tree kept in SysProject as LoadTree|table
        ''' (no columns: none), the table opened again with it.
        ''' </summary>
        Public Sub SetLoadTree()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing OrElse t.DataTable._Adapter Is Nothing Then Return
            Dim name As String = t.DataTable.Name
            Dim kept As String = GetConfigValue(LoadTreePrefix & name, "")
            Using f As New frmSetLoadTree(t, If(kept = "", Nothing, frmOuterTableEditor.ReadSettings(kept)))
                f.ShowDialog()
                If Not f.Accepted Then Return
                SaveConfigValue(LoadTreePrefix & name, If(f.TextBox1.Text.Trim() = "", "", frmOuterTableEditor.WriteSettings(New Dictionary(Of String, String) From {
                    {"Columns", f.TextBox1.Text.Trim()}, {"AutoOpen", f.chkAutoOpen.Checked.ToString()}, {"Reverse", f.LoadReverse.Checked.ToString()},
                    {"PageRows", f.NumericUpDown1.Value.ToString()}, {"PageOver", f.cmbPageOver.Text}})))
                Reopen(name)
            End Using
        End Sub

        ''' <summary>
        ''' The tables with a load tree: a tree of their columns' values (read from the database)
        ''' beside the grid, and only the rows of the branch picked loaded - at the start those of
        ''' the first branch (打开时加载第一个分支) or none. 获取全部值 loads them all.
        ''' </summary>
        Friend Sub ShowLoadTrees(ByVal config As System.Data.DataTable)
            For Each r As System.Data.DataRow In config.Select("Name LIKE '" & LoadTreePrefix & "%' AND Config <> ''")
                Dim t As Evvivia.Table = GlobalProperties.Tables(r("Name").ToString().Substring(LoadTreePrefix.Length))
                If t Is Nothing Then Continue For
                Dim s As Dictionary(Of String, String) = frmOuterTableEditor.ReadSettings(r("Config").ToString())
                Dim columns As String() = s("Columns").Split({"|"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(c) "[" & c.Trim() & "]").ToArray()
                Dim values As New System.Data.DataTable
                DataTable.FillTable(Command("SELECT DISTINCT " & String.Join(", ", columns) & " FROM [" & t.DataTable.Name & "] ORDER BY " &
                                            String.Join(", ", columns.Select(Function(c) c & If(s("Reverse") = "True", " DESC", "")))), values)
                Dim tree As New TreeView With {.Dock = DockStyle.Left, .Width = 160, .HideSelection = False}
                For Each v As System.Data.DataRow In values.Rows
                    Dim nodes As TreeNodeCollection = tree.Nodes
                    For i As Integer = 0 To columns.Length - 1
                        Dim text As String = v(i).ToString()
                        Dim node As TreeNode = nodes.Cast(Of TreeNode)().FirstOrDefault(Function(n) n.Text = text)
                        If node Is Nothing Then
                            node = nodes.Add(text)
                            node.Tag = v.ItemArray.Take(i + 1).ToArray()
                        End If
                        nodes = node.Nodes
                    Next
                Next
                Dim pageRows As Integer = CInt(s("PageRows")), branch As Object() = {}
                t._frdLoadTreePageOver = s("PageOver")
                AddHandler tree.AfterSelect, Sub(sender As Object, e As System.Windows.Forms.TreeViewEventArgs)
                                                 branch = DirectCast(e.Node.Tag, Object())
                                                 t._pageIndex = 0
                                                 LoadBranch(t.DataTable, columns, branch, pageRows, 0)
                                             End Sub
                AddHandler DirectCast(t.Grid, DataGridView).KeyDown, Sub(sender As Object, e As System.Windows.Forms.KeyEventArgs)
                                                                        If pageRows = 0 OrElse (e.KeyCode <> Keys.PageDown AndAlso e.KeyCode <> Keys.PageUp) OrElse e.Control <> t._frdLoadTreePageOver.StartsWith("Ctrl") Then Return
                                                                        e.Handled = True
                                                                        If e.KeyCode = Keys.PageUp AndAlso t._pageIndex = 0 OrElse e.KeyCode = Keys.PageDown AndAlso t.DataTable.BaseTable.Rows.Count < pageRows Then Return
                                                                        t._pageIndex += If(e.KeyCode = Keys.PageDown, 1, -1)
                                                                        LoadBranch(t.DataTable, columns, branch, pageRows, t._pageIndex)
                                                                    End Sub
                t.Grid.Parent.Controls.Add(tree)
                If s("AutoOpen") = "True" AndAlso tree.Nodes.Count > 0 Then tree.SelectedNode = tree.Nodes(0) Else LoadBranch(t.DataTable, columns, branch, pageRows, 0)
            Next
        End Sub

        ''' <summary>
        ''' The table's rows whose tree columns have the branch's values (none: no rows), with rows per
        ''' page the rows of the page given (from 0), its changes saved first.
        ''' </summary>
        Private Sub LoadBranch(ByVal dt As DataTable, ByVal columns As String(), ByVal values As Object(), ByVal pageRows As Integer, ByVal page As Integer)
            dt.Save()
            dt.BaseTable.Clear()
            DataTable.FillTable(Command(dt._Adapter.SelectCommand.CommandText & " WHERE " & If(values.Length = 0, "0", String.Join(" AND ", columns.Take(values.Length).Select(Function(c) c & " IS ?"))) & If(pageRows > 0, " LIMIT ? OFFSET ?", ""),
                                        If(pageRows > 0, values.Concat({pageRows, page * pageRows}).ToArray(), values)), dt.BaseTable)
            dt.Refresh()
        End Sub

    End Module
End Namespace
