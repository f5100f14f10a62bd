Option Compare Text
Imports System.Data.Common
Imports Evvivia.DataSource




Public Class frmSetLoadTree
    Private m_Table As Table


    Private ColumnInfoDict As Dictionary(Of String, String)

    ''' <summary>
    ''' Only closes the dialog; the grid, text box and paging controls are not applied here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
