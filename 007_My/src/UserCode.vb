' Handles ribbon button clicks and one ribbon group mouse-enter event, each handler running on its
' own event with no shared state. Most handlers show a named form or run a built-in Syscmd edit,
' column or project command, while a few act on the "维修工单" table. Option Compare Text makes string
' comparisons in this module case-insensitive.
Option Compare Text
Imports Evvivia
Public Module UserCode
    Sub Click_839bc310(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("技术资料").Show(Int32.MaxValue, Int32.MaxValue)
    End Sub


    Sub Click_f80908a1(ByVal e As Evvivia.RibbonButtonEventArgs)
        ' Nothing is deleted unless the user answers Yes to this confirmation.
        Dim res As DialogResult = MessageBox.Show("与该工单的相关的所有数据将被删除!", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If res = Windows.Forms.DialogResult.Yes Then
            Dim tb As Table = Tables("维修工单")
            ' Current is Nothing when no row is selected, and then neither the delete nor the save
            ' runs.
            If tb.Current IsNot Nothing Then
                tb.Current.Delete()
                ' The deletion is saved through the DataTable of the same name right after Delete,
                ' so it does not wait for a separate project save.
                DataTables("维修工单").Save()
            End If
            tb = Nothing
        End If

    End Sub

    Sub Click_c154062f(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("密码修改").Show(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_acd655d6(ByVal e As Evvivia.RibbonButtonEventArgs)
        Syscmd.Column.MoveRight()
    End Sub

    Sub Click_5f7333bc(ByVal e As Evvivia.RibbonButtonEventArgs)
        Syscmd.Column.MoveLeft()
    End Sub

    Sub Click_d041da87(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("配件设置").Show(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_af462371(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("维修工单列显示").Show(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_b0b0d81b(ByVal e As Evvivia.RibbonButtonEventArgs)
        DataTables("维修工单").Load(True)
    End Sub

    Sub Click_de40490e(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("工单").Show(int32.MaxValue, int32.MaxValue)
        ' This filter keeps only rows whose _Identify is null, so rows that already have an
        ' identity are hidden before the batch form opens.
        Tables("维修工单").Filter = "[_Identify] Is Null"
        Forms("批量建单").Show(int32.MaxValue, int32.MaxValue)
    End Sub

    Sub Click_933f462c(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("服务费用查询").Show(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_172c7cef(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("工单").Show(int32.MaxValue, int32.MaxValue)
        Tables("维修工单").Filter = "[_Identify] Is Null"
        ' The new row is added after the filter is set, so it is the row left visible for entry in
        ' the following form.
        Tables("维修工单").AddNew()
        Forms("日常工作窗口").Show(int32.MaxValue, int32.MaxValue)
    End Sub

    Sub Click_ed4cba8c(ByVal e As Evvivia.RibbonButtonEventArgs)
        Syscmd.Edit.Redo()
    End Sub

    Sub Click_8d5d67b3(ByVal e As Evvivia.RibbonButtonEventArgs)
        Syscmd.Edit.Undo()
    End Sub

    Sub Click_e63e4356(ByVal e As Evvivia.RibbonButtonEventArgs)
        Syscmd.Project.Save()
    End Sub

    Sub Click_2376ae22(ByVal e As Evvivia.RibbonButtonEventArgs)
        Syscmd.Project.Update()
    End Sub

    Sub Click_5795d8df(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("员工资料").Show(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_266fa749(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("更新历史").Open(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_4ccc45ae(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("当前版本").Open(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_4a02615a(ByVal e As Evvivia.RibbonButtonEventArgs)
        Forms("联系我们").Open(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Sub Click_8bb5d436(ByVal e As Evvivia.RibbonButtonEventArgs)
        Dim npstart As New Process
        npstart.file = "http://www.vendor-site.example/"
        npstart.Start()
    End Sub

    Sub MouseEnter_69b55893(ByVal e As Evvivia.RibbonGroupEventArgs)
        ' Show is called only when the form is already opened, so hovering over the group never
        ' opens a closed form.
        If Forms("配件设置").Opened Then
            Forms("配件设置").Show(Int32.MaxValue, Int32.MaxValue)
        End If
    End Sub
End Module
