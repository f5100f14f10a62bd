' A dialog that collects the name of the new table and the checked columns into the Exporter e.
' The dialog returns OK only when both are given; otherwise it warns and moves focus to the
' missing input.
Option Compare Text

Friend Class ExportColumnsForm
    Dim ExportTableName As String
    ''' <summary>
    ''' Set by the caller before the dialog is shown. The click handlers' parameter e shadows this
    ''' field, so they reach it as Me.e.
    ''' </summary>
    Friend e As Exporter
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If Me.txtTableName.Text = "" Then
            MessageBox.Show("请输入要生成的数据表名称！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtTableName.Select()
            Return
        End If
        If Me.lstCols.CheckedItems.Count = 0 Then
            MessageBox.Show("请选择要导出的列！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.lstCols.Select()
            Return
        End If
        Dim strCols As String = ""
        ' Checked items are joined in list order with "," (for example "A,B"). Exporter.Export
        ' splits on "," and trims each name.
        For Each Item As String In Me.lstCols.CheckedItems
            If strCols = "" Then
                strCols = Item
            Else
                strCols &= "," & Item
            End If
        Next
        Me.e.Fields = strCols
        Me.e.NewTableName = Me.txtTableName.Text
        ' Fields and NewTableName are already written to the Exporter before OK is set.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
