''' <summary>
''' Carries a table and a row with its height to a handler before the row is drawn. The handler may
''' write a new Height, and code in the assembly reads the result back through NewHeight, which
''' holds the passed-in height until then.
''' </summary>
Public Class DrawRowEventArgs
    Private m_Table As Table
    Private m_Row As Row
    Private m_Height As Integer

    Friend Sub New(ByVal table As Table, ByVal row As Row, ByVal height As Integer)
        m_Table = table : m_Row = row : m_Height = height
    End Sub

    ''' <summary>The height the handler set (else the row's own).</summary>
    Friend ReadOnly Property NewHeight As Integer
        Get
            Return m_Height
        End Get
    End Property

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

    ''' <summary>
    ''' The value is stored unchecked, so zero or negative values reach NewHeight as given.
    ''' </summary>
    Public WriteOnly Property Height() As Integer
        Set(ByVal value As Integer)
            Me.m_Height = value
        End Set
    End Property

#End Region
End Class
