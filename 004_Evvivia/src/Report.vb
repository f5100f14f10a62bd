Public Class Report
    Dim m_DataRow As System.Data.DataRow

    ''' <summary>
    ''' A report known by name: its row holds the name the collection was asked for.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal reports As ReportCollection)
        Dim t As New System.Data.DataTable
        t.Columns.Add("Name", GetType(String))
        m_DataRow = t.Rows.Add(name)
    End Sub
    ''' <summary>
    ''' Reads the "Name" column of m_DataRow, so the row must be assigned before any call.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return Me.m_DataRow.Item("Name")
        End Get
    End Property
End Class
