' Carry the state of a report build to the handlers of XLS.Book's build events. BuildEventArgs
' holds the book being filled, and each subclass adds what its step knows. Book.Build creates a
' PageHeaderEventArgs before filling each sheet and a PageFooterEventArgs after it. BuildRegion
' creates a GroupHeaderEventArgs, DetailEventArgs or GroupFooterEventArgs for each row it writes.
' Each object is raised as the class event and also passed to ProjectCode.RaiseProjectEvent. Every
' value is set once in a constructor and exposed read-only, but the row lists are the builder's
' own List objects, so some keep growing after the event that carried them returns.
Option Compare Text
Public Class BuildEventArgs

    Private _Book As XLS.Book
    Public ReadOnly Property Book() As XLS.Book
        Get
            Return Me._Book
        End Get
    End Property

    Public Sub New(ByVal B As XLS.Book)
        Me._Book = B
    End Sub

End Class

Public Class PageHeaderEventArgs
    Inherits BuildEventArgs
    Public Sub New(ByVal B As XLS.Book)
        MyBase.New(B)

    End Sub
End Class

Public Class DetailEventArgs
    Inherits BuildEventArgs
    Private InnerDr As DataRow
    Private InnerRegion As String

    ''' <summary>
    ''' Book.BuildRegion passes the region's table name as Rgn, the same name it looked up in
    ''' GlobalProperties.Tables.
    ''' </summary>
    Public Sub New(ByVal B As XLS.Book, ByVal Dr As DataRow, ByVal Rgn As String)
        MyBase.New(B)
        Me.InnerDr = Dr
        Me.InnerRegion = Rgn
    End Sub

    Public ReadOnly Property DataRow() As DataRow
        Get
            Return Me.InnerDr
        End Get
    End Property

    Public ReadOnly Property Region() As String
        Get
            Return Me.InnerRegion
        End Get
    End Property

End Class

Public Class GroupHeaderEventArgs
    Inherits BuildEventArgs

    Private InnerBook As XLS.Book
    Private InnerTableName As String
    Private InnerColumnName As String
    Private InnerDt As DataRow
    Private InnerNewPage As Boolean

    ''' <summary>
    ''' Book.BuildRegion passes the table name, the grouping column named in the template mark, the
    ''' first data row of the group and False for IsNewPage.
    ''' </summary>
    Public Sub New(ByVal B As XLS.Book, ByVal TbName As String, ByVal ColName As String, ByVal Dr As DataRow, ByVal IsNewPage As Boolean)
        MyBase.New(B)
        Me.InnerBook = B
        Me.InnerTableName = TbName
        Me.InnerColumnName = ColName
        Me.InnerDt = Dr
        Me.InnerNewPage = IsNewPage
    End Sub

    Public ReadOnly Property TableName() As String
        Get
            Return Me.InnerTableName
        End Get
    End Property

    Public ReadOnly Property ColumnName() As String
        Get
            Return Me.InnerColumnName
        End Get
    End Property

    Public ReadOnly Property DataRow() As DataRow
        Get
            Return Me.InnerDt
        End Get
    End Property


    Public ReadOnly Property NewPage() As Boolean
        Get
            Return Me.InnerNewPage
        End Get
    End Property
End Class

Public Class GroupFooterEventArgs
    Inherits BuildEventArgs
    Private InnerTableName As String
    Private InnerColumnName As String
    Private InnerGroupRows As List(Of DataRow)
    Private InnerTotalRows As List(Of DataRow)

    ''' <summary>
    ''' GRows holds the detail rows of the group that has just ended. BuildRegion starts a new list
    ''' for the next group. TRows is the table's list so far, this group included, and it keeps
    ''' growing as later groups are written.
    ''' </summary>
    Public Sub New(ByVal B As XLS.Book, ByVal TbName As String, ByVal ColName As String, ByVal GRows As List(Of DataRow), ByVal TRows As List(Of DataRow))
        MyBase.New(B)
        Me.InnerTableName = TbName
        Me.InnerColumnName = ColName
        Me.InnerGroupRows = GRows
        Me.InnerTotalRows = TRows
    End Sub

    Public ReadOnly Property TableName() As String
        Get
            Return Me.InnerTableName
        End Get
    End Property

    Public ReadOnly Property ColumnName() As String
        Get
            Return Me.InnerColumnName
        End Get
    End Property

    Public ReadOnly Property GroupRows() As List(Of DataRow)
        Get
            Return Me.InnerGroupRows
        End Get
    End Property

    Public ReadOnly Property TotalRows() As List(Of DataRow)
        Get
            Return Me.InnerTotalRows
        End Get
    End Property
End Class

Public Class PageFooterEventArgs
    Inherits BuildEventArgs
    Private InnerPageRows As List(Of DataRow)
    Private InnerTotalRows As List(Of DataRow)

    ''' <summary>
    ''' PRows holds the detail rows of every region on the sheet just filled. TRows holds those of
    ''' every sheet filled so far, this one included.
    ''' </summary>
    Public Sub New(ByVal B As XLS.Book, ByVal PRows As List(Of DataRow), ByVal TRows As List(Of DataRow))
        MyBase.New(B)
        Me.InnerPageRows = PRows
        Me.InnerTotalRows = TRows
    End Sub

    Public ReadOnly Property PageRows() As List(Of DataRow)
        Get
            Return Me.InnerPageRows
        End Get
    End Property

    Public ReadOnly Property TotalRows() As List(Of DataRow)
        Get
            Return Me.InnerTotalRows
        End Get
    End Property
End Class
