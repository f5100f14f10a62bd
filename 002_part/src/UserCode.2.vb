' A button saves only the current 注册管理 row, while closing the form saves the whole 注册管理 data
' table.
Imports Evvivia.GlobalProperties

Partial Public Module UserCode

    Public Sub Click_3cb86374(ByVal e As Evvivia.ControlEventArgs)
        Tables("注册管理").Current.Save()
    End Sub

    Public Sub AfterLoad_424c4621(ByVal e As Evvivia.FormEventArgs)
        Tables("注册管理_Table1").Grid.ExtendLastCol = True
    End Sub

    Public Sub BeforeClose_424c4621(ByVal e As Evvivia.FormEventArgs)
        DataTables("注册管理").Save()
    End Sub

End Module
