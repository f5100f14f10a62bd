Imports Evvivia.Data
Imports Evvivia.Lib
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' 表格对象
''' </summary>
''' <remarks></remarks>
Partial Public Class Table
    Implements System.Collections.Generic.IEnumerable(Of Row)

    Private WithEvents _View As DataViewBindingSource
    Private _foxGrid As FlexGridEx
    Private _rows As RowCollection
    Private _cols As ColCollection
    Private _stateFilter As StateFilterEnum
    Private _tableType As TableTypeEnum
    Private _needSaveSetting As Boolean
    Private _visible As Boolean
    Private _tableLayout As TableLayout
    ''' <summary>
    ''' BooleanEnum rather than Boolean, so each grid option can also hold Default as well as an
    ''' explicit value.
    ''' </summary>
    Private _gridOption1 As BooleanEnum
    Private _gridOption2 As BooleanEnum
    Private _gridOption3 As BooleanEnum
    Private _gridOption4 As BooleanEnum
    Private _gridOption5 As BooleanEnum
    Private _gridOption6 As BooleanEnum
    Private _gridOption7 As BooleanEnum
    Private _gridOption8 As BooleanEnum
    Private _gridOption9 As BooleanEnum
    Private _gridOption10 As BooleanEnum
    Private _gridOption11 As BooleanEnum
    Private _gridOption12 As BooleanEnum
    Private _gridOption13 As BooleanEnum
    Private _enterKeyActionDown As BooleanEnum
    Private _gridOption15 As BooleanEnum
    Private _gridOption16 As BooleanEnum
    Private _mergeMode As MergeModeEnum
    ''' <summary>
    ''' Column names held as strings, so a renamed column must be renamed here too.
    ''' </summary>
    Private _mergeCols As System.Collections.Generic.List(Of String)
    Private _mergeSort As String
    Private _dockArea As DockAreaEnum
    Private _dockTitle As Boolean
    Private _autoHide As Boolean
    Private _showCaption As Boolean
    Private _allowClose As Boolean
    Private _autoOpen As Boolean
    Private _subtotalGroups As System.Collections.Generic.List(Of SubtotalGroup)
    Private _option1 As Boolean
    Private _option2 As Boolean
    Private _spillNode As Boolean
    Private _printInfo As PrintInfo
    Friend _name As String
    Friend _text As String

    ''' <summary>
    ''' 分总的出发器
    ''' </summary>
    ''' <remarks></remarks>
    Friend _groupBuilder As GroupTableBuilder

    Friend _sortExpression As String

    '交叉表
    Friend _crossBuilder As CrossTableBuilder

    Private _allowBackgroundStatistics As Boolean
    Friend _sortString As String
    Friend _sortCols As System.Collections.Generic.List(Of String)
    Friend _groupCols As System.Collections.Generic.List(Of String)
    ''' <summary>
    ''' Keyed by column name, so each column carries exactly one sort direction.
    ''' </summary>
    Friend _sortDirections As System.Collections.Generic.Dictionary(Of String, System.ComponentModel.ListSortDirection)

#Region "用于撤消操作的对象"

    ''' <summary>
    ''' 撤消列表
    ''' </summary>
    ''' <remarks></remarks>
    Friend _undoInfo As UndoInfoListClass
    ''' <summary>
    ''' 撤消集合
    ''' </summary>
    ''' <remarks></remarks>
    Friend _undoList As System.Collections.Generic.List(Of UndoBase)
#End Region

    Friend _assembly As System.Reflection.Assembly

    Private _printProcess As frmPrintProcess
    Private _printCount As Integer
    Private _treeState As TreeState
    Friend _tableName As String
    Private _treeNavigator As TreeNavigator
    Friend _statistics As TableGrid
    Friend _pageKey As String
    Friend _pageIndex As Integer
    Friend _frdLoadTreePageOver As String
    Friend _isLoaded As Boolean
    Friend _isRelationLoaded As Boolean
    Friend _isTreeLoaded As Boolean
    Friend _frdLoadTreeReverse As Boolean

    ''' <summary>
    ''' Cdecl with Ansi marshalling, so the native side writes narrow characters into buffer;
    ''' set its Capacity large enough before the call.
    ''' </summary>
    <DllImport("Interop.ADOSC.dll", EntryPoint:="FindPort_2", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function FindPort_2(ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal buffer As StringBuilder) As Integer
    End Function

    ''' <summary>
    ''' 表格名称发生改变时触发
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NameChanged(ByVal sender As Object, ByVal e As NameChangedEventArgs)

    ''' <summary>
    ''' Default is a value distinct from False, so this clears the override instead of switching
    ''' the action off.
    ''' </summary>
    Friend Sub ResetEnterKeyAction()
        _enterKeyActionDown = BooleanEnum.Default
    End Sub

    ''' <summary>
    ''' Write-only, so callers can set the value but cannot read it back through this property.
    ''' </summary>
    Public WriteOnly Property SpillNode() As Boolean
        Set(ByVal Value As Boolean)
            _spillNode = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so callers can set the value but cannot read it back through this property.
    ''' </summary>
    Public WriteOnly Property AllowBackgroundStatistics() As Boolean
        Set(ByVal Value As Boolean)
            _allowBackgroundStatistics = Value
        End Set
    End Property

    Public Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
        Return New RowEnumerator(Me)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
