''' <summary>
''' Describes a key pressed while a cell of a table is being edited in a text box. The handler sees
''' the key as a string it may replace and can set Cancel. It also reads or writes the editor's Text
''' and SelectedText directly, so those changes land in the text box at once.
''' </summary>
Public Class KeyPressEditEventArgs
    Private m_Table As Table
    Private m_Row As Row
    Private m_Col As Col
    Private m_KeyChar As String
    Private m_Cancel As Boolean
    Private m_TextBox As System.Windows.Forms.TextBox
    Private m_RecordGrid As Evvivia.WinForm.RecordGrid

    ''' <summary>
    ''' The Char key is widened to a one-character string when it is stored.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal row As Row, ByVal col As Col, ByVal keyChar As Char, ByVal textBox As System.Windows.Forms.TextBox)
        m_Table = table : m_Row = row : m_Col = col : m_KeyChar = keyChar : m_TextBox = textBox
    End Sub
#Region "对象公开属性"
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

    Public Property KeyChar() As String
        Get
            Return Me.m_KeyChar
        End Get
        Set(ByVal value As String)
            Me.m_KeyChar = value
        End Set
    End Property

    Public Property Cancel() As Boolean
        Get
            Return Me.m_Cancel
        End Get
        Set(ByVal value As Boolean)
            Me.m_Cancel = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes go straight to the wrapped text box. Setting this replaces the current
    ''' selection, the same way typing over it would.
    ''' </summary>
    Public Property SelectedText() As String
        Get
            Return Me.m_TextBox.SelectedText
        End Get
        Set(ByVal value As String)
            Me.m_TextBox.SelectedText = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return Me.m_TextBox.Text
        End Get
        Set(ByVal value As String)
            Me.m_TextBox.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The constructor never sets m_RecordGrid, so this stays Nothing.
    ''' </summary>
    Public ReadOnly Property RecordGrid() As Evvivia.WinForm.RecordGrid
        Get
            Return Me.m_RecordGrid
        End Get
    End Property

#End Region
End Class
