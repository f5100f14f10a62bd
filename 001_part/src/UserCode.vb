' Event handlers for the "维修工单" table and the "日常工作窗口" form: they block or save some edits, set
' which form controls and tab page are usable for the current row, colour rows, and limit which
' "售出配件" rows load. The edit handlers and the row-change handler both act on the "客户需求" value
' "本售结工资". The row-change handler reads the table's current row and writes to the open form.
' Option Compare Text makes every =, <> and Like comparison here ignore case.
Option Compare Text
Imports Evvivia

Public Module UserCode

    ''' <summary>
    ''' Setting e.Cancel blocks the edit only for the "工程师" column and only when "客户需求" is exactly
    ''' "本售结工资". The row-change handler below also disables form controls for values that start with
    ''' that text.
    ''' </summary>
    Public Sub PrepareEdit(ByVal e As RowColEventArgs)
        If (e.Col.Name = "工程师") AndAlso e.Row("客户需求") = "本售结工资" Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' After an edit to either of these two columns, the code saves the table's current row, not
    ''' e.Row.
    ''' </summary>
    Public Sub AfterEdit(ByVal e As RowColEventArgs)
        If (e.Col.Name = "工程师") Or (e.Col.Name = "派单员") Then
            Tables("维修工单").Current.Save()
        End If
    End Sub

    Public Sub PositionChanged(ByVal e As TableEventArgs)
        ' Nothing happens unless the form is open and the table has a current row.
        If Forms("日常工作窗口").Opened And Tables("维修工单").Current IsNot Nothing Then
            If Forms("日常工作窗口").Opened Then
                ' All fifteen controls are enabled first, so controls disabled for the previous
                ' row do not stay disabled. A "客户需求" value that matches none of the prefixes below
                ' leaves them all editable.
                Forms("日常工作窗口").Controls("TextBox1").Enabled = True
                Forms("日常工作窗口").Controls("TextBox18").Enabled = True
                Forms("日常工作窗口").Controls("TextBox19").Enabled = True
                Forms("日常工作窗口").Controls("TextBox20").Enabled = True
                Forms("日常工作窗口").Controls("TextBox21").Enabled = True
                Forms("日常工作窗口").Controls("TextBox23").Enabled = True
                Forms("日常工作窗口").Controls("TextBox35").Enabled = True
                Forms("日常工作窗口").Controls("TextBox36").Enabled = True
                Forms("日常工作窗口").Controls("TextBox39").Enabled = True
                Forms("日常工作窗口").Controls("TextBox41").Enabled = True
                Forms("日常工作窗口").Controls("TextBox42").Enabled = True
                Forms("日常工作窗口").Controls("TextBox44").Enabled = True
                Forms("日常工作窗口").Controls("TextBox46").Enabled = True
                Forms("日常工作窗口").Controls("DropBox2").Enabled = True
                Forms("日常工作窗口").Controls("DropBox5").Enabled = True

                ' Like with a trailing * tests for a prefix. The four checks are separate Ifs,
                ' each applied to the freshly enabled set. For "保内" values, twelve text boxes are
                ' disabled, while TextBox44 and both drop boxes stay enabled.
                If Tables("维修工单").Current("客户需求") Like "保内*" Then
                    Forms("日常工作窗口").Controls("TextBox1").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox18").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox19").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox20").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox21").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox23").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox35").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox36").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox39").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox41").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox42").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox46").Enabled = False
                End If
                ' For "保外" values, TextBox1 and TextBox18–21 and both drop boxes stay editable.
                If Tables("维修工单").Current("客户需求") Like "保外*" Then
                    Forms("日常工作窗口").Controls("TextBox23").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox35").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox36").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox39").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox41").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox42").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox44").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox46").Enabled = False
                End If
                ' For "新装" values, TextBox23, 35, 36 and 46 and both drop boxes stay editable.
                If Tables("维修工单").Current("客户需求") Like "新装*" Then
                    Forms("日常工作窗口").Controls("TextBox1").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox18").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox19").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox20").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox21").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox39").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox41").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox42").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox44").Enabled = False
                End If
                ' For "本售结工资" values, only TextBox39, 41 and 42 stay enabled.
                If Tables("维修工单").Current("客户需求") Like "本售结工资*" Then
                    Forms("日常工作窗口").Controls("TextBox1").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox18").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox19").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox20").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox21").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox23").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox35").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox36").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox44").Enabled = False
                    Forms("日常工作窗口").Controls("TextBox46").Enabled = False
                    Forms("日常工作窗口").Controls("DropBox2").Enabled = False
                    Forms("日常工作窗口").Controls("DropBox5").Enabled = False
                End If
            End If

            ' The second tab page is shown when "处理状态" is "满意结单", or when both "客户需求" and "反应问题"
            ' contain "换机" anywhere. In every other case it is hidden.
            If Tables("维修工单").Current("处理状态") = "满意结单" Then
                Dim tpAccept As WinForm.TabPage = Forms("日常工作窗口").Controls("TabControl1").TabPages(1)
                tpAccept.Visible = True
            Else
                If Tables("维修工单").Current("客户需求") Like "*换机*" And Tables("维修工单").Current("反应问题") Like "*换机*" Then
                    Dim tpAccept As WinForm.TabPage = Forms("日常工作窗口").Controls("TabControl1").TabPages(1)
                    tpAccept.Visible = True
                Else
                    Dim tpAccept As WinForm.TabPage = Forms("日常工作窗口").Controls("TabControl1").TabPages(1)
                    tpAccept.Visible = False
                End If
            End If
        End If
    End Sub

    Public Sub DrawCell(ByVal e As DrawCellEventArgs)
        Dim jdTime As DateTime = CDate(e.Row("建单时间"))
        Dim nowTime As DateTime = DateTime.Now()
        ' The row's age is the time from "建单时间" to now.
        Dim ts As TimeSpan = nowTime - jdTime
        ' The age bands are half-open and do not overlap, and they skip rows whose status is
        ' "满意结单". For example, a row created 100 hours ago falls in the 72–120 band and gets
        ' "72小时".
        If ts.TotalHours >= 72 And ts.TotalHours < 120 And e.Row("处理状态") <> "满意结单" Then e.Style = "72小时"
        If ts.TotalHours >= 120 And ts.TotalHours < 168 And e.Row("处理状态") <> "满意结单" Then e.Style = "120小时"
        If ts.TotalHours >= 168 And e.Row("处理状态") <> "满意结单" Then e.Style = "168小时"
        ' A later assignment overrides an earlier one, so a status containing "待件" or "换机审批中"
        ' replaces any age style. The final line applies only to closed rows, which the age bands
        ' never styled.
        If e.Row("处理状态") Like "*待件*" Then e.Style = "待件"
        If e.Row("处理状态") Like "*换机审批中*" Then e.Style = "待换机"
        If e.Row("是否超时") = "是" And e.Row("处理状态") = "满意结单" Then e.Style = "超时"
    End Sub

    Public Sub AfterLoad(ByVal e As LoadEventArgs)
        ' This branch also keeps the In list below from being built with no values.
        If DataTables("维修工单").DataRows.Count = 0 Then
            '设筛选，不显示任何数据
            DataTables("售出配件").LoadFilter = "工单编号 Is Null"
        Else
            '加载售出配件主表符合维修工单过滤视图的数据行到子表
            Dim sWhere As String
            Dim drWhere As DataRow
            For Each drWhere In DataTables("维修工单").DataRows
                ' Each 工单编号 is quoted, and its inner single quotes are doubled. For values A1 and
                ' O'B, sWhere becomes ",'A1','O''B'", and the Trim then removes the leading comma.
                sWhere &= ",'" & Replace(drWhere("工单编号") & "", "'", "''") & "'"
            Next
            sWhere = sWhere.Trim(","c)
            DataTables("售出配件").LoadFilter = "工单编号 In (" & sWhere & ")"
        End If
        ' The load runs after either filter is set, so the child table always reflects the current
        ' 维修工单 rows.
        DataTables("售出配件").Load(True)
    End Sub

    Public Sub DoubleClick(ByVal e As RowColEventArgs)
        ' The double click opens "日常工作窗口" only while the "工单" form is open.
        If Forms("工单").Opened Then Forms("日常工作窗口").Show(Integer.MaxValue, Integer.MaxValue)
    End Sub
End Module
