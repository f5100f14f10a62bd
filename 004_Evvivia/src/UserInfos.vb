' Lets callers walk and index the users held in a DataView. UserInfos loads the view from
' Engine.GetUserView on first use and keeps it for later calls. Each indexer read and each Current
' call wraps the row in a new UserInfo, so two reads of one row give separate objects. The
' enumerator starts before the first row, and MoveNext must succeed before Current is read.
Option Compare Text

''' <summary>
''' UserInfo枚举器
''' </summary>
''' <remarks></remarks>
Public Class UserinfoEnumerator
    Implements IEnumerator(Of UserInfo)

    ''' <summary>
    ''' -1 means before the first row; Reset returns here.
    ''' </summary>
    Private Position As Integer = -1
    Private UserDataView As DataView

    Sub New(ByVal Userview As DataView)
        UserDataView = Userview
    End Sub

    '''<exclude/>
    Public Sub Reset() Implements IEnumerator.Reset

        Position = -1
    End Sub

    Private Shadows ReadOnly Property Current() As UserInfo Implements IEnumerator(Of UserInfo).Current
        Get
            ' Read before MoveNext, or after it returns False, this throws from the DataView
            ' indexer.
            Return New UserInfo(UserDataView.Item(Position))
        End Get
    End Property

    Private Shadows ReadOnly Property Current1() As Object Implements IEnumerator.Current
        Get
            ' The non-generic Current returns the same new UserInfo as the generic one.
            Return Me.Current
        End Get
    End Property

    Private Function MoveNext() As Boolean Implements IEnumerator.MoveNext
        Position += 1

        ' Count is read on every step, so rows added to or removed from the view during a walk
        ' change where it ends.
        Return Position < UserDataView.Count
    End Function


#Region "IDisposable Support"
    Private disposedValue As Boolean ' 检测冗余的调用

    ' IDisposable
    Private Sub Dispose(ByVal disposing As Boolean)
        ' Only marks the enumerator disposed; the DataView is left as is.
        Me.disposedValue = True

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
''' <summary>
''' 表示可由其他应用程序使用的 UserInfo 的集合
''' </summary>
''' <remarks></remarks>
Public Class UserInfos
    Implements IEnumerable(Of UserInfo)
    Private _UserView As DataView

    Private ReadOnly Property UserView() As DataView
        Get
            If _UserView Is Nothing Then
                ' Loaded once and cached; later calls reuse the same view.
                _UserView = Engine.GetUserView
            End If
            Return _UserView
        End Get
    End Property

    Default ReadOnly Property Item(ByVal Index As Integer) As UserInfo
        Get
            ' An index outside 0 to Count - 1 throws from the DataView.
            Return New UserInfo(Me.UserView.Item(Index))
        End Get
    End Property

    Default ReadOnly Property Item(ByVal Username As String) As UserInfo
        Get
            Dim Row As DataRowView = Nothing
            For Each r As DataRowView In Me.UserView
                ' Under Option Compare Text, this comparison ignores case, so "ADMIN" matches
                ' "admin". The first match wins.
                If r.Item("Username") = Username Then
                    Row = r
                    Exit For
                End If
            Next
            ' With no match, Row stays Nothing and is passed to UserInfo as is.
            Return New UserInfo(Row)
        End Get
    End Property

    Private Shadows Function CreateEnumerator() As UserinfoEnumerator


        ' Each call makes a new enumerator starting at -1, so separate walks do not share a
        ' position.
        Return New UserinfoEnumerator(Me.UserView)
    End Function

    Private Shadows Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of UserInfo) Implements System.Collections.Generic.IEnumerable(Of UserInfo).GetEnumerator
        Return Me.CreateEnumerator
    End Function

    Private Shadows Function GetNonGenericEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Both interfaces share CreateEnumerator.
        Return Me.CreateEnumerator
    End Function
End Class
