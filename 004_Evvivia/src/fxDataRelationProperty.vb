' Holds cascade-delete, cascade-update and relation-path values as plain fields. Unlike Relation,
' which keeps these settings on its child columns, nothing in this class applies them to any
' column. The path can only be written, through RelationTable.
Option Compare Text

''' <summary>
''' 自动关联属性类
''' </summary>
''' <remarks></remarks>
Friend Class fxDataRelationProperty

    Private _cascadeDelete As Boolean

    Private _cascadeUpdate As Boolean

    ''' <summary>
    ''' Has no getter; the write-only RelationTable is the only way to set it.
    ''' </summary>
    Private _relationPath As RelationPathEnum

    ''' <summary>
    ''' 获取或设置一个值，该值指示删除父表记录时，是否删除子表的相关记录
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CascadeDelete() As Boolean
        Get
            Return Me._cascadeDelete
        End Get
        Set(ByVal value As Boolean)
            Me._cascadeDelete = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示修改父表记录时，是否修改子表的相关记录
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CascadeUpdate() As Boolean
        Get
            Return Me._cascadeUpdate
        End Get
        Set(ByVal value As Boolean)
            Me._cascadeUpdate = value
        End Set
    End Property

    ''' <summary>
    ''' 设置关系路径
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property RelationTable() As RelationPathEnum
        Set(ByVal value As RelationPathEnum)
            ' The property's name differs from the field it fills: RelationTable stores a
            ' RelationPathEnum value.
            Me._relationPath = value
        End Set
    End Property

End Class
