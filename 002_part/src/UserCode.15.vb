' Event handlers for several forms. Text boxes and tree-node clicks rebuild grid row filters. Tree
' clicks inside drop-down boxes look up matching 基础信息 rows and copy one path level into the box,
' and load handlers fill trees from 基础信息 rows chosen by 名称. Other handlers save or discard rows
' when forms close, move the current row or column, open, close or clear forms, and move nodes
' between two trees. Every handler reaches controls, tables and forms by exact name, so those
' names must match what the forms define. Option Compare Text makes the string comparisons here
' ignore case.
Option Compare Text
Imports Evvivia
Imports Evvivia.WinForm

Partial Public Module UserCode

    ''' <summary>
    ''' Runs on each text change of TextBox1 and turns the text into one Like pattern shared by six
    ''' columns, so a row stays visible when any of them contains the text. Example: typing a'b
    ''' gives the pattern '*a''b*', where the doubled quote keeps the literal from ending early. The
    ''' filter then reads 厂商编码 Like '*a''b*' Or 内部代码 Like '*a''b*', and so on for the other four
    ''' columns.
    ''' </summary>
    Public Sub TextChanged_9da1f0ca(ByVal e As Evvivia.ControlEventArgs)
        '输入，自动过滤VB代码

        Dim str As String = e.Form.Controls("TextBox1").Text
        Dim tbl As Evvivia.Table = GlobalProperties.Tables("配件设置_Table1")
        If str = "" Then
            '如果没有输入过滤条件，则取消过滤；
            tbl.Filter = ""
        Else
            '使用通配符作为过滤条件
            str = "'*" & str.Replace("'", "''") & "*'"
            '注意通配符使用单引号

            '根据文本框输入内容，使用多列过滤
            tbl.Filter = "厂商编码 Like " & str & " Or 内部代码 Like " & str & " Or 产品名称 Like " & str & " Or 产品属性 Like " & str & " Or 适用品牌 Like " & str & " Or 产品种类 Like " & str
        End If
    End Sub

    ''' <summary>
    ''' Handles a click in a tree shown inside a drop-down box. The node's depth sets how many path
    ''' parts must match a 基础信息 row whose 名称 is 反映型号, and the deepest matched part becomes the box
    ''' value. Example: a level-1 node with full path A\B splits into A and B. The lookup then needs
    ''' 一类 = A, 二类 = B and an empty 三类, and the box receives B.
    ''' </summary>
    Public Sub NodeMouseClick_9f241ef5(ByVal e As Evvivia.TreeViewEventArgs)
        '<pre>根据节点路径，对下拉框赋值

        '获取当前节点的路径，如: 台湾省\台北市\
        Dim path(), path1(), path2() As String
        ' A root node must match a row whose 二类 is null, so rows that describe deeper levels are
        ' not taken for the root.
        If e.Node.Level = 0 Then
            '如果按照列表不包含斜杆，则会产生三个值:台湾省, 台北市, 中山区;第一项"台湾省"为一类
            path = e.Node.FullPath.Split("\")

            '按一类路径，找到数据行
            Dim rowa As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '反映型号' and 一类 = '" & path(0).Replace("'", "''") & "' And 二类 is null")
            If rowa IsNot Nothing Then
                '一类对应的是下拉框的值
                e.Form.DropDownBox.Value = rowa("一类")
                '关闭下拉
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        If e.Node.Level = 1 Then
            path1 = e.Node.FullPath.Split("\")

            '按一类路径，找到数据行
            Dim rowa1 As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '反映型号' and 一类 = '" & path1(0).Replace("'", "''") & "' And 二类 = '" & path1(1).Replace("'", "''") & "' and 三类 is null")
            If rowa1 IsNot Nothing Then
                '一类对应的是下拉框的值
                e.Form.DropDownBox.Value = rowa1("二类")
                '关闭下拉
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        ' Unlike the two shallower levels, a level-2 click closes the drop-down even when no row
        ' matches, leaving its value unchanged.
        If e.Node.Level = 2 Then
            path2 = e.Node.FullPath.Split("\")

            '按一类路径，找到数据行
            Dim rowa2 As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '反映型号' and 一类 = '" & path2(0).Replace("'", "''") & "' And 二类 = '" & path2(1).Replace("'", "''") & "' and 三类 = '" & path2(2).Replace("'", "''") & "'")
            If rowa2 IsNot Nothing Then
                '一类对应的是下拉框的值
                e.Form.DropDownBox.Value = rowa2("三类")
            End If

            '关闭下拉
            e.Form.DropDownBox.CloseDropdown()
        End If
    End Sub

    Public Sub AfterLoad_9f832dfb(ByVal e As Evvivia.FormEventArgs)

        GlobalProperties.Tables("用户管理_Table1").Grid.ExtendLastCol = True

    End Sub

    Public Sub BeforeClose_9f832dfb(ByVal e As Evvivia.FormEventArgs)
        ' Writes pending changes of the Users table back while the form closes, so edits made in
        ' it are kept.
        GlobalProperties.DataTables("Users").Save()

    End Sub
    Public Sub Click_9ff497ed(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Row.MoveUp()
    End Sub

    Public Sub Click_a063a9dc(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Column.MoveLeft()
    End Sub
    Public Sub Click_a10b8072(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub DoubleClick_a2b81893(ByVal e As Evvivia.ControlEventArgs)
        '<pre>双击清空

        e.Form.Controls("DropBox03").Value = Nothing


    End Sub

    ''' <summary>
    ''' Filters 配件设置_Table1 by the clicked node, and each deeper level adds one more equality: path
    ''' part 0 matches 产品属性, part 1 matches 适用品牌 and part 2 matches 产品种类. Example: node path X\Y
    ''' gives [适用品牌] = 'Y' and [产品属性] = 'X'. The new filter replaces any earlier one, including one
    ''' set by the text-box handler.
    ''' </summary>
    Public Sub NodeMouseClick_a2d8ed35(ByVal e As Evvivia.TreeViewEventArgs)
        '<pre>根据节点路径，过滤配件表
        '获取当前节点的路径，如: 台湾省\台北市\
        Dim path(), path1(), path2() As String
        If e.Node.Level = 0 Then
            '如果按照列表不包含斜杆，则会产生三个值:台湾省, 台北市, 中山区;第一项"台湾省"为一类
            path = e.Node.FullPath.Split("\")

            GlobalProperties.Tables("配件设置_Table1").Filter = "[产品属性] = '" & path(0).Replace("'", "''") & "'"

        End If
        If e.Node.Level = 1 Then
            path1 = e.Node.FullPath.Split("\")

            GlobalProperties.Tables("配件设置_Table1").Filter = "[适用品牌] = '" & path1(1).Replace("'", "''") & "' and [产品属性] = '" & path1(0).Replace("'", "''") & "'"

        End If
        If e.Node.Level = 2 Then
            path2 = e.Node.FullPath.Split("\")

            GlobalProperties.Tables("配件设置_Table1").Filter = "[适用品牌] = '" & path2(1).Replace("'", "''") & "' and [产品属性] = '" & path2(0).Replace("'", "''") & "' and [产品种类] = '" & path2(2).Replace("'", "''") & "'"

        End If

    End Sub


    Public Sub Click_a380bb33(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Column.MoveRight()
    End Sub

    ''' <summary>
    ''' After the form closes, the 员工资料 grid becomes read-only again. Its current row is deleted
    ''' only if it was added and never saved.
    ''' </summary>
    Public Sub AfterClose_a5f90d9d(ByVal e As Evvivia.FormEventArgs)
        GlobalProperties.Tables("员工资料").AllowEdit = False
        ' AndAlso keeps the RowState check from running when there is no current row.
        If GlobalProperties.Tables("员工资料").Current IsNot Nothing AndAlso GlobalProperties.Tables("员工资料").Current.DataRow.RowState = DataRowState.Added Then
            GlobalProperties.Tables("员工资料").Current.DataRow.Delete()
        End If

    End Sub
    Public Sub AfterLoad_a6407d26(ByVal e As Evvivia.FormEventArgs)

        ' The form is looked up by name in the global form list, and its picture box then receives
        ' the stored image 选择提示.jpg.
        Dim pic As PictureBox = GlobalProperties.Forms("下拉图片提示").Controls("PictureBox1")

        pic.Image = GlobalProperties.GetImage("选择提示.jpg")
    End Sub

    Public Sub Click_a6537adc(ByVal e As Evvivia.ControlEventArgs)

        e.Form.Close()
    End Sub

    Public Sub Click_a78f81b1(ByVal e As Evvivia.ControlEventArgs)
        '<pre>保存

        GlobalProperties.DataTables("基础信息").Save()

    End Sub

    ''' <summary>
    ''' Runs only while the 用户管理 form is open. It deletes each row of the 用户管理_Table1 data table
    ''' that is still in the Added state, so rows added but never saved do not remain, while loaded
    ''' or saved rows are kept.
    ''' </summary>
    Public Sub AfterClose_a8db9589(ByVal e As Evvivia.FormEventArgs)
        '新增而未保存的数据行，则删除；
        If GlobalProperties.Forms("用户管理").Opened Then
            Dim kt As DataTable = GlobalProperties.Tables("用户管理_Table1").DataTable
            For Each rowkp As DataRow In kt.DataRows
                If rowkp.RowState = DataRowState.Added Then
                    rowkp.Delete
                End If
            Next
        End If
    End Sub
    Public Sub Click_a90107f8(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Same lookup as the 反映型号 handler, but on 区块 rows and for root nodes only. Clicks on deeper
    ''' nodes, or on roots with no matching row whose 二类 is null, leave the drop-down open and
    ''' unchanged.
    ''' </summary>
    Public Sub NodeMouseClick_ab4220f4(ByVal e As Evvivia.TreeViewEventArgs)
        '<pre>根据节点路径，对下拉框赋值

        '获取当前节点的路径，如: 台湾省\台北市\
        Dim path() As String
        If e.Node.Level = 0 Then
            '如果按照列表不包含斜杆，则会产生三个值:台湾省, 台北市, 中山区;第一项"台湾省"为一类
            path = e.Node.FullPath.Split("\")

            '按一类路径，找到数据行
            Dim rowa As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '区块' and 一类 = '" & path(0).Replace("'", "''") & "' And 二类 is null")
            If rowa IsNot Nothing Then
                '一类对应的是下拉框的值
                e.Form.DropDownBox.Value = rowa("一类")
                '关闭下拉
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
    End Sub

    Public Sub AfterLoad_acffca98(ByVal e As Evvivia.FormEventArgs)
        '根据需要组织树结构，运行窗体自动执行，自己调试时使用，反复执行不会有问题
        Dim tv As TreeView = e.Form.Controls("TreeView1")
        ' Fills TreeView1 from 基础信息, passing the 一类 column, the row condition 名称 = '产品种类' and the
        ' 排序列 column to BuildTree.
        tv.BuildTree("基础信息", "一类", "名称 = '产品种类'", "排序列")
    End Sub

    Public Sub AfterLoad_ae1a4f32(ByVal e As Evvivia.FormEventArgs)
        '根据需要组织树结构，运行窗体自动执行，自己调试时使用，反复执行不会有问题
        Dim tv As TreeView = e.Form.Controls("TreeView1")
        ' Same tree build as for 产品种类, restricted to rows with 名称 = '区块'.
        tv.BuildTree("基础信息", "一类", "名称 = '区块'", "排序列")
    End Sub

    ''' <summary>
    ''' Only root nodes react. The first path part is looked up as 一类 among 基础信息 rows with 名称 =
    ''' '工程师'. No condition on 二类 is added, so any matching row is accepted whatever its deeper
    ''' columns hold.
    ''' </summary>
    Public Sub NodeMouseClick_ae749022(ByVal e As Evvivia.TreeViewEventArgs)
        '单击时查找数据，同时对下拉框赋值
        If e.Node.Level = 0 Then
#Region "一层"
            '获取当前节点及父节点的名称（节点全路径）
            Dim path() As String = e.Node.FullPath.Split("\")
            '获取一类对应的数据行
            Dim row As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '工程师' and 一类 = '" & path(0).Replace("'", "''") & "'")
            If row IsNot Nothing Then
                e.Form.DropDownBox.Value = row("一类")
                e.Form.DropDownBox.CloseDropdown()

            End If
#End Region
        End If

    End Sub
    ''' <summary>
    ''' Moves the node selected in TreeView1 into TreeView2. A new top-level node is added from the
    ''' node name followed by |80| (for example, name Q gives Q|80|), then the original node is
    ''' deleted. Nothing happens when no node is selected.
    ''' </summary>
    Public Sub Click_b003e95c(ByVal e As Evvivia.ControlEventArgs)
        '获取当前选中的节点
        Dim tvs As TreeView = e.Form.Controls("TreeView1")
        Dim nd As TreeNode = tvs.SelectedNode
        If nd IsNot Nothing Then
            Dim tv As TreeView = e.Form.Controls("TreeView2")
            tv.Nodes.Add(nd.Name & "|" & 80 & "|")

            nd.Delete()
        End If
    End Sub
    Public Sub DoubleClick_b050faeb(ByVal e As Evvivia.ControlEventArgs)
        '<pre>双击清空

        e.Form.Controls("DropBox01").Value = Nothing


    End Sub

    ''' <summary>
    ''' Returns early when no row is current. Otherwise it deletes the current row of 选择配件_Table2
    ''' and saves the 选择配件 table at once so the deletion is written. It then shows the remaining row
    ''' count in Label5.
    ''' </summary>
    Public Sub Click_b0a7bcab(ByVal e As Evvivia.ControlEventArgs)
        '删除当前行

        If Tables("选择配件_Table2").Current Is Nothing Then Return

        Tables("选择配件_Table2").Current.Delete()

        DataTables("选择配件").Save()
        e.Form.Controls("Label5").Text = Tables("选择配件_Table2").Rows.Count

    End Sub

    Public Sub Click_b1443fa0(ByVal e As Evvivia.ControlEventArgs)
        '获取当前选中的节点
        Dim tvs As TreeView = e.Form.Controls("TreeView1")
        Dim nd As TreeNode = tvs.SelectedNode
        ' Same single-node move as the other button: copy into TreeView2 as name|80|, then delete
        ' from TreeView1.
        If nd IsNot Nothing Then
            Dim tv As TreeView = e.Form.Controls("TreeView2")
            tv.Nodes.Add(nd.Name & "|" & 80 & "|")

            nd.Delete()
        End If
    End Sub

    Public Sub Click_b2c280c0(ByVal e As Evvivia.ControlEventArgs)
        '打开窗体“售出配件列显示”

        GlobalProperties.Forms("售出配件列显示").Open(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Public Sub Click_b3c065f6(ByVal e As Evvivia.ControlEventArgs)
        '显示全部数据

        Tables("配件设置_Table1").Filter = ""

    End Sub

    Public Sub Click_b49782f1(ByVal e As Evvivia.ControlEventArgs)
        '<pre>关闭


        e.Form.Close()


    End Sub

    Public Sub Click_b52843c0(ByVal e As Evvivia.ControlEventArgs)
        '数据转移
        Dim tv As TreeView = e.Form.Controls("TreeView1")
        ' Copies every node of TreeView1, at any depth, into TreeView2 as a top-level node built
        ' like the single-node move, and deletes each one after copying.
        For Each nd As TreeNode In tv.AllNodes
            Dim tv1 As TreeView = e.Form.Controls("TreeView2")
            tv1.Nodes.Add(nd.Name & "|" & 80 & "|")

            nd.Delete
        Next
    End Sub

    ''' <summary>
    ''' Same multi-column Like filter as the 配件设置 text box, applied to 注册管理_Table1 over 单位名称, 使用人,
    ''' 联系电话 and 用户性质.
    ''' </summary>
    Public Sub TextChanged_b7ad9579(ByVal e As Evvivia.ControlEventArgs)
        '<pre>输入，自动过滤VB代码

        Dim str As String = e.Form.Controls("TextBox1").Text
        Dim tbl As Evvivia.Table = GlobalProperties.Tables("注册管理_Table1")
        If str = "" Then
            '如果没有输入过滤条件，则取消过滤；
            tbl.Filter = ""
        Else
            '使用通配符作为过滤条件
            str = "'*" & str.Replace("'", "''") & "*'"
            '注意通配符使用单引号

            '根据文本框输入内容，使用多列过滤
            tbl.Filter = "单位名称 Like " & str & " Or 使用人 Like " & str & " Or 联系电话 Like " & str & " Or 用户性质 Like " & str
        End If


    End Sub

    Public Sub AfterLoad_baaa0026(ByVal e As Evvivia.FormEventArgs)

        Dim tv As TreeView = e.Form.Controls("TreeView1")
        ' Same tree build as above, restricted to rows with 名称 = '投诉定性'.
        tv.BuildTree("基础信息", "一类", "名称 = '投诉定性'", "排序列")
    End Sub

    Public Sub Click_babc452d(ByVal e As Evvivia.ControlEventArgs)
        '关闭窗体
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Same three-level lookup as the 反映型号 handler, but on rows whose 名称 is 单据. Level 0 needs an
    ''' empty 二类, level 1 needs an empty 三类, and level 2 matches all three parts.
    ''' </summary>
    Public Sub NodeMouseClick_babd712d(ByVal e As Evvivia.TreeViewEventArgs)
        '<pre>根据节点路径，对下拉框赋值

        '获取当前节点的路径，如: 台湾省\台北市\
        Dim path(), path1(), path2() As String
        If e.Node.Level = 0 Then
            '如果按照列表不包含斜杆，则会产生三个值:台湾省, 台北市, 中山区;第一项"台湾省"为一类
            path = e.Node.FullPath.Split("\")

            '按一类路径，找到数据行
            Dim rowa As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '单据' and 一类 = '" & path(0).Replace("'", "''") & "' And 二类 is null")
            If rowa IsNot Nothing Then
                '一类对应的是下拉框的值
                e.Form.DropDownBox.Value = rowa("一类")
                '关闭下拉
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        If e.Node.Level = 1 Then
            path1 = e.Node.FullPath.Split("\")

            '按一类路径，找到数据行
            Dim rowa1 As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '单据' and 一类 = '" & path1(0).Replace("'", "''") & "' And 二类 = '" & path1(1).Replace("'", "''") & "' and 三类 is null")
            If rowa1 IsNot Nothing Then
                '一类对应的是下拉框的值
                e.Form.DropDownBox.Value = rowa1("二类")
                '关闭下拉
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        ' As in the 反映型号 handler, a level-2 click closes the drop-down whether or not a row was
        ' found.
        If e.Node.Level = 2 Then
            path2 = e.Node.FullPath.Split("\")

            '按一类路径，找到数据行
            Dim rowa2 As DataRow = GlobalProperties.DataTables("基础信息").Find("名称 = '单据' and 一类 = '" & path2(0).Replace("'", "''") & "' And 二类 = '" & path2(1).Replace("'", "''") & "' and 三类 = '" & path2(2).Replace("'", "''") & "'")
            If rowa2 IsNot Nothing Then
                '一类对应的是下拉框的值
                e.Form.DropDownBox.Value = rowa2("三类")
            End If

            '关闭下拉
            e.Form.DropDownBox.CloseDropdown()
        End If

    End Sub

    Public Sub Click_baea2bf8(ByVal e As Evvivia.ControlEventArgs)
        '打开窗体“选择配件列显示”

        GlobalProperties.Forms("选择配件列显示").Open(Int32.MaxValue, Int32.MaxValue)
    End Sub

    Public Sub AfterLoad_baf5bafe(ByVal e As Evvivia.FormEventArgs)
        ' Sets WebBrowser1's address as soon as the form loads, then refreshes the underlying
        ' browser control. The Click handler with the same suffix repeats only the refresh.
        Dim w As WebBrowser = e.Form.Controls("WebBrowser1")
        w.Address = "http://203.0.113.10:8080/info/gengxinlishi.txt"
        e.Form.Controls("WebBrowser1").BaseControl.Refresh()
    End Sub


    Public Sub Click_baf5bafe(ByVal e As Evvivia.ControlEventArgs)
        '<pre>刷新

        e.Form.Controls("WebBrowser1").BaseControl.Refresh()


    End Sub

    Public Sub Click_bc3c139b(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub AfterLoad_be56f9be(ByVal e As Evvivia.FormEventArgs)
        ' Same load-and-refresh pattern as the other WebBrowser1 form, pointed at a different text
        ' page.
        Dim w As WebBrowser = e.Form.Controls("WebBrowser1")
        w.Address = "http://203.0.113.10:8080/info/lianxiwomen.txt"
        e.Form.Controls("WebBrowser1").BaseControl.Refresh()
    End Sub
    ''' <summary>
    ''' Saves only the current row of 维修工单, not the whole table.
    ''' </summary>
    Public Sub Click_bf858307(ByVal e As Evvivia.ControlEventArgs)
        '保存

        Tables("维修工单").Current.Save


    End Sub

    Public Sub Click_c044a6ad(ByVal e As Evvivia.ControlEventArgs)
        '打开窗体“组合查询”

        GlobalProperties.Forms("组合查询").Open(Int32.MaxValue, Int32.MaxValue)
    End Sub

    ''' <summary>
    ''' Resets the query form's inputs to Nothing: date pickers, drop-down boxes, text boxes and
    ''' combo boxes. Controls are cleared by name, so a new input stays filled until its name is
    ''' added to this list.
    ''' </summary>
    Public Sub Click_c0985b1e(ByVal e As Evvivia.ControlEventArgs)
        '清空日期
        e.Form.Controls("DateTimePicker1").Value = Nothing
        e.Form.Controls("DateTimePicker2").Value = Nothing
        '清空下拉
        e.Form.Controls("DropBox1").Value = Nothing
        e.Form.Controls("DropBox2").Value = Nothing
        e.Form.Controls("DropBox3").Value = Nothing
        e.Form.Controls("DropBox5").Value = Nothing
        e.Form.Controls("DropBox8").Value = Nothing
        e.Form.Controls("DropBox7").Value = Nothing
        '清空下拉和文本
        e.Form.Controls("DropBox4").Value = Nothing
        e.Form.Controls("DropBox6").Value = Nothing
        '清空文本
        e.Form.Controls("TextBox1").Value = Nothing
        e.Form.Controls("TextBox2").Value = Nothing
        e.Form.Controls("TextBox3").Value = Nothing
        e.Form.Controls("TextBox4").Value = Nothing
        '清空文本和下拉
        e.Form.Controls("TextBox5").Value = Nothing
        '清空下拉文本
        e.Form.Controls("DropBox9").Value = Nothing
        '清空下拉文本上门
        e.Form.Controls("DropBox10").Value = Nothing
        '清空日期2
        e.Form.Controls("DropBox01").Value = Nothing
        e.Form.Controls("DropBox4").Value = Nothing
        e.Form.Controls("DropBox02").Value = Nothing
        '下拉单选合并
        e.Form.Controls("ComboBox1").Value = Nothing
        e.Form.Controls("ComboBox2").Value = Nothing
        e.Form.Controls("ComboBox6").Value = Nothing
        '清空日期3
        e.Form.Controls("DropBox03").Value = Nothing
        '下拉单选合并
        e.Form.Controls("ComboBox8").Value = Nothing
    End Sub

    ''' <summary>
    ''' Checks the current 维修工单 row field by field in a fixed order and reports only the first
    ''' missing value. When every check passes, the grid moves to the next row only if the current
    ''' row has no unsaved changes; otherwise a message says the step is not allowed before saving.
    ''' </summary>
    Public Sub Click_c13d87d3(ByVal e As Evvivia.ControlEventArgs)
        '增加一行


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
        ElseIf (Tables("维修工单").Current.Item("客户需求") = "本售结工资" And Tables("维修工单").Current.IsNull("销售人")) Then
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
                ' Unchanged means the row has not been edited since it was loaded or saved, so
                ' Added or Modified rows block the move.
                If .Current.DataRow.RowState = DataRowState.Unchanged Then
                    .Position += 1
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With
        End If
    End Sub

End Module
