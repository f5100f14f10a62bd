' Holds a saved view of a table's grid as texts and flags: sort, filter, column order, widths and
' visibility, row heights, subtotal groups, merging and print settings. Capture reads them from a
' table, Apply puts them back, and ToText and FromText turn a view into "name<Tab>value" lines and
' back. Names, Load, Save, Delete and Rename keep such texts in the project config table under
' keys "kind|table|name". Subtotal and AllowMerge decide whether the groups and the merge settings
' belong to the view at all.
Option Compare Text

Friend Class TableViewSettings

    Private _table As Table
    Private _viewSetting As TableViewSettingEnum
    Public Property ViewSetting() As TableViewSettingEnum
        Get
            Return Me._viewSetting
        End Get
        Set(ByVal value As TableViewSettingEnum)
            Me._viewSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Any of these texts can be Nothing when a view read by FromText lacks that line, and Apply
    ''' then leaves that part of the table untouched.
    ''' </summary>
    Private _sort, _filter, _rowHeight, _columnString As String
    Public Property Sort() As String
        Get
            Return Me._sort
        End Get
        Set(ByVal value As String)
            Me._sort = value
        End Set
    End Property

    Public Property Filter() As String
        Get
            Return Me._filter
        End Get
        Set(ByVal value As String)
            Me._filter = value
        End Set
    End Property

    Public Property RowHeight() As String
        Get
            Return Me._rowHeight
        End Get
        Set(ByVal value As String)
            Me._rowHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only from outside; Capture, Apply, ToText and FromText read the field directly.
    ''' </summary>
    Public WriteOnly Property ColumnString() As String
        Set(ByVal value As String)
            Me._columnString = value
        End Set
    End Property

    Public Property ColumnWidth() As String
        Get
            Return Me._columnWidth
        End Get
        Set(ByVal value As String)
            Me._columnWidth = value
        End Set
    End Property

    Public Property ColumnVisible() As String
        Get
            Return Me._columnVisible
        End Get
        Set(ByVal value As String)
            Me._columnVisible = value
        End Set
    End Property

    Private _groups As String

    Public WriteOnly Property Groups() As String
        Set(ByVal value As String)
            Me._groups = value
        End Set
    End Property

    Public Property GroupAboveData() As Boolean
        Get
            Return Me._groupAboveData
        End Get
        Set(ByVal value As Boolean)
            Me._groupAboveData = value
        End Set
    End Property

    Private _groupAboveData As Boolean

    Public Property TreeVisible() As Boolean
        Get
            Return Me._treeVisible
        End Get
        Set(ByVal value As Boolean)
            Me._treeVisible = value
        End Set
    End Property

    Private _treeVisible As Boolean

    Public Property Subtotal() As Boolean
        Get
            Return Me._subtotal
        End Get
        Set(ByVal value As Boolean)
            Me._subtotal = value
        End Set
    End Property

    Private _subtotal As Boolean

    Private _mergeCols, _mergeSort As String

    Public WriteOnly Property MergeCols() As String
        Set(ByVal value As String)
            Me._mergeCols = value

        End Set
    End Property

    Public WriteOnly Property MergeSort() As String
        Set(ByVal value As String)
            Me._mergeSort = value

        End Set
    End Property

    Private _mergeMode As MergeModeEnum
    Public Property MergeMode() As MergeModeEnum
        Get
            Return Me._mergeMode

        End Get
        Set(ByVal value As MergeModeEnum)
            Me._mergeMode = value

        End Set
    End Property

    Public Property AllowMerge() As Boolean
        Get
            Return Me._allowMerge

        End Get
        Set(ByVal value As Boolean)
            Me._allowMerge = value

        End Set
    End Property

    Private _allowMerge As Boolean

    ''' <summary>
    ''' The table's PrintInfo as its ToText wrote it.
    ''' </summary>
    Private _printInfo As String

    Public WriteOnly Property PrintInfo() As String
        Set(ByVal value As String)
            Me._printInfo = value
        End Set
    End Property

    Private _columnWidth, _columnVisible As String

    ''' <summary>
    ''' The view of the table as it is shown now, every part in: sort and filter of its view, column
    ''' order with the frozen count ("frozen|name,name,..."), widths and shown state ("name=value,..."),
    ''' row heights ("header;default;row,row,..."), the subtotal groups, the merging and the print settings.
    ''' </summary>
    Friend Shared Function Capture(ByVal table As Table) As TableViewSettings
        ' A captured view is marked Custom and always includes both the subtotal part and the
        ' merge part.
        Dim v As New TableViewSettings With {._table = table, ._viewSetting = TableViewSettingEnum.Custom, ._subtotal = True, ._allowMerge = True}
        Dim grid As DataGridView = table.Grid
        ' Only columns past the fixed ones are captured, in grid.Columns order.
        Dim shown As List(Of DataGridViewColumn) = grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Index >= table.Grid.Cols.Fixed).ToList()
        v._sort = table.View.Sort
        v._filter = table.Filter
        ' One frozen column and columns A and B give "1|A,B".
        v._columnString = table.Grid.Cols.Frozen & "|" & String.Join(",", shown.Select(Function(c) c.DataPropertyName))
        ' Widths are keyed by the column's DataPropertyName: "A=80,B=120".
        v._columnWidth = String.Join(",", shown.Select(Function(c) c.DataPropertyName & "=" & c.Width))
        ' 1 means shown and 0 hidden: "A=1,B=0".
        v._columnVisible = String.Join(",", shown.Select(Function(c) c.DataPropertyName & "=" & If(c.Visible, 1, 0)))
        ' Header height, default size, then each grid row's height; header 20, default 18 and rows
        ' of 20, 18 and 18 give "20;18;20,18,18".
        v._rowHeight = table.Grid.Rows(0).Height & ";" & table.Grid.Rows.DefaultSize & ";" & String.Join(",", grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Height))
        v._groups = GroupsText(table.SubtotalGroups)
        v._groupAboveData = table.GroupAboveData
        v._treeVisible = table.TreeVisible
        v._mergeMode = table.MergeMode
        v._mergeCols = String.Join(",", table.MergeCols)
        v._mergeSort = table.MergeSort
        ' The print settings become one string here, so the view does not hold a reference to the
        ' table's PrintInfo.
        v._printInfo = table.PrintInfo.ToText()
        Return v
    End Function

    ''' <summary>
    ''' The subtotal groups as one text: each group's column, total columns, aggregate and caption.
    ''' </summary>
    Friend Shared Function GroupsText(ByVal groups As List(Of SubtotalGroup)) As String
        ' Fields are joined by ChrW(2) and groups by ChrW(1): a group on 地区 totalling 金额, with
        ' aggregate value 0 and caption 小计, gives "地区", "金额", "0" and "小计" separated by ChrW(2).
        Return String.Join(ChrW(1), groups.Select(Function(g) String.Join(ChrW(2), {g.GroupOn, g.TotalOn, CInt(g.Aggregate).ToString(), g.Caption})))
    End Function

    ''' <summary>
    ''' The subtotal groups of the view (none when it has no subtotal part).
    ''' </summary>
    Friend Function GroupList() As List(Of SubtotalGroup)
        Dim list As New List(Of SubtotalGroup)
        ' A Nothing or empty text gives an empty list, since RemoveEmptyEntries drops the single
        ' empty piece.
        For Each g As String In If(_groups, "").Split({ChrW(1)}, StringSplitOptions.RemoveEmptyEntries)
            Dim f() As String = g.Split(ChrW(2))
            ' Each group needs all four fields; a piece with fewer throws
            ' IndexOutOfRangeException.
            list.Add(New SubtotalGroup With {.GroupOn = f(0), .TotalOn = f(1), .Aggregate = CType(CInt(f(2)), AggregateEnum), .Caption = f(3)})
        Next
        Return list
    End Function

    ''' <summary>
    ''' Turns "A=80,B=120" into A→80 and B→120. The split is at the last "=", so a name may contain
    ''' "=" but a value may not; items with no "=" or starting with it are dropped, and a repeated
    ''' name keeps its later value.
    ''' </summary>
    Private Shared Function Pairs(ByVal text As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each part As String In If(text, "").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = part.LastIndexOf("="c)
            If i > 0 Then d(part.Substring(0, i)) = part.Substring(i + 1)
        Next
        Return d
    End Function

    ''' <summary>
    ''' Shows the table (the one it was captured from, or the one given) in this view: each part in
    ''' it (not Nothing; the subtotal groups with Subtotal, the merging with AllowMerge) replaces the
    ''' table's own; columns the table no longer has are passed over.
    ''' </summary>
    Friend Sub Apply(Optional ByVal table As Table = Nothing)
        ' A table given here replaces the stored one, for this call and for later calls without an
        ' argument.
        If table IsNot Nothing Then _table = table
        Dim t As Table = _table, grid As DataGridView = t.Grid
        ' Option Compare Text makes these <> comparisons case-insensitive, so a filter or sort
        ' that differs only in letter case is not set again.
        If _filter IsNot Nothing AndAlso t.Filter <> _filter Then t.Filter = _filter
        If _sort IsNot Nothing AndAlso t.View.Sort <> _sort Then t.View.Sort = _sort
        If _subtotal Then
            t.GroupAboveData = _groupAboveData
            t.TreeVisible = _treeVisible
            ' The groups are rebuilt when their texts differ or when the table has any groups;
            ' only an empty stored text together with a table without groups skips the rebuild.
            If GroupsText(t.SubtotalGroups) <> If(_groups, "") OrElse t.SubtotalGroups.Count > 0 Then
                t.SubtotalGroups.Clear()
                ' A group is kept only when it groups on "*" or on a column the table still has.
                t.SubtotalGroups.AddRange(GroupList().Where(Function(g) g.GroupOn = "*" OrElse t.Cols.Contains(g.GroupOn)))
                t.Subtotal(False)
            End If
        End If
        ' Finds a non-fixed grid column by DataPropertyName, or Nothing when the grid has none by
        ' that name.
        Dim column = Function(name As String) grid.Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) c.Index >= t.Grid.Cols.Fixed AndAlso c.DataPropertyName = name)
        If _columnString IsNot Nothing Then
            Dim parts() As String = _columnString.Split("|"c)
            ' Frozen is set to 0 while columns are moved and restored from the saved count
            ' afterwards.
            t.Grid.Cols.Frozen = 0
            ' Each listed column is moved to position k in turn; with one fixed column, grid B, A,
            ' C and saved "A,C", A moves to 1 and C to 2, so B ends last.
            Dim k As Integer = t.Grid.Cols.Fixed
            For Each name As String In parts(1).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim c As DataGridViewColumn = column(name)
                If c Is Nothing Then Continue For
                If c.Index <> k Then
                    grid.Columns.Remove(c)
                    grid.Columns.Insert(k, c)
                    c.DisplayIndex = k
                End If
                k += 1
            Next
            ' The saved frozen count must be a number; any other text makes CInt throw.
            t.Grid.Cols.Frozen = CInt(parts(0))
        End If
        For Each p As KeyValuePair(Of String, String) In Pairs(_columnWidth)
            ' A width is applied only when both the table and the grid still have that column.
            If t.Cols.Contains(p.Key) AndAlso column(p.Key) IsNot Nothing Then t.Cols(p.Key).Width = CInt(p.Value)
        Next
        For Each p As KeyValuePair(Of String, String) In Pairs(_columnVisible)
            ' Only "1" shows a column; any other value hides it.
            If t.Cols.Contains(p.Key) AndAlso column(p.Key) IsNot Nothing Then t.Cols(p.Key).Visible = p.Value = "1"
        Next
        If _rowHeight IsNot Nothing Then
            Dim h() As String = _rowHeight.Split(";"c)
            ' The header height and default size are always applied; the per-row heights follow
            ' only when the saved count matches the grid's current row count, since otherwise they
            ' would not line up with the rows.
            t.Grid.Rows(0).Height = CInt(h(0))
            t.Grid.Rows.DefaultSize = CInt(h(1))
            Dim rows() As String = h(2).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            If rows.Length = grid.Rows.Count Then
                For i As Integer = 0 To rows.Length - 1
                    grid.Rows(i).Height = CInt(rows(i))
                Next
            End If
        End If
        ' The saved merge columns replace the table's list completely rather than being added to
        ' it.
        If _allowMerge Then
            t.MergeMode = _mergeMode
            t.MergeCols.Clear()
            t.MergeCols.AddRange(If(_mergeCols, "").Split({","c}, StringSplitOptions.RemoveEmptyEntries))
            t.MergeSort = _mergeSort
        End If
        ' ApplyMerge runs whether or not the view has a merge part, so the table's current merge
        ' settings are reapplied either way.
        t.ApplyMerge()
        ' The print settings come last and replace the table's own only when the view holds them.
        If _printInfo IsNot Nothing Then t.PrintInfo.FromText(_printInfo)
    End Sub

    ''' <summary>
    ''' The view as text: a "name(Tab)value" line for each part in it.
    ''' </summary>
    Friend Function ToText() As String
        Dim lines As New List(Of String)
        Dim add = Sub(name As String, value As String)
                      ' Nothing values are skipped, so FromText gives Nothing back for them, while
                      ' "" is kept as an empty value; no value may contain a line feed.
                      If value IsNot Nothing Then lines.Add(name & vbTab & value)
                  End Sub
        add("Sort", _sort) : add("Filter", _filter) : add("ColumnString", _columnString) : add("ColumnWidth", _columnWidth)
        add("ColumnVisible", _columnVisible) : add("RowHeight", _rowHeight) : add("PrintInfo", _printInfo)
        ' The Groups line is written even when empty, because FromText takes its presence as the
        ' sign that the subtotal part is included; MergeCols does the same for AllowMerge.
        If _subtotal Then add("Groups", If(_groups, "")) : add("GroupAboveData", _groupAboveData.ToString()) : add("TreeVisible", _treeVisible.ToString())
        If _allowMerge Then add("MergeCols", If(_mergeCols, "")) : add("MergeMode", CInt(_mergeMode).ToString()) : add("MergeSort", _mergeSort)
        Return String.Join(vbLf, lines)
    End Function

    ''' <summary>
    ''' The view ToText wrote.
    ''' </summary>
    Friend Shared Function FromText(ByVal text As String) As TableViewSettings
        Dim d As New Dictionary(Of String, String)
        ' Lines are split at line feed only, matching what ToText writes.
        For Each line As String In If(text, "").Split(vbLf(0))
            Dim i As Integer = line.IndexOf(vbTab)
            ' A line needs a name before its tab, and a repeated name keeps its later value.
            If i > 0 Then d(line.Substring(0, i)) = line.Substring(i + 1)
        Next
        Dim value = Function(name As String) If(d.ContainsKey(name), d(name), Nothing)
        Return New TableViewSettings With {._viewSetting = TableViewSettingEnum.Custom, ._sort = value("Sort"), ._filter = value("Filter"),
            ._columnString = value("ColumnString"), ._columnWidth = value("ColumnWidth"), ._columnVisible = value("ColumnVisible"),
            ._rowHeight = value("RowHeight"), ._printInfo = value("PrintInfo"), ._subtotal = d.ContainsKey("Groups"), ._groups = value("Groups"),
            ._groupAboveData = value("GroupAboveData") = "True", ._treeVisible = value("TreeVisible") = "True", ._allowMerge = d.ContainsKey("MergeCols"),
            ._mergeCols = value("MergeCols"), ._mergeMode = CType(CInt(If(value("MergeMode"), "0")), MergeModeEnum), ._mergeSort = value("MergeSort")}
    End Function

    ''' <summary>
    ''' The project setting (ProjectConfigTableName) that keeps the named list of the kind for the
    ''' table: "kind|table|name".
    ''' </summary>
    Private Shared Function Key(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String) As String
        ' For table T and list name V, the key is the kind's enum name followed by "|T|V".
        Return kind.ToString() & "|" & table._name & "|" & name
    End Function

    ''' <summary>
    ''' The names of the table's lists of the kind kept with the project, in order.
    ''' </summary>
    Friend Shared Function Names(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum) As List(Of String)
        ' With an empty name, the key becomes the prefix "kind|table|" that every name of this
        ' kind and table starts with.
        Dim prefix As String = Key(table, kind, "")
        Dim found As New List(Of String)
        ' All names in the config table are read, and the matching ones are picked out below.
        Using connection As Odbc.OdbcConnection = service.NewConnection(), command As New Odbc.OdbcCommand("SELECT Name FROM [" & ProjectConfigTableName & "]", connection)
            connection.Open()
            Using reader As Odbc.OdbcDataReader = command.ExecuteReader()
                While reader.Read()
                    Dim n As String = reader.GetString(0)
                    ' StartsWith with Ordinal is case-sensitive whatever Option Compare says; the
                    ' part after the prefix is the list's name.
                    If n.StartsWith(prefix, StringComparison.Ordinal) Then found.Add(n.Substring(prefix.Length))
                End While
            End Using
        End Using
        ' Names are returned sorted in the current culture's order, not in the order the database
        ' returns them.
        found.Sort(StringComparer.CurrentCulture)
        Return found
    End Function

    ''' <summary>
    ''' The list kept under the name; Nothing when there is none.
    ''' </summary>
    Friend Shared Function Load(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String) As String
        ' GetConfigValue is given Nothing as its fallback, so a missing list reads as Nothing.
        Return GetConfigValue(Key(table, kind, name), Nothing)
    End Function

    ''' <summary>
    ''' Keeps the list under the name, in place of one kept there before.
    ''' </summary>
    Friend Shared Sub Save(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String, ByVal text As String)
        SaveConfigValue(Key(table, kind, name), text)
    End Sub

    Friend Shared Sub Delete(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String)
        Using connection As Odbc.OdbcConnection = service.NewConnection(), command As New Odbc.OdbcCommand("DELETE FROM [" & ProjectConfigTableName & "] WHERE Name = ?", connection)
            ' ODBC binds "?" placeholders by position, so the parameter's name does not affect the
            ' binding.
            command.Parameters.AddWithValue("@Name", Key(table, kind, name))
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    Friend Shared Sub Rename(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String, ByVal newName As String)
        ' Saving under the new name comes before deleting the old one, so a failure between the
        ' two calls leaves both copies rather than neither.
        Save(table, kind, newName, Load(table, kind, name))
        Delete(table, kind, name)
    End Sub
End Class
