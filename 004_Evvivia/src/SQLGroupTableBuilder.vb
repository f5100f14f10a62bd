' Extends GroupTableBuilder with a base table name and internal relation collections. Only
' BaseTable is public, and it stores the string as given.
Option Compare Text

''' <summary>
''' SQL分组表构造器
''' </summary>
Public Class SQLGroupTableBuilder
    Inherits GroupTableBuilder

    Private baseTableValue As String
    Private commandTextValue As String
    ''' <summary>
    ''' These are Friend fields, so other classes in the assembly can fill them directly; they start
    ''' as Nothing.
    ''' </summary>
    Friend RelationTables As List(Of RelationTableInfo)
    Friend RelationColumns As Dictionary(Of String, String)

    ''' <summary>
    ''' 获取或者设置基表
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
