Option Compare Text
Imports System.Data.Odbc
Imports System.Reflection

''' <summary>
''' Opens a user project: a SQLite file, made from the .sql script of the same name beside it when it
''' is missing. Its system tables (the names SystemNames gives) hold the settings, the user tables and
''' the part of each table's events, relations, outer data sources, the ribbon and the forms. Each
''' user table is shown in a grid page of the main window; the user-code parts (assemblies beside the
''' program, each a module UserCode) run when the events happen, found by name: a table's events by
''' the event's name, a ribbon item's, a form's and a control's by the event's name and the object's
''' id (Click_3cb86374).
''' </summary>
Friend Module ProjectLoader

    ''' <summary>
    ''' The folder of the program, where the parts and the shipped project are.
    ''' </summary>
    Friend ReadOnly Property ProgramPath() As String
        Get
            Return IO.Path.GetDirectoryName(GetType(ProjectLoader).Assembly.Location)
        End Get
    End Property

    ''' <summary>
    ''' The project to open: the given file, else the last one opened, else the one shipped in the
    ''' project folder beside the program.
    ''' </summary>
    Friend Function ProjectToOpen(ByVal fileName As String) As String
        If fileName <> "" Then Return fileName
        LoadRecentFiles()
        If RecentFiles IsNot Nothing AndAlso RecentFiles.Count > 0 Then Return RecentFiles(RecentFiles.Count - 1)
        Return IO.Path.Combine(ProgramPath, "project", "维修工单" & FileExtension)
    End Function

    ''' <summary>
    ''' Opens the project file into the main window and sets SystemReady; the project's
    ''' BeforeOpenProject, once its data and code are there, may cancel it (it is closed again).
    ''' </summary>
    Friend Sub OpenProject(ByVal form As frmMain, ByVal file As String)
        file = IO.Path.GetFullPath(file)
        If Not IO.File.Exists(file) Then CreateDatabase(file, IO.Path.ChangeExtension(file, ".sql"))
        ProjectFile = file
        ProjectPath = IO.Path.GetDirectoryName(file)
        Dim connection As New OdbcConnection(ConnectionString(file))
        SysConnection = connection
        Dim sys As New DataSet("Sys")
        For Each name As String In {ProjectConfigTableName, DataConfigTableName, RelationTableName, OuterDataSourceTableName, RibbonTableName, ComponentTableName, TableExtendTableName}
            DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & name & "]", connection), sys.Tables.Add(name))
        Next
        SysDataSet = sys
        Dim setting = Function(key As String) sys.Tables(ProjectConfigTableName).Select("Name = '" & key & "'").Select(Function(r) r("Config").ToString()).FirstOrDefault()
        CurrentSettings = New ProjectSettings With {.HasUsers = setting("HasUsers") = "True", .ApplicationName = setting("ApplicationName"), .DisableDevelop = setting("DisableDevelop") = "True"}
        ReadSettings(CurrentSettings, sys.Tables(ProjectConfigTableName))
        ' The project's code of the events before its tables load runs before they are there: it is
        ' compiled first without theirs (no other project's code or table runs meanwhile).
        GlobalProperties.DataTables = Nothing
        GlobalProperties.Tables = Nothing
        ScriptAssembly = Nothing
        If {"BeforeConnectOuterDataSource", "BeforeLoadInnerTable"}.Any(Function(n) setting(ProjectCode.EventKeyPrefix & "Project." & n) <> "") Then ProjectCode.Load()

        ' Outer data sources by name; {ProjectPath} in a connection string is the project's folder;
        ' BeforeConnectOuterDataSource may change the connection string.
        Dim outer As New Dictionary(Of String, OdbcConnection)(StringComparer.OrdinalIgnoreCase)
        Dim connections As New ConnectionCollection
        For Each r As System.Data.DataRow In sys.Tables(OuterDataSourceTableName).Rows
            Dim connecting As New BeforeConnectOuterDataSourceEventArgs(r("Name").ToString(), r("Config").ToString().Replace("{ProjectPath}", ProjectPath), GlobalProperties.User)
            ProjectCode.RaiseProjectEvent("BeforeConnectOuterDataSource", connecting)
            Dim cs As String = connecting.ConnectionString
            outer(r("Name").ToString()) = New OdbcConnection(OdbcText(cs))
            connections.Add(New Connection(r("Name").ToString(), cs))
        Next
        OuterDataConnections = outer
        GlobalProperties.Connections = connections

        ' The user tables (Sort > 0, in that order) and their relations. BeforeLoadInnerTable may
        ' change a table's fields, filter (its LoadFilter) or select string ([] the table), or
        ' cancel the loading of its rows.
        Dim data As New DataSet("Data")
        Dim tables As New DataTableCollection
        ProjectGlobals.TableNames = New List(Of String)
        Dim tableRows As System.Data.DataRow() = sys.Tables(DataConfigTableName).Select("Sort > 0", "Sort")
        Dim loads As New List(Of DataTable)
        For Each r As System.Data.DataRow In tableRows
            Dim name As String = r("Name").ToString()
            Dim loading As New BeforeLoadInnerTableEventArgs(name, GlobalProperties.User)
            ProjectCode.RaiseProjectEvent("BeforeLoadInnerTable", loading)
            Dim sql As String = If(loading.SelectString <> "", loading.SelectString, "SELECT " & loading.Fields & " FROM []").Replace("[]", "[" & name & "]")
            Dim dt As New DataTable With {.BaseTable = data.Tables.Add(name), ._Adapter = New OdbcDataAdapter(sql, connection), .Caption = r("Caption").ToString(),
                ._styleRows = sys.Tables(TableExtendTableName).Select("TableName = '" & name & "'"), .LoadFilter = "0"}
            ' Its columns now; its rows once its code is bound (below), so that its BeforeLoad runs.
            dt.Load(True)
            dt.LoadFilter = loading.Filter
            If Not loading.Cancelled Then loads.Add(dt)
            tables.Add(dt)
            ProjectGlobals.TableNames.Add(name)
        Next
        For Each r As System.Data.DataRow In sys.Tables(RelationTableName).Rows
            Dim rel As System.Data.DataRelation = data.Relations.Add(r("Name").ToString(), data.Tables(r("ParentTable").ToString()).Columns(r("ParentColumn").ToString()),
                               data.Tables(r("ChildTable").ToString()).Columns(r("ChildColumn").ToString()), False)
            Syscmd.Table.Cascade(rel, r("CascadeUpdate") IsNot DBNull.Value AndAlso CBool(r("CascadeUpdate")), r("CascadeDelete") IsNot DBNull.Value AndAlso CBool(r("CascadeDelete")))
        Next
        ' Column settings (Syscmd.Column): the expression columns in their places, captions, properties.
        Dim columnSettings As New System.Data.DataTable
        DataTable.FillTable(New OdbcCommand("SELECT TableName, Name, Expression, DataType, Caption, Sort, Setting FROM [" & ColumnExpressionTableName & "] ORDER BY Sort", connection), columnSettings)
        For Each r As System.Data.DataRow In columnSettings.Rows
            If Not data.Tables.Contains(r("TableName").ToString()) Then Continue For
            Dim columns As System.Data.DataColumnCollection = data.Tables(r("TableName").ToString()).Columns
            If Not IsDBNull(r("Expression")) Then columns.Add(r("Name").ToString(), DataTypePair.ValueType(DataTypePair.FromDeclaration(r("DataType").ToString())), r("Expression").ToString()).SetOrdinal(Math.Min(CInt(r("Sort")), columns.Count - 1))
            If Not columns.Contains(r("Name").ToString()) Then Continue For
            Dim column As System.Data.DataColumn = columns(r("Name").ToString())
            If Not IsDBNull(r("Caption")) Then column.Caption = r("Caption").ToString()
            If IsDBNull(r("Setting")) Then Continue For
            column.ExtendedProperties("ColumnProperties") = Syscmd.Column.ReadSettings(r("Setting").ToString(), column.Caption)
            column.ExtendedProperties("DataMap") = Syscmd.Column.ReadDataMap(r("Setting").ToString())
        Next
        DbDataset = data
        GlobalProperties.DataTables = tables
        SystemReady = True

        ' A grid page for each user table, then the events of the table's part.
        GlobalProperties.Tables = New TableCollection
        For Each r As System.Data.DataRow In tableRows
            Dim t As New Table(r("Name").ToString(), r("Name").ToString())
            GlobalProperties.Tables.Add(t)
            t.Grid.Dock = DockStyle.Fill
            Dim page As New C1.Win.C1Command.C1DockingTabPage With {.Name = t._name, .Text = r("Caption").ToString()}
            page.Controls.Add(t.Grid)
            Syscmd.Column.ApplySettings(t)
            Syscmd.Table.ReadGridSettings(t.DataTable)
            form.MainPages.TabPages.Add(page)
            Dim dock As Dictionary(Of String, String) = Syscmd.Table.DockSettings(t)
            If dock.ContainsKey("AutoOpen") AndAlso CBool(dock("AutoOpen")) Then Syscmd.Table.DockTable(form, t, dock)
        Next
        ' The child table of each relation, "Parent.Child", in the bottom dock area under the parent.
        For Each rel As System.Data.DataRelation In data.Relations
            Dim child As New Table(GlobalProperties.Tables(rel.ParentTable.TableName), rel)
            GlobalProperties.Tables.Add(child)
            form.AddChildTable(child)
        Next
        Syscmd.Table.ShowOuterTables(form, sys.Tables(ProjectConfigTableName))
        For Each r As System.Data.DataRow In tableRows
            If r("Assembly").ToString() <> "" Then BindTable(GlobalProperties.Tables(r("Name").ToString()), LoadPart(r("Assembly").ToString()))
        Next
        ProjectCode.Load()
        ' A new project (Syscmd.Project.Create) has no parts for its forms and ribbon yet.
        If setting("FormsAssembly") <> "" Then BuildForms(sys.Tables(ComponentTableName), LoadPart(setting("FormsAssembly")), sys.Tables(DataConfigTableName))
        If setting("RibbonAssembly") <> "" Then BuildRibbon(form, sys.Tables(RibbonTableName), LoadPart(setting("RibbonAssembly")))
        ' The rows, once the code of the tables and forms is there (each table's BeforeLoad and AfterLoad
        ' run), then the data maps and trees built from them.
        loads.ForEach(Sub(dt) dt.Load(True))
        For Each r As System.Data.DataRow In tableRows
            Dim t As Table = GlobalProperties.Tables(r("Name").ToString())
            Syscmd.Column.FillDataMaps(t.DataTable)
            Syscmd.Table.ShowFilterTree(t, Syscmd.Table.FilterTreeColumns(t), False)
        Next
        Syscmd.Table.ShowLoadTrees(sys.Tables(ProjectConfigTableName))
        Dim opening As New BeforeOpenProjectEventArgs(file)
        ProjectCode.RaiseProjectEvent("BeforeOpenProject", opening)
        If opening.Cancelled Then
            CloseProject(form, False)
            Return
        End If
        For Each t As Table In GlobalProperties.Tables.ToList()
            RaiseTableEvent(t, "AfterLoadTableSetting", New TableEventArgs(t))
        Next
        DeviceEvents.Start(form, sys)
        LoadRecentFiles()
        RecentFiles.Remove(file)
        RecentFiles.Add(file)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(RecentFilesFile))
        IO.File.WriteAllLines(RecentFilesFile, RecentFiles)
        form.ListRecentFiles()
        Syscmd.Project.ApplySettings(form)
        ProjectCode.RaiseProjectEvent("AfterOpenProject", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The file that keeps the projects opened between runs, in the user's application data.
    ''' </summary>
    Private ReadOnly Property RecentFilesFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Evvivia", "RecentFiles.txt")

    ''' <summary>
    ''' The projects opened before (those still there), the last one last, as RecentFilesFile keeps
    ''' them.
    ''' </summary>
    Friend Sub LoadRecentFiles()
        If RecentFiles Is Nothing Then RecentFiles = If(IO.File.Exists(RecentFilesFile), IO.File.ReadAllLines(RecentFilesFile), {}).Where(AddressOf IO.File.Exists).ToList()
    End Sub

    ''' <summary>
    ''' 关闭项目: closes the project's forms, takes its pages, child tables and ribbon tabs out of the
    ''' main window (the built-in tabs stay) and lets go of its database and user; with ask the
    ''' project's BeforeCloseProject may cancel it first.
    ''' </summary>
    Friend Sub CloseProject(ByVal form As frmMain, Optional ByVal ask As Boolean = True)
        If Not SystemReady Then Return
        Dim closing As New BeforeCloseProjectEventArgs
        If ask Then ProjectCode.RaiseProjectEvent("BeforeCloseProject", closing)
        If closing.Cancel Then Return
        For Each f As WinForm.Form In GlobalProperties.Forms
            f.Close()
        Next
        Dim pages As New List(Of Control)(form.MainPages.TabPages.Cast(Of Control)())
        If form.BottomDockTab IsNot Nothing Then pages.AddRange(form.BottomDockTab.TabPages.Cast(Of Control)())
        pages.AddRange(form.Controls.OfType(Of C1DockArea)())
        ' The grids' handlers still run (and find the forms) while their pages go.
        For Each page As Control In pages
            page.Dispose()
        Next
        GlobalProperties.Forms.Clear()
        RemoveProjectTabs(form)
        DeviceEvents.Stop()
        GlobalProperties.CurrentTable = Nothing
        GlobalProperties.User = Nothing
        SystemReady = False
    End Sub

    ''' <summary>
    ''' Takes the project's tabs out of the ribbon; the built-in tabs stay.
    ''' </summary>
    Private Sub RemoveProjectTabs(ByVal form As frmMain)
        For Each tab As C1.Win.C1Ribbon.RibbonTab In form.RibbonMenuStrip1.Tabs.Where(Function(t) t IsNot form.RibbonTab1 AndAlso Not form.DevelopTabs.Contains(t)).ToList()
            form.RibbonMenuStrip1.Tabs.Remove(tab)
            tab.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Makes the SQLite file from the script: statements that end with ";" at the end of a line.
    ''' </summary>
    Private Sub CreateDatabase(ByVal file As String, ByVal script As String)
        Using connection As New OdbcConnection(ConnectionString(file))
            connection.Open()
            Dim sql As String = String.Join(vbLf, IO.File.ReadAllLines(script).Where(Function(l) Not l.TrimStart().StartsWith("--")))
            For Each statement As String In sql.Split({";" & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If statement.Trim().TrimEnd(";"c) = "" Then Continue For
                Using command As New OdbcCommand(statement.Trim().TrimEnd(";"c), connection)
                    command.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The module UserCode of the part (an assembly beside the program), loaded once.
    ''' </summary>
    Friend Function LoadPart(ByVal name As String) As Type
        Dim asm As Assembly = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(Function(a) a.GetName().Name = name)
        If asm Is Nothing Then asm = Assembly.LoadFrom(IO.Path.Combine(ProgramPath, name & ".dll"))
        Return asm.GetType("UserCode", True)
    End Function

    Friend Function Handler(ByVal code As Type, ByVal name As String) As MethodInfo
        Return code.GetMethod(name, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase)
    End Function

    ''' <summary>
    ''' Runs a user-code handler; an error in it is shown in a message box (the text the project's
    ''' BeforeShowErrorMessage is given, unless it cancels) and does not stop the program. Of the
    ''' project's code replaced by a later compile only a designed object's handler runs, in its new version.
    ''' </summary>
    Friend Sub RunUserCode(ByVal method As MethodInfo, ByVal e As Object)
        If ProjectCode.IsReplaced(method) Then method = ProjectCode.Renewed(method)
        If method Is Nothing Then Return
        Try
            method.Invoke(Nothing, {e})
        Catch ex As TargetInvocationException
            Dim showing As New ShowErrorMessageEventArgs(ex.InnerException, method.Name, ex.InnerException.Message, ex.InnerException.StackTrace)
            If method.Name <> "BeforeShowErrorMessage" Then ProjectCode.RaiseProjectEvent("BeforeShowErrorMessage", showing)
            If showing.Cancel Then Return
            Trace.TraceError(method.Name & ": " & ex.InnerException.ToString())
            MessageBox.Show(showing.Message1, showing.Event, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the table's grid events to the handlers of its part: PrepareEdit (may cancel the edit),
    ''' AfterEdit, PositionChanged and CurrentChanged, DrawCell (the cell shows the colours of the data
    ''' table's style it names), DoubleClick; the grid's context menu, whose opening raises
    ''' BeforeShowContextMenu in each bound code.
    ''' </summary>
    Friend Sub BindTable(ByVal t As Table, ByVal code As Type)
        t._assembly = code.Assembly
        t._codes.Add(code)
        If t._codes.Count = 1 Then BindGridEvents(t)
        Dim dt As DataTable = t.DataTable
        dt._pluginAssembly = code.Assembly
        dt._isPluginLoaded = True
        Dim g As FlexGridEx = t.Grid
        Dim colAt = Function(i As Integer) DirectCast(g.Cols(i).UserData, Col)
        Dim prepareEdit As MethodInfo = Handler(code, "PrepareEdit"), afterEdit As MethodInfo = Handler(code, "AfterEdit")
        Dim positionChanged As MethodInfo = Handler(code, "PositionChanged"), currentChanged As MethodInfo = Handler(code, "CurrentChanged")
        Dim drawCell As MethodInfo = Handler(code, "DrawCell"), doubleClick As MethodInfo = Handler(code, "DoubleClick")
        If prepareEdit IsNot Nothing Then
            AddHandler g.CellBeginEdit, Sub(s As Object, e As DataGridViewCellCancelEventArgs)
                                            Dim args As New RowColEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex))
                                            RunUserCode(prepareEdit, args)
                                            If args.Cancel Then e.Cancel = True
                                        End Sub
        End If
        If afterEdit IsNot Nothing Then
            AddHandler g.CellEndEdit, Sub(s As Object, e As DataGridViewCellEventArgs)
                                          Dim drv As DataRowView = g.RowView(e.RowIndex + g.Rows.Fixed)
                                          If drv IsNot Nothing Then drv.EndEdit()
                                          RunUserCode(afterEdit, New RowColEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex)))
                                      End Sub
        End If
        If positionChanged IsNot Nothing OrElse currentChanged IsNot Nothing Then
            Dim last As Integer = -1
            AddHandler g.CurrentCellChanged, Sub()
                                                 If t.Position = last Then Return
                                                 last = t.Position
                                                 If positionChanged IsNot Nothing Then RunUserCode(positionChanged, New TableEventArgs(t))
                                                 If currentChanged IsNot Nothing Then RunUserCode(currentChanged, New TableEventArgs(t))
                                             End Sub
        End If
        If drawCell IsNot Nothing Then
            AddHandler g.CellFormatting, Sub(s As Object, e As DataGridViewCellFormattingEventArgs)
                                             If e.RowIndex < 0 OrElse e.ColumnIndex < g.Cols.Fixed OrElse g.RowView(e.RowIndex + g.Rows.Fixed) Is Nothing Then Return
                                             Dim args As New DrawCellEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex))
                                             RunUserCode(drawCell, args)
                                             If args.Text IsNot Nothing Then e.Value = args.Text : e.FormattingApplied = True
                                             If args.Style Is Nothing Then Return
                                             Dim style As CellStyle = dt.Styles(args.Style)
                                             If Not style.BackColor.IsEmpty Then e.CellStyle.BackColor = style.BackColor
                                             If Not style.ForeColor.IsEmpty Then e.CellStyle.ForeColor = style.ForeColor
                                         End Sub
        End If
        ' BeforeShowContextMenu picks the menu (ContextMenus) a right-click on the grid shows, or cancels it.
        Dim beforeShowContextMenu As MethodInfo = Handler(code, "BeforeShowContextMenu")
        If beforeShowContextMenu IsNot Nothing AndAlso g.ContextMenuStrip Is Nothing Then
            g.ContextMenuStrip = New ContextMenuStrip
            AddHandler g.ContextMenuStrip.Opening, Sub(s As Object, e As System.ComponentModel.CancelEventArgs)
                                                       Dim at As Point = g.PointToClient(Control.MousePosition)
                                                       Dim hit As DataGridViewHitTestType = g.HitTest(at.X, at.Y).Type
                                                       Dim args As New BeforeShowContextMenuEventArgs(t, If(hit = DataGridViewHitTestType.Cell, HitTypeEnum.Cell, If(hit = DataGridViewHitTestType.ColumnHeader, HitTypeEnum.ColumnHeader, If(hit = DataGridViewHitTestType.RowHeader, HitTypeEnum.RowHeader, HitTypeEnum.None))))
                                                       RaiseTableEvent(t, "BeforeShowContextMenu", args)
                                                       Dim menu As C1ContextMenu = Nothing
                                                       e.Cancel = args.Cancel OrElse args.Menu Is Nothing OrElse Not C1ContextMenus.TryGetValue(args.Menu.Name, menu)
                                                       If Not e.Cancel Then menu.PerformPopup() : C1ContextMenu.Fill(g.ContextMenuStrip.Items, menu.CommandLinks)
                                                   End Sub
        End If
        If doubleClick IsNot Nothing Then
            AddHandler g.DoubleClick, Sub() RunUserCode(doubleClick, New RowColEventArgs(t, t.Current, If(g.CurrentCell.Col < g.Cols.Fixed, Nothing, colAt(g.CurrentCell.Col))))
        End If
    End Sub

    ''' <summary>
    ''' Raises a table event: the handler of that name in each code bound to the table (its part, its
    ''' data table's event code), all with the same args, so that a Cancel or a value set is seen by
    ''' the caller.
    ''' </summary>
    Friend Sub RaiseTableEvent(ByVal t As Table, ByVal name As String, ByVal e As Object)
        If t Is Nothing Then Return
        For Each code As Type In t._codes.ToList()
            Dim m As MethodInfo = Handler(code, name)
            If m IsNot Nothing Then RunUserCode(m, e)
        Next
    End Sub

    ''' <summary>
    ''' Raises the table's events where its grid and its data table do each thing: the edit of a cell
    ''' (StartEdit, SetupEditor, and in the editor ChangeEdit, KeyPressEdit, KeyDownEdit, KeyUpEdit, then
    ''' ValidateEdit), a change of a value (DataColChanging, DataColChanged), the mouse and the keys on
    ''' the grid (Click, MouseEnterCell, MouseLeaveCell, KeyDown, KeyUp), its scrolling (AfterScroll) and
    ''' the drawing of a row (BeforeDrawRow). A Cancel cancels what the event comes before.
    ''' </summary>
    Private Sub BindGridEvents(ByVal t As Table)
        Dim g As FlexGridEx = t.Grid, grid As DataGridView = t.Grid
        Dim colAt = Function(i As Integer) If(i < g.Cols.Fixed, Nothing, DirectCast(g.Cols(i).UserData, Col))
        Dim current = Function() colAt(g.CurrentCell.Col)
        AddHandler g.CellBeginEdit, Sub(s As Object, e As DataGridViewCellCancelEventArgs)
                                        If e.Cancel Then Return
                                        Dim args As New RowColEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex))
                                        RaiseTableEvent(t, "StartEdit", args)
                                        e.Cancel = args.Cancel
                                    End Sub
        Dim editors As New HashSet(Of Control)
        AddHandler g.EditingControlShowing, Sub(s As Object, e As DataGridViewEditingControlShowingEventArgs)
                                                Dim editor As Control = e.Control
                                                Dim args As New SetupEditorEventArgs(t, t.Current, current(), editor)
                                                RaiseTableEvent(t, "SetupEditor", args)
                                                If args.Cancel Then g.BeginInvoke(New Action(Sub()
                                                                                                 g.CancelEdit()
                                                                                                 g.EndEdit()
                                                                                             End Sub))
                                                If Not editors.Add(editor) Then Return
                                                AddHandler editor.TextChanged, Sub() If g.EditingControl Is editor Then RaiseTableEvent(t, "ChangeEdit", New ChangeEditEventArgs(t, t.Current, current(), editor.Text))
                                                AddHandler editor.KeyPress, Sub(o As Object, k As KeyPressEventArgs)
                                                                                Dim a As New KeyPressEditEventArgs(t, t.Current, current(), k.KeyChar, TryCast(editor, TextBox))
                                                                                RaiseTableEvent(t, "KeyPressEdit", a)
                                                                                k.Handled = k.Handled OrElse a.Cancel
                                                                                If a.KeyChar <> "" Then k.KeyChar = a.KeyChar(0)
                                                                            End Sub
                                                For Each name As String In {"KeyDownEdit", "KeyUpEdit"}
                                                    Dim key As KeyEventHandler = Sub(o As Object, k As System.Windows.Forms.KeyEventArgs)
                                                                                     Dim a As New KeyEditEventArgs(k)
                                                                                     RaiseTableEvent(t, name, a)
                                                                                     k.Handled = a.Handled : k.SuppressKeyPress = a.SuppressKeyPress
                                                                                 End Sub
                                                    If name = "KeyDownEdit" Then AddHandler editor.KeyDown, key Else AddHandler editor.KeyUp, key
                                                Next
                                            End Sub
        AddHandler g.CellValidating, Sub(s As Object, e As DataGridViewCellValidatingEventArgs)
                                         If Not g.IsCurrentCellInEditMode Then Return
                                         Dim args As New ValidateEditEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex), Convert.ToString(e.FormattedValue))
                                         RaiseTableEvent(t, "ValidateEdit", args)
                                         e.Cancel = e.Cancel OrElse args.Cancel
                                     End Sub
        Dim dt As DataTable = t.DataTable
        ' DataColChanged, after a change DataColChanging let through, has the value before it (the same e reaches both).
        Dim changing As New Dictionary(Of DataColumnChangeEventArgs, DataColEventArgs)
        AddHandler dt.BaseTable.ColumnChanging, Sub(s As Object, e As DataColumnChangeEventArgs)
                                                    If dt.DataCols(e.Column.ColumnName) Is Nothing Then Return
                                                    Dim args As New DataColEventArgs(dt, New DataRow(e.Row), dt.DataCols(e.Column.ColumnName), e.ProposedValue, e.Row(e.Column))
                                                    RaiseTableEvent(t, "DataColChanging", args)
                                                    e.ProposedValue = If(args.Canceled, args.OldValue, args.NewValue)
                                                    changing(e) = args
                                                End Sub
        AddHandler dt.BaseTable.ColumnChanged, Sub(s As Object, e As DataColumnChangeEventArgs)
                                                   Dim before As DataColEventArgs = Nothing
                                                   If changing.TryGetValue(e, before) AndAlso changing.Remove(e) AndAlso Not before.Canceled Then RaiseTableEvent(t, "DataColChanged", New DataColEventArgs(dt, New DataRow(e.Row), before.DataCol, e.ProposedValue, before.OldValue))
                                               End Sub
        AddHandler g.CellClick, Sub(s As Object, e As DataGridViewCellEventArgs) If e.RowIndex >= 0 Then RaiseTableEvent(t, "Click", New RowColEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex)))
        AddHandler g.CellMouseEnter, Sub(s As Object, e As DataGridViewCellEventArgs) If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then RaiseTableEvent(t, "MouseEnterCell", New RowColEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex)))
        AddHandler g.CellMouseLeave, Sub(s As Object, e As DataGridViewCellEventArgs) If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then RaiseTableEvent(t, "MouseLeaveCell", New RowColEventArgs(t, t.Rows(e.RowIndex), colAt(e.ColumnIndex)))
        For Each name As String In {"KeyDown", "KeyUp"}
            Dim key As KeyEventHandler = Sub(o As Object, k As System.Windows.Forms.KeyEventArgs)
                                             Dim a As New KeyEventArgs(k)
                                             RaiseTableEvent(t, name, a)
                                             k.Handled = a.Handled : k.SuppressKeyPress = a.SuppressKeyPress
                                         End Sub
            If name = "KeyDown" Then AddHandler g.KeyDown, key Else AddHandler g.KeyUp, key
        Next
        ' A width or height changed while the mouse is pressed on the grid is the user's: BeforeResizeColumn
        ' or BeforeResizeRow (Position: the column's or row's index) may put it back.
        Dim sizes As Dictionary(Of Object, Integer) = Nothing
        AddHandler g.MouseDown, Sub()
                                    sizes = grid.Columns.Cast(Of DataGridViewColumn)().ToDictionary(Function(c) CObj(c), Function(c) c.Width)
                                    For i As Integer = Math.Max(0, grid.FirstDisplayedScrollingRowIndex) To Math.Min(grid.Rows.Count, Math.Max(0, grid.FirstDisplayedScrollingRowIndex) + grid.DisplayedRowCount(True) + 1) - 1
                                        sizes(grid.Rows(i)) = grid.Rows(i).Height
                                    Next
                                End Sub
        AddHandler g.MouseUp, Sub() g.BeginInvoke(New Action(Sub() sizes = Nothing))
        Dim resize = Sub(item As Object, index As Integer, size As Integer, name As String, restore As Action(Of Integer))
                         Dim old As Integer
                         If sizes Is Nothing OrElse Not sizes.TryGetValue(item, old) OrElse old = size Then Return
                         Dim before As New RowColPositionEventArgs(t, index)
                         RaiseTableEvent(t, "BeforeResize" & name, before)
                         If before.Canceled Then restore(old) : Return
                         sizes(item) = size
                         RaiseTableEvent(t, "AfterResize" & name, New RowColPositionEventArgs(t, index))
                     End Sub
        AddHandler g.ColumnWidthChanged, Sub(s As Object, e As DataGridViewColumnEventArgs) resize(e.Column, e.Column.Index - g.Cols.Fixed, e.Column.Width, "Column", Sub(w) e.Column.Width = w)
        AddHandler g.RowHeightChanged, Sub(s As Object, e As DataGridViewRowEventArgs) resize(e.Row, e.Row.Index, e.Row.Height, "Row", Sub(h) e.Row.Height = h)
        ' A change of the selected block of cells: BeforeSelRangeChange may put the old block back.
        Dim selected As CellRange = Nothing, restoring As Boolean
        AddHandler g.SelectionChanged, Sub()
                                           If restoring Then Return
                                           Dim cells As List(Of DataGridViewCell) = grid.SelectedCells.Cast(Of DataGridViewCell)().ToList()
                                           Dim now As CellRange = If(cells.Count = 0, Nothing, New CellRange(t, cells.Min(Function(c) c.RowIndex), cells.Min(Function(c) c.ColumnIndex) - g.Cols.Fixed, cells.Max(Function(c) c.RowIndex), cells.Max(Function(c) c.ColumnIndex) - g.Cols.Fixed))
                                           Dim e As New CellRangeChangeEventArgs(t, selected, now)
                                           RaiseTableEvent(t, "BeforeSelRangeChange", e)
                                           If e.Canceled AndAlso selected IsNot Nothing Then
                                               restoring = True
                                               grid.ClearSelection()
                                               For r As Integer = selected.r1 To selected.r2
                                                   For c As Integer = selected.c1 To selected.c2
                                                       grid.Rows(r).Cells(c + g.Cols.Fixed).Selected = True
                                                   Next
                                               Next
                                               restoring = False
                                               Return
                                           End If
                                           selected = now
                                           RaiseTableEvent(t, "AfterSelRangeChange", New CellRangeChangeEventArgs(t, e.OldRange, now))
                                       End Sub
        AddHandler g.Scroll, Sub() RaiseTableEvent(t, "AfterScroll", New TableEventArgs(t))
        AddHandler g.RowPrePaint, Sub(s As Object, e As DataGridViewRowPrePaintEventArgs)
                                      Dim args As New DrawRowEventArgs(t, t.Rows(e.RowIndex), e.RowBounds.Height)
                                      RaiseTableEvent(t, "BeforeDrawRow", args)
                                      If args.NewHeight <> e.RowBounds.Height Then DirectCast(g, DataGridView).Rows(e.RowIndex).Height = args.NewHeight
                                  End Sub
    End Sub

    ''' <summary>
    ''' Builds the forms of the SysForm rows (Type 229; a control's row names its form) into Forms:
    ''' each control in its place (in a page of a TabControl when Parent names one), bound to its
    ''' BindingField, with its events and the form's joined to the handlers of the forms' part by the
    ''' event's name and the object's id (Click_29947540, AfterLoad_7014d13b).
    ''' </summary>
    Private Sub BuildForms(ByVal rows As System.Data.DataTable, ByVal code As Type, ByVal tables As System.Data.DataTable)
        For Each formRow As System.Data.DataRow In rows.Select("Type = 229")
            GlobalProperties.Forms.Add(BuildForm(formRow, rows, code, tables))
        Next
    End Sub

    ''' <summary>
    ''' The form's timer as FormProperty sets it (TimerEnabled, TimerInterval), kept in SysProject as
    ''' FormTimer.id = enabled|interval.
    ''' </summary>
    Friend Const FormTimerPrefix As String = "FormTimer."

    ''' <summary>
    ''' Builds the form of one Type 229 row of the SysForm rows (see BuildForms); its timer ticks
    ''' TimerTick while it is open in a window.
    ''' </summary>
    Private Function BuildForm(ByVal formRow As System.Data.DataRow, ByVal rows As System.Data.DataTable, ByVal code As Type, ByVal tables As System.Data.DataTable) As WinForm.Form
        Dim handlers As ILookup(Of String, MethodInfo) = code.GetMethods(BindingFlags.Public Or BindingFlags.Static).Concat(ProjectCode.ObjectHandlers()).Where(Function(m) m.Name.Contains("_")) _
            .ToLookup(Function(m) m.Name.Substring(m.Name.LastIndexOf("_"c) + 1), StringComparer.OrdinalIgnoreCase)
        Dim name As String = formRow("Name").ToString()
        Dim f As New WinForm.Form(name, formRow("Text").ToString(), CInt(formRow("Width")), CInt(formRow("Height")))
        Dim controls As New List(Of WinForm.Control)
        Dim controlRows As List(Of System.Data.DataRow) = rows.Rows.Cast(Of System.Data.DataRow)().Where(Function(x) CInt(x("Type")) <> 229 AndAlso x("Form").ToString() = name).ToList()
        For Each r As System.Data.DataRow In controlRows
            Dim c As WinForm.Control = NewControl(r, name, tables)
            c.TabIndex = controls.Count
            c.BaseControl.Bounds = New Rectangle(CInt(r("X")), CInt(r("Y")), CInt(r("Width")), CInt(r("Height")))
            Dim parent() As String = r("Parent").ToString().Split("."c)
            If parent.Length = 2 Then DirectCast(controls.First(Function(p) p.Name = parent(0)), WinForm.TabControl).BaseControl.TabPages(CInt(parent(1))).Controls.Add(c.BaseControl)
            Dim field() As String = r("BindingField").ToString().Split("."c)
            If field.Length = 2 Then BindField(f, c, field(0), field(1), handlers(r("Id").ToString()))
            ' A TreeView's Text names a table, the columns of its levels and (a part with "=") the filter of
            ' its rows: the tree shows them at each load.
            Dim tree() As String = If(TypeOf c Is WinForm.TreeView, r("Text").ToString().Split("|"c), {})
            Dim levels As String = String.Join("|", tree.Skip(1).Where(Function(p) Not p.Contains("=")))
            If tree.Length > 1 Then AddHandler f.AfterLoad, Sub() DirectCast(c, WinForm.TreeView).BuildTree(tree(0), levels, tree.Skip(1).FirstOrDefault(Function(p) p.Contains("=")))
            For Each m As MethodInfo In handlers(r("Id").ToString())
                BindControlEvent(f, c, m)
            Next
            controls.Add(c)
        Next
        f.Build(controls)
        For i As Integer = 0 To controls.Count - 1
            ApplySetting(controls(i), controlRows(i)("Setting"))
        Next
        For Each m As MethodInfo In handlers(formRow("Id").ToString())
            Dim method As MethodInfo = m
            ' The form's 全局事件 (FormProperty) run for each of its controls that has the event.
            Dim ev As String = m.Name.Substring(0, m.Name.LastIndexOf("_"c))
            If System.ComponentModel.TypeDescriptor.GetProperties(GetType(FormProperty))(ev)?.Category = "全局事件" Then controls.Where(Function(c) c.BaseControl.GetType().GetEvent(ev) IsNot Nothing).ToList().ForEach(Sub(c) BindControlEvent(f, c, method))
            Select Case ev
                Case "AfterLoad" : AddHandler f.AfterLoad, Sub(e) RunUserCode(method, e)
                Case "BeforeClose" : AddHandler f.BeforeClose, Sub(e) RunUserCode(method, e)
                Case "AfterClose" : AddHandler f.AfterClose, Sub(e) RunUserCode(method, e)
                Case "Click" : AddHandler f.Pane.Click, Sub() RunUserCode(method, New ControlEventArgs(f.Pane, f))
                Case "TimerTick" : AddHandler f.TimerTick, Sub(e) RunUserCode(method, e)
                Case "DropDownOpening" : AddHandler f.DropDownOpening, Sub(e) RunUserCode(method, e)
                Case "DropDownOpened" : AddHandler f.DropDownOpened, Sub(e) RunUserCode(method, e)
                Case "DropDownClosed" : AddHandler f.DropDownClosed, Sub(e) RunUserCode(method, e)
            End Select
        Next
        Dim timer() As String = GetConfigValue(FormTimerPrefix & formRow("Id").ToString(), "False|1000").Split("|"c)
        f.SetTimer(CBool(timer(0)), CInt(timer(1)))
        Return f
    End Function

    ''' <summary>
    ''' The project's SysForm rows as the file holds them, for the form designer.
    ''' </summary>
    Friend Function FormRows() As System.Data.DataTable
        Dim rows As New System.Data.DataTable(ComponentTableName)
        Using connection As New OdbcConnection(ConnectionString(ProjectFile))
            DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & ComponentTableName & "]", connection), rows)
        End Using
        Return rows
    End Function

    ''' <summary>
    ''' The form designer's 保存: the rows of the form (its own row, then its controls') take the
    ''' place of its rows in the file, and the form is built again from the file's rows into Forms
    ''' (an open one is closed first).
    ''' </summary>
    Friend Sub SaveForm(ByVal formRow As System.Data.DataRow, ByVal controls As IEnumerable(Of System.Data.DataRow))
        Dim name As String = formRow("Name").ToString()
        Dim columns() As String = {"Id", "Form", "Name", "Type", "Text", "X", "Y", "Width", "Height", "BindingField", "DropForm", "Parent", "Setting"}
        Dim sys As New DataSet("Sys")
        Using connection As New OdbcConnection(ConnectionString(ProjectFile))
            connection.Open()
            Dim delete As New OdbcCommand("DELETE FROM [" & ComponentTableName & "] WHERE Form = ?", connection)
            delete.Parameters.AddWithValue("@Form", name)
            delete.ExecuteNonQuery()
            For Each r As System.Data.DataRow In {formRow}.Concat(controls)
                Dim insert As New OdbcCommand("INSERT INTO [" & ComponentTableName & "] (" & String.Join(", ", columns) & ") VALUES (" & String.Join(", ", columns.Select(Function(c) "?")) & ")", connection)
                For Each c As String In columns
                    insert.Parameters.AddWithValue("@" & c, r(c))
                Next
                insert.ExecuteNonQuery()
            Next
            DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & ComponentTableName & "]", connection), sys.Tables.Add(ComponentTableName))
        End Using
        Dim rows As System.Data.DataTable = sys.Tables(ComponentTableName)
        GlobalProperties.Forms.Add(DesignedForm(rows.Rows.Cast(Of System.Data.DataRow)().First(Function(r) CInt(r("Type")) = ControlTypeEnum.Form AndAlso r("Name").ToString() = name), rows))
    End Sub

    ''' <summary>
    ''' The form of formRow built from the designer's rows, with the forms' part and the tables' parts
    ''' the file names; the open form of that name is closed and its tables let go first.
    ''' </summary>
    Friend Function DesignedForm(ByVal formRow As System.Data.DataRow, ByVal rows As System.Data.DataTable) As WinForm.Form
        Dim name As String = formRow("Name").ToString()
        Dim sys As New DataSet("Sys")
        Using connection As New OdbcConnection(ConnectionString(ProjectFile))
            For Each t As String In {ProjectConfigTableName, DataConfigTableName}
                DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & t & "]", connection), sys.Tables.Add(t))
            Next
        End Using
        Dim old As WinForm.Form = GlobalProperties.Forms.FirstOrDefault(Function(f) f.Name = name)
        If old IsNot Nothing Then old.Close()
        For Each t As Table In GlobalProperties.Tables.Where(Function(x) x._name.StartsWith(name & "_")).ToList()
            GlobalProperties.Tables.Remove(t._name)
        Next
        Dim part As String = sys.Tables(ProjectConfigTableName).Select("Name = 'FormsAssembly'").Select(Function(r) r("Config").ToString()).First()
        Return BuildForm(formRow, rows, LoadPart(part), sys.Tables(DataConfigTableName))
    End Function

    ''' <summary>
    ''' The values of a control's sheet kept in its SysForm row's Setting: lines name=value, as a
    ''' column's settings are kept (Syscmd.Column.WriteSettings).
    ''' </summary>
    Friend Function SheetSetting(ByVal setting As Object) As Dictionary(Of String, String)
        Return Convert.ToString(setting).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split({"="c}, 2)).ToDictionary(Function(x) x(0), Function(x) x(1))
    End Function

    ''' <summary>
    ''' The values kept from a control's sheet, each set on its wrapper or, where the wrapper has no
    ''' such setting, on its WinForms control (Value after the others, so its range is set first);
    ''' TopMost and BackMost put it in front of or behind the others in its container.
    ''' </summary>
    Private Sub ApplySetting(ByVal c As WinForm.Control, ByVal setting As Object)
        For Each kept As KeyValuePair(Of String, String) In SheetSetting(setting).OrderBy(Function(x) x.Key = "Value")
            For Each target As Object In {c, c.BaseControl}
                Dim p As PropertyInfo = target.GetType().GetProperties().FirstOrDefault(Function(x) x.Name = kept.Key AndAlso x.CanWrite)
                If p Is Nothing Then Continue For
                Dim converter As System.ComponentModel.TypeConverter = System.ComponentModel.TypeDescriptor.GetConverter(p.PropertyType)
                Try
                    p.SetValue(target, If(converter.CanConvertFrom(GetType(String)), converter.ConvertFromInvariantString(kept.Value), kept.Value))
                Catch ex As TargetInvocationException
                    ' A value the control refuses (a bar's value past its maximum) is left out; the form still opens.
                End Try
                Exit For
            Next
        Next
    End Sub

    ''' <summary>
    ''' The control of a SysForm row. Text is the caption (the list of a ComboBox, the pages of a
    ''' TabControl, a TreeView's designed nodes as NodesSettingString XML); a Table is the table
    ''' formname_name over the data table BindingField names, with the events of its part (its
    ''' SysTable row).
    ''' </summary>
    Private Function NewControl(ByVal r As System.Data.DataRow, ByVal form As String, ByVal tables As System.Data.DataTable) As WinForm.Control
        Dim name As String = r("Name").ToString(), text As String = r("Text").ToString()
        ' A grid or a record grid whose sheet names no table (none yet, or a name typed that is none) shows as a label.
        Dim kind As ControlTypeEnum = If({ControlTypeEnum.Table, ControlTypeEnum.RecordGrid}.Contains(CType(CInt(r("Type")), ControlTypeEnum)) AndAlso Not DataTableNames().Any(Function(t) t = r("BindingField").ToString()), ControlTypeEnum.Label, CType(CInt(r("Type")), ControlTypeEnum))
        Select Case kind
            Case ControlTypeEnum.TextBox : Return New WinForm.TextBox(name)
            Case ControlTypeEnum.ComboBox : Return New WinForm.ComboBox(name) With {.ComboList = text}
            Case ControlTypeEnum.NumericComboBox : Return New WinForm.NumericComboBox(name)
            Case ControlTypeEnum.DateTimePicker : Return New WinForm.DateTimePicker(name)
            Case ControlTypeEnum.DropDownBox : Return New WinForm.DropDownBox(name) With {.DropFormName = r("DropForm").ToString()}
            Case ControlTypeEnum.PictureBox : Return New WinForm.PictureBox(name)
            Case ControlTypeEnum.TabControl : Return New WinForm.TabControl(name) With {.Pages = text}
            Case ControlTypeEnum.TreeView : Return New WinForm.TreeView(name) With {.NodesSettingString = If(text.StartsWith("<"), text, Nothing)}
            Case ControlTypeEnum.WebBrowser : Return New WinForm.WebBrowser(name)
            Case ControlTypeEnum.NavBar : Return New WinForm.NavBar(name) With {.Panels = text}
            Case ControlTypeEnum.RecordGrid : Return New WinForm.RecordGrid(name) With {.Columns = text, .TableName = r("BindingField").ToString()}
            Case ControlTypeEnum.Table
                Dim t As New Table(form & "_" & name, r("BindingField").ToString())
                GlobalProperties.Tables.Add(t)
                Dim part As String = tables.Select("Name = '" & t._name & "'").Select(Function(p) p("Assembly").ToString()).FirstOrDefault()
                If part <> "" Then BindTable(t, LoadPart(part))
                Return New WinForm.Table(name, t)
        End Select
        Dim c As WinForm.Control
        Select Case kind
            Case ControlTypeEnum.Button : c = New WinForm.Button(name)
            Case ControlTypeEnum.CheckBox : c = New WinForm.CheckBox(name)
            Case ControlTypeEnum.RadioButton : c = New WinForm.RadioButton(name)
            Case ControlTypeEnum.GroupBox : c = New WinForm.GroupBox(name)
            Case ControlTypeEnum.Panel : c = New WinForm.Panel(name)
            Case ControlTypeEnum.SplitContainer : c = New WinForm.SplitContainer(name)
            Case ControlTypeEnum.TopicBar : c = New WinForm.TopicBar(name)
            Case ControlTypeEnum.ProgressBar : c = New WinForm.ProgressBar(name)
            Case ControlTypeEnum.TrackBar : c = New WinForm.TrackBar(name)
            Case ControlTypeEnum.Chart : c = New WinForm.Chart(name)
            Case ControlTypeEnum.PictureViewer : c = New WinForm.PictureViewer(name)
            Case ControlTypeEnum.FileManager : c = New WinForm.FileManager(name)
            Case ControlTypeEnum.Painter : c = New WinForm.Painter(name)
            Case ControlTypeEnum.Line : c = New WinForm.Line(name)
            Case ControlTypeEnum.BarCode : c = New WinForm.BarCode(name)
            Case ControlTypeEnum.TimeSpanBox : c = New WinForm.TimeSpanBox(name)
            Case Else : c = New WinForm.Label(name)
        End Select
        c.BaseControl.Text = text
        Return c
    End Function

    ''' <summary>
    ''' Joins one event of the control to its handler (the method's name is the event's and the
    ''' id's) with the event-args the handler takes; what the handler sets is taken back: the Cancel
    ''' of Validating (the focus stays) and KeyPress (the key is dropped), KeyPress's KeyChar (the key
    ''' typed instead), KeyDown's and KeyUp's Handled and SuppressKeyPress, the Cancel of a tree's
    ''' BeforeSelectNode and BeforeExpandNode and of its Before/AfterEditNode (the label stays).
    ''' </summary>
    Private Sub BindControlEvent(ByVal f As WinForm.Form, ByVal c As WinForm.Control, ByVal m As MethodInfo)
        Dim b As System.Windows.Forms.Control = c.BaseControl
        Dim run As EventHandler = Sub() RunUserCode(m, New ControlEventArgs(b, f))
        Dim mouse As MouseEventHandler = Sub(s As Object, e As System.Windows.Forms.MouseEventArgs) RunUserCode(m, New ControlMouseEventArgs(e, c, f))
        Select Case m.Name.Substring(0, m.Name.LastIndexOf("_"c))
            Case "Click" : AddHandler b.Click, run
            Case "DoubleClick" : AddHandler b.DoubleClick, run
            Case "TextChanged" : AddHandler b.TextChanged, run
            Case "Enter" : AddHandler b.Enter, run
            Case "MouseEnter" : AddHandler b.MouseEnter, run
            Case "Leave" : AddHandler b.Leave, run
            Case "MouseLeave" : AddHandler b.MouseLeave, run
            Case "MouseHover" : AddHandler b.MouseHover, run
            Case "MouseMove" : AddHandler b.MouseMove, mouse
            Case "CheckedChanged", "ValueChanged" : b.GetType().GetEvent(m.Name.Substring(0, m.Name.LastIndexOf("_"c))).AddEventHandler(b, run)
            Case "Validating"
                AddHandler b.Validating, Sub(s As Object, e As System.ComponentModel.CancelEventArgs)
                                             Dim args As New ControlEventArgs(b, f)
                                             RunUserCode(m, args)
                                             e.Cancel = args.Cancel
                                         End Sub
            Case "KeyPress"
                AddHandler b.KeyPress, Sub(s As Object, e As KeyPressEventArgs)
                                           Dim args As New ControlKeyPressEventArgs(b, f)
                                           RunUserCode(m, args)
                                           If args.KeyChar <> "" Then e.KeyChar = args.KeyChar(0)
                                           e.Handled = args.Cancel
                                       End Sub
            Case "KeyDown", "KeyUp"
                Dim key As KeyEventHandler = Sub(s As Object, e As System.Windows.Forms.KeyEventArgs)
                                                 Dim args As New ControlKeyEventArgs(e)
                                                 RunUserCode(m, args)
                                                 e.Handled = args.Handled
                                                 e.SuppressKeyPress = args.SuppressKeyPress
                                             End Sub
                If m.Name.StartsWith("KeyDown") Then AddHandler b.KeyDown, key Else AddHandler b.KeyUp, key
            Case "NodeMouseDoubleClick", "NodeMouseHover", "AfterSelectNode", "AfterExpandNode", "AfterCheckNode", "BeforeSelectNode", "BeforeExpandNode", "BeforeEditNode", "AfterEditNode"
                Dim tree As System.Windows.Forms.TreeView = DirectCast(b, System.Windows.Forms.TreeView)
                Dim node = Sub(n As System.Windows.Forms.TreeNode) RunUserCode(m, New TreeViewEventArgs(New WinForm.TreeNode(n), b, f))
                Dim before As TreeViewCancelEventHandler = Sub(s As Object, e As TreeViewCancelEventArgs)
                                                               Dim args As New TreeViewEventArgs(New WinForm.TreeNode(e.Node), b, f)
                                                               RunUserCode(m, args)
                                                               e.Cancel = args.Cancel
                                                           End Sub
                Dim edit As NodeLabelEditEventHandler = Sub(s As Object, e As NodeLabelEditEventArgs)
                                                            Dim args As New TreeNodeEditEventArgs(New WinForm.TreeNode(e.Node), e.Label, b, f)
                                                            RunUserCode(m, args)
                                                            e.CancelEdit = args.Cancel
                                                        End Sub
                Select Case m.Name.Substring(0, m.Name.LastIndexOf("_"c))
                    Case "NodeMouseDoubleClick" : AddHandler tree.NodeMouseDoubleClick, Sub(s As Object, e As TreeNodeMouseClickEventArgs) node(e.Node)
                    Case "NodeMouseHover" : AddHandler tree.NodeMouseHover, Sub(s As Object, e As TreeNodeMouseHoverEventArgs) node(e.Node)
                    Case "AfterSelectNode" : AddHandler tree.AfterSelect, Sub(s As Object, e As System.Windows.Forms.TreeViewEventArgs) node(e.Node)
                    Case "AfterExpandNode" : AddHandler tree.AfterExpand, Sub(s As Object, e As System.Windows.Forms.TreeViewEventArgs) node(e.Node)
                    Case "AfterCheckNode" : AddHandler tree.AfterCheck, Sub(s As Object, e As System.Windows.Forms.TreeViewEventArgs) node(e.Node)
                    Case "BeforeSelectNode" : AddHandler tree.BeforeSelect, before
                    Case "BeforeExpandNode" : AddHandler tree.BeforeExpand, before
                    Case "BeforeEditNode" : AddHandler tree.BeforeLabelEdit, edit
                    Case "AfterEditNode" : AddHandler tree.AfterLabelEdit, edit
                End Select
            Case "SelectedIndexChanged" : AddHandler DirectCast(c, WinForm.ComboBox).BaseControl.ListBox.SelectedIndexChanged, run
            Case "MouseDown" : AddHandler b.MouseDown, mouse
            Case "MouseUp" : AddHandler b.MouseUp, mouse
            Case "NodeMouseClick"
                AddHandler DirectCast(b, System.Windows.Forms.TreeView).NodeMouseClick,
                    Sub(s As Object, e As TreeNodeMouseClickEventArgs) RunUserCode(m, New TreeViewEventArgs(New WinForm.TreeNode(e.Node), b, f))
            Case "BeforeGetImage" : AddHandler DirectCast(c, WinForm.PictureBox).BeforeGetImage, Sub(e) RunUserCode(m, e)
            Case "TabPageChanging"
                AddHandler DirectCast(b, C1.Win.C1Command.C1DockingTab).SelectedIndexChanging, Sub(s As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs)
                                                                                                   Dim args As New TabPageChangingEventArgs(b, f)
                                                                                                   RunUserCode(m, args)
                                                                                                   e.Cancel = args.Cancel
                                                                                               End Sub
        End Select
    End Sub

    ''' <summary>
    ''' A control bound to table.column shows that column of the table's current row (when the
    ''' row changes, a value of the table changes, or the form loads) and writes a value the user
    ''' changes back to the row; a value the column cannot take shows the row's value again. The
    ''' control's DataFormat handlers may change the value shown, its DataParse handlers the value written.
    ''' </summary>
    Private Sub BindField(ByVal f As WinForm.Form, ByVal c As WinForm.Control, ByVal table As String, ByVal column As String, ByVal methods As IEnumerable(Of MethodInfo))
        Dim t As Table = GlobalProperties.Tables(table)
        ' The value shown: a box's or a bar's Value, a check box's or radio button's Checked, a barcode's
        ' Code, else Text.
        Dim box As System.Windows.Forms.Control = c.BaseControl
        Dim member As String = If(TypeOf box Is ButtonBase, "Checked", If(TypeOf box Is BarcodeEngine, "Code", If(box.GetType().GetProperties().Any(Function(x) x.Name = "Value"), "Value", "Text")))
        c.BindingField = table & "." & column
        Dim showing As Boolean
        Dim handled = Function(name As String, value As Object, type As Type) As Object
                          Dim e As New ConvertEventArgs(value, type)
                          For Each m As MethodInfo In methods.Where(Function(x) x.Name.StartsWith(name & "_"))
                              RunUserCode(m, New BindingEventArgs(e, box, f))
                          Next
                          Return e.Value
                      End Function
        ' The current data row; Nothing while there is none (or the grid is between rows) and when the
        ' table has no such column (renamed or deleted): the control then shows nothing.
        Dim current = Function() As System.Data.DataRow
                          Dim drv As DataRowView = If(t.Position < 0, Nothing, t.Grid.RowView(t.Position + t.Grid.Rows.Fixed))
                          Dim row As System.Data.DataRow = If(drv Is Nothing, Nothing, drv.Row)
                          Return If(row Is Nothing OrElse row.RowState = System.Data.DataRowState.Deleted OrElse Not row.Table.Columns.Contains(column), Nothing, row)
                      End Function
        Dim show = Sub()
                       showing = True
                       Dim row As System.Data.DataRow = current()
                       CallByName(box, member, CallType.Let, handled("DataFormat", If(row Is Nothing, Nothing, WinForm.Control.NullToNothing(row(column))), box.GetType().GetProperties().First(Function(x) x.Name = member).PropertyType))
                       showing = False
                   End Sub
        box.GetType().GetEvent(member & "Changed")?.AddEventHandler(box, New EventHandler(Sub()
                                         Dim row As System.Data.DataRow = current()
                                         If showing OrElse row Is Nothing Then Return
                                         Dim value As Object = CallByName(box, member, CallType.Get)
                                         value = handled("DataParse", value, t.DataTable.BaseTable.Columns(column).DataType)
                                         If value Is Nothing OrElse "".Equals(value) Then value = DBNull.Value
                                         If Convert.ToString(row(column)) = Convert.ToString(value) Then Return
                                         Try
                                             row(column) = value
                                         Catch ex As ArgumentException
                                             show()
                                         End Try
                                     End Sub))
        AddHandler t.Grid.CurrentCellChanged, Sub() show()
        AddHandler t.DataTable.BaseTable.DefaultView.ListChanged, Sub() show()
        AddHandler f.AfterLoad, Sub() show()
    End Sub

    ''' <summary>
    ''' The start of the project settings' keys of the ribbon items' icons (file names): then the
    ''' property (LargeImage, SmallImage, Image) and the item's id.
    ''' </summary>
    Friend Const RibbonImagePrefix As String = "RibbonImage."

    ''' <summary>
    ''' The start of the project settings' keys of the ribbon items' 可用/可见 set in 功能区设计: then the
    ''' property (Enabled, Visible) and the item's id; an item with none kept is enabled and shown.
    ''' </summary>
    Friend Const RibbonStatePrefix As String = "RibbonState."

    ''' <summary>
    ''' Puts the kept 可用/可见 of the id on a tab, group, item or context command.
    ''' </summary>
    Private Sub SetRibbonState(ByVal item As Object, ByVal id As String)
        item.Enabled = CBool(GetConfigValue(RibbonStatePrefix & "Enabled_" & id, "True"))
        item.Visible = CBool(GetConfigValue(RibbonStatePrefix & "Visible_" & id, "True"))
    End Sub

    ''' <summary>
    ''' The ribbon rows the ribbon was built from (SysRibbon) and the ribbon's part.
    ''' </summary>
    Friend RibbonRows As System.Data.DataTable
    Friend RibbonCode As Type

    ''' <summary>
    ''' Builds the ribbon rows (Type a RibbonItemTypeEnum: tabs, their groups, the groups' items of
    ''' their kind, in the order of Sort) into the main window's ribbon, and the context menus
    ''' (ContextMenus: a ContextMenu row, its commands and command menus); a click runs Click_ and
    ''' the item's id, the mouse entering a group MouseEnter_ and its id, a tab's selection SelectTab_
    ''' and its id (and DeselectTab_ of the tab left).
    ''' </summary>
    Private Sub BuildRibbon(ByVal form As frmMain, ByVal rows As System.Data.DataTable, ByVal code As Type)
        RibbonRows = rows
        RibbonCode = code
        Dim children = Function(parent As String) rows.Select("[Parent] = '" & parent & "'", "Sort")
        Dim first As C1.Win.C1Ribbon.RibbonTab = Nothing
        For Each tabRow As System.Data.DataRow In children("").Where(Function(r) CInt(r("Type")) = RibbonItemTypeEnum.Tab)
            Dim tab As New C1.Win.C1Ribbon.RibbonTab With {.Name = tabRow("Name").ToString(), .Text = tabRow("Text").ToString(), .UserData = tabRow("Id").ToString()}
            SetRibbonState(tab, tabRow("Id").ToString())
            For Each groupRow As System.Data.DataRow In children(tabRow("Id").ToString())
                Dim group As New C1.Win.C1Ribbon.RibbonGroup With {.Name = groupRow("Name").ToString(), .Text = groupRow("Text").ToString()}
                SetRibbonState(group, groupRow("Id").ToString())
                Dim mouseEnter As MethodInfo = ItemHandler(code, "MouseEnter_" & groupRow("Id").ToString())
                Dim groupWrapper As New RibbonMenu.Group(group)
                If mouseEnter IsNot Nothing Then AddHandler group.MouseEnter, Sub() RunUserCode(mouseEnter, New RibbonGroupEventArgs(groupWrapper))
                For Each itemRow As System.Data.DataRow In children(groupRow("Id").ToString())
                    group.Items.Add(NewRibbonItem(form, itemRow, children, code))
                Next
                tab.Groups.Add(group)
            Next
            form.RibbonMenuStrip1.Tabs.Add(tab)
            If first Is Nothing AndAlso tab.Visible Then first = tab
        Next
        RemoveHandler form.RibbonMenuStrip1.SelectedTabChanged, AddressOf RibbonTabChanged
        AddHandler form.RibbonMenuStrip1.SelectedTabChanged, AddressOf RibbonTabChanged
        If first IsNot Nothing Then form.RibbonMenuStrip1.SelectedTab = first
        C1ContextMenus.Clear()
        For Each menuRow As System.Data.DataRow In children("").Where(Function(r) CInt(r("Type")) = RibbonItemTypeEnum.ContextMenu)
            Dim menu As New C1ContextMenu With {.Name = menuRow("Name").ToString(), .Text = menuRow("Text").ToString()}
            AddContextLinks(menu.CommandLinks, menuRow, children, code)
            Dim popup As MethodInfo = ItemHandler(code, "Popup_" & menuRow("Id").ToString()), wrapper As New RibbonMenu.ContextMenu(menu)
            If popup IsNot Nothing Then AddHandler menu.Popup, Sub() RunUserCode(popup, New ContextMenuEventArgs(wrapper))
            C1ContextMenus(menu.Name) = menu
        Next
    End Sub

    Private SelectedRibbonTab As C1.Win.C1Ribbon.RibbonTab

    ''' <summary>
    ''' The tab left runs its DeselectTab_ and its id, the tab selected its SelectTab_, with their own args.
    ''' </summary>
    Private Sub RibbonTabChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim selected As C1.Win.C1Ribbon.RibbonTab = DirectCast(sender, C1.Win.C1Ribbon.C1Ribbon).SelectedTab
        For Each t In {("DeselectTab_", SelectedRibbonTab), ("SelectTab_", selected)}
            Dim handler As MethodInfo = If(t.Item2 Is Nothing, Nothing, ItemHandler(RibbonCode, t.Item1 & CStr(t.Item2.UserData)))
            If handler IsNot Nothing Then RunUserCode(handler, New RibbonTabEventArgs(New RibbonMenu.Tab With {.RibbonTab = t.Item2}))
        Next
        SelectedRibbonTab = selected
    End Sub

    ''' <summary>
    ''' Builds the project's tabs again from the rows (the designer's); the built-in tabs stay.
    ''' </summary>
    Friend Sub RebuildRibbon(ByVal form As frmMain, ByVal rows As System.Data.DataTable)
        RemoveProjectTabs(form)
        BuildRibbon(form, rows, RibbonCode)
    End Sub

    ''' <summary>
    ''' Writes the designed rows into SysRibbon in place of the old ones and builds the ribbon from them.
    ''' </summary>
    Friend Sub SaveRibbon(ByVal form As frmMain, ByVal rows As System.Data.DataTable)
        Using connection As New OdbcConnection(ConnectionString(ProjectFile))
            connection.Open()
            Using transaction As OdbcTransaction = connection.BeginTransaction()
                Using delete As New OdbcCommand("DELETE FROM [" & RibbonTableName & "]", connection, transaction)
                    delete.ExecuteNonQuery()
                End Using
                For Each r As System.Data.DataRow In rows.Select()
                    Using insert As New OdbcCommand("INSERT INTO [" & RibbonTableName & "] (Id, Parent, Type, Name, Text, Sort) VALUES (?, ?, ?, ?, ?, ?)", connection, transaction)
                        For Each column As String In {"Id", "Parent", "Type", "Name", "Text", "Sort"}
                            insert.Parameters.AddWithValue(column, r(column))
                        Next
                        insert.ExecuteNonQuery()
                    End Using
                Next
                transaction.Commit()
            End Using
        End Using
        Dim saved As System.Data.DataTable = RibbonRows
        saved.Clear()
        For Each r As System.Data.DataRow In rows.Select()
            saved.ImportRow(r)
        Next
        saved.AcceptChanges()
        RebuildRibbon(form, saved)
    End Sub

    ''' <summary>
    ''' The ribbon item of a row, of its kind: a combo box lists its rows' texts, a menu or split
    ''' button drops its rows down, the built-in lists (menus) hold the paper sizes (a click sets the
    ''' current table's), the project's forms (a click shows one), table pages (a click selects one),
    ''' kept group and cross tables and subtotal modes (a click opens or applies one) or Excel
    ''' reports (a click builds one); a click runs Click_ and the item's id, or with none in the
    ''' part the command's action (CommandHandler). A box shows the row's text as its caption (Label);
    ''' the kept icons are shown and the kept 可用/可见 in force; the change of a box, check box or toggle button runs its
    ''' SelectedIndexChanged_, TextChanged_, CheckedChanged_, PressedChanged_ or ValueChanged_ and the
    ''' id with its own args, a (font) combo box's list dropping down or closing DropDown_ or DropDownClosed_,
    ''' a menu or split button's DropDown_. The part's handler, else the designer's event code, runs.
    ''' </summary>
    Private Function NewRibbonItem(ByVal form As frmMain, ByVal row As System.Data.DataRow, ByVal children As Func(Of String, System.Data.DataRow()), ByVal code As Type) As C1.Win.C1Ribbon.RibbonItem
        Dim id As String = row("Id").ToString()
        Dim item As C1.Win.C1Ribbon.RibbonItem
        Dim list As New Dictionary(Of String, Action)
        Select Case CType(CInt(row("Type")), RibbonItemTypeEnum)
            Case RibbonItemTypeEnum.CheckBox : item = New C1.Win.C1Ribbon.RibbonCheckBox
            Case RibbonItemTypeEnum.ColorPicker : item = New C1.Win.C1Ribbon.RibbonColorPicker
            Case RibbonItemTypeEnum.ComboBox : item = New C1.Win.C1Ribbon.RibbonComboBox
            Case RibbonItemTypeEnum.TextBox : item = New C1.Win.C1Ribbon.RibbonTextBox
            Case RibbonItemTypeEnum.FontComboBox : item = New C1.Win.C1Ribbon.RibbonFontComboBox
            Case RibbonItemTypeEnum.Label : item = New C1.Win.C1Ribbon.RibbonLabel
            Case RibbonItemTypeEnum.MenuButton : item = New C1.Win.C1Ribbon.RibbonMenu
            Case RibbonItemTypeEnum.Separator : item = New C1.Win.C1Ribbon.RibbonSeparator
            Case RibbonItemTypeEnum.SplitButton : item = New C1.Win.C1Ribbon.RibbonSplitButton
            Case RibbonItemTypeEnum.ToggleButton : item = New C1.Win.C1Ribbon.RibbonToggleButton
            Case RibbonItemTypeEnum.DatePicker : item = New C1.Win.C1Ribbon.RibbonDatePicker
            Case RibbonItemTypeEnum.NumericBox : item = New C1.Win.C1Ribbon.RibbonNumericBox
            Case RibbonItemTypeEnum.ProgressBar : item = New C1.Win.C1Ribbon.RibbonProgressBar
            Case RibbonItemTypeEnum.PaperList, RibbonItemTypeEnum.WindowList, RibbonItemTypeEnum.TableViewList, RibbonItemTypeEnum.GroupTableList,
                 RibbonItemTypeEnum.CrossTableList, RibbonItemTypeEnum.SubtotalModeList, RibbonItemTypeEnum.ExcelReportList, RibbonItemTypeEnum.CodeReportList
                item = New C1.Win.C1Ribbon.RibbonMenu
                Select Case CType(CInt(row("Type")), RibbonItemTypeEnum)
                    Case RibbonItemTypeEnum.PaperList
                        For Each paper In PrintRenderer.Papers.Where(Function(p) p.Kind <> 0)
                            Dim kind As Integer = paper.Kind
                            list(paper.Name) = Sub() If GlobalProperties.CurrentTable IsNot Nothing Then GlobalProperties.CurrentTable.PrintInfo.PaperRawKind = kind
                        Next
                    Case RibbonItemTypeEnum.WindowList
                        For Each f As WinForm.Form In GlobalProperties.Forms
                            Dim shown As WinForm.Form = f
                            list(f.Name) = Sub() shown.Show()
                        Next
                    Case RibbonItemTypeEnum.TableViewList
                        For Each page As C1.Win.C1Command.C1DockingTabPage In form.MainPages.TabPages
                            Dim selected As C1.Win.C1Command.C1DockingTabPage = page
                            list(page.Text) = Sub() form.MainPages.SelectedTab = selected
                        Next
                    Case RibbonItemTypeEnum.GroupTableList, RibbonItemTypeEnum.CrossTableList, RibbonItemTypeEnum.SubtotalModeList
                        Dim kind As ExtendTablePropertyTypeEnum = If(CInt(row("Type")) = RibbonItemTypeEnum.GroupTableList, ExtendTablePropertyTypeEnum.GroupTable,
                            If(CInt(row("Type")) = RibbonItemTypeEnum.CrossTableList, ExtendTablePropertyTypeEnum.CrossTable, ExtendTablePropertyTypeEnum.SubtotalMode))
                        For Each t As Table In GlobalProperties.Tables
                            For Each name As String In TableViewSettings.Names(t, kind)
                                Dim table As Table = t, kept As String = name
                                list(If(list.ContainsKey(name), t._name & "." & name, name)) = Sub() OpenKept(form, table, kind, kept)
                            Next
                        Next
                    Case RibbonItemTypeEnum.ExcelReportList
                        For Each report As XLS.Report In XLS.Reports
                            Dim kept As XLS.Report = report
                            list(report.Name) = Sub() BuildReport(kept)
                        Next
                End Select
            Case Else : item = New C1.Win.C1Ribbon.RibbonButton
        End Select
        item.Name = row("Name").ToString()
        If {RibbonItemTypeEnum.TextBox, RibbonItemTypeEnum.ComboBox, RibbonItemTypeEnum.FontComboBox, RibbonItemTypeEnum.NumericBox, RibbonItemTypeEnum.DatePicker}.Contains(CType(CInt(row("Type")), RibbonItemTypeEnum)) Then CObj(item).Label = row("Text").ToString() Else item.Text = row("Text").ToString()
        item.UserData = id
        SetRibbonState(item, id)
        Dim large As String = GetConfigValue(RibbonImagePrefix & "LargeImage_" & id, ""), small As String = GetConfigValue(RibbonImagePrefix & "SmallImage_" & id, "")
        If IO.File.Exists(large) Then item.LargeImage = System.Drawing.Image.FromFile(large)
        If IO.File.Exists(small) Then item.SmallImage = System.Drawing.Image.FromFile(small)
        Dim items As C1.Win.C1Ribbon.RibbonItemCollection = If(TryCast(item, C1.Win.C1Ribbon.RibbonComboBox)?.Items, If(TryCast(item, C1.Win.C1Ribbon.RibbonMenu)?.Items, TryCast(item, C1.Win.C1Ribbon.RibbonSplitButton)?.Items))
        If items IsNot Nothing Then
            For Each entry As KeyValuePair(Of String, Action) In list
                Dim listItem As New C1.Win.C1Ribbon.RibbonButton With {.Name = entry.Key, .Text = entry.Key}
                Dim run As Action = entry.Value
                If run IsNot Nothing Then AddHandler listItem.Click, Sub() run()
                items.Add(listItem)
            Next
            For Each childRow As System.Data.DataRow In children(id)
                items.Add(NewRibbonItem(form, childRow, children, code))
            Next
        End If
        If list.Count = 0 AndAlso Not TypeOf item Is C1.Win.C1Ribbon.RibbonMenu Then
            Dim click As MethodInfo = ItemHandler(code, "Click_" & id)
            Dim wrapper As New RibbonMenu.Button With {._nativeItem = item, .RibbonButton = TryCast(item, C1.Win.C1Ribbon.RibbonButton)}
            If click IsNot Nothing Then
                AddHandler item.Click, Sub() RunUserCode(click, New RibbonButtonEventArgs(wrapper))
            Else
                Dim commandHandler As New CommandHandler(item)
            End If
        End If
        Dim changed As MethodInfo = ItemHandler(code, If(TypeOf item Is C1.Win.C1Ribbon.RibbonComboBox OrElse TypeOf item Is C1.Win.C1Ribbon.RibbonFontComboBox, "SelectedIndexChanged", If(TypeOf item Is C1.Win.C1Ribbon.RibbonTextBox, "TextChanged",
            If(TypeOf item Is C1.Win.C1Ribbon.RibbonCheckBox, "CheckedChanged", If(TypeOf item Is C1.Win.C1Ribbon.RibbonToggleButton, "PressedChanged", "ValueChanged")))) & "_" & id)
        If changed IsNot Nothing Then
            Select Case True
                Case TypeOf item Is C1.Win.C1Ribbon.RibbonComboBox
                    Dim box As C1.Win.C1Ribbon.RibbonComboBox = item
                    AddHandler box.SelectedIndexChanged, Sub() RunUserCode(changed, New RibbonComboBoxEventArgs(New RibbonMenu.ComboBox With {._nativeItem = box, .RibbonComboBox = box, .Text = box.Text, .Label = box.Label}))
                Case TypeOf item Is C1.Win.C1Ribbon.RibbonFontComboBox
                    Dim box As C1.Win.C1Ribbon.RibbonFontComboBox = item
                    AddHandler box.SelectedIndexChanged, Sub() RunUserCode(changed, New RibbonFontComboBoxEventArgs(New RibbonMenu.FontComboBox With {._nativeItem = box, .RibbonFontComboBox = box, .Text = box.Text, .Label = box.Label}))
                Case TypeOf item Is C1.Win.C1Ribbon.RibbonTextBox
                    Dim box As C1.Win.C1Ribbon.RibbonTextBox = item
                    AddHandler box.TextChanged, Sub() RunUserCode(changed, New RibbonTextBoxEventArgs(New RibbonMenu.TextBox(box) With {.Text = box.Text, .Label = box.Label}))
                Case TypeOf item Is C1.Win.C1Ribbon.RibbonCheckBox
                    Dim box As C1.Win.C1Ribbon.RibbonCheckBox = item
                    AddHandler box.CheckedChanged, Sub() RunUserCode(changed, New RibbonCheckBoxEventArgs(New RibbonMenu.CheckBox With {._nativeItem = box, .RibbonCheckBox = box, .Text = box.Text, .Checked = box.Checked}))
                Case TypeOf item Is C1.Win.C1Ribbon.RibbonToggleButton
                    Dim button As C1.Win.C1Ribbon.RibbonToggleButton = item
                    AddHandler button.PressedChanged, Sub() RunUserCode(changed, New RibbonToggleButtonEventArgs(New RibbonMenu.ToggleButton With {._nativeItem = button, .RibbonToggleButton = button, .Text = button.Text, .Pressed = button.Pressed}))
                Case TypeOf item Is C1.Win.C1Ribbon.RibbonNumericBox
                    Dim box As C1.Win.C1Ribbon.RibbonNumericBox = item
                    AddHandler box.ValueChanged, Sub() RunUserCode(changed, New RibbonNumericBoxEventArgs(New RibbonMenu.NumericBox With {._nativeItem = box, .RibbonNumericBox = box, .value = box.Value, .Label = box.Label}))
                Case TypeOf item Is C1.Win.C1Ribbon.RibbonDatePicker
                    Dim box As C1.Win.C1Ribbon.RibbonDatePicker = item
                    AddHandler box.ValueChanged, Sub() RunUserCode(changed, New RibbonDatePickerEventArgs(New RibbonMenu.DatePicker With {._nativeItem = box, .RibbonDatePicker = box, .value = If(box.ValueIsNull, Nothing, CObj(box.Value)), .Label = box.Label}))
            End Select
        End If
        Dim combo As C1.Win.C1Ribbon.RibbonComboBox = TryCast(item, C1.Win.C1Ribbon.RibbonComboBox)
        Dim dropDown As MethodInfo = ItemHandler(code, "DropDown_" & id), dropDownClosed As MethodInfo = ItemHandler(code, "DropDownClosed_" & id)
        If combo IsNot Nothing AndAlso dropDown IsNot Nothing Then AddHandler combo.DropDown, Sub() RunUserCode(dropDown, New RibbonComboBoxEventArgs(New RibbonMenu.ComboBox With {._nativeItem = combo, .RibbonComboBox = combo, .Text = combo.Text, .Label = combo.Label}))
        If combo IsNot Nothing AndAlso dropDownClosed IsNot Nothing Then AddHandler combo.DropDownClosed, Sub() RunUserCode(dropDownClosed, New RibbonComboBoxEventArgs(New RibbonMenu.ComboBox With {._nativeItem = combo, .RibbonComboBox = combo, .Text = combo.Text, .Label = combo.Label}))
        Dim font As C1.Win.C1Ribbon.RibbonFontComboBox = TryCast(item, C1.Win.C1Ribbon.RibbonFontComboBox)
        Dim fontArgs = Function() New RibbonFontComboBoxEventArgs(New RibbonMenu.FontComboBox With {._nativeItem = font, .RibbonFontComboBox = font, .Text = font.Text, .Label = font.Label})
        If font IsNot Nothing AndAlso dropDown IsNot Nothing Then AddHandler font.DropDown, Sub() RunUserCode(dropDown, fontArgs())
        If font IsNot Nothing AndAlso dropDownClosed IsNot Nothing Then AddHandler font.DropDownClosed, Sub() RunUserCode(dropDownClosed, fontArgs())
        Dim split As C1.Win.C1Ribbon.RibbonSplitButton = TryCast(item, C1.Win.C1Ribbon.RibbonSplitButton), menu As C1.Win.C1Ribbon.RibbonMenu = TryCast(item, C1.Win.C1Ribbon.RibbonMenu)
        If split IsNot Nothing AndAlso dropDown IsNot Nothing Then AddHandler split.DropDown, Sub() RunUserCode(dropDown, New RibbonSplitButtonEventArgs(New RibbonMenu.SplitButton With {._nativeItem = split, .RibbonSplitButton = split, .Text = split.Text}))
        If menu IsNot Nothing AndAlso dropDown IsNot Nothing Then AddHandler menu.DropDown, Sub() RunUserCode(dropDown, New RibbonMenuButtonEventArgs(New RibbonMenu.MenuButton With {._nativeItem = menu, .RibbonMenu = menu, .Text = menu.Text}))
        Return item
    End Function

    ''' <summary>
    ''' The handler of a ribbon item's or context menu's event (Click_ and its id): the ribbon part's,
    ''' else the designer's event code of that name.
    ''' </summary>
    Private Function ItemHandler(ByVal code As Type, ByVal name As String) As MethodInfo
        Return If(Handler(code, name), ProjectCode.ObjectHandlers().FirstOrDefault(Function(m) m.Name = name))
    End Function

    ''' <summary>
    ''' A kept group or cross table built again and shown, or a kept subtotal mode put on its table
    ''' (taken back by 撤销).
    ''' </summary>
    Private Sub OpenKept(ByVal form As frmMain, ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String)
        Select Case kind
            Case ExtendTablePropertyTypeEnum.GroupTable : GroupTableSettings.Open(form, table, name)
            Case ExtendTablePropertyTypeEnum.CrossTable : CrossTableSettings.Open(form, table, name)
            Case Else
                Dim undo As New TableViewUndo(table)
                TableViewSettings.FromText(TableViewSettings.Load(table, kind, name)).Apply(table)
                table.AddUndo(undo)
        End Select
    End Sub

    ''' <summary>
    ''' A kept Excel report built from its template and saved as its target file (asked for when it
    ''' has none).
    ''' </summary>
    Private Sub BuildReport(ByVal report As XLS.Report)
        Dim target As String = report.FileName
        If target = "" Then
            Using d As New SaveFileDialog With {.Title = "保存报表", .Filter = "Excel文件(*.xlsx)|*.xlsx"}
                If d.ShowDialog() <> DialogResult.OK Then Return
                target = d.FileName
            End Using
        End If
        report.Build(target)
        MessageBox.Show("报表已生成：" & target, report.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The links of a context menu's rows: a command with its kept icon (its click runs Click_ and its
    ''' id, or with none the command's action), a command menu with its own rows (its opening and
    ''' closing run Popup_ and Closed_ and its id), a separator line before the next link.
    ''' </summary>
    Private Sub AddContextLinks(ByVal links As C1.Win.C1Command.C1CommandLinks, ByVal parent As System.Data.DataRow, ByVal children As Func(Of String, System.Data.DataRow()), ByVal code As Type)
        Dim beginGroup As Boolean
        For Each r As System.Data.DataRow In children(parent("Id").ToString())
            If CInt(r("Type")) = RibbonItemTypeEnum.Separator Then beginGroup = True : Continue For
            Dim isMenu As Boolean = CInt(r("Type")) = RibbonItemTypeEnum.ContextCommandMenu
            Dim command As C1.Win.C1Command.C1Command = If(isMenu, New C1.Win.C1Command.C1CommandMenu, New C1.Win.C1Command.C1Command)
            command.Name = r("Name").ToString()
            command.Text = r("Text").ToString()
            SetRibbonState(command, r("Id").ToString())
            Dim image As String = GetConfigValue(RibbonImagePrefix & "Image_" & r("Id").ToString(), "")
            If IO.File.Exists(image) Then command.Image = System.Drawing.Image.FromFile(image)
            Dim link As New C1.Win.C1Command.C1CommandLink With {.Command = command, .BeginGroup = beginGroup}
            beginGroup = False
            If isMenu Then
                Dim menu As C1.Win.C1Command.C1CommandMenu = command, menuWrapper As New RibbonMenu.ContextCommandMenu With {.Link = link}
                AddContextLinks(menu.CommandLinks, r, children, code)
                Dim popup As MethodInfo = ItemHandler(code, "Popup_" & r("Id").ToString()), closed As MethodInfo = ItemHandler(code, "Closed_" & r("Id").ToString())
                If popup IsNot Nothing Then AddHandler menu.Popup, Sub() RunUserCode(popup, New ContextCommandMenuEventArgs(menuWrapper))
                If closed IsNot Nothing Then AddHandler menu.Closed, Sub() RunUserCode(closed, New ContextCommandMenuEventArgs(menuWrapper))
            Else
                Dim click As MethodInfo = ItemHandler(code, "Click_" & r("Id").ToString())
                Dim wrapper As New RibbonMenu.ContextCommand With {.Link = link}
                If click IsNot Nothing Then
                    AddHandler command.Click, Sub() RunUserCode(click, New ContextCommandEventArgs(wrapper))
                Else
                    Dim commandHandler As New CommandHandler(command)
                End If
            End If
            links.Add(link)
        Next
    End Sub

End Module
