' Event handlers for the forms of a repair-order application. They check required fields and save
' rows in 维修工单, 员工资料 and 注册管理, copy picked parts from the 选择配件_Table1 grid into the 选择配件_Table2
' staging grid, and move nodes from TreeView2 back into TreeView1. Several handlers split a
' clicked tree node's path at "\" and use the pieces to filter a grid or to find a 基础信息 row.
' BeforeClose_d97164c3 deletes every staged row and saves 选择配件, which undoes what Click_c19d1a9c
' adds. Option Compare Text makes every = and Like string test in the module case-insensitive.
Option Compare Text
Imports Evvivia
Imports Evvivia.GlobalProperties

Partial Public Module UserCode

    Public Sub Click_c19d1a9c(ByVal e As Evvivia.ControlEventArgs)
        '添加多条记录到售出配件表 
        If Tables("选择配件_Table1").Current Is Nothing Then Exit Sub
        Dim p As Row, c As String, k As String, b As Row
        ' The current work order's number is part of the duplicate check below, so a work order
        ' must be current when this runs.
        p = Tables("维修工单").Current
        c = p("工单编号")
        Dim i As integer
        Dim r As Row
        Dim d, dd As Evvivia.DataRow
        ' Walks all rows of Table1 from last to first; with 3 rows, i takes 2, 1, 0.
        For i = Tables("选择配件_Table1").Rows.Count - 1 To 0 Step -1
            r = Tables("选择配件_Table1").Rows(i)

            k = r("内部代码")
            ' A part is skipped when 售出配件 already has a row with this work order number and this
            ' 内部代码.
            d = DataTables("售出配件").Find("工单编号 = '" & c & "' and 内部代码 = '" & k & "'")
            If d Is Nothing Then
                '添加到售出配件表
                dd = DataTables("选择配件").Find("内部代码 = '" & k & "'")
                If dd Is Nothing Then
                    ' AddNew makes the new row current, which is why b is read from Current
                    ' straight after.
                    Tables("选择配件_Table2").AddNew()
                    b = Tables("选择配件_Table2").Current
                    ' 编号 takes the picked row's _Identify, linking the staged row to its source
                    ' row.
                    b("编号") = r("_Identify")
                    b("内部代码") = r("内部代码")
                    b("产品名称") = r("产品名称")
                End If
            End If
        Next
        ' The save writes the staged rows; Label5 then shows how many rows Table2 holds.
        DataTables("选择配件").Save()
        e.Form.Controls("Label5").Text = Tables("选择配件_Table2").Rows.Count
    End Sub

    Public Sub Click_c259fb9f(ByVal e As Evvivia.ControlEventArgs)
        '打开弹窗员工资料列显示

        Forms("员工资料列显示").Open()
    End Sub

    Public Sub Click_c2c6f51a(ByVal e As Evvivia.ControlEventArgs)
        '关闭弹窗
        e.Form.Close
    End Sub

    Public Sub Click_c397669b(ByVal e As Evvivia.ControlEventArgs)
        '保存工单
