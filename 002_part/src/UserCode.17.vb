' Event handlers for several forms of a service-order application; they act on named tables, their
' current rows and form controls, and the module holds no state of its own. Most handlers follow
' one of a few patterns. Some check the current row field by field, cancel the event at the first
' empty field, and otherwise save or move. Others move nodes between two tree views, adding "|80|"
' to names on the way out and cutting at the first "|" on the way back. The rest build trees,
' lists and filters from table data. Option Compare Text makes the Like matches and string
' comparisons below ignore case.
Option Compare Text

Imports Evvivia

Partial Public Module UserCode

#Region "维修工单"
    Public Sub Click_df8c758f(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub Click_e030b6b0(ByVal e As Evvivia.ControlEventArgs)
        Dim ls As String = ""
        ' FS lists the money columns that may be totalled; only columns that are both visible and
        ' listed go into the subtotal.
        Dim FS As String = "配件收费,配件成本,上门费用,远程费用,服务费,折旧费,修理费用,奖罚项一,保外毛利,移装收费,材料收费,材料成本,材料提成,KA带货费,奖罚项二,安装毛利,销售价格,采购价格,旧机折价,销售提成,ZX带货费,奖罚项三,销售毛利,保外工资,保内工资,安装工资,销售工资,带货工资,奖罚项四,薪资总和,增高板费,代收货款,网点结算费"
        For Each Col As Col In Tables("维修工单").Cols
            ' A column matches when its name appears anywhere inside FS, so a name that is part of
            ' a listed name also qualifies.
            If Col.Visible AndAlso FS Like "*" & Col.Name & "*" Then
                ' A comma goes in only before the second and later names, so visible columns A and
                ' B give "A,B".
                If ls > "" Then
                    ls = ls & ","
                End If
                ls = ls & Col.Name & ""
            End If
        Next
        Dim t As Table = Tables("维修工单")
        ' Earlier groups are cleared first, so repeated clicks rebuild one total row instead of
        ' stacking groups.
        t.SubtotalGroups.Clear()
        ' 分类汇总的时候,分类字段排在后边
        t.GroupAboveData = False
        t.TreeVisible = False
        t.SpillNode = True
        Dim g As SubtotalGroup = New SubtotalGroup
        g.Aggregate = AggregateEnum.Sum
        g.GroupOn = "*"
        ' Each column named in ls is summed under the caption 总计.
        g.TotalOn = "" & ls & ""
        g.Caption = "总计"
        t.SubtotalGroups.Add(g)
        t.Subtotal(False)
    End Sub

    Public Sub DoubleClick_e0df1c4b(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("ComboBox2").Value = Nothing
    End Sub

    Public Sub Click_e0e5e5fc(ByVal e As Evvivia.ControlEventArgs)
        Tables("维修工单").current.Save()
    End Sub

    Public Sub Click_e2fc4797(ByVal e As Evvivia.ControlEventArgs)
        Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        ' Every node in TreeView1 is re-added to TreeView2 with "|80|" appended and then deleted
        ' from TreeView1, so "X" becomes "X|80|".
        For Each n As Evvivia.WinForm.TreeNode In tv.AllNodes
            Dim na As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
            na.Nodes.Add(n.Name & "|" & "80" & "|")
            n.Delete()
        Next
    End Sub


    Public Sub Click_e36eb0be(ByVal e As Evvivia.ControlEventArgs)
        If Forms("注册管理修改").Controls("TextBox4").value <> "" Then
            ' Runs only when TextBox4 has text; the encrypted form of that text goes into TextBox5
            ' of the same form.
            Forms("注册管理修改").Controls("TextBox5").value = Evvivia.EncryptFunction.EncryptText("" & Forms("注册管理修改").Controls("TextBox4").value & "" & "", "ENCRYPTION_KEY_PLACEHOLDER", "ENCRYPTION_PASSWORD_PLACEHOLDER")
        End If
    End Sub

    Public Sub DoubleClick_e3835021(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("DropBox3").Value = Nothing
    End Sub

    Public Sub Click_e56be289(ByVal e As Evvivia.ControlEventArgs)
        ' Writes the entered text into 一类 of the current 基础信息 row without saving, then closes the
        ' form.
        Tables("基础信息").current.Item("一类") = e.Form.Controls("TextBox1").value
        e.Form.Close()
    End Sub

    Public Sub Click_e592abf5(ByVal e As Evvivia.ControlEventArgs)
        ' Jumps to the last row only when the current row has no pending changes; with unsaved
        ' edits the click does nothing.
        If Tables("配件设置_Table1").current.datarow.rowstate = Evvivia.DataRowState.Unchanged Then
            With Tables("配件设置_Table1")
                .Position = .Rows.Count - 1
            End With
        End If
    End Sub

    Public Sub NodeMouseClick_e772e9b2(ByVal e As Evvivia.TreeViewEventArgs)
        If e.Node.Level = 0 Then
            ' The node depth matches the category columns: level 0 is 一类, level 1 is 二类 and level
            ' 2 is 三类. FullPath split on "\" gives one part per level, for example "A\B" gives
            ' {"A","B"}.
            Dim l() As String = e.Node.FullPath.Split("\")
            ' Single quotes are doubled so that names containing a quote stay inside the filter
            ' literal. The "二类 is null" condition picks the row that defines the top category
            ' itself.
            Dim r As Evvivia.DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '投诉定性' and 一类 = '" & l(0).Replace("'", "''") & "' And 二类 is null", "", 0)
            If r IsNot Nothing Then
                ' On a match the category value goes into the drop-down and the list closes;
                ' without a match the list stays open.
                e.Form.DropDownBox.Value = r.item("一类")
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        If e.Node.Level = 1 Then
            Dim l() As String = e.Node.FullPath.Split("\")
            ' The second-level row must also have an empty 三类.
            Dim r As Evvivia.DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '投诉定性' and 一类 = '" & l(0).Replace("'", "''") & "' And 二类 = '" & l(1).Replace("'", "''") & "' and 三类 is null", "", 0)
            If r IsNot Nothing Then
                e.Form.DropDownBox.Value = r.item("二类")
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        If e.Node.Level = 2 Then
            Dim l() As String = e.Node.FullPath.Split("\")
            Dim r As Evvivia.DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '投诉定性' and 一类 = '" & l(0).Replace("'", "''") & "' And 二类 = '" & l(1).Replace("'", "''") & "' and 三类 = '" & l(2).Replace("'", "''") & "'", "", 0)
            If r IsNot Nothing Then
                e.Form.DropDownBox.Value = r.item("三类")
            End If
            ' At the deepest level the drop-down closes even when no row matches, unlike levels 0
            ' and 1.
            e.Form.DropDownBox.CloseDropdown()
        End If
    End Sub

#End Region

    Public Sub Click_e820620e(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Row.MoveDown()
    End Sub

#Region "技术资料"
    Public Sub Click_e9a9a5a9(ByVal e As Evvivia.ControlEventArgs)
        ' Fields are checked in a fixed order and only the first missing one is reported. e.Cancel
        ' stops the event, and the row is saved only when all five fields are filled.
        If Tables("技术资料").current.isnull("适用品牌") Then
            MessageBox.Show("请输入适用品牌!")
            e.Cancel = True
        ElseIf Tables("技术资料").current.isnull("文档类别") Then
            MessageBox.Show("请输入文档类别!")
            e.Cancel = True
        ElseIf Tables("技术资料").current.isnull("适用型号") Then
            MessageBox.Show("请输入适用型号!")
            e.Cancel = True
        ElseIf Tables("技术资料").current.isnull("文件来源") Then
            MessageBox.Show("请输入文件来源!")
            e.Cancel = True
        ElseIf Tables("技术资料").current.isnull("发布人员") Then
            MessageBox.Show("请输入发布人员!")
            e.Cancel = True
        Else
            Tables("技术资料").current.save()
        End If
    End Sub
#End Region


    Public Sub Click_eb467468(ByVal e As Evvivia.ControlEventArgs)
        Dim tree2 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        Dim selNode As Evvivia.WinForm.TreeNode = tree2.SelectedNode
        ' Nothing happens when no node is selected in TreeView2.
        If selNode Is Nothing Then Return
        Dim tree1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        Dim MyName, TypeName As String
        MyName = selNode.Name
        ' The node name must contain "|". Names made by the TreeView1-to-TreeView2 handlers look
        ' like "X|80|", so this gives "X" back to TreeView1.
        TypeName = selNode.Name.Substring(0, MyName.IndexOf("|"))
        tree1.Nodes.Add(TypeName)
        selNode.Delete()
    End Sub

    Public Sub DoubleClick_ebb570ce(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("TextBox1").Value = Nothing
    End Sub

#Region "配件"
    Public Sub BeforeClose_ebfc14f1(ByVal e As Evvivia.FormEventArgs)
        ' Saves the whole 配件 table before the form closes, so pending edits from the form are
        ' stored.
        GlobalProperties.DataTables("配件").Save()
    End Sub

#End Region

    Public Sub Click_edde2233(ByVal e As Evvivia.ControlEventArgs)
        Dim UserName As String = e.Form.Controls("UserName").Value
        Dim PassWord As String = e.Form.Controls("PassWord").Value
        Dim UserType As String = e.Form.Controls("ComboBox1").Value
        ' The checks run in the order name, group, password, and only the first empty one is
        ' reported.
        If UserName = "" Then
            MessageBox.Show("请输入用户名!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf UserType = "" Then
            MessageBox.Show("请输入用户组!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf PassWord = "" Then
            MessageBox.Show("请输入密码!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim sc As Evvivia.SQLCommand = New Evvivia.SQLCommand
            sc.ConnectionName = "pridalia"
            ' Counts existing users with the same name over the pridalia connection; quotes are
            ' doubled to keep the name inside the SQL literal.
            sc.CommandText = "Select Count(*) From {Users} Where 用户名 = '" & UserName.Replace("'", "''") & "'"
            If sc.ExecuteScalar() > 0 Then
                MessageBox.Show("用户名已被使用请换一个!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Saves the users table and closes the form only when the name is unused.
                GlobalProperties.DataTables("users").Save()
                e.Form.Close()

            End If
        End If
    End Sub

    Public Sub AfterLoad_f0865793(ByVal e As Evvivia.FormEventArgs)
        Dim DropBox As Evvivia.WinForm.ComboBox = Forms("注册管理修改").Controls("ComboBox1")
        ' The combo list for ComboBox1 is built from the 用户性质 column of 注册管理.
        DropBox.ComboList = GlobalProperties.DataTables("注册管理").GetComboListString("用户性质", "", "")
    End Sub

    Public Sub AfterClose_f0865793(ByVal e As Evvivia.FormEventArgs)
        ' Discards unsaved edits on the current 注册管理 row once the form closes; the null check
        ' covers a table with no current row.
        If Tables("注册管理").Current IsNot Nothing Then Tables("注册管理").Current.Reject()
    End Sub

    Public Sub Click_f0d153c6(ByVal e As Evvivia.ControlEventArgs)
        Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        For Each n As Evvivia.WinForm.TreeNode In tv.AllNodes
            Dim na As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
            na.Nodes.Add(n.Name & "|" & "80" & "|")
            n.Delete()
        Next
    End Sub

    Public Sub Click_f24f629a(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub Click_f2ee0398(ByVal e As Evvivia.ControlEventArgs)
        Dim tree2 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        Dim selNode As Evvivia.WinForm.TreeNode = tree2.SelectedNode
        If selNode Is Nothing Then Return
        Dim tree1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        Dim MyName, TypeName As String
        MyName = selNode.Name
        TypeName = selNode.Name.Substring(0, MyName.IndexOf("|"))
        tree1.Nodes.Add(TypeName)
        selNode.Delete()
    End Sub

    Public Sub Click_f442f2da(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Row.MoveDown()
    End Sub

    Public Sub DoubleClick_f5e0d814(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("ComboBox6").Value = Nothing
    End Sub

    Public Sub AfterLoad_f626ad76(ByVal e As Evvivia.FormEventArgs)
        Dim TV As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        ' Builds a three-level tree from 基础信息 rows whose 名称 is 处理状态, ordered by 排序列.
        TV.BuildTree("基础信息", "一类|二类|三类", "名称 = '处理状态'", "排序列")
        ' The two extra top-level status nodes appear only while the 组合查询 form is open.
        If Forms("组合查询").Opened Then
            TV.Nodes.Add("等待调度")
            TV.Nodes.Add("正在处理")
        End If
    End Sub

    Public Sub Click_f65ba46d(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub


    Public Sub Click_f83cc0a1(ByVal e As Evvivia.ControlEventArgs)
        ' The order of checks decides which message shows first.
        If Tables("维修工单").current.isnull("客户地址") Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("客户电话") Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("产品品牌") Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("客户需求") Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.item("客户需求") = "本售结工资" And Tables("维修工单").current.isnull("销售人") Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("区块") Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("反应问题") Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("产品种类") Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("网点") Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
        ElseIf Tables("维修工单").current.isnull("预约时间") Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
        Else
            With Tables("维修工单")
                ' After validation passes, the row moves back one position only if the current row
                ' has no pending changes; otherwise a warning is shown.
                If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                    .Position -= 1
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With
        End If

    End Sub

    Public Sub AfterLoad_f8f1be7c(ByVal e As Evvivia.FormEventArgs)
        Dim TV As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        TV.BuildTree("基础信息", "一类|二类", "名称 = '反映型号'", "排序列")
    End Sub

    Public Sub Click_f945e0f3(ByVal e As Evvivia.ControlEventArgs)
        Dim tree2 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        Dim selNode As Evvivia.WinForm.TreeNode = tree2.SelectedNode
        If selNode Is Nothing Then Return
        Dim tree1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        Dim MyName, TypeName As String
        MyName = selNode.Name
        TypeName = selNode.Name.Substring(0, MyName.IndexOf("|"))
        tree1.Nodes.Add(TypeName)
        selNode.Delete()
    End Sub


    Public Sub TextChanged_f961683e(ByVal e As Evvivia.ControlEventArgs)
        Dim FltText As String = e.Form.Controls("TextBox1").Text
        Dim t As Table = Tables("技术资料")
        ' Empty text removes the filter and shows all rows.
        If FltText = "" Then
            t.Filter = ""
        Else
            ' Wraps the text as a Like pattern with quotes doubled. For example, typing ab gives
            ' '*ab*', which is matched against any of the five columns joined by Or.
            FltText = "'*" & FltText.Replace("'", "''") & "*'"
            t.Filter = "文档类别 Like " & FltText & " Or 适用品牌 Like " & FltText & " Or 适用型号 Like " & FltText & " Or 文件来源 Like " & FltText & " Or 发布人员 Like " & FltText
        End If
    End Sub

    Public Sub MouseUp_fa5dde05(ByVal e As Evvivia.ControlMouseEventArgs)
        e.Sender.HideToolTip()
    End Sub

    Public Sub Click_fb37246a(ByVal e As Evvivia.ControlEventArgs)
        Dim tree2 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        Dim selNode As Evvivia.WinForm.TreeNode = tree2.SelectedNode
        If selNode Is Nothing Then Return
        Dim tree1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        Dim MyName, TypeName As String
        MyName = selNode.Name
        TypeName = selNode.Name.Substring(0, MyName.IndexOf("|"))
        tree1.Nodes.Add(TypeName)
        selNode.Delete()
    End Sub

    Public Sub AfterLoad_fb42e0fb(ByVal e As Evvivia.FormEventArgs)
        ' The 售出配件 child table is editable only while this form is open; AfterClose_fb42e0fb turns
        ' editing off again.
        Tables("维修工单.售出配件").AllowEdit = True
    End Sub

    Public Sub AfterClose_fb42e0fb(ByVal e As Evvivia.FormEventArgs)
        Tables("维修工单.售出配件").AllowEdit = False
    End Sub

    Public Sub Click_fc4dcd31(ByVal e As Evvivia.ControlEventArgs)
        With Tables("配件设置_Table1")
            ' Moves up one row only when the current row has no pending changes.
            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then .Position -= 1
        End With

    End Sub

    Public Sub SelectedIndexChanged_fda42e5c(ByVal e As Evvivia.ControlEventArgs)
        ' Changing the selection empties UserName, so the name is entered again for the new
        ' choice.
        e.Form.Controls("UserName").value = ""

    End Sub

    Public Sub AfterLoad_ff1c6ca9(ByVal e As Evvivia.FormEventArgs)
        Dim TV As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        ' Builds a one-level tree of 一类 values from 基础信息 rows whose 名称 is 单据.
        TV.BuildTree("基础信息", "一类", "名称 = '单据'", "排序列")
    End Sub

    Public Sub Click_ff4d70c1(ByVal e As Evvivia.ControlEventArgs)
        ' Discards unsaved edits on the current 员工资料 row before closing the form.
        Tables("员工资料").Current.Reject()
        e.Form.Close()
    End Sub
End Module
