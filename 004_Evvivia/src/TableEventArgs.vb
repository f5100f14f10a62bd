''' <summary>
''' Carries only the table an event concerns to its handlers, read back through Table.
''' </summary>
Public Class TableEventArgs
    Private m_Table As Table

    Friend Sub New(ByVal table As Table)
        m_Table = table
    End Sub

#Region "对象公开属性"
    Public ReadOnly Property Table() As Table
        Get
            Return m_Table
        End Get
    End Property
#End Region
End Class