'判断客户地址是否为空
        If Tables("维修工单").Current.IsNull("客户地址") Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
            Exit Sub

        End If
        '判断客户电话是否为空
        If Tables("维修工单").Current.IsNull("客户电话") Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True
            Exit Sub

        End If
        '判断产品品牌是否为空
        If Tables("维修工单").Current.IsNull("产品品牌") Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
            Exit Sub
        End If
        '判断客户需求是否为空
        If Tables("维修工单").Current.IsNull("客户需求") Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
            Exit Sub
        End If
        '判断本售结工资的人是否为空
        If Tables("维修工单").Current.Item("客户需求")="本售结工资" And Tables("维修工单").Current.IsNull("销售人") Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
            Exit Sub
        End If

        '判断区块是否为空
        If Tables("维修工单").Current.IsNull("区块")  Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
            Exit Sub
        End If
        '判断反映问题是否为空
        If Tables("维修工单").Current.IsNull("反应问题")  Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
            Exit Sub
        End If
        '判断产品分类是否为空
        If Tables("维修工单").Current.IsNull("产品种类")  Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
            Exit Sub
        End If
        '判断网点是否为空
        If Tables("维修工单").Current.IsNull("网点")  Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
            Exit Sub
        End If
        '判断预约时间是否为空
        If Tables("维修工单").Current.IsNull("预约时间")  Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
            Exit Sub
        End If
        '保存到第一笔
        With Tables("维修工单")
            '判断当前行是否已保存
            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                .Position = 0
            Else
                MessageBox.Show("在未保存之前不允许此项操作!","提示")
            End If
        End With

    End Sub

    Public Sub DoubleClick_c4487318(ByVal e As Evvivia.ControlEventArgs)
        '清空客户编号
        e.Form.Controls("TextBox4").Value=Nothing
    End Sub

    Public Sub Click_c4712232(ByVal e As Evvivia.ControlEventArgs)
        '上一笔
        With Tables("员工资料")
            '判断当前行是否已保存
            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                .Position = .Position - 1
            Else
                MessageBox.Show("在未保存之前不允许此项操作!","提示")
            End If
        End With
    End Sub

    Public Sub Click_c6658471(ByVal e As Evvivia.ControlEventArgs)
        '刷新注册管理数据表
        DataTables("注册管理").Load(True)

    End Sub

    Public Sub DoubleClick_c91df124(ByVal e As Evvivia.ControlEventArgs)
        '清空所属区块
        e.Form.Controls("DropBox4").Value=Nothing

    End Sub

    Public Sub BeforeGetImage_ca6d2179(ByVal e As Evvivia.BeforeGetImageEventArgs)
        '根据处理状态显示锁定图片
        If Tables("维修工单").Current Is Nothing Then Exit Sub
        Dim p As Evvivia.WinForm.PictureBox = e.Sender
        With Tables("维修工单").Current
            ' 满意结单 must match exactly, while 无效 may occur anywhere in the status; a status such as
            ' 已无效 shows the locked icon, 处理中 the open one.
            If .Item("处理状态")="满意结单" Or .Item("处理状态") Like "*无效*" Then
                e.File = "关锁.ico"
            Else
                e.File = "开锁.ico"
            End If
        End With
    End Sub

    Public Sub Click_cb702e69(ByVal e As Evvivia.ControlEventArgs)
        '向左移动
            Syscmd.Column.MoveLeft()
    End Sub

    Public Sub Click_cbb128b9(ByVal e As Evvivia.ControlEventArgs)
        '判断用户名是否已经存在
        Dim p As Evvivia.DataRow = DataTables("users").Find("用户名 = '" & CStr(e.Form.Controls("TextBox1").value & "").Replace("'", "''") & "'")
        If Not p Is Nothing Then
            MessageBox.Show("与登陆用户名重复!","提示")
        Else
            ' Only a name not found in users is written to 一类 of the current 基础信息 row, and only
            ' then does the form close.
            Tables("基础信息").Current.Item("一类") = e.Form.Controls("TextBox1").value
            e.Form.Close

        End If
    End Sub

    Public Sub Click_cbbef146(ByVal e As Evvivia.ControlEventArgs)
        '添加注册管理数据
        '判断单位名称是否为空
        If Forms("注册申请").Controls("TextBox1").value = "" Then
            MessageBox.Show("请认真填写单位名称!","提示")
            exit sub
        End if
        If Forms("注册申请").Controls("TextBox2").value = "" Then
            MessageBox.Show("请认真填写使用人!","提示")
            exit sub
        End if
        If Forms("注册申请").Controls("TextBox3").value = "" then
            MessageBox.Show("请认真填写联系电话!","提示")
            exit sub
        End if
        If  Forms("注册申请").Controls("TextBox6").value = ""  Then
            MessageBox.Show("请认真填写注册理由!","提示")
            exit sub
        End if
            ' AddNew makes the new row current, so each following line fills that row; Save writes
            ' it before the form closes and the message is shown.
            Tables("注册管理").AddNew()
            Tables("注册管理").Current.Item("单位名称") = Forms("注册申请").Controls("TextBox1").value
            Tables("注册管理").Current.Item("使用人") = Forms("注册申请").Controls("TextBox2").value
            Tables("注册管理").Current.Item("联系电话") = Forms("注册申请").Controls("TextBox3").value
            Tables("注册管理").Current.Item("注册理由") = Forms("注册申请").Controls("TextBox6").value
            Tables("注册管理").Current.Item("机器码") = Forms("注册申请").Controls("TextBox4").value
            DataTables("注册管理").Save()
            e.Form.Close()
            MessageBox.Show("恭喜!您的注册申请已成功提交,请联系管理员及时开通","提示")


    End Sub

    Public Sub Click_cbe2a046(ByVal e As Evvivia.ControlEventArgs)
    '当前节点删除
        Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        Dim tvn As Evvivia.WinForm.TreeNode
        tvn = tv.SelectedNode
        If tvn Is Nothing Then Exit Sub
        Dim tvs As string
        Dim s As string = CType(tvn, Evvivia.CustomTreeNodeProperty).Name
        ' A node name must contain "|": only the text before it is added back to TreeView1, so
        ' "abc|1" becomes "abc".
        tvs = CType(tvn, Evvivia.CustomTreeNodeProperty).Name.Substring(0,s.IndexOf("|"))
        Dim tv1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        tv1.Nodes.Add(tvs)
        ' Adding first and deleting afterwards moves the node from TreeView2 to TreeView1.
        tvn.Delete()
    End Sub

    Public Sub Click_cc02d45e(ByVal e As Evvivia.ControlEventArgs)
        '向右移动
            Syscmd.Column.MoveRight()
    End Sub

    Public Sub Click_cc06ab7b(ByVal e As Evvivia.ControlEventArgs)
