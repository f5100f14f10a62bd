''' <summary>
''' 表格集合
''' </summary>
''' <remarks></remarks>
Partial Public Class TableCollection
    Implements IEnumerable(Of Table)

    ''' <summary>
    ''' Tables are stored by string key, so each key maps to at most one table.
    ''' </summary>
    Private Codes As Dictionary(Of String, Table)

End Class
