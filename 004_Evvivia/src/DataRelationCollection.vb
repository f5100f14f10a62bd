' Gives name and index access to the relations without holding any of them. Every member reads
' General.DataTable afresh, so any two instances see the same relations at the same moment. The
' name lookup normalises the name with ValidateName and reads DataNameTable under a "D" prefix.
' Index access, Count and enumeration go through DataRelations and its GetRelationList.
Option Compare Text

''' <summary>
''' 表示关系集合
''' </summary>
''' <remarks></remarks>
Public Class DataRelationCollection

    Implements IEnumerable(Of Relation)

    ''' <summary>
    ''' 根据关系的名称获取关系
    ''' </summary>
    ''' <param name="name">关系的名称</param>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal name As String) As Relation
        Get
            name = Evvivia.General.ValidateName(name)
            ' The key is the validated name with "D" in front: if ValidateName returns "X", the
            ' entry read is DataNameTable("DX").
            Return General.DataTable.DataNameTable("D" & name)
        End Get

    End Property

    ''' <summary>
    ''' 根据关系的索引号获取关系
    ''' </summary>
    ''' <param name="index">关系索引号，从0开始</param>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Relation
        Get
            Return General.DataTable.DataRelations(index)
        End Get

    End Property

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Relation) Implements System.Collections.Generic.IEnumerable(Of Relation).GetEnumerator
        ' Both enumerator methods hand out the enumerator of the list that GetRelationList
        ' returns, so For Each visits the relations in that list's order.
        Return General.DataTable.DataRelations.GetRelationList.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return General.DataTable.DataRelations.GetRelationList.GetEnumerator()
    End Function

    ''' <summary>
    ''' 获取集合的个数
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Count() As Integer
        Get
            ' Count is the length of that same relation list, so it agrees with what enumeration
            ' visits.
            Return General.DataTable.DataRelations.GetRelationList().Count
        End Get
    End Property

End Class
