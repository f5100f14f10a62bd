' Collects the settings of a drop-down tree and turns them into a BuildInDropTree through Build.
' The column-list properties hold names joined by "|". Build splits them into arrays and copies
' them into a new TreeDropDownForm, together with the source table, the filter and the path
' separator. The width and height replace the form's own size only when they are positive.
Option Compare Text

''' <summary>
''' 下拉树辅助工具
''' </summary>
Public Class DropTreeBuilder

    ''' <summary>
    ''' 获取或者设置TreeFile
    ''' </summary>
    Public Property TreeFile() As String
        Get
            Return Me.treeFileValue
        End Get
        Set(ByVal value As String)
            Me.treeFileValue = value
        End Set
    End Property
    Private treeFileValue As String

    ''' <summary>
    ''' 将树TreeString赋值给TreeString属性
    ''' </summary>
    Public Property TreeString() As String
        Get
            Return Me.treeStringValue
        End Get
        Set(ByVal value As String)
            Me.treeStringValue = value
        End Set
    End Property
    Private treeStringValue As String

    ''' <summary>
    ''' 获取或者设置接收列
    ''' </summary>
    Public Property ReceiveCols() As String
        Get
            Return Me.receiveColsValue
        End Get
        Set(ByVal value As String)
            Me.receiveColsValue = value
        End Set
    End Property
    Private receiveColsValue As String

    ''' <summary>
    ''' 获取或者设置要创建的树的源表
    ''' </summary>
    Public Property SourceTable() As DataTable
        Get
            Return Me.sourceTableValue
        End Get
        Set(ByVal value As DataTable)
            Me.sourceTableValue = value
        End Set
    End Property
    Private sourceTableValue As DataTable

    ''' <summary>
    ''' 获取或者设置要创建的树的源表字段
    ''' </summary>
    Public Property TreeCols() As String
        Get
            Return Me.treeColsValue
        End Get
        Set(ByVal value As String)
            Me.treeColsValue = value
        End Set
    End Property
    Private treeColsValue As String

    ''' <summary>
    ''' 获取或者设置要创建的树的源表过滤条件
    ''' </summary>
    Public Property TreeFilter() As String
        Get
            Return Me.treeFilterValue
        End Get
        Set(ByVal value As String)
            Me.treeFilterValue = value
        End Set
    End Property
    Private treeFilterValue As String

    ''' <summary>
    ''' 获取或者设置用于构建树的源字段
    ''' </summary>
    Public Property SourceCols() As String
        Get
            Return Me.sourceColsValue
        End Get
        Set(ByVal value As String)
            Me.sourceColsValue = value
        End Set
    End Property
    Private sourceColsValue As String

    ''' <summary>
    ''' 获取或者设置树路径分隔符
    ''' </summary>
    Public Property PathSeparator() As Char
        Get
            Return Me.pathSeparatorValue
        End Get
        Set(ByVal value As Char)
            Me.pathSeparatorValue = value
        End Set
    End Property
    Private pathSeparatorValue As Char

    ''' <summary>
    ''' 获取或者设置内容分隔符
    ''' </summary>
    Public Property ContentSeparator() As Char
        Get
            Return Me.contentSeparatorValue
        End Get
        Set(ByVal value As Char)
            Me.contentSeparatorValue = value
        End Set
    End Property
    Private contentSeparatorValue As Char

    ''' <summary>
    ''' 获取或者设置是否自动分隔内容，默认为false
    ''' </summary>
    Public Property SeparateContent() As Boolean
        Get
            Return Me.separateContentValue
        End Get
        Set(ByVal value As Boolean)
            Me.separateContentValue = value
        End Set
    End Property
    Private separateContentValue As Boolean

    ''' <summary>
    ''' 获取或者设置下拉树宽度
    ''' </summary>
    Public Property TreeWidth() As Integer
        Get
            Return Me.treeWidthInt
        End Get
        Set(ByVal value As Integer)
            Me.treeWidthInt = value
        End Set
    End Property
    ''' <summary>
    ''' 0 by default, which Build treats as keeping the form's own width.
    ''' </summary>
    Private treeWidthInt As Integer


    ''' <summary>
    ''' 设置下拉树高度
    ''' </summary>
    Public WriteOnly Property TreeHeight() As Integer

        Set(ByVal value As Integer)
            Me.treeHeightInt = value
        End Set
    End Property
    ''' <summary>
    ''' TreeHeight has no getter, so Build reads this field directly; 0 means keeping the form's own
    ''' height.
    ''' </summary>
    Private treeHeightInt As Integer

    ''' <summary>
    ''' A drop-down tree of these settings: the levels are the TreeCols ("a|b") of the SourceTable's
    ''' rows passing TreeFilter; a leaf picked gives its path joined by PathSeparator, and writes its
    ''' row's SourceCols to the ReceiveCols of the row edited (BuildInDropTree.Row).
    ''' </summary>
    Friend Function Build() As BuildInDropTree
        ' Each call creates a new form and tree, so repeated calls share no state.
        Dim tree As New BuildInDropTree With {.frm = New TreeDropDownForm}
        ' "a|b" gives {"a", "b"}, and an empty string gives Nothing instead of a one-element
        ' array. In VB a Nothing string also equals "", so an unset property gives Nothing as
        ' well.
        Dim split As Func(Of String, String()) = Function(s) If(s = "", Nothing, s.Split("|"c))
        With tree.frm
            ._sourceTable = SourceTable
            ._treeFields = split(TreeCols)
            ._sourceFields = split(SourceCols)
            ._receiveFields = split(ReceiveCols)
            ._filterText = TreeFilter
            ' When the separator was never set, it holds ChrW(0), the Char default.
            ._separatorChar = PathSeparator
            ' Keeps the form's width or height when the setting is 0 or negative. For example,
            ' TreeWidth 300 with TreeHeight unset gives 300 wide by the form's default height.
            .Size = New Size(If(TreeWidth > 0, TreeWidth, .Width), If(treeHeightInt > 0, treeHeightInt, .Height))
        End With
        ' Join runs only after every form field above is set, so it sees these settings.
        tree.Join()
        Return tree
    End Function

End Class
