' Describes a table to build as a list of column builders, with a table name, a visibility flag
' and a write-only caption. Columns are added and removed through the inherited List methods.
Option Compare Text

Public Class DataTableBuilder
    Inherits List(Of DataColBuilder)

    Public Property TableName() As String
        Get
            Return Me.tableNameValue
        End Get
        Set(ByVal value As String)
            Me.tableNameValue = value
        End Set
    End Property
    Private tableNameValue As String

    Public Property TableVisible() As Boolean
        Get
            Return Me.tableVisibleValue
        End Get
        Set(ByVal value As Boolean)
            Me.tableVisibleValue = value
        End Set
    End Property
    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private tableVisibleValue As Boolean

    Public WriteOnly Property Caption() As String
        Set(ByVal value As String)
            Me.captionValue = value
        End Set
    End Property
    Private captionValue As String

End Class
