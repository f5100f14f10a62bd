Option Compare Text

Imports System.Data.Common
Imports System.ComponentModel
Imports System.Data.Odbc

'数据表
Public Class DataTable

    Private _stringField1 As String
    Private _stringField2 As String
    Private _intField1 As Integer
    Private _dockArrangeType1 As DockArrageTypeEnum
    Private _dockArrangeType2 As DockArrageTypeEnum
    Private _stringField3 As String
    Private _flag1 As Boolean
    Private _flag2 As Boolean
    Private _stringField4 As String
    Private _stringField5 As String
    Private _stringField6 As String
    Private _intField2 As Integer
    Private _flag3 As Boolean
    Private _stringField7 As String
    Private _flag4 As Boolean
    Private _stringField8 As String
    ''' <summary>
    ''' Reflection handles for event methods. They are Friend so other classes in this assembly
    ''' can invoke them.
    ''' </summary>
    Friend _pluginAssembly As System.Reflection.Assembly
    Friend _cacheTicks As Long
    Friend _isPluginLoaded As Boolean
    Friend _pluginInitMethod As System.Reflection.MethodInfo
    Friend _frdMouseEnterCellMethod As System.Reflection.MethodInfo
    Friend _frdMouseLeaveCellMethod As System.Reflection.MethodInfo
    Friend BeforeSaveMethod As System.Reflection.MethodInfo
    Friend AfterSaveMethod As System.Reflection.MethodInfo
    Friend BeforeDeleteMethod As System.Reflection.MethodInfo
    Friend AfterDeleteMethod As System.Reflection.MethodInfo
    Friend BeforeAddNewMethod As System.Reflection.MethodInfo
    Friend AfterAddNewMethod As System.Reflection.MethodInfo
    Friend CellValueChangedMethod As System.Reflection.MethodInfo
    Friend CellEnterMethod As System.Reflection.MethodInfo
    Friend CellLeaveMethod As System.Reflection.MethodInfo
    Friend RowEnterMethod As System.Reflection.MethodInfo
    Friend RowLeaveMethod As System.Reflection.MethodInfo
    Friend LoadedMethod As System.Reflection.MethodInfo
    Friend LockRowMethod As System.Reflection.MethodInfo
    Friend UnlockRowMethod As System.Reflection.MethodInfo
    Friend ValidateRowMethod As System.Reflection.MethodInfo
    Private _flag5 As Boolean
    Private _command As OdbcCommand
    Private _stringField9 As String
    Friend _isExported As Boolean
    Friend _exportFileName As String
    Friend _loadRatio As Decimal
    Private _flag6 As Boolean

