Option Compare Text
''' <summary>
''' 表示数据表格中的列。
''' </summary>
Partial Public Class Col
    ''' <summary>
    ''' Columns are identified by name; Index, Icon and DataCol all look the column up by this
    ''' value.
    ''' </summary>
    Private _Name As String
    Private _Table As Table
    ''' <summary>
    ''' Flags are stored as BooleanEnum, and their Boolean getters return True only for
    ''' BooleanEnum.T.
    ''' </summary>
    Private _allowedit As BooleanEnum
    Private _Caption As String
    Private _ShortCaption As String
    Private _RecordRowHeight As Integer
    Private _DataFilter As String
    Private _DataSort As String
    Private _DataSource As String
    Private _DisplayMember As String
    Private _ValueMember As String
    Private _AllowDirectType As BooleanEnum
    Private _AllowTypeAssistant As BooleanEnum
    Private _UsetBuildInEditor As BooleanEnum
    Private _ComboList As String
    Private _visible As BooleanEnum
    Private _dataTableName As String
    Private _dropForm As String
    Private _ShowInRecordGrid As Boolean
    Private _imageAndText As Boolean
    Private _AllowMerging As Boolean

    ''' <summary>
    ''' The column of the table that shows the data column of this name; it starts visible and
    ''' editable. (Optional parameters, so that ButtonCol is made without them.)
    ''' </summary>
    Friend Sub New(Optional ByVal table As Table = Nothing, Optional ByVal name As String = Nothing)
        _Table = table
        _Name = name
        _visible = BooleanEnum.T
        _allowedit = BooleanEnum.T
    End Sub

    ''' <summary>
    ''' Whether the data column holds numbers.
    ''' </summary>
    Public ReadOnly Property IsNumeric() As Boolean
        Get
            Return Me.DataCol.IsNumeric
        End Get
    End Property

    ''' <summary>
    ''' Whether the data column holds dates.
    ''' </summary>
    Public ReadOnly Property IsDate() As Boolean
        Get
            Return Me.DataCol.IsDate
        End Get
    End Property

    ''' <summary>
    ''' 获取此列的名称。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Name() As String
        Get
            Return Me._Name
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置要在此列标题中显示的文本。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Caption() As String
        Get
            Return Me._Caption
        End Get
        Set(ByVal value As String)
            ' The design-state and duplicate-caption checks run only once the column belongs to a
            ' table; a detached column accepts any caption.
            If Me._Table IsNot Nothing Then
                If Not (Me._Table.State = TableState.Design) Then
                    Throw New NotSupportedException("只能在设计状态下修改列的标题")
                End If
                ' The new caption is tested against the table's column collection, so reusing an
                ' existing caption throws and the old caption is kept.
                If Me._Table.Cols.Contains(value) Then
                    Throw New NotSupportedException("在一个数据表格中不能有两个完全相同的列标题:" & value)
                End If
            End If
            Me._Caption = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置要在此列分栏标题中显示的文本。
    ''' 当分栏标题处于最小化模式时，将显示此属性提供的值。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShortCaption() As String
        Get
            Return Me._ShortCaption
        End Get
        Set(ByVal value As String)
            ' CheckDesignTime runs before the assignment, so if it throws the stored value stays
            ' unchanged.
            CheckDesignTime()
            Me._ShortCaption = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置编辑记录时，此列所占据的高度。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RecordRowHeight() As Integer
        Get
            Return Me._RecordRowHeight
        End Get
        Set(ByVal value As Integer)
            CheckDesignTime()
            Me._RecordRowHeight = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置此列是否显示在记录窗口中。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowInRecordGrid() As Boolean
        Get
            Return Me._ShowInRecordGrid
        End Get
        Set(ByVal value As Boolean)
            CheckDesignTime()
            Me._ShowInRecordGrid = value
        End Set
    End Property
    ''' <summary>
    ''' 获取此列对应的数据表列。
    ''' <para>对于由多个数据表列组成的混合列，此属性返回的是原始数据表列。</para>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataCol() As DataCol
        Get
            ' In design state there is no data behind the grid, so callers must handle Nothing
            ' here.
            If _Table.State = TableState.Design Then
                Return Nothing
            End If
            ' A column with a DataSource is backed by that data column rather than by its own
            ' name. A new DataCol wrapper is built on every call.
            If Me._DataSource Is Nothing Then
                Return New DataCol(Me.DataTable, Me._Name)
            Else
                Return New DataCol(Me.DataTable, Me._DataSource)
            End If
        End Get
    End Property
    ''' <summary>
    ''' 获取此列所属的数据表。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataTable() As DataTable
        Get
            ' This requires the column to belong to a table; a detached column has no table to
            ' read from.
            Return Me._Table.DataTable
        End Get
    End Property
    ''' <summary>
    ''' 获取此列所属的数据表格。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Table() As Table
        Get
            Return Me._Table
        End Get
    End Property
    ''' <summary>
    ''' 获取此列在Table的列集合中的索引。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Index() As Integer
        Get
            ' The position is looked up by name on each call, so it follows any reordering of the
            ' grid columns.
            Return Me._Table.Cols.GetColIndex(Me.Name)
        End Get
    End Property
    ''' <summary>
    ''' 获取或设置此列的是否可见
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Visible() As Boolean
        Get
            ' Visible and AllowEdit do not call CheckDesignTime, so they can be changed at run
            ' time.
            Return Me._visible = BooleanEnum.T
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me._visible = BooleanEnum.T
            Else
                Me._visible = BooleanEnum.F
            End If
            If Me._Table IsNot Nothing AndAlso Me.Index >= 0 Then Me._Table.Grid.Columns(Me.Index + 1).Visible = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置单元格能否正常编辑
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AllowEdit() As Boolean
        Get
            Return Me._allowedit = BooleanEnum.T
        End Get
        Set(ByVal value As Boolean)
            ' CSafe.BoolToBooleanEnum converts the Boolean into the stored BooleanEnum form.
            Me._allowedit = CSafe.BoolToBooleanEnum(value)
        End Set
    End Property
    ''' <summary>
    ''' 缓存用于查阅原始值显示值的字典
    ''' </summary>
    ''' <remarks></remarks>
    Friend _CodeDictonary As Dictionary(Of String, String)
    ''' <summary>
    ''' 获取或设置用于查阅原始值对应的显示值用的字典。
    ''' <para>字典的Key为原始值对应的字符串，它的Value为原始值对应的显示值</para>
    ''' <para>原始值是指数据源的值或下拉框的值，显示值是指实际显示的值，两者可以不同，用户在修改CodeDictonary属性后要自行刷新表格</para>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CodeDictonary() As Dictionary(Of String, String)
        Get
            ' Changing this dictionary does not repaint the grid; callers refresh the table
            ' themselves.
            Return Me._CodeDictonary
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            CheckDesignTime()
            Me._CodeDictonary = value
        End Set
    End Property
    ''' <summary>
    ''' 用于保存数据映射字典的私有变量
    ''' </summary>
    ''' <remarks></remarks>
    Private _datamap As System.Collections.IDictionary
    ''' <summary>
    ''' 获取或设置映射值到显示值的字典。
    ''' <para>字典的Key为实际值对应的字符串，它的Value为显示值。</para>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataMap() As IDictionary
        Get
            Return Me._datamap
        End Get
        Set(ByVal value As IDictionary)
            CheckDesignTime()
            Me._datamap = value
        End Set
    End Property

    ''' <summary>
    ''' 用于保存图片映射字典的私有变量
    ''' </summary>
    ''' <remarks></remarks>
    Private _imagemap As System.Collections.IDictionary
    ''' <summary>
    ''' 获取或设置映射值到图片的字典。
    ''' <para>字典的Key为实际值对应的字符串，它的Value为图片。</para>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ImageMap() As IDictionary
        Get
            Return Me._imagemap
        End Get
        Set(ByVal value As IDictionary)
            CheckDesignTime()
            Me._imagemap = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置映射到中间表的文本字段名称。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property DisplayMember() As String
        Get
            Return _DisplayMember
        End Get
        Set(ByVal value As String)
            CheckDesignTime()
            _DisplayMember = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置映射到中间表的真值字段名称。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property ValueMember() As String
        Get
            Return _ValueMember
        End Get
        Set(ByVal value As String)
            CheckDesignTime()
            _ValueMember = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置数据源筛选字符串。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property DataFilter() As String
        Get
            Return Me._DataFilter
        End Get
        Set(ByVal value As String)
            CheckDesignTime()
            Me._DataFilter = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置数据源排序顺序。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property DataSort() As String
        Get
            Return _DataSort
        End Get
        Set(ByVal value As String)
            CheckDesignTime()
            _DataSort = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置列的数据源。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property DataSource() As String
        Get
            Return _DataSource
        End Get
        Set(ByVal value As String)
            CheckDesignTime()
            _DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置列所需赋值的下拉列表。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ComboList() As String
        Get
            Return Me._ComboList
        End Get
        Set(ByVal value As String)
            CheckDesignTime()
            ' Assigning a new list also clears DataMap. Set ComboList before DataMap, or the map
            ' is lost.
            Me._ComboList = value
            '清空数据映射
            Me._datamap = Nothing
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否能在单元格中直接输入值
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AllowDirectType() As Boolean
        Get
            Return _AllowDirectType = BooleanEnum.T
        End Get
        Set(ByVal value As Boolean)
            CheckDesignTime()
            _AllowDirectType = CSafe.BoolToBooleanEnum(value)
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置当在单元格中键入值时，能否自动提示菜单里的项。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AllowTypeAssistant() As Boolean
        Get
            Return _AllowTypeAssistant = BooleanEnum.T
        End Get
        Set(ByVal value As Boolean)
            CheckDesignTime()
            _AllowTypeAssistant = CSafe.BoolToBooleanEnum(value)
        End Set
    End Property

    ''' <summary>
    '''获取或设置是否使用内置下拉窗口
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UsetBuildInEditor() As Boolean
        Get
            Return _UsetBuildInEditor = BooleanEnum.T
        End Get
        Set(ByVal value As Boolean)
            CheckDesignTime()
            _UsetBuildInEditor = CSafe.BoolToBooleanEnum(value)
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置是否同时显示图片和文字
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ImageAndText() As Boolean
        Get
            Return _imageAndText
        End Get
        Set(ByVal value As Boolean)
            CheckDesignTime()
            _imageAndText = value
        End Set
    End Property
    ''' <summary>
    ''' 获取此列对应的数据表名称
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property DataTableName() As String
        Get
            Return Me._dataTableName
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置是否能和前一列的内容合并显示。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property AllowMerging() As Boolean
        Get
            Return Me._AllowMerging
        End Get
        Set(ByVal value As Boolean)
            CheckDesignTime()
            Me._AllowMerging = value
        End Set
    End Property


    ''' <summary>
    ''' 设置内置下拉树
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public WriteOnly Property DropTree() As BuildInDropTree
        Set(ByVal value As BuildInDropTree)
            ' The value passed in is not stored; only the design-time check takes effect.
            CheckDesignTime()
        End Set
    End Property
    ''' <summary>
    ''' 用于保存对齐方式的私有变量
    ''' </summary>
    ''' <remarks></remarks>
    Private _align As TextAlignEnum

    ''' <summary>
    ''' 获取或设置单元格中的默认文字对齐方式。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Property TextAlign() As TextAlignEnum
        Get
            Return Me._align
        End Get
        Set(ByVal value As TextAlignEnum)
            CheckDesignTime()
            Me._align = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置分类单元格中的默认文字对齐方式。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Property TextAlignFixed() As TextAlignEnum
        Get
            ' The grid's alignment value is one lower than TextAlignEnum. For example, a grid
            ' value of 0 reads as enum value 1, and setting enum value 3 writes 2 to the grid.
            Return CType((Me.Table.Grid.Cols(Me.Index).TextAlign + 1), TextAlignEnum)
        End Get
        Set(ByVal value As TextAlignEnum)
            Me.Table.Grid.Cols(Me.Index).TextAlign = value - 1
        End Set
    End Property
    ''' <summary>
    ''' 获取当前图标
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property Icon() As Image
        Get
            ' Returns Nothing when there is no table, no icon list, or no icon for this column's
            ' name.
            If Me._Table IsNot Nothing AndAlso Me._Table.IconList IsNot Nothing Then
                Dim bmp As Bitmap = Me._Table.IconList.GetIcon(Me.Name)
                If bmp IsNot Nothing Then
                    Return bmp
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' 用于保存列宽的私有变量
    ''' </summary>
    ''' <remarks></remarks>
    Private _Width As Integer
    ''' <summary>
    ''' 获取或设置列的宽度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Width() As Integer
        Get
            If Me._Table IsNot Nothing AndAlso Me.Index >= 0 Then Return Me._Table.Grid.Columns(Me.Index + 1).Width
            Return Me._Width
        End Get
        Set(ByVal value As Integer)
            ' Width, PrintWidth and DropForm skip CheckDesignTime and can change in any state.
            Me._Width = value
            If Me._Table IsNot Nothing AndAlso Me.Index >= 0 Then Me._Table.Grid.Columns(Me.Index + 1).Width = Math.Max(2, value)
        End Set
    End Property
    ''' <summary>
    ''' 用于保存打印宽度的私有变量
    ''' </summary>
    ''' <remarks></remarks>
    Private _PrintWidth As Double
    ''' <summary>
    ''' 获取或设置列的打印宽度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintWidth() As Double
        Get
            Return Me._PrintWidth
        End Get
        Set(ByVal value As Double)
            Me._PrintWidth = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置下拉菜单为用户自定义窗体时需要载入的窗体
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DropForm() As String
        Get
            Return Me._dropForm
        End Get
        Set(ByVal value As String)
            Me._dropForm = value
        End Set
    End Property
    ''' <summary>
    ''' 获取列是否弹出了下拉框或窗体
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DroppedDown() As Boolean
        Get
            ' Only C1 drop-down controls, PictureViewer and FileManager are recognised. Any other
            ' control, or no control at all, reports False.
            If Me.ColWindowControl IsNot Nothing Then
                Dim C1DD As C1.Win.C1Input.C1DropDownControl = TryCast(Me.ColWindowControl, C1.Win.C1Input.C1DropDownControl)
                If C1DD IsNot Nothing Then
                    Return C1DD.DroppedDown
                End If
                If TypeOf Me.ColWindowControl Is Evvivia.WinForm.PictureViewer OrElse TypeOf Me.ColWindowControl Is Evvivia.WinForm.FileManager Then
                    ' These two editors have no DroppedDown state, so their visibility stands in
                    ' for it.
                    Return Me.ColWindowControl.Visible
                End If
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' 获取弹出下拉菜单的控件
    ''' </summary>
    ''' <remarks></remarks>
    Friend ColWindowControl As Object
    ''' <summary>
    ''' 获取文件管理器
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FileManager() As Evvivia.WinForm.FileManager
        Get
            ' Returns Nothing when the attached editor is not a FileManager. A file column's manager
            ' (its files of the current row) is made the first time it is asked for.
            If Me.ColWindowControl Is Nothing AndAlso Me.ExtendColumnType = ExtendColumnTypeEnum.File Then Me.ColWindowControl = New Evvivia.WinForm.FileManager(Me._Name) With {.BindingField = Me._Table._name & "." & Me._Name}
            Return TryCast(Me.ColWindowControl, Evvivia.WinForm.FileManager)
        End Get
    End Property
    ''' <summary>
    ''' 获取图片管理器
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PictureViewer() As Evvivia.WinForm.PictureViewer
        Get
            If Me.ColWindowControl Is Nothing AndAlso Me.ExtendColumnType = ExtendColumnTypeEnum.Image Then Me.ColWindowControl = New Evvivia.WinForm.PictureViewer(Me._Name) With {.BindingField = Me._Table._name & "." & Me._Name}
            Return TryCast(Me.ColWindowControl, Evvivia.WinForm.PictureViewer)
        End Get
    End Property

    ''' <summary>
    ''' The extend type (file, picture) of the data column behind this column.
    ''' </summary>
    Private ReadOnly Property ExtendColumnType() As ExtendColumnTypeEnum
        Get
            Dim dc As DataCol = If(Me._Table Is Nothing, Nothing, Me._Table.DataTable.DataCols(Me._Name))
            Return If(dc Is Nothing, ExtendColumnTypeEnum.None, dc.ExtendColumnType)
        End Get
    End Property

    ''' <summary>
    ''' Column settings can only be changed while the table is in design state; a column that
    ''' belongs to no table accepts any change.
    ''' </summary>
    Private Sub CheckDesignTime()
        If Me._Table IsNot Nothing AndAlso Me._Table.State <> TableState.Design Then
            Throw New NotSupportedException("只能在设计状态下修改列的设置")
        End If
    End Sub
End Class
