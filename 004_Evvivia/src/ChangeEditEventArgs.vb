''' <summary>
''' Every member is read-only, so a handler can inspect the changed edit text but cannot alter it.
''' </summary>
Public Class ChangeEditEventArgs
    Private m_Table As Table
    Private m_Row As Row
    Private m_Col As Col
    Private m_Text As String
    Private m_RecordGrid As Evvivia.WinForm.RecordGrid

    ''' <summary>
    ''' Friend, so only code in the same assembly can create these arguments; the table, row, column
    ''' and text are stored as given, without checks for Nothing.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal row As Row, ByVal col As Col, ByVal text As String)
        m_Table = table : m_Row = row : m_Col = col : m_Text = text
    End Sub

#Region "对象公开属性"
    ''' <summary>
    ''' Table, Row and Col each return the reference passed to the constructor, never a copy.
    ''' </summary>
    Public ReadOnly Property Table() As Table
        Get
            Return m_Table
        End Get
    End Property
    Public ReadOnly Property Row() As Row
        Get
            Return m_Row
        End Get
    End Property

    Public ReadOnly Property Col() As Col
        Get
            Return m_Col
        End Get
    End Property

    ''' <summary>
    ''' The string comes back exactly as passed in, so a Nothing argument reads back as Nothing.
    ''' </summary>
    Public ReadOnly Property Text() As String
        Get
            Return m_Text
        End Get
    End Property

    Public ReadOnly Property RecordGrid() As Evvivia.WinForm.RecordGrid
        Get
            Return m_RecordGrid
        End Get
    End Property
#End Region

End Class
