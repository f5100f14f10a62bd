Option Compare Text
Imports Evvivia
Imports Evvivia.Syscmd
Imports Evvivia.Printing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Evvivia.WinForm

Partial Public Module UserCode

    ''' <summary>
    ''' Checks the current 维修工单 row one field at a time, in a fixed order, and stops at the first
    ''' blank field. For that field it shows the prompt and sets e.Cancel. Only when every required
    ''' field is filled does it try to move. A later field is reported only after all earlier ones
    ''' are filled in.
    ''' </summary>
    Public Sub Click_7c40005a(ByVal e As Evvivia.ControlEventArgs) '添加行并跳转
        If Tables("维修工单").Current.IsNull("客户地址") = True Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户电话") = True Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True

        ElseIf Tables("维修工单").Current.IsNull("产品品牌") = True Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户需求") = True Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.Item("客户需求") = "本售结工资" And Tables("维修工单").Current.IsNull("销售人") = True Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("区块") = True Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("反应问题") = True Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("产品种类") = True Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("网点") = True Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("预约时间") = True Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
        Else
            Dim t As Evvivia.Table = Tables("维修工单")

            ' Moving is allowed only when the current row has no pending edits. An added or
            ' modified row keeps its place, and the user is told to save first. For example, a
            ' freshly added row has RowState Added, so Position stays where it is.
            If t.Current.DataRow.RowState = DataRowState.Unchanged Then
                ' Steps forward one row, so position 3 becomes 4.
                t.Position += 1
            Else
                MessageBox.Show("在未保存之前不允许此项操作!", "提示")
            End If

            ' Clears only the local reference; the table and its position are unaffected.
            t = Nothing

        End If

    End Sub

    Public Sub Click_7c4211de(ByVal e As Evvivia.ControlEventArgs) '临时保存

        ' Jumps back to the first row of 配件设置_Table1, but only when the current row has no unsaved
        ' changes. An added or modified current row leaves the position as it is.
        If Tables("配件设置_Table1").Current.DataRow.RowState = DataRowState.Unchanged Then
            Tables("配件设置_Table1").Position = 0
        End If

    End Sub

    Public Sub DoubleClick_7c450c49(ByVal e As Evvivia.ControlEventArgs) '数量2
        ' Double-clicking empties TextBox5 by setting its value to Nothing.
        e.Form.Controls("TextBox5").Value = Nothing

    End Sub

    ''' <summary>
    ''' Uses the same validation chain as the other 添加行并跳转 handlers. It differs only in where it
    ''' moves once the row passes.
    ''' </summary>
    Public Sub Click_7d893d70(ByVal e As Evvivia.ControlEventArgs) '添加行并跳转
        If Tables("维修工单").Current.IsNull("客户地址") = True Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户电话") = True Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True

        ElseIf Tables("维修工单").Current.IsNull("产品品牌") = True Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户需求") = True Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.Item("客户需求") = "本售结工资" And Tables("维修工单").Current.IsNull("销售人") = True Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("区块") = True Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("反应问题") = True Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("产品种类") = True Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("网点") = True Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("预约时间") = True Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
        Else
            Dim t As Evvivia.Table = Tables("维修工单")

            If t.Current.DataRow.RowState = DataRowState.Unchanged Then
                ' Rows.Count - 1 is the zero-based index of the last row, so with 10 rows Position
                ' becomes 9.
                t.Position = t.Rows.Count - 1
            Else
                MessageBox.Show("在未保存之前不允许此项操作!", "提示")
            End If

            t = Nothing

        End If

    End Sub

    Public Sub Click_7dd4a1e2(ByVal e As Evvivia.ControlEventArgs) '添加列表中所费金额（总费用）
        ' Opens the 服务费用查询列显示 form on top of the current one.
        Forms("服务费用查询列显示").Open()
    End Sub

    Public Sub Click_7ef813dc(ByVal e As Evvivia.ControlEventArgs) '返回主在界面

        ' Closes only the form that raised the click.
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Lets a brand typed into DropBox1 become the drop-down value, but only if it is new. When
    ''' 基础信息 already holds a 产品品牌 entry whose 一类 or 二类 equals the text, the user is told to pick it
    ''' from the list instead.
    ''' </summary>
    Public Sub Click_7fccadf8(ByVal e As Evvivia.ControlEventArgs) '添加键值到下拉窗口字段
        Dim DR As DataRow
        Dim Name As String
        Name = e.Form.Controls("DropBox1").Text
        ' Single quotes in the typed text are doubled, so a name such as O'Neil is matched
        ' literally inside the filter string instead of ending the quoted value.
        DR = DataTables("基础信息").Find("名称 = '产品品牌' and (一类 = '" & Name.Replace("'", "''") & "' or 二类 = '" & Name.Replace("'", "''") & "')", "", 0)
        If DR IsNot Nothing Then
            MessageBox.Show("您输入的内容已存在下拉列表中,请在下拉列表中选择!", "提示!")
            Exit Sub
        End If
        ' Reached only when no matching row was found. The typed text itself becomes the value,
        ' and the drop-down closes.
        e.Form.DropDownBox.Value = Name
        e.Form.DropDownBox.CloseDropdown()

    End Sub

    Public Sub AfterClose_803b7ed4(ByVal e As Evvivia.FormEventArgs) '始终授权

        ' After the form closes, pending changes in 授权表 are written back.
        DataTables("授权表").Save()


    End Sub

    Public Sub AfterLoad_808c3d56(ByVal e As Evvivia.FormEventArgs)
        '定位最后面行
        With Tables("基础信息")
            ' On load, selects the last row of 基础信息 so the newest entry is current.
            .Position = .Rows.Count - 1
        End With

    End Sub

    Public Sub Click_80a716bb(ByVal e As Evvivia.ControlEventArgs) '创建
        ' Writes all pending changes in Users, including rows added on this form.
        DataTables("Users").Save()
    End Sub

    ''' <summary>
    ''' Rebuilds the UserName combo's choices each time it is entered. It clears ComboList, then
    ''' loads the distinct 用户名 values of the group chosen in UserName1 through the pridalia
    ''' connection.
    ''' </summary>
    Public Sub Enter_8207003d(ByVal e As Evvivia.ControlEventArgs) '用户名2
        Dim Sqlcommand As New Evvivia.SQLCommand
        Dim Datatable As Evvivia.DataTable
        Dim drow As Evvivia.DataRow
        Dim ComboBox As Evvivia.WinForm.ComboBox
        ComboBox = e.Form.Controls("UserName")
        ComboBox.ComboList = ""
        '选择数据
        Sqlcommand.ConnectionName = "pridalia"
        ' Appending "" turns a Nothing value into a String, so Replace can be called when the
        ' group box is blank.
        Dim groupName As String = e.Form.Controls("UserName1").value & ""
        Sqlcommand.CommandText = "SELECT DISTINCT 用户名 From {Users} WHERE 用户组名 = '" & groupName.Replace("'", "''") & "'"
        Datatable = Sqlcommand.ExecuteReader()
        ' Each result row becomes one combo item. DISTINCT in the query keeps a name from being
        ' listed twice.
        For Each drow In Datatable.DataRows
            ComboBox.Items.Add(drow.Item("用户名"))
        Next
    End Sub

    ''' <summary>
    ''' If 用户管理 is still open after this form closes, any 用户管理_Table1 rows with RowState Added are
    ''' deleted. This drops unsaved new users, while modified and unchanged rows are left as they
    ''' are.
    ''' </summary>
    Public Sub AfterClose_82325334(ByVal e As Evvivia.FormEventArgs) '关闭窗体后

        If Forms("用户管理").Opened Then
            Dim t As DataTable = Tables("用户管理_Table1").DataTable
            For Each Drow As DataRow In t.DataRows

                If Drow.RowState = DataRowState.Added Then
                    Drow.Delete()
                End If

            Next
        End If

    End Sub

    Public Sub AfterLoad_83c6d188(ByVal e As Evvivia.FormEventArgs) '显示记录账号密码

        ' Points the WebBrowser1 control at a fixed notice file on a server, then refreshes the
        ' underlying control so the page is reloaded.
        Dim wb As Evvivia.WinForm.WebBrowser = e.Form.Controls("WebBrowser1")

        wb.Address = "http://203.0.113.10:8080/pridalia/gonggao.txt"
        e.Form.Controls("WebBrowser1").BaseControl.Refresh()

        ' Reads a stored login name from project config, falling back to "". A non-empty name is
        ' put into UserName and CheckBox1 is ticked, so the form opens with the remembered name.
        Dim Name As String = ProjectConfig.GetConfigValue("dengluyonghuming", "")

        If Name <> "" Then
            e.Form.Controls("UserName").Value = Name
            e.Form.Controls("CheckBox1").Checked = True
        End If

    End Sub

    Public Sub Click_84bb3abb(ByVal e As Evvivia.ControlEventArgs) '保存
        ' Copies TextBox1 into 一类 of the current 基础信息 row before closing. No Save call follows
        ' here, so the change stays pending.
        Tables("基础信息").Current.Item("一类") = e.Form.Controls("TextBox1").value
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Judging by the prompts, PassWord1 holds the new password and PassWord holds the
    ''' confirmation. The checks run in order: new password empty, confirmation empty, then
    ''' mismatch. Each failure shows a message and exits before any row is looked up.
    ''' </summary>
    Public Sub Click_853cd90c(ByVal e As Evvivia.ControlEventArgs) '密码保存
        Dim Name As String
        Name = e.Form.Controls("UserName").Value
        Dim Pwd As String
        Dim Pwd1 As String
        Pwd = e.Form.Controls("PassWord").Value
        Pwd1 = e.Form.Controls("PassWord1").Value
        If Pwd1 = "" Then
            MessageBox.Show("请输入新密码!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Pwd = "" Then
            MessageBox.Show("请输入确认密码!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Pwd1 <> Pwd Then
            MessageBox.Show("两次密码输入不一致!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim DR As DataRow
        ' Finds the row of the user named in UserName, with quotes doubled as in the other
        ' filters. If no row matches, nothing is saved and the form stays open.
        DR = DataTables("users").Find("[用户名]= '" & Replace(Name, "'", "''") & "'", "", 0)
        If DR IsNot Nothing Then
            DR.Item("密码") = Pwd
            ' Saving the users table writes the new 密码 together with any other pending changes in
            ' that table, after which the form closes.
            DataTables("users").Save()
            MessageBox.Show("保存成功!", "提示")
            e.Form.Close()
        End If

    End Sub

    Public Sub Click_86dcc140(ByVal e As Evvivia.ControlEventArgs) '上移一行
        ' Moves the current row up one place through Syscmd.
        Syscmd.Row.MoveUp()
    End Sub

    ''' <summary>
    ''' Has the same validation chain as the 添加行并跳转 handlers. When the row is valid and unchanged,
    ''' it jumps to the last 维修工单 row.
    ''' </summary>
    Public Sub Click_876fbee0(ByVal e As Evvivia.ControlEventArgs)

        If Tables("维修工单").Current.IsNull("客户地址") = True Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户电话") = True Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True

        ElseIf Tables("维修工单").Current.IsNull("产品品牌") = True Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户需求") = True Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.Item("客户需求") = "本售结工资" And Tables("维修工单").Current.IsNull("销售人") = True Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("区块") = True Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("反应问题") = True Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("产品种类") = True Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("网点") = True Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("预约时间") = True Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
        Else
            Dim t As Evvivia.Table = Tables("维修工单")

            If t.Current.DataRow.RowState = DataRowState.Unchanged Then
                t.Position = t.Rows.Count - 1
            Else
                MessageBox.Show("在未保存之前不允许此项操作!", "提示")
            End If

            t = Nothing

        End If

    End Sub

    Public Sub Click_88152867(ByVal e As Evvivia.ControlEventArgs) '添加键值到下拉窗口字段
        Dim DR As DataRow
        Dim Name As String
        Name = e.Form.Controls("DropBox1").Text
        ' Works like the 产品品牌 check above, but for 反应问题 entries. It also compares 三类, so a match
        ' at any of the three levels counts as already listed.
        DR = DataTables("基础信息").Find("名称 = '反应问题' and (一类 = '" & Name.Replace("'", "''") & "' or 二类 = '" & Name.Replace("'", "''") & "' Or 三类 = '" & Name.Replace("'", "''") & "')", "", 0)
        If DR IsNot Nothing Then
            MessageBox.Show("您输入的内容已存在下拉列表中,请在下拉列表中选择!", "提示!")
            Exit Sub
        End If
        e.Form.DropDownBox.Value = Name
        e.Form.DropDownBox.CloseDropdown()

    End Sub

    ''' <summary>
    ''' Loops over every form. For the one named 配件设置, while it is open, it deletes the unsaved
    ''' added rows of 配件设置_Table1.
    ''' </summary>
    Public Sub BeforeClose_894077f5(ByVal e As Evvivia.FormEventArgs) '关闭窗体前
        For Each c As WinForm.Form In Forms
            Select Case c.Name
                Case "配件设置"
                    If Forms("配件设置").Opened Then

                        Dim t As DataTable = Tables("配件设置_Table1").DataTable
                        For Each Drow As DataRow In t.DataRows

                            If Drow.RowState = DataRowState.Added Then
                                Drow.Delete()
                            End If

                        Next


                    End If

            End Select

        Next

        ' Runs whether or not 配件设置 was open. Reject discards the current row's pending edits, and
        ' the Nothing check skips it when the table has no current row.
        If Tables("配件设置_Table1").Current IsNot Nothing Then Tables("配件设置_Table1").Current.Reject()

    End Sub

    Public Sub Click_89bf2765(ByVal e As Evvivia.ControlEventArgs) '上移一行
        Syscmd.Row.MoveUp()
    End Sub

    Public Sub MouseEnter_8a36b021(ByVal e As Evvivia.ControlEventArgs) '指针进入预约时间同步

        ' On mouse enter, copies DateTimePicker2 of 日常工作窗口 into 预约时间 of the current 维修工单 row. When
        ' both values are equal, the assignment is skipped and the row is not written.
        If Forms("日常工作窗口").Controls("DateTimePicker2").value <> Tables("维修工单").Current.Item("预约时间") Then

            Tables("维修工单").Current.Item("预约时间") = Forms("日常工作窗口").Controls("DateTimePicker2").value

        End If
    End Sub

    Public Sub Click_8b013331(ByVal e As Evvivia.ControlEventArgs) '删除
        ' The current 注册管理_Table1 row is deleted only when the user answers Yes. No Save call
        ' follows, so the deletion stays pending.
        Dim result As DialogResult = MessageBox.Show("确定删除用户吗?", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Yes Then
            With Tables("注册管理_Table1")
                ' The Nothing check means an empty table or no selection simply does nothing.
                If .Current IsNot Nothing Then
                    .Current.Delete()
                End If
            End With
        End If
    End Sub

    Public Sub Click_8fcd9a62(ByVal e As Evvivia.ControlEventArgs) '返回选择工单
        e.Form.Close()

    End Sub

    ''' <summary>
    ''' Validates like the handler above. When the row is valid and unchanged, it steps one row
    ''' forward.
    ''' </summary>
    Public Sub Click_923f3296(ByVal e As Evvivia.ControlEventArgs) '添加行并跳转
        If Tables("维修工单").Current.IsNull("客户地址") = True Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户电话") = True Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True

        ElseIf Tables("维修工单").Current.IsNull("产品品牌") = True Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户需求") = True Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.Item("客户需求") = "本售结工资" And Tables("维修工单").Current.IsNull("销售人") = True Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("区块") = True Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("反应问题") = True Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("产品种类") = True Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("网点") = True Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("预约时间") = True Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
        Else
            Dim t As Evvivia.Table = Tables("维修工单")

            If t.Current.DataRow.RowState = DataRowState.Unchanged Then
                t.Position += 1
            Else
                MessageBox.Show("在未保存之前不允许此项操作!", "提示")
            End If

            t = Nothing

        End If

    End Sub

    Public Sub DoubleClick_924e022e(ByVal e As Evvivia.ControlEventArgs) '清空
        ' Double-clicking empties DropBox10.
        e.Form.Controls("DropBox10").Value = Nothing

    End Sub

    ''' <summary>
    ''' Maps the clicked tree node to a 产品品牌 entry in 基础信息. FullPath split on the backslash gives
    ''' the levels, so "A\B" yields strArr(0)="A" and strArr(1)="B". Nodes deeper than level 1 do
    ''' nothing.
    ''' </summary>
    Public Sub NodeMouseClick_94d04292(ByVal e As Evvivia.TreeViewEventArgs) '同步
        If e.Node.Level = 0 Then
            Dim strArr() As String
            strArr = e.Node.FullPath.Split("\")
            Dim dr As DataRow
            ' A level-0 node matches a top-level brand row: 一类 equals the node text and 二类 is
            ' null.
            dr = DataTables("基础信息").Find("名称 = '产品品牌' and 一类 = '" & strArr(0).Replace("'", "''") & "' And 二类 is null", "", 0)

            If dr IsNot Nothing Then
                e.Form.DropDownBox.Value = dr.Item("一类")
                e.Form.DropDownBox.CloseDropdown()
            End If

        End If


        If e.Node.Level = 1 Then
            Dim strArr() As String
            strArr = e.Node.FullPath.Split("\")

            Dim dr As DataRow
            ' A level-1 node needs both 一类 and 二类 to match with 三类 null, and then 二类 becomes the
            ' value.
            dr = DataTables("基础信息").Find("名称 = '产品品牌' and 一类 = '" & strArr(0).Replace("'", "''") & "' And 二类 = '" & strArr(1).Replace("'", "''") & "' and 三类 is null", "", 0)
            If dr IsNot Nothing Then
                e.Form.DropDownBox.Value = dr.Item("二类")
                e.Form.DropDownBox.CloseDropdown()
            End If

        End If


    End Sub

    Public Sub Click_9510dc98(ByVal e As Evvivia.ControlEventArgs) '保存工单

        ' Saves only the current 维修工单 row, not the whole table.
        Tables("维修工单").Current.Save()

    End Sub

    Public Sub AfterLoad_957ce22e(ByVal e As Evvivia.FormEventArgs) '查询改约原因

        Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        ' Fills TreeView1 from the 基础信息 rows whose 名称 is 改约原因, using the 一类 column, with 排序列
        ' passed as the last argument.
        tv.BuildTree("基础信息", "一类", "名称 = '改约原因'", "排序列")

    End Sub

    Public Sub AfterLoad_95a7eda5(ByVal e As Evvivia.FormEventArgs) '进入窗体时

        '定位到最后面行

        With Tables("基础信息")
            .Position = .Rows.Count - 1
        End With
    End Sub

    Public Sub Click_96c44575(ByVal e As Evvivia.ControlEventArgs) '退出查询
        e.Form.Close()
    End Sub

    Public Sub AfterLoad_99dbccc4(ByVal e As Evvivia.FormEventArgs) '进入窗体时

        ' Shows this machine's ComputerId, along with the registration value stored under
        ' "Register" plus that id. The value is blank if none is stored.
        e.Form.Controls("TextBox1").Value = ComputerId
        e.Form.Controls("TextBox2").Value = ProjectConfig.GetConfigValue("Register" & GlobalProperties.ComputerId, "")
    End Sub

    ''' <summary>
    ''' Moves every node in TreeView2 back to TreeView1. Node names have the form text|80|, as built
    ''' by the add handler.
    ''' </summary>
    Public Sub Click_9a47508f(ByVal e As Evvivia.ControlEventArgs) '移出

        Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        For Each node As Evvivia.WinForm.TreeNode In tv.AllNodes
            Dim tv1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
            ' Keeps the text before the first "|", so "X|80|" gives "X".
            Dim fullpath As String = node.Name.Substring(0, node.Name.IndexOf("|"))
            tv1.Nodes.Add(fullpath)
            ' The node is removed from TreeView2 only after its text has been added to TreeView1.
            node.Delete()
        Next
    End Sub

    Public Sub Click_9cbdfb44(ByVal e As Evvivia.ControlEventArgs) '右移一列
        Syscmd.Column.MoveLeft()
    End Sub

    ''' <summary>
    ''' Moves the selected TreeView1 node into TreeView2 by adding "|80|" to its name, so "X"
    ''' becomes "X|80|". The remove handler strips that suffix again. Nothing happens when no node
    ''' is selected.
    ''' </summary>
    Public Sub Click_9d04bad3(ByVal e As Evvivia.ControlEventArgs) '添加

        Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        Dim node As Evvivia.WinForm.TreeNode = tv.SelectedNode
        If node IsNot Nothing Then
            Dim tv2 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
            tv2.Nodes.Add(node.Name & "|" & CStr(80) & "|")
            node.Delete()
        End If

    End Sub

End Module
