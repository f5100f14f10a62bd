' Responds to table events, keeping the 配件 view's position in step with the current row, and on
' double-click copies the chosen part from 选择配件_Table1 into 选择配件_Table2. A part is skipped if it
' is already sold on the current 维修工单 order or already in 选择配件.
Option Compare Text
Imports Evvivia
Public Module UserCode
    Public Sub CurrentChanged(ByVal e As TableEventArgs)
        If e.Table.Current Is Nothing Then Return
        Dim oldRow As Evvivia.DataRow = e.Table.Current.DataRow
        ' 得到新的视图中数据行位置
        Dim pos As Integer = GlobalProperties.Tables("配件").FindRow(oldRow)
        ' A negative result means the row isn't in this view, so the position is left unchanged.
        If pos >= 0 Then GlobalProperties.Tables("配件").Position = pos

    End Sub
    Public Sub DoubleClick(ByVal e As RowColEventArgs) '双击事件
        If GlobalProperties.Tables("选择配件_Table1").Current Is Nothing Then Return
        Dim oldrow As Row = GlobalProperties.Tables("选择配件_Table1").Current

        Dim newrow As Row
        Dim enhmno As String
        Dim oldrow2 As Row = GlobalProperties.Tables("维修工单").Current
        If oldrow2 Is Nothing Then Return
        Dim enhmcode As String = CStr(oldrow("内部代码"))
        enhmno = CStr(oldrow2("工单编号"))
        '=================================================================
        '检查配件状态
        Dim skscrow As Evvivia.DataRow = GlobalProperties.DataTables("售出配件").Find("工单编号 = '" & Replace(enhmno, "'", "''") & "' and 内部代码 = '" & Replace(enhmcode, "'", "''") & "'", "", 0)
        If skscrow IsNot Nothing Then
            Return
        End If
        ' This lookup ignores 工单编号, so a part selected under any order blocks re-adding.
        Dim selcorw As Evvivia.DataRow = GlobalProperties.DataTables("选择配件").Find("内部代码 = '" & Replace(enhmcode, "'", "''") & "'", "", 0)
        If selcorw IsNot Nothing Then
            Return
        End If
        '==========================================================================
        GlobalProperties.Tables("选择配件_Table2").AddNew()
        newrow = GlobalProperties.Tables("选择配件_Table2").Current
        newrow("编号") = oldrow("_Identify")
        newrow("内部代码") = oldrow("内部代码")
        newrow("产品名称") = oldrow("产品名称")
        ' The save stores the new row, and the label then shows Table2's row count.
        GlobalProperties.DataTables("选择配件").Save()
        GlobalProperties.Forms("选择配件").Controls("Label5").Text = GlobalProperties.Tables("选择配件_Table2").Rows.Count
    End Sub
End Module
