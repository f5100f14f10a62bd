' Extends CrossTableBuilder with a base table name, exposed through BaseTable, and private
' relation and cached-table fields that start as Nothing.
Option Compare Text

Public Class SQlCrossTableBuilder
    Inherits CrossTableBuilder

    Private baseTableValue As String
    Private commandTextValue As String
    Private relationTables As List(Of RelationTableInfo)
    Private relationColumns As Dictionary(Of String, String)
    ''' <summary>
    ''' Holds System.Data tables keyed by string.
    ''' </summary>
    Private cachedTables As Dictionary(Of String, System.Data.DataTable)

    ''' <summary>
    ''' 设置或者获取基表
    ''' </summary>
    Public Property BaseTable() As String
        Get
            Return Me.baseTableValue
        End Get
        Set(ByVal value As String)
            Me.baseTableValue = value
        End Set
    End Property

End Class
