' When the form closes, 技术资料 is made read-only and a current row still in the Added state is
' deleted.
Imports Evvivia.GlobalProperties

Partial Public Module UserCode

    Public Sub AfterClose_38b3a51f(ByVal e As Evvivia.FormEventArgs)
        Tables("技术资料").AllowEdit = False
        If Tables("技术资料").current IsNot Nothing AndAlso Tables("技术资料").current.Datarow.rowstate = Evvivia.DataRowState.Added Then
            Tables("技术资料").current.Datarow.Delete()
        End If
    End Sub

End Module
