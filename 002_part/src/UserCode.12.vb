' Handles clicks and loads for several forms of a repair-order program built on the Evvivia
' library: it moves nodes between TreeView1 and TreeView2, checks and creates 维修工单 rows, filters,
' exports and clears parts tables, and fills drop-downs and combo boxes from 基础信息 and Users. Nodes
' sent to TreeView2 get the text Name + "|80|", and the handlers that send them back keep only the
' text before the first "|". The handlers keep no state of their own and share data only through
' controls found by name on e.Form and tables fetched by name. Option Compare Text makes every
' string = comparison in this module a case-insensitive text comparison.
Option Compare Text

Imports Evvivia
Imports Evvivia.GlobalProperties

Partial Public Module UserCode

    ''' <summary>
    ''' Moves the selected TreeView1 node into TreeView2 as a root node, then deletes it from
    ''' TreeView1. For example, Name "A" becomes "A|80|". Nothing happens when no node is selected.
    ''' </summary>
    Public Sub Click_4485f960(ByVal e As Evvivia.ControlEventArgs)
        Dim thi As Evvivia.WinForm.TreeView
        Dim tn As Evvivia.WinForm.TreeNode

        thi = DirectCast(e.Form.Controls("TreeView1"), Evvivia.WinForm.TreeView)
        tn = thi.SelectedNode

        If tn Is Nothing Then Exit Sub
        Dim mTreeView As Evvivia.WinForm.TreeView
        mTreeView = DirectCast(e.Form.Controls("TreeView2"), Evvivia.WinForm.TreeView)
        ' The "|" separator must stay, because Click_46392e95 and Click_4f16adba cut the text at
        ' the first "|" to get the name back.
        mTreeView.Nodes.Add(CType(tn, CustomTreeNodeProperty).Name + "|" + CStr(80) + "|")
        tn.Delete()
    End Sub

    Public Sub Click_454dac15(ByVal e As Evvivia.ControlEventArgs)

        Dim obj As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog() '声明SaveFileDialog类的实例
        obj.Filter = "Excel文件|*.xls" '设置文件类型
        If obj.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Writes 配件设置_Table1 to the chosen file with the sheet name "配件". The message runs as
            ' soon as SaveExcel returns.
            Tables("配件设置_Table1").SaveExcel(obj.FileName, "配件")
            System.Windows.Forms.MessageBox.Show("数据导出成功!", "提示")
        End If
    End Sub

    ''' <summary>
    ''' Sends each node of TreeView2 back to TreeView1 as a root node, keeping only the text before
    ''' the first "|". For example, "A|80|" becomes "A".
    ''' </summary>
    Public Sub Click_46392e95(ByVal e As Evvivia.ControlEventArgs)

        Dim mTreeView As Evvivia.WinForm.TreeView
        mTreeView = DirectCast(e.Form.Controls("TreeView2"), Evvivia.WinForm.TreeView)

        Dim mTreeNode2 As Evvivia.WinForm.TreeNode

        Dim strName, strChinaName As String

        For Each mTreeNode2 In mTreeView.AllNodes

            ' From here mTreeView names TreeView1, the target of Add. The For Each still walks the
            ' TreeView2 AllNodes collection, because that expression was evaluated once when the
            ' loop began.
            mTreeView = DirectCast(e.Form.Controls("TreeView1"), Evvivia.WinForm.TreeView)
            '从二类.一类 返回一类 
            strChinaName = CType(mTreeNode2, CustomTreeNodeProperty).Name
            ' IndexOf gives the position of the first "|". If a Name has no "|", IndexOf returns
            ' -1 and Substring throws ArgumentOutOfRangeException.
            strName = CType(mTreeNode2, CustomTreeNodeProperty).Name.Substring(0, strChinaName.IndexOf("|"))
            mTreeView.Nodes.Add(strName)
            mTreeNode2.Delete()

        Next mTreeNode2
    End Sub

    ''' <summary>
    ''' Does the same as Click_4485f960: the selected TreeView1 node moves to TreeView2 with the
    ''' "|80|" suffix.
    ''' </summary>
    Public Sub Click_47ebc2b5(ByVal e As Evvivia.ControlEventArgs)
        Dim thi As Evvivia.WinForm.TreeView
        Dim tn As Evvivia.WinForm.TreeNode

        thi = DirectCast(e.Form.Controls("TreeView1"), Evvivia.WinForm.TreeView)
        tn = thi.SelectedNode

        If tn Is Nothing Then Exit Sub
        Dim mTreeView As Evvivia.WinForm.TreeView
        mTreeView = DirectCast(e.Form.Controls("TreeView2"), Evvivia.WinForm.TreeView)
        mTreeView.Nodes.Add(CType(tn, CustomTreeNodeProperty).Name + "|" + CStr(80) + "|")
        tn.Delete()
    End Sub

    Public Sub Click_48b46bca(ByVal e As Evvivia.ControlEventArgs)

        Dim mText As String = e.Form.Controls("DropBox1").Text
        ' Doubling single quotes keeps the typed text inside the quoted literals of the Find
        ' expression. For example, O'Neil becomes O''Neil.
        Dim mFilterText As String = Replace(mText, "'", "''")
        '"一类, 二类, 三类"
        Dim Rows As Evvivia.DataRow
        ' A match is a 反映型号 row whose 一类, 二类 or 三类 equals the text. When a match exists the text
        ' is refused, so only text not already listed can become the drop-down value.
        Rows = DataTables("基础信息").Find("名称 = '反映型号' and (一类 = '" + mFilterText + "' or 二类 = '" + mFilterText + "' Or 三类 = '" + mFilterText + "')")
        If Rows IsNot Nothing Then
            System.Windows.Forms.MessageBox.Show("您输入的内容已存在下拉列表中,请在下拉列表中选择!", "提示!")

        Else

            e.Form.DropDownBox.Value = mText
            e.Form.DropDownBox.CloseDropdown()
        End If


    End Sub

    Public Sub Click_4923fccc(ByVal e As Evvivia.ControlEventArgs)

        Dim sv As String = e.Form.Controls("ComboBox1").Value
        Dim stv As String = e.Form.Controls("TextBox1").Value
        stv = Replace(stv, "'", "''")

        ' Only the If whose text equals ComboBox1's value sets the filter, and the '*' on both
        ' sides makes it a contains match, so "12" matches "A123". If none of the six texts match,
        ' the old filter stays.
        If sv = "按内部代码查询" Then Tables("选择配件_Table1").Filter = "[内部代码] Like '*" & stv & "*'"
        If sv = "按厂商编码查询" Then Tables("选择配件_Table1").Filter = "[厂商编码] Like '*" & stv & "*'"
        If sv = "按产品名称查询" Then Tables("选择配件_Table1").Filter = "[产品名称] Like '*" & stv & "*'"
        If sv = "按产品属性查询" Then Tables("选择配件_Table1").Filter = "[产品属性] Like '*" & stv & "*'"
        If sv = "按适用品牌查询" Then Tables("选择配件_Table1").Filter = "[适用品牌] Like '*" & stv & "*'"
        If sv = "按产品种类查询" Then Tables("选择配件_Table1").Filter = "[产品种类] Like '*" & stv & "*'"

        ' The count is read after filtering, so Label6 shows how many rows are visible.
        e.Form.Controls("Label6").Text = Tables("选择配件_Table1").Rows.Count

    End Sub


    ''' <summary>
    ''' Checks the current 维修工单 row field by field in a fixed order and stops at the first empty
    ''' one, showing a message and setting e.Cancel. 销售人 is required only when 客户需求 is "本售结工资".
    ''' </summary>
    Public Sub Click_494c0952(ByVal e As Evvivia.ControlEventArgs)
        If Tables("维修工单").Current.IsNull("客户地址") Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户电话") Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("产品品牌") Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("客户需求") Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.Item("客户需求") = "本售结工资" And Tables("维修工单").Current.IsNull("销售人") Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("区块") Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("反应问题") Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("产品种类") Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("网点") Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
        ElseIf Tables("维修工单").Current.IsNull("预约时间") Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True

        Else

            With Tables("维修工单")
                ' When every check passes, it moves to the first row only if the current row has
                ' no unsaved edits; otherwise it shows a warning.
                If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                    .Position = 0
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With

        End If

    End Sub

    Public Sub Click_49542386(ByVal e As Evvivia.ControlEventArgs)
        ' AddNew makes the new Users row current before the 添加用户 form opens.
        Tables("Users").AddNew()
        Forms("添加用户").open()
    End Sub

    Public Sub DoubleClick_49994144(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("DropBox8").Value = Nothing
    End Sub

    Public Sub AfterLoad_49efb6e6(ByVal e As Evvivia.FormEventArgs)

        Dim thi As Evvivia.WinForm.TreeView


        thi = DirectCast(e.Form.Controls("TreeView1"), Evvivia.WinForm.TreeView)
        ' Fills TreeView1 from 基础信息 using 一类 for rows where 名称 = '旧机', sorted by 排序列.
        ' NodeMouseClick_533b1f0c reads levels of this tree.
        thi.BuildTree("基础信息", "一类", "名称 = '旧机'", "排序列")

    End Sub

    Public Sub Click_4a71257a(ByVal e As Evvivia.ControlEventArgs)
        With Tables("配件设置_Table1")
            ' Moves forward one row only when the current row is unchanged. With pending edits it
            ' does nothing and shows no message, unlike Click_4d21cf6b.
            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                .Position += 1
            End If
        End With

    End Sub

    Public Sub Click_4c116b57(ByVal e As Evvivia.ControlEventArgs)

        ' Makes the same required-field checks as Click_494c0952, but reads form controls and
        ' checks 产品种类 before 反映问题. A failed check only shows a message, and the form stays open.
        If e.Form.Controls("TextBox201").value = "" Then
            MessageBox.Show("请输入客户地址!", "提示!")

        ElseIf e.Form.Controls("TextBox2").value = "" Then
            MessageBox.Show("请输入客户电话!", "提示!")

        ElseIf e.Form.Controls("DropBox16").value = "" Then
            MessageBox.Show("请输入产品品牌!", "提示!")

        ElseIf e.Form.Controls("DropBox1").value = "" Then
            MessageBox.Show("请输入客户需求!", "提示!")

        ElseIf e.Form.Controls("DropBox1").value = "本售结工资" And e.Form.Controls("DropBox12").value = "" Then
            MessageBox.Show("请输入本售人员!", "提示!")

        ElseIf e.Form.Controls("DropBox3").value = "" Then
            MessageBox.Show("请输入区块!", "提示!")

        ElseIf e.Form.Controls("DropBox01").value = "" Then
            MessageBox.Show("请输入产品种类!", "提示!")

        ElseIf e.Form.Controls("DropBox2").value = "" Then
            MessageBox.Show("请输入反映问题!", "提示!")

        ElseIf e.Form.Controls("DropBox4").value = "" Then
            MessageBox.Show("请输入网点!", "提示!")

        ElseIf e.Form.Controls("DateTimePicker2").value = Date.MinValue Then
            MessageBox.Show("请输入预约时间!", "提示!")
        ElseIf e.Form.Controls("NumericComboBox1").value <= 1 Then
            MessageBox.Show("批量建单数量应大于1!", "提示!")
        Else

            ' A count of 3 creates three rows with the same field values. Each AddNew makes its
            ' row current, so the Current.Item writes fill that row, and Save commits it before
            ' the next one is added.
            For i As Integer = 1 To (e.Form.Controls("NumericComboBox1").value)
                Tables("维修工单").AddNew()
                ' Now is read again for each row, so 建单时间 can differ slightly between rows.
                Tables("维修工单").Current.Item("建单时间") = Now
                Tables("维修工单").Current.Item("处理状态") = "等待调度"
                Tables("维修工单").Current.Item("单据") = "单未交"
                Tables("维修工单").Current.Item("客户地址") = e.Form.Controls("TextBox201").value
                Tables("维修工单").Current.Item("客户电话") = e.Form.Controls("TextBox2").value
                Tables("维修工单").Current.Item("厂商编号") = e.Form.Controls("TextBox5").value
                Tables("维修工单").Current.Item("产品品牌") = e.Form.Controls("DropBox16").value
                Tables("维修工单").Current.Item("客户需求") = e.Form.Controls("DropBox1").value
                Tables("维修工单").Current.Item("客户姓名") = e.Form.Controls("TextBox3").value
                Tables("维修工单").Current.Item("区块") = e.Form.Controls("DropBox3").value
                Tables("维修工单").Current.Item("反映型号") = e.Form.Controls("DropBox13").value
                Tables("维修工单").Current.Item("产品种类") = e.Form.Controls("DropBox01").value
                Tables("维修工单").Current.Item("反应问题") = e.Form.Controls("DropBox2").value
                Tables("维修工单").Current.Item("销售人") = e.Form.Controls("DropBox12").value
                Tables("维修工单").Current.Item("网点") = e.Form.Controls("DropBox4").value
                Tables("维修工单").Current.Item("预约时间") = e.Form.Controls("DateTimePicker2").value

                Tables("维修工单").Current.Item("特殊说明") = e.Form.Controls("TextBox7").value

                Tables("维修工单").Current.Save()

            Next
            ' The form closes only after every row has been saved.
            e.Form.Close()

        End If


    End Sub

    Public Sub Click_4c8b2078(ByVal e As Evvivia.ControlEventArgs)
        ' Both branches close the form, whether or not 维修工单.售出配件 has a current row.
        If Tables("维修工单.售出配件").Current Is Nothing Then

            e.Form.Close()
            Exit Sub
        End If
        e.Form.Close()
    End Sub

    Public Sub Click_4d21cf6b(ByVal e As Evvivia.ControlEventArgs)

        With Tables("员工资料")
            ' Moves to the next 员工资料 row only when the current row has no pending edits; otherwise
            ' it shows a warning.
            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                .Position += 1
            Else
                MessageBox.Show("在未保存之前不允许此项操作!", "提示")
            End If
        End With
    End Sub

    Public Sub Click_4db7bf54(ByVal e As Evvivia.ControlEventArgs)
        ' Reject throws away the unsaved edits of the current 员工资料 row before the form closes.
        Tables("员工资料").Current.Reject()
        e.Form.Close()
    End Sub

    Public Sub Click_4dc23c3d(ByVal e As Evvivia.ControlEventArgs)

        Dim mTreeView, mTreeView1 As Evvivia.WinForm.TreeView
        Dim mTreeNode As Evvivia.WinForm.TreeNode


        mTreeView = DirectCast(e.Form.Controls("TreeView1"), Evvivia.WinForm.TreeView)
        ' Sends each node that AllNodes yields from TreeView1 into TreeView2 as a root node with
        ' the "|80|" suffix, deleting each original.
        For Each mTreeNode In mTreeView.AllNodes
            mTreeView1 = DirectCast(e.Form.Controls("TreeView2"), Evvivia.WinForm.TreeView)
            mTreeView1.Nodes.Add(CType(mTreeNode, CustomTreeNodeProperty).Name + "|" + CStr(80) + "|")
            mTreeNode.Delete()
        Next

    End Sub

    Public Sub DoubleClick_4de85ebc(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("DropBox9").Value = Nothing
    End Sub

    Public Sub Click_4e511390(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub Click_4f16adba(ByVal e As Evvivia.ControlEventArgs)
        Dim thi As Evvivia.WinForm.TreeView
        Dim tn As Evvivia.WinForm.TreeNode

        ' Does the reverse of Click_4485f960 for the selected TreeView2 node: "A|80|" goes back to
        ' TreeView1 as "A".
        thi = DirectCast(e.Form.Controls("TreeView2"), Evvivia.WinForm.TreeView)
        tn = thi.SelectedNode

        If tn Is Nothing Then Exit Sub
        Dim mTreeView As Evvivia.WinForm.TreeView
        Dim strName, strChinaName As String

        mTreeView = DirectCast(e.Form.Controls("TreeView1"), Evvivia.WinForm.TreeView)
        '从二类.一类 返回一类 
        strChinaName = CType(tn, CustomTreeNodeProperty).Name
        ' A node text without "|" makes IndexOf return -1, and Substring then throws.
        strName = CType(tn, CustomTreeNodeProperty).Name.Substring(0, strChinaName.IndexOf("|"))
        mTreeView.Nodes.Add(strName)
        tn.Delete()

    End Sub

    Public Sub BeforeGetImage_4fa14671(ByVal e As Evvivia.BeforeGetImageEventArgs)
        Dim p As Evvivia.WinForm.PictureBox
        ' Does not use e. It loads the image from a fixed file path into PictureBox1 of the 下拉列表提示
        ' form.
        p = DirectCast(Forms("下拉列表提示").Controls("PictureBox1"), Evvivia.WinForm.PictureBox)
        p.Image = Evvivia.GlobalProperties.GetImage("C:\Sample.bmp")
    End Sub

    Public Sub Click_4fab10b4(ByVal e As Evvivia.ControlEventArgs)
        '刷新浏览器控件刚引入的页面
        e.Form.Controls("WebBrowser1").BaseControl.Refresh()
    End Sub

    Public Sub Click_524e4bd1(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub NodeMouseClick_533b1f0c(ByVal e As Evvivia.TreeViewEventArgs)
        '选择一类
        If e.Node.Level = 0 Then
            ' FullPath splits on "\" into one part per level. For example, "A\B" gives arr(0)="A"
            ' and arr(1)="B", which fill the 一类 and 二类 conditions.
            Dim arr As String() = e.Node.FullPath.Split("\")
            ' At level 0 only the row with 二类 null matches, so the drop-down takes its 一类 value.
            ' If no row is found, the drop-down stays open.
            Dim tb1 = GlobalProperties.DataTables("基础信息").Find(("名称 = '旧机' and 一类 = '" + (arr(0) + "' And 二类 is null")))
            If Not tb1 Is Nothing Then
                e.Form.DropDownBox.Value = tb1.Item("一类")
                e.Form.DropDownBox.CloseDropdown()
            End If

            '选择到二类
        ElseIf e.Node.Level = 1 Then
            Dim arr As String() = e.Node.FullPath.Split("\")
            ' At level 1 the match needs 三类 null, and the value comes from 二类.
            Dim tb2 = GlobalProperties.DataTables("基础信息").Find(("名称 = '旧机' and 一类 = '" + (arr(0) + ("' And 二类 = '" + (arr(1) + "' and 三类 is null")))))
            If Not tb2 Is Nothing Then
                e.Form.DropDownBox.Value = tb2.Item("二类")
                e.Form.DropDownBox.CloseDropdown()
            End If

            '选择到三类
        ElseIf e.Node.Level = 2 Then
            Dim arr As String() = e.Node.FullPath.Split("\")
            Dim tb3 = GlobalProperties.DataTables("基础信息").Find(("名称 = '旧机' and 一类 = '" + (arr(0) + ("' And 二类 = '" + (arr(1) + ("' and 三类 = '" + (arr(2) + "'")))))))
            If Not tb3 Is Nothing Then
                e.Form.DropDownBox.Value = tb3.Item("三类")
            End If
            ' At level 2 the drop-down closes even when no row matches, unlike levels 0 and 1.
            e.Form.DropDownBox.CloseDropdown()
        End If
    End Sub

    Public Sub AfterLoad_5642cf28(ByVal e As Evvivia.FormEventArgs)
        Dim cb As Evvivia.WinForm.ComboBox
        cb = DirectCast(e.Form.Controls("UserName1"), Evvivia.WinForm.ComboBox)

        Dim sc As New SQLCommand
        sc.ConnectionName = "pridalia"
        ' DISTINCT works on the pair (排序列, 用户组名), so a group name stored with two sort values is
        ' added to the combo box twice.
        sc.CommandText = "SELECT DISTINCT 排序列,用户组名 From {Users} ORDER BY 排序列"
        Dim mtb = sc.ExecuteReader

        For Each row As Evvivia.DataRow In mtb.DataRows
            cb.Items.Add(row.Item("用户组名"))
        Next

        ' The first group in 排序列 order becomes the selected item.
        cb.SelectedIndex = 0
    End Sub

    Public Sub Click_5720f1d1(ByVal e As Evvivia.ControlEventArgs)
        ' The clear runs only when 选择配件_Table2 has a current row.
        If Tables("选择配件_Table2").Current Is Nothing Then
            Exit Sub
        End If

        Dim i As Integer
        ' Deleting from the last index down to 0 keeps the indexes of rows not yet visited valid.
        ' For example, 3 rows are deleted in the order 2, 1, 0.
        For i = GlobalProperties.Tables("选择配件_Table2").Rows.Count - 1 To 0 Step -1
            GlobalProperties.Tables("选择配件_Table2").Rows(i).Delete()
        Next
        ' Save writes the deletions to the 选择配件 data table, and Label5 then shows the count read
        ' after deleting.
        GlobalProperties.DataTables("选择配件").Save()
        e.Form.Controls("Label5").Text = GlobalProperties.Tables("选择配件_Table2").Rows.Count

    End Sub

End Module