#Region "SetProperty，RecordsetChanged"

    '存放对应的数据表的接口,此变量保存DbConnection变量用于连接数据库，保存CommandBuilder对象用于动态更新数据表到数据库
    Friend WithEvents _Adapter As OdbcDataAdapter

    '对应基础表的DataTable，在此类找不到的属性将取自BaseTable
    Public Property BaseTable() As System.Data.DataTable
        Set(ByVal value As System.Data.DataTable)
            ' Replacing the base table does not clear _dataCols or _Rows, which were built
            ' over the previous table. Refresh and changes of the rows clear _Rows.
            _DataTable = value
        End Set
        Get
            Return _DataTable
        End Get
    End Property
    Private WithEvents _DataTable As System.Data.DataTable


    ''' <summary>
    ''' 表示对应查询是以SQL还是以表方式进行的。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SourceType() As Integer
        Get
            Return Me._SourceType
        End Get
    End Property
    Private _SourceType As Integer


    Private _SEQUENCE As String
    Public Property SEQUENCE() As String
        Get
            Return _SEQUENCE
        End Get
        Set(ByVal value As String)
            _SEQUENCE = value
        End Set
    End Property

    '这是取数据表的名字,因为表的名字在设计期可能会改变
    Friend Property _frdActualName() As String
        Get
            ' Requires a base table. The name is stored on the System.Data.DataTable itself,
            ' so renames made at design time show through Name.
            Return MyClass._DataTable.TableName
        End Get
        Set(ByVal Value As String)
            MyClass._DataTable.TableName = Value
        End Set
    End Property

    Friend ReadOnly Property _frdSelectCommandString() As String
        Get
            ' Requires both the adapter and its SelectCommand to be set.
            Return MyClass._Adapter.SelectCommand.CommandText
        End Get
    End Property

    Friend ReadOnly Property _frdAutoIncrement() As Boolean
        Get
            ' AndAlso checks that the ID column exists before reading AutoIncrement, so a
            ' table without an ID column gives False.
            Return Not DataCols("ID") Is Nothing AndAlso DataCols("ID").AutoIncrement
        End Get
    End Property

    '设计期得到停靠顺序
    Friend WriteOnly Property _frdRightDockOrder() As String
        Set(ByVal Value As String)
            _rightDockOrder = Value
        End Set
    End Property
    Private _rightDockOrder As String

    '设计期得到停靠大小
    Friend WriteOnly Property _frdRightDockSize() As Integer
        Set(ByVal Value As Integer)
            _rightDockSize = Value
        End Set
    End Property
    Private _rightDockSize As Integer

    '设计期得到停靠顺序
    Friend WriteOnly Property _frdBottomDockOrder() As String
        Set(ByVal Value As String)
            _bottomDockOrder = Value
        End Set
    End Property
    Private _bottomDockOrder As String

    '设计期得到停靠大小
    Friend WriteOnly Property _frdBottomDockSize() As Integer
        Set(ByVal Value As Integer)
            _bottomDockSize = Value
        End Set
    End Property
    Private _bottomDockSize As Integer

    '设计期得到停靠顺序
    Friend WriteOnly Property _frdTopDockOrder() As String
        Set(ByVal Value As String)
            _topDockOrder = Value
        End Set
    End Property
    Private _topDockOrder As String

    '设计期得到停靠大小
    Friend WriteOnly Property _frdTopDockSize() As Integer
        Set(ByVal Value As Integer)
            _topDockSize = Value
        End Set
    End Property
    Private _topDockSize As Integer

    '设计期得到停靠顺序
    Friend WriteOnly Property _frdLeftDockOrder() As String
        Set(ByVal Value As String)
            _leftDockOrder = Value
        End Set
    End Property
    Private _leftDockOrder As String

    '设计期得到停靠大小
    Friend WriteOnly Property _frdLeftDockSize() As Integer
        Set(ByVal Value As Integer)
            _leftDockSize = Value
        End Set
    End Property
    Private _leftDockSize As Integer

    Friend Property _frdAsmCrcString() As String

    Friend Property _frdCustomImage() As String

    ''' <summary>
    ''' The images of the tables, by image name; one list for all tables.
    ''' </summary>
    Friend Shared ReadOnly _TableImageList As New System.Windows.Forms.ImageList

    Friend ReadOnly Property _frdIcon() As Image
        Get
            ' ImageList looks the image up by key. An unknown key returns Nothing rather than
            ' throwing.
            Return _TableImageList.Images(MyClass._frdCustomImage)
        End Get
    End Property

    ''' <summary>
    ''' This and the kind flags below are always False for this class.
    ''' </summary>
    Friend ReadOnly Property _frdIsOuterQuery() As Boolean
        Get
            Return False
        End Get
    End Property
    Friend ReadOnly Property _frdIsOuterTable() As Boolean
        Get
            Return False
        End Get
    End Property
    Friend ReadOnly Property _frdIsInnerQuery() As Boolean
        Get
            Return False
        End Get
    End Property
    Friend ReadOnly Property _frdIsInnerTable() As Boolean
        Get
            Return False
        End Get
    End Property
    Friend ReadOnly Property _frdIsTemporary() As Boolean
        Get
            Return False
        End Get
    End Property


    Private _setting As GridTable
    Friend ReadOnly Property _frdSetting() As GridTable
        Get
            If _setting Is Nothing Then _setting = New GridTable With {.DataTable = Me}
            Return _setting
        End Get
    End Property


    Private _lookAndFeel As GridAppearance
    ''' <summary>
    ''' The project's cell styles of this table: its rows of the system table TableExtendTableName
    ''' (Name, BackColor, ForeColor), which Styles reads.
    ''' </summary>
    Friend _styleRows As System.Data.DataRow()
    Friend WriteOnly Property _frdLookAndFeel() As GridAppearance
        Set(ByVal value As GridAppearance)
            _lookAndFeel = value
        End Set
    End Property

    Friend ReadOnly Property _frdConnection() As OdbcConnection
        Get
            ' The connection comes from the adapter's select command, not from _connection.
            Return _Adapter.SelectCommand.Connection
        End Get
    End Property
    Private _connection As OdbcConnection


