' Event data for deciding, row by row, whether a row stays shown. The raiser passes the table and
' the row, a handler writes Visible, and the raiser reads the answer back through the Friend Shown
' property.
Option Compare Text

''' <summary>
''' 表示筛选行事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class FilterRowEventArgs

    Private _Table As Table
    ''' <summary>
    ''' 获取触发事件的表
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Table() As Table
        Get
            Return Me._Table
        End Get
    End Property

    Private _Row As Row
    ''' <summary>
    ''' 获取筛选的行
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Row() As Row
        Get
            Return Me._Row
        End Get
    End Property

    ''' <summary>
    ''' Starts True, so a row stays visible unless a handler sets Visible to False; Visible is
    ''' write-only, so the last handler to write it decides.
    ''' </summary>
    Private _Visible As Boolean = True

    Friend Sub New(ByVal table As Table, ByVal row As Row)
        _Table = table : _Row = row
    End Sub

    ''' <summary>
    ''' The Friend read side of the write-only Visible, for the code that raised the event.
    ''' </summary>
    Friend ReadOnly Property Shown As Boolean
        Get
            Return _Visible
        End Get
    End Property
    ''' <summary>
    ''' 获取或设置行可见
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            Me._Visible = value
        End Set
    End Property

End Class