'全部取消
      Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        Dim n As Evvivia.WinForm.TreeNode
        Dim tvs as string
        Dim s As string
        ' AllNodes covers nodes at every level of TreeView2; each one is added to TreeView1 by the
        ' text before its "|" and then deleted.
        for each n in   tv.AllNodes

            Dim tv1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
            s = CType(n, Evvivia.CustomTreeNodeProperty).Name
            tvs = CType(n, Evvivia.CustomTreeNodeProperty).Name.Substring(0,s.IndexOf("|"))
            tv1.Nodes.Add(tvs)
            n.Delete
        Next

    End Sub

    Public Sub Click_cc87ef53(ByVal e As Evvivia.ControlEventArgs)
         '输入员工资料
        Tables("员工资料").AddNew
    Forms("员工资料维护").Show()
        

    End Sub

    Public Sub Click_ccd27f2d(ByVal e As Evvivia.ControlEventArgs)
 ' 售出配件按照售出配件表分组
        Dim   g as string ="小计,员工提成,网点所得一,网点所得二,总部所得一,总部所得二,总部单材料毛利,销售价格,采购价格,成本价格" ' 自定义列名
        Dim s As String = ""
        Dim c As Col
        For Each c In Tables("维修工单.售出配件").Cols
            ' Like "*name*" is a substring test, so a visible column is totalled when its name is
            ' all of, or part of, a name listed in g. For example, 网点所得 would match through 网点所得一.
            If c.Visible AndAlso g Like "*" & c.Name & "*" Then
                ' A comma is added only once s is non-empty, so picking 小计 and then 销售价格 gives
                ' "小计,销售价格".
                If s > "" Then s = s & ","
                s = s & c.Name 
            End If
        Next
        With Tables("维修工单.售出配件")
            ' Clearing first keeps earlier group definitions from piling up when the button is
            ' clicked again.
            .SubtotalGroups.Clear
            .GroupAboveData = False
            .TreeVisible =False
            .SpillNode = True
            Dim sg As SubtotalGroup
            sg = New SubtotalGroup
            sg.Aggregate = AggregateEnum.Sum
            ' Grouping on "*" puts all rows in one group, which gives a single 总计 row that sums
            ' the columns in s.
            sg.GroupOn = "*"
            sg.TotalOn = "" & s & ""
            sg.Caption = "总计"
            .SubtotalGroups.Add(sg)
            .Subtotal(False)
        End With

    End Sub

    Public Sub Click_cd61ef1c(ByVal e As Evvivia.ControlEventArgs)