#End Region

#Region "常用属性"

    ''' <summary>
    ''' Grid defaults: drag, freeze, both resize options, single-row resize, clipboard,
    ''' redirect, delete prompt and system style start True. Add, auto add, edit, delete, lock,
    ''' unlock, copy header and initialize start False.
    ''' </summary>
    Public Property AllowDragColumn() As Boolean
        Get
            Return _allowDragColumn
        End Get
        Set(ByVal Value As Boolean)
            _allowDragColumn = Value
        End Set
    End Property
    Private _allowDragColumn As Boolean = True
    Public Property AllowFreezeColumn() As Boolean
        Get
            Return _allowFreezeColumn
        End Get
        Set(ByVal Value As Boolean)
            _allowFreezeColumn = Value
        End Set
    End Property
    Private _allowFreezeColumn As Boolean = True

    Public Property AllowResizeColumn() As Boolean
        Get
            Return _allowResizeColumn
        End Get
        Set(ByVal Value As Boolean)
            _allowResizeColumn = Value
        End Set
    End Property

    Private _allowResizeColumn As Boolean = True
    Public Property AllowResizeRow() As Boolean
        Get
            Return _allowResizeRow
        End Get
        Set(ByVal Value As Boolean)
            _allowResizeRow = Value
        End Set
    End Property
    Private _allowResizeRow As Boolean = True

    Public Property AutoAddNew() As Boolean
        Get
            Return _autoAddNew
        End Get
        Set(ByVal Value As Boolean)
            _autoAddNew = Value
        End Set
    End Property
    Private _autoAddNew As Boolean

    '标识是否使用系统自带的可视化，默认是使用系统的
    Public Property SystemVisualStyle() As Boolean
        Get
            Return _systemVisualStyle
        End Get
        Set(ByVal Value As Boolean)
            _systemVisualStyle = Value
        End Set
    End Property
    Private _systemVisualStyle As Boolean = True
    Public Property AllowAddNew() As Boolean
        Get
            Return _allowAddNew
        End Get
        Set(ByVal Value As Boolean)
            _allowAddNew = Value
        End Set
    End Property
    Private _allowAddNew As Boolean

    Public Property AllowEdit() As Boolean
        Get
            Return _allowEdit
        End Get
        Set(ByVal Value As Boolean)
            _allowEdit = Value
        End Set
    End Property
    Private _allowEdit As Boolean

    Public Property AllowDelete() As Boolean
        Get
            Return _allowDelete
        End Get
        Set(ByVal Value As Boolean)
            _allowDelete = Value
        End Set
    End Property
    Private _allowDelete As Boolean

    Public Property DeleteRowPrompt() As Boolean
        Get
            Return _deleteRowPrompt
        End Get
        Set(ByVal Value As Boolean)
            _deleteRowPrompt = Value
        End Set
    End Property
    Private _deleteRowPrompt As Boolean = True

    Public Property AllowLockRow() As Boolean
        Get
            Return _allowLockRow
        End Get
        Set(ByVal Value As Boolean)
            _allowLockRow = Value
        End Set
    End Property
    Private _allowLockRow As Boolean

    Public Property AllowUnlockRow() As Boolean
        Get
            Return _allowUnlockRow
        End Get
        Set(ByVal Value As Boolean)
            _allowUnlockRow = Value
        End Set
    End Property
    Private _allowUnlockRow As Boolean

    Public Property AllowResizeSingleRow() As Boolean
        Get
            Return _allowResizeSingleRow
        End Get
        Set(ByVal Value As Boolean)
            _allowResizeSingleRow = Value
        End Set
    End Property
    Private _allowResizeSingleRow As Boolean = True

    Public Property AllowClipBoard() As Boolean
        Get
            Return _allowClipBoard
        End Get
        Set(ByVal Value As Boolean)
            _allowClipBoard = Value
        End Set
    End Property
    Private _allowClipBoard As Boolean = True

    Public Property AllowCopyHeader() As Boolean
        Get
            Return _allowCopyHeader
        End Get
        Set(ByVal Value As Boolean)
            _allowCopyHeader = Value
        End Set
    End Property
    Private _allowCopyHeader As Boolean

    Public Property AllowInitialize() As Boolean
        Get
            Return _allowInitialize
        End Get
        Set(ByVal Value As Boolean)
            _allowInitialize = Value
        End Set
    End Property
    Private _allowInitialize As Boolean

    Public Property AllowRedirect() As Boolean
        Get
            Return _allowRedirect
        End Get
        Set(ByVal Value As Boolean)
            _allowRedirect = Value
        End Set
    End Property
    Private _allowRedirect As Boolean = True

    ''' <summary>
    ''' Caption can be changed only from inside this assembly.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return _caption
        End Get
        Friend Set(ByVal Value As String)
            _caption = Value
        End Set
    End Property
    Private _caption As String

    '标识是否用TAB键代替ENTER键
    Public Property TabKeyActionDown() As Boolean
        Get
            Return _tabKeyActionDown
        End Get
        Set(ByVal Value As Boolean)
            _tabKeyActionDown = Value
        End Set
    End Property
    Private _tabKeyActionDown As Boolean

    '标识是否用ENTER键代替TAB键
    Public Property EnterKeyActionDown() As Boolean
        Get
            Return _enterKeyActionDown
        End Get
        Set(ByVal Value As Boolean)
            _enterKeyActionDown = Value
        End Set
    End Property
    Private _enterKeyActionDown As Boolean

#End Region

    Private _dataCols As DataColCollection
    ''' <summary>
    ''' Built once over the base table current at first read and then cached. Read it only after
    ''' BaseTable is set.
    ''' </summary>
    Public ReadOnly Property DataCols() As DataColCollection
        Get

            If _dataCols Is Nothing Then
                _dataCols = New DataColCollection(MyClass._DataTable)
            End If

            Return _dataCols
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return MyClass._frdActualName
        End Get
    End Property


    Friend _Rows As DataRowCollection

    ''' <summary>
    ''' Rebuilt on the next read after Refresh, or a change of the rows, clears _Rows.
    ''' </summary>
    Public ReadOnly Property DataRows() As DataRowCollection
        Get
            If _Rows Is Nothing Then
                _Rows = New DataRowCollection(MyClass._DataTable)
            End If
            Return _Rows
        End Get
    End Property

    ''' <summary>
    ''' Returns a new CellStyle on each call. The default indexer goes through here, so t("x")
    ''' and t.Anyone("x") give equal results.
    ''' </summary>
    Public Function Anyone(ByVal CodeName As String) As CellStyle
        Return New CellStyle(Me, CodeName)
    End Function

    Default Public ReadOnly Property Styles(ByVal index As String) As CellStyle
        Get
            Return Anyone(index)
        End Get
    End Property

    Public ReadOnly Property HasChanges() As Boolean
        Get
            ' A table with no select command reports no changes, and _DataTable is not touched
            ' in that case.
            If _Adapter?.SelectCommand Is Nothing Then
                Return False
            End If
            ' GetChanges returns Nothing when no rows were added, modified or deleted.
            Return _DataTable.GetChanges IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property Type() As Integer
        Get
            ' Always 1 for this class.
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Only the row wrapper is dropped. DataCols stays cached.
    ''' </summary>
    ''' <summary>
    ''' Adds the variable to this table (rows of Name and Value, keyed by Name), or changes the value
    ''' of the variable already there.
    ''' </summary>
    Friend Sub AddVar(ByVal name As String, ByVal value As Object)
        If _DataTable Is Nothing Then _DataTable = New System.Data.DataTable("Vars")
        If _DataTable.Columns.Count = 0 Then
            _DataTable.PrimaryKey = {_DataTable.Columns.Add("Name", GetType(String))}
            _DataTable.Columns.Add("Value", GetType(Object))
        End If
        Dim row As System.Data.DataRow = _DataTable.Rows.Find(name)
        If row Is Nothing Then _DataTable.Rows.Add(name, value) Else row("Value") = value
    End Sub

    Public Sub Refresh()
        '把基础表的关联销毁，重新生成基础表的datarow
        _Rows = Nothing
    End Sub

    Private Sub _DataTable_RowsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _DataTable.RowChanged, _DataTable.RowDeleted, _DataTable.TableCleared
        _Rows = Nothing
    End Sub

    ''' <summary>
    ''' The first row (or the one at index) of those that match the filter, in the order of sort;
    ''' Nothing when there is none.
    ''' </summary>
    Public Function Find(ByVal filter As String, Optional ByVal sort As String = "", Optional ByVal index As Integer = 0) As DataRow
        Dim rows As System.Data.DataRow() = _DataTable.Select(filter, sort)
        If index < 0 OrElse index >= rows.Length Then Return Nothing
        Return New DataRow(rows(index))
    End Function

    ''' <summary>
    ''' The distinct values of the column among the rows that match the filter, joined by "|" as a
    ''' combo list, in the order of sort (by default of the column itself).
    ''' </summary>
    Public Function GetComboListString(ByVal column As String, Optional ByVal filter As String = "", Optional ByVal sort As String = "") As String
        Dim values As New List(Of String)
        For Each r As System.Data.DataRow In _DataTable.Select(filter, If(sort = "", "[" & column & "]", sort))
            If Not r.IsNull(column) AndAlso Not values.Contains(r(column).ToString()) Then values.Add(r(column).ToString())
        Next
        Return String.Join("|", values)
    End Function

    ''' <summary>
    ''' A WHERE condition (SQL of the database) for the rows Load reads; empty reads them all.
    ''' </summary>
    Public Property LoadFilter() As String
        Get
            Return _loadFilter
        End Get
        Set(ByVal value As String)
            _loadFilter = value
        End Set
    End Property
    Private _loadFilter As String

    ''' <summary>
    ''' Reads the rows (those of LoadFilter) from the database again. With overwrite unsaved changes
    ''' are dropped; without it the rows with unsaved changes stay as they are (the rows read for
    ''' them, found by KeyColumns, are left out). The table's BeforeLoad may cancel.
    ''' </summary>
    Public Sub Load(ByVal overwrite As Boolean)
        Dim before As New LoadEventArgs(Me)
        ProjectLoader.RaiseTableEvent(GlobalProperties.Tables?(Name), "BeforeLoad", before)
        If before.Cancel Then Return
        Dim sql As String = _Adapter.SelectCommand.CommandText
        If _loadFilter <> "" Then sql = "SELECT * FROM (" & sql & ") WHERE " & _loadFilter
        Dim fresh As System.Data.DataTable = _DataTable.Clone()
        Using command As New OdbcCommand(sql, _Adapter.SelectCommand.Connection)
                If overwrite Then _DataTable.Clear()
            FillTable(command, If(overwrite, _DataTable, fresh))
        End Using
        If overwrite Then OnLoaded() : Return
        Dim keys As DataColumn() = KeyColumns()
        Dim keyOf = Function(r As System.Data.DataRow, version As DataRowVersion) String.Join(ChrW(1), keys.Select(Function(c) r(c.ColumnName, version).ToString()))
        Dim kept As New HashSet(Of String)(_DataTable.Select("", "", DataViewRowState.ModifiedOriginal Or DataViewRowState.Deleted).Select(Function(r) keyOf(r, DataRowVersion.Original)))
        For Each r As System.Data.DataRow In _DataTable.Select("", "", DataViewRowState.Unchanged)
            _DataTable.Rows.Remove(r)
        Next
        For Each r As System.Data.DataRow In fresh.Rows
            If Not kept.Contains(keyOf(r, DataRowVersion.Current)) Then _DataTable.ImportRow(r)
        Next
        OnLoaded()
    End Sub

    ''' <summary>
    ''' Raises the table's AfterLoad in each code bound to it (ProjectLoader.RaiseTableEvent).
    ''' </summary>
    Private Sub OnLoaded()
        ProjectLoader.RaiseTableEvent(GlobalProperties.Tables?(Name), "AfterLoad", New LoadEventArgs(Me))
    End Sub

    ''' <summary>
    ''' Writes the added, changed and deleted rows to the database; they are then unchanged.
    ''' </summary>
    Public Sub Save()
        SaveRows(_DataTable.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted))
    End Sub

    ''' <summary>
    ''' Writes the given rows of this table to the database through the adapter, which accepts
    ''' their changes; a failure is shown to the user and leaves the rows unsaved. An added or changed
    ''' row whose BeforeSaveDataRow (of the table's code) cancels is not saved.
    ''' </summary>
    Friend Sub SaveRows(ByVal rows As System.Data.DataRow())
        rows = rows.Where(Function(r)
                              If r.RowState = DataRowState.Deleted Then Return True
                              Dim e As New DataRowEventArgs(Me, New DataRow(r))
                              ProjectLoader.RaiseTableEvent(GlobalProperties.Tables?(Name), "BeforeSaveDataRow", e)
                              Return Not e.Canceled
                          End Function).ToArray()
        If rows.Length = 0 Then Return
        Try
            If _Adapter.InsertCommand Is Nothing Then BuildCommands()
            _Adapter.Update(rows)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "保存 " & Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The columns that identify a row in the database: the primary key, else _Identify (which a
    ''' new row has null until it is saved, so it cannot be the primary key of the base table).
    ''' </summary>
    Friend Function KeyColumns() As DataColumn()
        Dim keys As DataColumn() = _DataTable.PrimaryKey
        If keys.Length = 0 AndAlso _DataTable.Columns.Contains("_Identify") Then keys = {_DataTable.Columns("_Identify")}
        If keys.Length = 0 Then Throw New InvalidOperationException("数据表没有主键: " & Name)
        Return keys
    End Function

    ''' <summary>
    ''' Gives the adapter its insert, update and delete commands on this table, rows found by
    ''' KeyColumns. They are written here, not by an OdbcCommandBuilder: Mono's ODBC reports
    ''' non-ASCII table and column names with garbage after them, so the builder's SQL names columns
    ''' that do not exist.
    ''' </summary>
    Private Sub BuildCommands()
        Dim keys As DataColumn() = KeyColumns()
        Dim cols As List(Of DataColumn) = _DataTable.Columns.Cast(Of DataColumn)().Where(Function(c) c.Expression = "").ToList()
        Dim connection As OdbcConnection = _Adapter.SelectCommand.Connection
        Dim table As String = "[" & _DataTable.TableName & "]"
        Dim where As String = " WHERE " & String.Join(" AND ", keys.Select(Function(c) "[" & c.ColumnName & "] = ?"))
        _Adapter.InsertCommand = NewCommand("INSERT INTO " & table & " (" & String.Join(", ", cols.Select(Function(c) "[" & c.ColumnName & "]")) &
                                            ") VALUES (" & String.Join(", ", cols.Select(Function(c) "?")) & ")", connection, cols, DataRowVersion.Current)
        _Adapter.UpdateCommand = NewCommand("UPDATE " & table & " SET " & String.Join(", ", cols.Select(Function(c) "[" & c.ColumnName & "] = ?")) & where,
                                            connection, cols, DataRowVersion.Current)
        For Each c As DataColumn In keys
            _Adapter.UpdateCommand.Parameters.Add(New OdbcParameter With {.ParameterName = "k" & c.Ordinal, .OdbcType = OdbcTypeOf(c), .SourceColumn = c.ColumnName, .SourceVersion = DataRowVersion.Original})
        Next
        _Adapter.DeleteCommand = NewCommand("DELETE FROM " & table & where, connection, keys, DataRowVersion.Original)
    End Sub

    Private Shared Function NewCommand(ByVal sql As String, ByVal connection As OdbcConnection, ByVal columns As IEnumerable(Of DataColumn), ByVal version As DataRowVersion) As OdbcCommand
        Dim command As New OdbcCommand(sql, connection)
        For Each c As DataColumn In columns
            command.Parameters.Add(New OdbcParameter With {.ParameterName = "p" & c.Ordinal, .OdbcType = OdbcTypeOf(c), .SourceColumn = c.ColumnName, .SourceVersion = version})
        Next
        Return command
    End Function

    ''' <summary>
    ''' The ODBC type of the column's values. A parameter given none keeps the type Mono took from
    ''' the first value bound to it (NVarChar for a null), and later numbers and dates fail.
    ''' </summary>
    Private Shared Function OdbcTypeOf(ByVal c As DataColumn) As OdbcType
        Select Case System.Type.GetTypeCode(c.DataType)
            Case TypeCode.Int32 : Return OdbcType.Int
            Case TypeCode.Double : Return OdbcType.Double
            Case TypeCode.DateTime : Return OdbcType.DateTime
            Case TypeCode.Boolean : Return OdbcType.Bit
        End Select
        Return OdbcType.NVarChar
    End Function

    ''' <summary>
    ''' A row just inserted takes the _Identify the database gave it.
    ''' </summary>
    Private Sub _Adapter_RowUpdated(ByVal sender As Object, ByVal e As OdbcRowUpdatedEventArgs) Handles _Adapter.RowUpdated
        If e.StatementType <> StatementType.Insert OrElse e.Status <> UpdateStatus.Continue Then Return
        If Not e.Row.Table.Columns.Contains("_Identify") OrElse Not e.Row.IsNull("_Identify") Then Return
        Using command As New OdbcCommand("SELECT last_insert_rowid()", e.Command.Connection)
            e.Row("_Identify") = command.ExecuteScalar()
        End Using
    End Sub

    ''' <summary>
    ''' Fills the table with the rows the command reads, adding the columns it lacks. The adapter's
    ''' Fill is not used: Mono's ODBC gives a non-ASCII column name with a NUL and garbage after it
    ''' (seen with SQLite3), so the names are cut at the NUL here.
    ''' </summary>
    Friend Shared Sub FillTable(ByVal command As OdbcCommand, ByVal table As System.Data.DataTable)
        Dim opened As Boolean = command.Connection.State = ConnectionState.Closed
        If opened Then command.Connection.Open()
        table.BeginLoadData()
        Try
            Using reader As OdbcDataReader = command.ExecuteReader()
                Dim ordinals(reader.FieldCount - 1) As Integer
                For i As Integer = 0 To reader.FieldCount - 1
                    Dim name As String = reader.GetName(i).Split(ChrW(0))(0)
                    If Not table.Columns.Contains(name) Then table.Columns.Add(name, reader.GetFieldType(i))
                    ordinals(i) = table.Columns(name).Ordinal
                Next
                While reader.Read()
                    Dim values(table.Columns.Count - 1) As Object
                    For i As Integer = 0 To reader.FieldCount - 1
                        values(ordinals(i)) = reader.GetValue(i)
                    Next
                    table.LoadDataRow(values, True)
                End While
            End Using
        Finally
            table.EndLoadData()
            If opened Then command.Connection.Close()
        End Try
    End Sub

End Class
