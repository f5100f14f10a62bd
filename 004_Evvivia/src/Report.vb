Public Class Report
    Dim m_DataRow As DataRow
    ''' <summary>
    ''' Reads the "Name" column of m_DataRow, so the row must be assigned before any call.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return Me.m_DataRow.Item("Name")
        End Get
    End Property
End Class
