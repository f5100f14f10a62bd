' Event handlers for several data-entry forms that share the GlobalProperties tables, chiefly
' 维修工单, 配件, 员工资料, users and the 基础信息 lookup table. Tree-view drop-downs split a clicked node's
' path into parts, look up the matching 基础信息 row and, when one is found, copy its category value
' into the form's DropDownBox. Several buttons check required values in a fixed order and stop at
' the first gap; the row-field checks also set e.Cancel. Paired MouseDown/MouseUp handlers show
' and hide help tooltips, and two buttons move nodes between TreeView1 and TreeView2 using a
' "name|80|" encoding. Option Compare Text makes the string = and Like tests in these handlers
' case-insensitive.
Option Compare Text
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports Evvivia
Imports Evvivia.Sys
Imports System.Text.RegularExpressions
Imports Evvivia.Util
Imports System.Web.Mail
Imports System.Net.Sockets
Imports Evvivia.Web
Imports Evvivia.Web.API
Imports System.Security.Cryptography
Imports System.Math
Imports ICSharpCode.SharpZipLib.Zip
Imports C1.C1Excel
Imports Evvivia.Printing
Imports C1.C1Report
Imports Evvivia.WinForm

Partial Public Module UserCode

    ''' <summary>
    ''' Builds a multi-line help tip with vbCrLf separators and shows it while the mouse button is
    ''' held; MouseUp_594827b1 hides it again on release, so the two handlers must stay attached to
    ''' the same control.
    ''' </summary>
    Public Sub MouseDown_594827b1(ByVal e As Evvivia.ControlMouseEventArgs)
        Dim tip As String
        tip = "1: 是否可用如果打勾将允许用户在所要注册的电脑上使用软件"
        tip += vbCrLf + "2: 允许用户打开软件应该具备两个条件,一是允许使用,二是生成注册码"
        tip += vbCrLf + "3: 切记要对知情的申请人放行,避免乱审核"
        tip += vbCrLf + "4: 用户性质由管理员填写,这里输入一次下次直接使用的"
        e.Sender.ShowToolTip(tip)
    End Sub


    Public Sub MouseUp_594827b1(ByVal e As Evvivia.ControlMouseEventArgs)
        e.Sender.HideToolTip()
    End Sub

    ''' <summary>
    ''' Moves every node of TreeView1 into TreeView2, appending "|80|" to each name, so a node "A"
    ''' arrives as "A|80|". Click_6bfe61d2 strips that suffix again on the way back.
    ''' </summary>
    Public Sub Click_594b12ce(ByVal e As Evvivia.ControlEventArgs)
        Dim TreeView01 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        For Each node As Evvivia.WinForm.TreeNode In TreeView01.AllNodes
            Dim TreeView02 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
            TreeView02.Nodes.Add(node.Name & "|" & 80 & "|")
            node.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Single-node version of the move above: only the selected node is copied to TreeView2 as
    ''' "name|80|" and then deleted from TreeView1; with no selection nothing happens.
    ''' </summary>
    Public Sub Click_5960d975(ByVal e As Evvivia.ControlEventArgs)
        Dim TreeView01 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        Dim node As Evvivia.WinForm.TreeNode = TreeView01.SelectedNode
        If Node Is Nothing Then Return
        Dim TreeView02 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        TreeView02.Nodes.Add(node.Name & "|" & 80 & "|")

        node.Delete()
    End Sub

    ''' <summary>
    ''' Puts the 基础信息 table on its last row when the form loads, so the newest entry is current.
    ''' </summary>
    Public Sub AfterLoad_5a1f4bf2(ByVal e As Evvivia.FormEventArgs)
        With GlobalProperties.Tables("基础信息")
            .Position = .Rows.Count - 1
        End With
    End Sub

    ''' <summary>
    ''' Checks user name, group and password in that order and shows a prompt for the first empty
    ''' one. A String holding Nothing compares equal to "" in VB, so an unset control is caught as
    ''' well. Only when all three are filled is the whole users table saved and the form closed.
    ''' </summary>
    Public Sub Click_5a735bf1(ByVal e As Evvivia.ControlEventArgs)
        Dim NAME As String = e.Form.Controls("UserName").Value
        Dim PassWord As String = e.Form.Controls("PassWord").Value
        Dim ZU As String = e.Form.Controls("ComboBox1").Value
        If NAME = "" Then
            MessageBox.Show("请输入用户名!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If ZU = "" Then
            MessageBox.Show("请输入用户组!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If PassWord = "" Then
            MessageBox.Show("请输入密码!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        GlobalProperties.DataTables("users").Save()
        e.Form.Close()
    End Sub

    Public Sub MouseDown_5ad629fc(ByVal e As Evvivia.ControlMouseEventArgs)
        Dim tip As String
        tip = "1: 排序列的顺序就是用户登录时用户组名的下拉列表顺序"
        tip += vbCrLf + "2: 用户组名中至少包括管理员,网点,销售,工程师,否则系统运行可能出现未知错误"
        tip += vbCrLf + "3: 删除用户后改用户的对应权限同时被删除"
        e.Sender.ShowToolTip(tip)
    End Sub

    Public Sub MouseUp_5ad629fc(ByVal e As Evvivia.ControlMouseEventArgs)
        e.Sender.HideToolTip()
    End Sub

    Public Sub Click_5b02193f(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Saves just the current 维修工单 row, but every pending change in 售出配件.
    ''' </summary>
    Public Sub Click_5b4763de(ByVal e As Evvivia.ControlEventArgs)
        GlobalProperties.Tables("维修工单").Current.Save()
        GlobalProperties.DataTables("售出配件").Save()
    End Sub

    ''' <summary>
    ''' Jumps to the first 员工资料 row only when the current row has no unsaved edits; otherwise the
    ''' move is refused with a prompt, so pending edits are not left behind by navigation.
    ''' </summary>
    Public Sub Click_5e265b2d(ByVal e As Evvivia.ControlEventArgs)
        With GlobalProperties.Tables("员工资料")
            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                .Position = 0
            Else
                MessageBox.Show("在未保存之前不允许此项操作!", "提示")
            End If
        End With
    End Sub


    ''' <summary>
    ''' Double-clicking clears the control's value back to Nothing; the other DoubleClick handlers
    ''' below do the same for their own controls.
    ''' </summary>
    Public Sub DoubleClick_5e9a9974(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("DropBox02").Value = Nothing
    End Sub

    Public Sub DoubleClick_5f2e9013(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("ComboBox1").Value = Nothing
    End Sub

    Public Sub NodeMouseClick_5f91eae1(ByVal e As Evvivia.TreeViewEventArgs)
        Dim Row As Evvivia.DataRow
        If e.Node.Level = 0 Then
            Dim Group As String() = e.Node.FullPath.Split("\")
            ' Node text goes inside a quoted filter literal, with single quotes doubled. Only level-0
            ' clicks do anything.
            Row = GlobalProperties.DataTables("基础信息").Find("名称 = '销售人' and 一类 = '" & Group(0).Replace("'", "''") & "'", "", 0)
            If Not Row Is Nothing Then
                e.Form.DropDownBox.Value = Row.Item("一类")
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing this form also closes the 网点浏览弹窗 popup, but only if it is open, since Opened is
    ''' checked before Close is called.
    ''' </summary>
    Public Sub AfterClose_5f9edc96(ByVal e As Evvivia.FormEventArgs)
        If GlobalProperties.Forms("网点浏览弹窗").Opened Then
            GlobalProperties.Forms("网点浏览弹窗").Close()
        End If
    End Sub


    ''' <summary>
    ''' Checks the current 维修工单 row field by field and stops at the first null one with e.Cancel
    ''' set. 销售人 is needed only when 客户需求 is 本售结工资. If every check passes, the handler moves to the
    ''' last row, but only when the current row is unchanged.
    ''' </summary>
    Public Sub Click_5fc6fb1a(ByVal e As Evvivia.ControlEventArgs)
        If GlobalProperties.Tables("维修工单").Current.IsNull("客户地址") Then
            MessageBox.Show("请输入客户地址!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("维修工单").Current.IsNull("客户电话") Then
            MessageBox.Show("请输入客户电话!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("维修工单").Current.IsNull("产品品牌") Then
            MessageBox.Show("请输入产品品牌!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("维修工单").Current.IsNull("客户需求") Then
            MessageBox.Show("请输入客户需求!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("维修工单").Current.Item("客户需求") = "本售结工资" And GlobalProperties.Tables("维修工单").Current.IsNull("销售人") Then
            MessageBox.Show("请输入本售人员!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("维修工单").Current.IsNull("区块") Then
            MessageBox.Show("请输入区块!")
            e.Cancel = True
            Return
        End If

        If GlobalProperties.Tables("维修工单").Current.IsNull("反应问题") Then
            MessageBox.Show("请输入反映问题!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("维修工单").Current.IsNull("产品种类") Then
            MessageBox.Show("请输入产品种类!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("维修工单").Current.IsNull("网点") Then
            MessageBox.Show("请输入网点!")
            e.Cancel = True
            Return
        End If

        If GlobalProperties.Tables("维修工单").Current.IsNull("预约时间") Then
            MessageBox.Show("请输入预约时间!")
            e.Cancel = True
            Return
        End If
        With GlobalProperties.Tables("维修工单")


            If .Current.DataRow.RowState = Evvivia.DataRowState.Unchanged Then
                .Position = .Rows.Count - 1
            Else
                MessageBox.Show("在未保存之前不允许此项操作!", "提示")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Persists every pending 授权表 change once the form has closed.
    ''' </summary>
    Public Sub AfterClose_61e75be8(ByVal e As Evvivia.FormEventArgs)
        GlobalProperties.DataTables("授权表").Save()
    End Sub

    Public Sub Click_6369002d(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Column.MoveRight()
    End Sub

    ''' <summary>
    ''' Exports the 维修工单 table to the .xls file the user picks, with 维修工单 as the second argument;
    ''' cancelling the dialog exports nothing.
    ''' </summary>
    Public Sub Click_643c5ae8(ByVal e As Evvivia.ControlEventArgs)
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = "Excel文件|*.xls"
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            GlobalProperties.Tables("维修工单").SaveExcel(SaveFileDialog1.FileName, "维修工单")
            MessageBox.Show("数据导出成功!", "提示")
        End If
    End Sub

    Public Sub Click_648d5398(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Row.MoveDown()
    End Sub

    ''' <summary>
    ''' Matches the clicked node's depth against the 客户需求 rows of 基础信息. For a path "A\B", Group is
    ''' {"A","B"}, and the row must have 一类 A, 二类 B and a null 三类, so only the category at exactly
    ''' that depth matches. Its 二类 value then becomes the drop-down value.
    ''' </summary>
    Public Sub NodeMouseClick_667da292(ByVal e As Evvivia.TreeViewEventArgs)
        Dim Row As Evvivia.DataRow
        Dim Row1 As Evvivia.DataRow
        Dim Row2 As Evvivia.DataRow
        If e.Node.Level = 0 Then
            Dim Group As String() = e.Node.FullPath.Split("\")
            Row = GlobalProperties.DataTables("基础信息").Find("名称 = '客户需求' and 一类 = '" & Group(0).Replace("'", "''") & "' And 二类 is null", "", 0)
            If Not Row Is Nothing Then
                e.Form.DropDownBox.Value = Row.Item("一类")
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        If e.Node.Level = 1 Then
            Dim Group As String() = e.Node.FullPath.Split("\")
            Row1 = GlobalProperties.DataTables("基础信息").Find("名称 = '客户需求' and 一类 = '" & Group(0).Replace("'", "''") & "' And 二类 = '" & Group(1).Replace("'", "''") & "' and 三类 is null", "", 0)
            If Not Row1 Is Nothing Then
                e.Form.DropDownBox.Value = Row1.Item("二类")
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        ' At depth two all three levels must match. The drop-down closes even when no row is
        ' found, unlike the two shallower levels.
        If e.Node.Level = 2 Then
            Dim Group As String() = e.Node.FullPath.Split("\")
            Row2 = GlobalProperties.DataTables("基础信息").Find("名称 = '客户需求' and 一类 = '" & Group(0).Replace("'", "''") & "' And 二类 = '" & Group(1).Replace("'", "''") & "' and 三类 = '" & Group(2).Replace("'", "''") & "'", "", 0)
            If Not Row2 Is Nothing Then
                e.Form.DropDownBox.Value = Row2.Item("三类")
            End If
            e.Form.DropDownBox.CloseDropdown()
        End If
    End Sub


    Public Sub Click_670c877b(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Copies TextBox1 into 一类 of the current 基础信息 row and closes the form; nothing is saved here.
    ''' </summary>
    Public Sub Click_69a479aa(ByVal e As Evvivia.ControlEventArgs)
        GlobalProperties.Tables("基础信息").Current.Item("一类") = e.Form.Controls("TextBox1").value
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Fills TreeView1 from 基础信息 by 一类, with 名称 = '短信调查' as the row filter and 排序列 as the last
    ''' argument.
    ''' </summary>
    Public Sub AfterLoad_69a544d3(ByVal e As Evvivia.FormEventArgs)
        Dim TreeView01 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        TreeView01.BuildTree("基础信息", "一类", "名称 = '短信调查'", "排序列")
    End Sub


    Public Sub Click_6bbe126f(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Moves TreeView2 nodes back to TreeView1, cutting each name at the first "|", so "A|80|"
    ''' becomes "A" again.
    ''' </summary>
    Public Sub Click_6bfe61d2(ByVal e As Evvivia.ControlEventArgs)
        Dim TreeView02 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        For Each node As Evvivia.WinForm.TreeNode In TreeView02.AllNodes
            Dim TreeView01 As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
            Dim j = node.Name
            Dim i = node.Name.Substring(0, j.IndexOf("|"))
            TreeView01.Nodes.Add(i)
            node.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Typed text is accepted into the drop-down only if it appears nowhere in the 客户需求 tree. If it
    ''' matches 一类, 二类 or 三类 of any such row, the user is told to pick it from the list instead.
    ''' </summary>
    Public Sub Click_6c57e92a(ByVal e As Evvivia.ControlEventArgs)
        Dim Text As String = e.Form.Controls("DropBox1").Text
        Dim Row As Evvivia.DataRow
        ' The Or terms are grouped, so 名称 = '客户需求' limits the 一类, 二类 and 三类 matches alike.
        Row = GlobalProperties.DataTables("基础信息").Find("名称 = '客户需求' and (一类 = '" & Text.Replace("'", "''") & "' or 二类 = '" & Text.Replace("'", "''") & "' Or 三类 = '" & Text.Replace("'", "''") & "')", "", 0)
        If Not Row Is Nothing Then
            MessageBox.Show("您输入的内容已存在下拉列表中,请在下拉列表中选择!", "提示!")
        Else
            e.Form.DropDownBox.Value = Text
            e.Form.DropDownBox.CloseDropdown()
        End If
    End Sub

    ''' <summary>
    ''' Checks the current 配件 row in a fixed order: text fields must not be "" and the price fields
    ''' must not be 0. It stops at the first failure with e.Cancel set and saves the current row
    ''' only after every check passes.
    ''' </summary>
    Public Sub Click_6e87de10(ByVal e As Evvivia.ControlEventArgs)
        If GlobalProperties.Tables("配件").Current.Item("内部代码") = "" Then
            MessageBox.Show("请输入内部代码!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("厂商编码") = "" Then
            MessageBox.Show("请输入厂商编码!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("产品名称") = "" Then
            MessageBox.Show("请输入产品名称!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("产品直供价") = 0 Then
            MessageBox.Show("请输入产品直供价!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("员工价") = 0 Then
            MessageBox.Show("请输入员工价!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("最低出库价") = 0 Then
            MessageBox.Show("请输入最低出库价!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("网点供价一") = 0 Then
            MessageBox.Show("请输入网点供价一!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("统一零售价") = 0 Then
            MessageBox.Show("请输入统一零售价!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("网点供价二") = 0 Then
            MessageBox.Show("请输入网点供价二!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("产品属性") = "" Then
            MessageBox.Show("请输入产品属性!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("适用品牌") = "" Then
            MessageBox.Show("请输入适用品牌!", "提示!")
            e.Cancel = True
            Return
        End If
        If GlobalProperties.Tables("配件").Current.Item("产品种类") = "" Then
            MessageBox.Show("请输入仓库名称!", "提示!")
            e.Cancel = True
            Return
        End If

        GlobalProperties.Tables("配件").Current.Save()

    End Sub

    ''' <summary>
    ''' Makes DropBox8 read-only when 处理状态 is 满意结单 or contains 无效, the same states that
    ''' NodeMouseClick_7c07a08c confirms as locking the record; any other state makes it editable.
    ''' </summary>
    Public Sub Enter_6f08171e(ByVal e As Evvivia.ControlEventArgs)
        If GlobalProperties.Tables("维修工单").Current.Item("处理状态") = "满意结单" Or GlobalProperties.Tables("维修工单").Current.Item("处理状态") Like "*无效*" Then
            e.Form.Controls("DropBox8").ReadOnly = Evvivia.BooleanEnum.[True]
        Else
            e.Form.Controls("DropBox8").ReadOnly = Evvivia.BooleanEnum.[False]
        End If
    End Sub


    Public Sub Click_700f382a(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Column.MoveRight()
    End Sub

    ''' <summary>
    ''' Deletes the current 配件设置_Table1 row only after a Yes answer and only if a current row
    ''' exists. The save of 配件 runs whatever the answer.
    ''' </summary>
    Public Sub Click_73a6271f(ByVal e As Evvivia.ControlEventArgs)
        Dim Result As DialogResult = MessageBox.Show("数据删除将无法恢复!", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Result = DialogResult.Yes Then
            With GlobalProperties.Tables("配件设置_Table1")
                If .Current IsNot Nothing Then
                    .Current.Delete()
                End If
            End With
        End If
        GlobalProperties.DataTables("配件").Save()
    End Sub

    Public Sub DoubleClick_73c35bf3(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("TextBox2").Value = Nothing
    End Sub

    Public Sub DoubleClick_73f36df5(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("ComboBox8").Value = Nothing
    End Sub

    Public Sub Click_751bba38(ByVal e As Evvivia.ControlEventArgs)
        Syscmd.Row.MoveUp()

    End Sub

    Public Sub DoubleClick_7625de7f(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("TextBox3").Value = Nothing
    End Sub

    ''' <summary>
    ''' A new 配件 row is added before the maintenance form opens, so that form starts on the new row.
    ''' </summary>
    Public Sub Click_766774a0(ByVal e As Evvivia.ControlEventArgs)

        GlobalProperties.Tables("配件").AddNew()
        GlobalProperties.Forms("配件维护").Open()
    End Sub

    ''' <summary>
    ''' An empty search box clears the 员工资料 filter. Typing 张 instead builds "员工工号 Like '*张*' Or
    ''' 上海暂住地 Like '*张*' Or …", so a row is shown when any listed column contains the text.
    ''' </summary>
    Public Sub TextChanged_78c6db72(ByVal e As Evvivia.ControlEventArgs)
        Dim Value As String = e.Form.Controls("TextBox1").Text
        With GlobalProperties.Tables("员工资料")
            If Value = "" Then
                .Filter = ""
                Return
            End If

            ' The text is wrapped as a '*text*' substring pattern and tested against all listed
            ' columns. A single quote in the text is doubled so the filter stays valid.
            Value = "'*" & Value.Replace("'", "''") & "*'"
            .Filter = "员工工号 Like " & Value & " Or 上海暂住地 Like " & Value & " Or 员工姓名 Like " & Value & " Or 身份证号 Like " & Value & " Or 员工电话 Like " & Value & " Or 配偶电话 Like " & Value & " Or 户籍所在地 Like " & Value & " Or 工商银行开户行 Like " & Value & " Or 工商银行卡号 Like " & Value & " Or 配偶姓名 Like " & Value & " Or 配偶单位电话 Like " & Value & " Or 配偶工作单位地址 Like " & Value & " Or 配偶工作单位名称 Like " & Value & " Or 燃气上岗证编号 Like " & Value & " Or 所属网点 Like " & Value & " Or 交通工具 Like " & Value
        End With

    End Sub

    ''' <summary>
    ''' Choosing a 满意结单 state, or one containing 无效, is gated only while 日常工作窗口 is open. 服务跟踪 must
    ''' be filled and the user must confirm the lock; a No answer leaves the value unchanged. Any
    ''' other node is taken as the value directly, without a lookup.
    ''' </summary>
    Public Sub NodeMouseClick_7c07a08c(ByVal e As Evvivia.TreeViewEventArgs)
        Dim Row As Evvivia.DataRow

        If e.Node.Level = 0 Then
            Dim Group As String() = e.Node.FullPath.Split("\")
            If (Group(0) = "满意结单" Or Group(0) Like "*无效*") And GlobalProperties.Forms("日常工作窗口").Opened Then
                If GlobalProperties.Tables("维修工单").Current.Item("服务跟踪") = "" Then
                    e.Form.DropDownBox.CloseDropdown()
                    MessageBox.Show("请先完善服务跟踪内容!", "提示")
                Else
                    Dim Result As DialogResult = MessageBox.Show("您的操作将锁定信息,是否继续?", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Result = DialogResult.Yes Then
                        ' 是否超时 is set once, only on 满意结单 and only while it is still empty. It is
                        ' measured from 建单时间 to now: a ticket created 71 hours ago gets 否, while
                        ' 72 hours or more gets 是.
                        If Group(0) = "满意结单" And GlobalProperties.Tables("维修工单").Current.Item("是否超时") = "" Then
                            Dim x As DateTime = GlobalProperties.Tables("维修工单").Current.Item("建单时间")
                            Dim c As DateTime = Date.Now
                            Dim d As TimeSpan = c - x
                            If d.TotalHours >= 72 Then
                                GlobalProperties.Tables("维修工单").Current.Item("是否超时") = "是"
                            Else
                                GlobalProperties.Tables("维修工单").Current.Item("是否超时") = "否"
                            End If
                        End If
                        Row = GlobalProperties.DataTables("基础信息").Find("名称 = '处理状态' and 一类 = '" & Group(0).Replace("'", "''") & "' And 二类 is null", "", 0)
                        If Not Row Is Nothing Then
                            e.Form.DropDownBox.Value = Row.Item("一类")
                            e.Form.DropDownBox.CloseDropdown()
                        End If
                    End If
                End If
            Else
                e.Form.DropDownBox.Value = Group(0)
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
    End Sub

End Module