'全部取消
      Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        Dim n As Evvivia.WinForm.TreeNode
        Dim tvs as string
        Dim s As string
        for each n in   tv.AllNodes

            Dim tv1 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
            s = CType(n, Evvivia.CustomTreeNodeProperty).Name
            tvs = CType(n, Evvivia.CustomTreeNodeProperty).Name.Substring(0,s.IndexOf("|"))
            tv1.Nodes.Add(tvs)
            n.Delete
        Next

    End Sub

    Public Sub NodeMouseClick_cdf1d35c(ByVal e As Evvivia.TreeViewEventArgs)
        If e.Node.Level = 0 Then
            ' FullPath joins node texts with "\", so a level-2 node splits into three parts: s(0)
            ' is 产品属性, s(1) is 适用品牌 and s(2) is 产品种类. Nodes deeper than level 2 leave the filter
            ' as it was.
            Dim s() As String = e.Node.FullPath.Split("\")
            Tables("选择配件_Table1").Filter = "[产品属性] = '" & s(0).Replace("'", "''") & "'"
        End If
        If e.Node.Level = 1 Then
            Dim s() As String = e.Node.FullPath.Split("\")
            Tables("选择配件_Table1").Filter = "[适用品牌] = '" & s(1).Replace("'", "''") & "' and [产品属性] = '" & s(0).Replace("'", "''") & "'"
        End If
        If e.Node.Level = 2 Then
            Dim s() As String = e.Node.FullPath.Split("\")
            Tables("选择配件_Table1").Filter = "[适用品牌] = '" & s(1).Replace("'", "''") & "' and [产品属性] = '" & s(0).Replace("'", "''") & "' and [产品种类] = '" & s(2).Replace("'", "''") & "'"
        End If

        ' Label6 shows the row count after the filter is applied, or the earlier count if no level
        ' matched.
        e.Form.Controls("Label6").Text = Tables("选择配件_Table1").Rows.Count
    End Sub

    Public Sub NodeMouseClick_d009492d(ByVal e As Evvivia.TreeViewEventArgs)
    '三级菜单属性
        If e.Node.Level = 0 Then
            dim  s() As String= e.Node.FullPath.Split("\")
            ' Each level looks for the 反应问题 row whose deeper columns are null. Clicking a top node
            ' "A" matches only the row with 一类 A and an empty 二类.
            dim row As Evvivia.DataRow = DataTables("基础信息").Find("名称 = '反应问题' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 is null")
            If Not row Is Nothing Then
                e.Form.DropDownBox.Value = row.Item("一类")
            e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        If e.Node.Level = 1 Then
        dim  s() As String= e.Node.FullPath.Split("\")
            dim row As Evvivia.DataRow = DataTables("基础信息").Find("名称 = '反应问题' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") & "' and 三类 is null")
            If Not row Is Nothing Then
            e.Form.DropDownBox.Value = row.Item("二类")
            e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        ' At levels 0 and 1 the dropdown closes only when a row is found; at level 2 it closes
        ' either way.
        If e.Node.Level = 2 Then
        dim  s() As String= e.Node.FullPath.Split("\")
            dim row As Evvivia.DataRow = DataTables("基础信息").Find("名称 = '反应问题' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") & "' and 三类 = '" & s(2).Replace("'", "''") & "'")
            If Not row Is Nothing Then
                e.Form.DropDownBox.Value = row.Item("三类")
            End If
            e.Form.DropDownBox.CloseDropdown()
        End If

    End Sub

    Public Sub Click_d239b54c(ByVal e As Evvivia.ControlEventArgs)
 '向右
            Syscmd.Column.MoveRight()
    End Sub

    Public Sub Click_d27e3519(ByVal e As Evvivia.ControlEventArgs)
        '保存员工资料

        If Tables("员工资料").Current.IsNull("所属网点") then
            MessageBox.Show("请输入所属网点!")
            e.Cancel=True
            exit sub
        End if
        ' Only the current row is saved, not the other pending rows of 员工资料.
        Tables("员工资料").Current.Save()

    End Sub

    Public Sub DoubleClick_d41664bf(ByVal e As Evvivia.ControlEventArgs)
        '清空选择账号
        e.Form.Controls("DropBox6").Value=Nothing

    End Sub

    Public Sub Click_d4c567e1(ByVal e As Evvivia.ControlEventArgs)
        '打开配件设置弹窗
        Forms("配件设置列显示").Open()

    End Sub

    Public Sub Click_d7a942ab(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Column.MoveLeft()


    End Sub

    Public Sub ValueChanged_d8861d0c(ByVal e As Evvivia.ControlEventArgs)
        Dim s As String=e.Form.Controls("DropBox1").value
        ' The chosen 网点 is copied into the popup's ComboBox1 only when it exists in 网点浏览 and the
        ' popup is already open.
        Dim p As Evvivia.DataRow = DataTables("网点浏览").Find("网点 = '" & Replace(s, "'", "''") & "'")
        If p Is Nothing Then exit sub
        If Forms("网点浏览弹窗").Opened = false Then exit sub
        Forms("网点浏览弹窗").Controls("ComboBox1").value=s
    End Sub

    Public Sub DoubleClick_d8861d0c(ByVal e As Evvivia.ControlEventArgs)
        '清空客户编号
        e.Form.Controls("DropBox1").Value=Nothing

    End Sub

    Public Sub AfterLoad_d93a8bc0(ByVal e As Evvivia.FormEventArgs)
        '基础信息绑定树
         Dim tv As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        ' The tree is built from 反应问题 rows of 基础信息, with 一类, 二类 and 三类 as its three levels, in 排序列
        ' order.
        tv.BuildTree("基础信息", "一类|二类|三类", "名称 = '反应问题'", "排序列")
    End Sub

    Public Sub BeforeClose_d97164c3(ByVal e As Evvivia.FormEventArgs)
'关闭窗体
       Dim i As integer
        Dim p As Row
        ' Rows are deleted from last to first so the indexes still to be visited stay valid; with
        ' 3 rows it deletes at 2, 1, then 0.
        For  i = Tables("选择配件_Table2").Rows.Count - 1 To 0  Step - 1

            p=Tables("选择配件_Table2").Rows(i)
            p.Delete()
        Next
        ' The save writes the deletions, leaving the staging table empty.
        DataTables("选择配件").Save()

    End Sub

    Public Sub BeforeClose_da9f0df1(ByVal e As Evvivia.FormEventArgs)
        '关闭窗体
           DataTables("基础信息").Save()
        
    End Sub

    Public Sub Click_db2210ef(ByVal e As Evvivia.ControlEventArgs)
        '保存工单
        '判断客户地址是否为空
        If Tables("维修工单").Current.IsNull("客户地址") Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
            Exit Sub

        End If
        '判断客户电话是否为空
        If Tables("维修工单").Current.IsNull("客户电话") Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True
            Exit Sub

        End If
        '判断产品品牌是否为空
        If Tables("维修工单").Current.IsNull("产品品牌") Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
            Exit Sub
        End If
        '判断客户需求是否为空
        If Tables("维修工单").Current.IsNull("客户需求") Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
            Exit Sub
        End If
        '判断本售结工资的人是否为空
        If Tables("维修工单").Current.Item("客户需求")="本售结工资" And Tables("维修工单").Current.IsNull("销售人") Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
            Exit Sub
        End If

        '判断区块是否为空
        If Tables("维修工单").Current.IsNull("区块")  Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
            Exit Sub
        End If
        '判断反映问题是否为空
        If Tables("维修工单").Current.IsNull("反应问题")  Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
            Exit Sub
        End If
        '判断产品分类是否为空
        If Tables("维修工单").Current.IsNull("产品种类")  Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
            Exit Sub
        End If
        '判断网点是否为空
        If Tables("维修工单").Current.IsNull("网点")  Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
            Exit Sub
        End If
        '判断预约时间是否为空
        If Tables("维修工单").Current.IsNull("预约时间")  Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
            Exit Sub
        End If
        '保存到第一笔
        With Tables("维修工单")
            '判断当前行是否已保存
            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                .Position = 0
            Else
                MessageBox.Show("在未保存之前不允许此项操作!","提示")
            End If
        End With

    End Sub

    Public Sub Click_dbd106ac(ByVal e As Evvivia.ControlEventArgs)
            Syscmd.Column.MoveRight()
    End Sub

    Public Sub DoubleClick_dd5ba137(ByVal e As Evvivia.ControlEventArgs)
        '工程师QQ信息弹窗通知
         If Tables("维修工单").Current.Item("工程师") = "" Then
            MessageBox.Show("请先添加工程师!", "提示")
            return
        End If
        Dim Row As Evvivia.DataRow = DataTables("基础信息").Find("名称 = '工程师员工设置' and 四类 is not null and 一类 = '" & Tables("维修工单").Current.Item("工程师") & "'")
        If Not Row Is Nothing Then
            Dim p As New Evvivia.Process
            p.File = "tencent://Message/?menu=yes&exe=&uin=" & row.Item("四类")
            p.Start()
            ' The two-second pause gives the chat window time to open before keystrokes are sent
            ' to it.
            System.Threading.Thread.Sleep(2000)
            ' Every SendKeys special character is wrapped in braces so it is typed as itself;
            ' "a+b" is sent as "a{+}b" and not read as Shift plus b.
            SendKeys.Send(System.Text.RegularExpressions.Regex.Replace(CStr(Tables("维修工单").Current.Item("飞信通知")), "[+^%~(){}\[\]]", "{$0}"))
        Else
            MessageBox.Show("请先设置工程师的QQ号码!", "提示")
        End If

    End Sub

    Public Sub AfterClose_de0446bc(ByVal e As Evvivia.FormEventArgs)
'关闭当前窗体 删除新增状态的行
        Tables("技术资料").AllowEdit = False
        ' A current row still in the Added state is removed and the removal saved, so an
        ' unfinished new record does not stay in 技术资料.
        If Tables("技术资料").Current IsNot Nothing AndAlso Tables("技术资料").Current.DataRow.RowState = Evvivia.DataRowState.Added Then
            Tables("技术资料").Current.DataRow.Delete
            DataTables("技术资料").Save
        End If
    End Sub

End Module
