Option Compare Text
Imports System.Data.Common
Imports Evvivia.DataSource


''' <summary>
''' Only closes the dialog; nothing from the grid or text box is applied in this handler.
''' </summary>
Public Class frmSetFilterTree

    Private m_Table As Table

    Private ColumnInfoDict As Dictionary(Of String, String)

    Private Sub Button2_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

End Class
