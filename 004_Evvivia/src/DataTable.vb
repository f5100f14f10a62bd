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
            ' over the previous table. Only Refresh clears _Rows.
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
            Return _setting
        End Get
    End Property


    Private _lookAndFeel As GridAppearance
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
    ''' Rebuilt on the next read after Refresh clears _Rows.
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
            If _Adapter.SelectCommand Is Nothing Then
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
    Public Sub Refresh()
        '把基础表的关联销毁，重新生成基础表的datarow
        _Rows = Nothing
    End Sub

End Class
