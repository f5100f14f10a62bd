Public Class CellRange
    ''' <summary>
    ''' The range keeps a reference to the Table it belongs to.
    ''' </summary>
    Private m_Table As Table
    Private m_r1, m_c1, m_r2, m_c2 As Integer

    Friend Sub New(ByVal table As Table, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
        m_Table = table : m_r1 = r1 : m_c1 = c1 : m_r2 = r2 : m_c2 = c2
    End Sub

    ''' <summary>The first row and column, the last row and column of the range (as Rows and Cols count).</summary>
    Public ReadOnly Property r1() As Integer
        Get
            Return m_r1
        End Get
    End Property

    Public ReadOnly Property c1() As Integer
        Get
            Return m_c1
        End Get
    End Property

    Public ReadOnly Property r2() As Integer
        Get
            Return m_r2
        End Get
    End Property

    Public ReadOnly Property c2() As Integer
        Get
            Return m_c2
        End Get
    End Property
End Class
