' Describes a relation between two data tables by arrays of parent and child DataCol. Both tables
' are reached through the first column of the matching array, and the name is the first child
' column's name. The cascade and path settings live on the child columns: getters read the first
' one and setters write all of them, so the columns agree afterwards. Every member indexes element
' 0, so both arrays must be set and non-empty.
Option Compare Text

''' <summary>
''' 表示关系
''' </summary>
''' <remarks></remarks>
Public Class Relation

    Private _parentColumns() As DataCol

    Private _childColumns() As DataCol

    ''' <summary>
    ''' 获取父表
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ParentTable() As DataTable
        Get
            ' Reads the table through parent column 0 only, so all parent columns are taken to
            ' belong to one table.
            Dim cols As DataColCollection = Me.ParentColumns(0).ParentCols
            Return cols.ParentTable
        End Get
    End Property

    ''' <summary>
    ''' 获取父表的子表
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ChildTable() As DataTable
        Get
            ' Goes through ChildColumn, which is child column 0.
            Dim cols As DataColCollection = Me.ChildColumn.ParentCols
            Return cols.ParentTable
        End Get
    End Property

    ''' <summary>
    ''' 获取父列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ParentColumns() As DataCol()
        Get
            Return Me._parentColumns
        End Get
    End Property

    ''' <summary>
    ''' 获取唯一的父列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ParentColumn() As DataCol
        Get
            ' For a relation on several parent columns, only the first is returned.
            Return Me._parentColumns(0)
        End Get
    End Property

    ''' <summary>
    ''' 获取子列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ChildColumns() As DataCol()
        Get
            Return Me._childColumns
        End Get
    End Property

    ''' <summary>
    ''' 获取唯一的子列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ChildColumn() As DataCol
        Get
            Return Me._childColumns(0)
        End Get
    End Property

    ''' <summary>
    ''' 获取关系的名称
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Name() As String
        Get
            ' The name is taken from child column 0, so changing that column's name changes the
            ' relation's name.
            Return Me._childColumns(0).Name
        End Get
    End Property

    ''' <summary>
    ''' 获取一个值，该值指示删除父表记录时，是否删除子表的相关记录
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CascadeDelete() As Boolean
        Get
            ' Reads child column 0 only; if the child columns disagree, the first one decides.
            Return Me._childColumns(0).ParentCascadeDelete
        End Get
        Set(ByVal value As Boolean)
            ' Every child column gets the value, so afterwards the getter reports what was set.
            For Each col As DataCol In Me._childColumns
                col.ParentCascadeDelete = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' 获取一个值，该值指示修改父表记录时，是否修改子表的相关记录
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CascadeUpdate() As Boolean
        Get
            Return Me._childColumns(0).ParentCascadeUpdate
        End Get
        Set(ByVal value As Boolean)
            For Each col As DataCol In Me._childColumns
                col.ParentCascadeUpdate = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置关系路径
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property RelationPath() As RelationPathEnum
        Get
            ' Like the cascade settings, the path is read from the first child column and written
            ' to all of them.
            Return Me._childColumns(0).RelationPath
        End Get
        Set(ByVal value As RelationPathEnum)
            For Each col As DataCol In Me._childColumns
                col.RelationPath = value
            Next
        End Set
    End Property

End Class
