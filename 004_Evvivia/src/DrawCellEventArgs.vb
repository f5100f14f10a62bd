''' <summary>
''' Describes one cell of a table about to be drawn, with its row and column, and lets a handler
''' replace the text and name a style. IsPrint and Graphics both hang on m_Grid, which the
''' constructor leaves unset. With the fields as the constructor leaves them, IsPrint is False and
''' Graphics is Nothing, and MouseHover likewise stays False.
''' </summary>
Public Class DrawCellEventArgs
    Private m_Table As Table
    Private m_Row As Row
    Private m_Col As Col
    Private m_Text As String
    Private m_Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Private m_MouseHover As Boolean
    Private m_Style As String

    Friend Sub New(ByVal table As Table, ByVal row As Row, ByVal col As Col)
        m_Table = table
        m_Row = row
        m_Col = col
    End Sub

#Region "对象公开属性"
    ''' <summary>
    ''' The name of the cell style to draw the cell with (one of the data table's styles); Nothing
    ''' keeps the usual look.
    ''' </summary>
    Public Property Style() As String
        Get
            Return Me.m_Style
        End Get
        Set(ByVal value As String)
            Me.m_Style = value
        End Set
    End Property

    Public ReadOnly Property MouseHover() As Boolean
        Get
            Return Me.m_MouseHover
        End Get
    End Property
    Public ReadOnly Property Table() As Table
        Get
            Return Me.m_Table
        End Get
    End Property

    Public ReadOnly Property Row() As Row
        Get
            Return Me.m_Row
        End Get
    End Property

    Public ReadOnly Property Col() As Col
        Get
            Return Me.m_Col
        End Get
    End Property

    ''' <summary>
    ''' Starts as Nothing, because the constructor does not fill in the cell's text.
    ''' </summary>
    Public Property Text() As String
        Get
            Return Me.m_Text
        End Get
        Set(ByVal value As String)
            Me.m_Text = value
        End Set
    End Property

    ''' <summary>
    ''' True only when m_Grid holds a grid.
    ''' </summary>
    Public ReadOnly Property IsPrint() As Boolean
        Get
            Return Me.m_Grid IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property Graphics() As Graphics
        Get
            ' Without a grid there is no surface to return. Otherwise each read creates a new
            ' Graphics from the grid rather than reusing one.
            If Me.m_Grid Is Nothing Then
                Return Nothing
            Else
                Return Me.m_Grid.CreateGraphics()
            End If
        End Get
    End Property
#End Region
End Class
