''' <summary>
''' Carries a table with its old and new cell ranges to a handler of a range change. The handler can
''' only set Cancel; code in the assembly reads the choice through Canceled, which stays False
''' unless set.
''' </summary>
Public Class CellRangeChangeEventArgs
    Private m_Table As Table
    Private m_OldRange As CellRange
    Private m_NewRange As CellRange
    Private m_Cancel As Boolean

    Friend Sub New(ByVal table As Table, ByVal oldRange As CellRange, ByVal newRange As CellRange)
        m_Table = table : m_OldRange = oldRange : m_NewRange = newRange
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

    Public ReadOnly Property OldRange() As CellRange
        Get
            Return m_OldRange
        End Get
    End Property

    Public ReadOnly Property NewRange() As CellRange
        Get
            Return m_NewRange
        End Get
    End Property
    ''' <summary>
    ''' The last write wins, so setting False after True clears an earlier request to cancel.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            m_Cancel = value
        End Set
    End Property
#End Region
End Class
