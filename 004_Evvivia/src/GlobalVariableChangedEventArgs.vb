Option Compare Text

''' <summary>
''' 表示全局变量更改事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class GlobalVariableChangedEventArgs

    ''' <summary>
    ''' Only the name is carried. Neither the old value nor the new value is part of this event
    ''' data.
    ''' </summary>
    Private _Name As String

    Friend Sub New(ByVal name As String)
        _Name = name
    End Sub
    ''' <summary>
    ''' 获取更改值的全局变量名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Name() As String
        Get
            Return Me._Name
        End Get
    End Property

End Class
