Option Compare Text

''' <summary>
''' Plain holder of a table's view settings as strings and flags. The setters only store values, and
''' nothing is parsed or applied here.
''' </summary>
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
    ''' The four strings share one declaration and all start as Nothing.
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

    ''' <summary>
    ''' The row height is stored as text, not as a number.
    ''' </summary>
    Public Property RowHeight() As String
        Get
            Return Me._rowHeight
        End Get
        Set(ByVal value As String)
            Me._rowHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so ColumnString cannot be read back, while ColumnWidth and ColumnVisible are
    ''' readable.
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

    ''' <summary>
    ''' A field declared after the property that uses it is still in scope, because declaration
    ''' order inside a class does not matter.
    ''' </summary>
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

    ''' <summary>
    ''' The merge mode starts at the enum's zero value until it is set.
    ''' </summary>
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
    ''' This String is unrelated to the PrintInfo class, and only the text is stored here.
    ''' </summary>
    Private _printInfo As String

    Public WriteOnly Property PrintInfo() As String
        Set(ByVal value As String)
            Me._printInfo = value
        End Set
    End Property

    Private _columnWidth, _columnVisible As String

End Class
