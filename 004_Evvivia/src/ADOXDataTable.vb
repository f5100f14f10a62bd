Option Compare Text
''' <summary>
''' Access数据库的Table元数据
''' </summary>
''' <remarks></remarks>
Friend Class ADOXDataTable

    Private _Columns As ADOXColumnCollection
    Private _Row As System.Data.DataRow

    Friend Sub New(ByVal row As System.Data.DataRow)
        _Row = row
    End Sub

    ''' <summary>
    ''' Returns the same collection instance on every call, or Nothing if _Columns was never set.
    ''' </summary>
    Friend ReadOnly Property Columns() As ADOXColumnCollection
        Get
            Return _Columns
        End Get
    End Property

End Class
