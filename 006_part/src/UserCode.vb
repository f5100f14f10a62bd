' Keeps the grids of two other forms on the same data row as a table's new current row; a form is
' touched only while it is open and its grid holds that row.
Option Compare Text

Imports Evvivia

Public Module UserCode

    Public Sub CurrentChanged(ByVal e As Evvivia.TableEventArgs)
        ' Exits when no row is current, since both blocks below read Current.DataRow.
        If e.Table.Current Is Nothing Then Exit Sub

        If GlobalProperties.Forms("选择配件").Opened Then
            Dim r As Evvivia.DataRow
            r = e.Table.Current.DataRow
            Dim pos As Integer = GlobalProperties.Tables("选择配件_Table1").FindRow(r)
            ' A negative result means the row isn't in this grid, so its position stays unchanged.
            If pos >= 0 Then
                GlobalProperties.Tables("选择配件_Table1").Position = pos
            End If
        End If

        ' Checked separately from the first form, so both grids move when both forms are open.
        If GlobalProperties.Forms("配件设置").Opened Then
            Dim r As Evvivia.DataRow
            r = e.Table.Current.DataRow
            Dim pos As Integer = GlobalProperties.Tables("配件设置_Table1").FindRow(r)
            If pos >= 0 Then
                GlobalProperties.Tables("配件设置_Table1").Position = pos
            End If
        End If
    End Sub

End Module
