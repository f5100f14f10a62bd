''' <summary>
''' Carries a table and a position to a handler that may cancel the change. The handler can only set
''' Cancel, and code in the assembly reads the choice through Canceled.
''' </summary>
Public Class RowColPositionEventArgs
    Private m_Table As Table
    Private m_Position As Integer
    Private m_Cancel As Boolean

    Friend Sub New(ByVal table As Table, ByVal position As Integer)
        m_Table = table : m_Position = position
    End Sub

    Friend ReadOnly Property Canceled As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

#Region "对象公开属性"
    Public ReadOnly Property Table() As Table
        Get
            Return m_Table
        End Get
    End Property

    Public ReadOnly Property Position() As Integer
        Get
            Return m_Position
        End Get
    End Property

    ''' <summary>
    ''' The last write wins, and nothing resets it between handlers.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            m_Cancel = value
        End Set
    End Property
#End Region

End Class
