Imports System.Drawing.Drawing2D

Friend Class FindReplaceForm


    Private _table As Table
    ''' <summary>
    ''' -1 means no earlier match is held for the current search.
    ''' </summary>
    Private _lastFoundRow As Integer = -1


    Public WriteOnly Property IsReplaceWindow() As Boolean
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' These Shared fields outlive one dialog and are common to every instance.
    ''' </summary>
    Private Shared _lastMatchMode As Integer

    Private Shared _lastReplaceMode As Integer

    Private Shared _lastCaseSensitive As Boolean

    Private _columnMap As Dictionary(Of String, String)
    ''' <summary>
    ''' Any change to text, column, case or match mode invalidates the last match.
    ''' </summary>
    Private Sub ContentFind_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContentFind.TextChanged
        _lastFoundRow = -1
    End Sub

    Private Sub ColList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ColList.SelectedIndexChanged
        _lastFoundRow = -1
    End Sub

    Private Sub CaseSensitive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CaseSensitive.CheckedChanged
        _lastFoundRow = -1
    End Sub


    Private Sub MatchMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MatchMode.SelectedIndexChanged
        _lastFoundRow = -1
    End Sub


End Class
