Option Compare Text
''' <summary>
''' 表示列的集合。
''' </summary>
Partial Public Class ColCollection
    Implements IEnumerable(Of Evvivia.Col)
    ''' <summary>
    ''' Columns can be found by name through this dictionary or by position through the grid.
    ''' </summary>
    Private _cols As Dictionary(Of String, Evvivia.Col)
    Private _Table As Table

    Friend Sub New(ByVal table As Table)
        _Table = table
        _cols = New Dictionary(Of String, Evvivia.Col)
    End Sub

    ''' <summary>
    ''' Whether a column of this name is in the collection.
    ''' </summary>
    Public Function Contains(ByVal name As String) As Boolean
        Return Me._cols.ContainsKey(name)
    End Function

    ''' <summary>
    ''' The column of this name, made and added when the collection does not have it yet.
    ''' </summary>
    Friend Function Add(ByVal name As String) As Col
        If Not Me._cols.ContainsKey(name) Then Me._cols.Add(name, New Col(Me._Table, name))
        Return Me._cols(name)
    End Function

    ''' <summary>
    ''' The index of the named column in this collection, or -1 when there is none.
    ''' </summary>
    Friend Function GetColIndex(ByVal name As String) As Integer
        For i As Integer = 0 To Me.Count - 1
            If Me(i).Name = name Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The column layout can only be changed while the table is in design state.
    ''' </summary>
    Private Sub CheckDesignTime()
        If Me._Table.State <> TableState.Design Then
            Throw New NotSupportedException("只能在设计状态下修改列的设置")
        End If
    End Sub
    ''' <summary>
    ''' 获取与指定的名称相关联的 Col。
    ''' </summary>
    ''' <param name="name">要获取的列名称。</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal name As String) As Col
        Get
            ' A missing name throws instead of returning Nothing.
            If Me._cols.ContainsKey(name) Then
                Return Me._cols(name)
            End If
            Throw New ArgumentException("在集合中不存在指定名称的 Col: " & name)

        End Get
    End Property

    ''' <summary>
    ''' 获取指定索引处的 Col
    ''' </summary>
    ''' <param name="index">要获取的 Col 的从零开始的索引。</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Col
        Get
            ' Valid indexes run from 0 to Count - 1.
            If index < 0 OrElse index >= Me.Count Then
                Throw New ArgumentOutOfRangeException("index")
            End If
            ' Grid column 0 is skipped, so index 0 maps to grid column 1. This relies on each grid
            ' column's UserData holding its Col.
            Return Me._Table.Grid.Cols(index + 1).UserData
        End Get
    End Property

    ''' <summary>
    ''' 获取 ColCollection 中包含的元素数。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Count() As Integer
        Get
            ' The grid's first column is not counted. For example, a grid with 5 columns gives a
            ' Count of 4.
            Return Me._Table.Grid.Cols.Count - 1
        End Get
    End Property
    ''' <summary>
    ''' 获取或设置被冻结列的数量
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Frozen() As Integer
        Get
            Return Me._Table.Grid.Cols.Frozen
        End Get
        Set(ByVal value As Integer)
            ' The freeze count can only be changed while the design-time check passes.
            CheckDesignTime()
            Me._Table.Grid.Cols.Frozen = value
        End Set
    End Property

    Public Function GetEnumerator() As IEnumerator(Of Col) Implements IEnumerable(Of Col).GetEnumerator
        Return New ColEnumerator(Me._Table)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class
