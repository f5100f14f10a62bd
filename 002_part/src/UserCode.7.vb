' Event handlers for forms built on the 维修工单, 基础信息 and registration data. Five navigation buttons
' share one validation chain over the current 维修工单 row. The first required field found empty shows
' a prompt and sets e.Cancel, and only a complete row whose state is Unchanged may move to the
' previous, next or last row. Tree-view click handlers copy a node's path into the form's
' drop-down box, and button handlers move nodes between TreeView1 and TreeView2. The registration
' code is saved under a key built from the machine's ComputerId, the same value AfterLoad shows in
' TextBox4.
Option Compare Text
Imports Evvivia
Imports Evvivia.GlobalProperties

Partial Public Module UserCode

    ''' <summary>
    ''' The value shown here is also the suffix of the config key that Click_3aae0001 writes, so a
    ''' ComputerId of X pairs with the key RegisterX.
    ''' </summary>
    Public Sub AfterLoad_3397d2e4(ByVal e As Evvivia.FormEventArgs)
        e.Form.Controls("TextBox4").Value = GlobalProperties.ComputerId
    End Sub


    Public Sub Click_34447b48(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub



    ''' <summary>
    ''' Double-clicking sets the picker's value to Nothing, leaving the date empty.
    ''' </summary>
    Public Sub DoubleClick_34970cf3(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("DateTimePicker1").Value = Nothing
    End Sub

    ''' <summary>
    ''' Same clearing on double-click, for DropBox5.
    ''' </summary>
    Public Sub DoubleClick_361656ea(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("DropBox5").Value = Nothing
    End Sub




    ''' <summary>
    ''' Only the length is checked. A code of 'ABCD' (length 4) gets a prompt and the form stays
    ''' open, while 'ABCDE' is saved under Register plus ComputerId and the form closes.
    ''' </summary>
    Public Sub Click_3aae0001(ByVal e As Evvivia.ControlEventArgs)
        Dim regCode As String = e.Form.Controls("TextBox2").Value
        If regCode.Length < 5 Then
            MessageBox.Show("您输入注册码不符合要求请重新输入!")
        Else
            ProjectConfig.SaveConfigValue("Register" & GlobalProperties.ComputerId, e.Form.Controls("TextBox2").Value)
            e.Form.Close()
        End If

    End Sub

    ''' <summary>
    ''' Moves to the previous 维修工单 row after validation. Fields are checked in a fixed order and
    ''' only the first empty one is reported, so a row missing both 客户地址 and 网点 shows only the 客户地址
    ''' prompt. The same chain is repeated in Click_29d0ade7, Click_2c2b1877, Click_36999009 and
    ''' Click_377259af, so a change to the required fields has to be made in all five.
    ''' </summary>
    Public Sub Click_26ad5d6d(ByVal e As Evvivia.ControlEventArgs)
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
                ' A row in any state other than Unchanged is not left: the user is told to save
                ' first and Position stays where it is.
                If .Current.Datarow.RowState = Evvivia.DataRowState.Unchanged Then
                    .Position = .Position - 1
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the underlying browser control behind WebBrowser1.
    ''' </summary>
    Public Sub Click_27ee1fd8(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("WebBrowser1").BaseControl.Refresh()
    End Sub

    ''' <summary>
    ''' Saves only the current row. The navigation handlers in this file move only once that row's
    ''' state is Unchanged.
    ''' </summary>
    Public Sub Click_29947540(ByVal e As Evvivia.ControlEventArgs)
        Tables("维修工单").Current.Save()
    End Sub

    ''' <summary>
    ''' Same validation and step back as Click_26ad5d6d.
    ''' </summary>
    Public Sub Click_29d0ade7(ByVal e As Evvivia.ControlEventArgs)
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
                If .Current.Datarow.RowState = Evvivia.DataRowState.Unchanged Then
                    .Position = .Position - 1
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With
        End If
    End Sub

    Public Sub Click_2a6ed3d9(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub DoubleClick_2ab5a31a(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("DateTimePicker2").Value = Nothing
    End Sub

    ''' <summary>
    ''' Same validation and step back as Click_26ad5d6d.
    ''' </summary>
    Public Sub Click_2c2b1877(ByVal e As Evvivia.ControlEventArgs)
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
                If .Current.Datarow.RowState = Evvivia.DataRowState.Unchanged Then
                    .Position = .Position - 1
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With
        End If
    End Sub

    Public Sub Click_2e4eb5c7(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    ''' <summary>
    ''' Only root nodes are handled. At level 0 the FullPath holds just the node's own text, so a
    ''' root 'A' puts 'A' in the drop-down. Clicking a child node leaves the drop-down open.
    ''' </summary>
    Public Sub NodeMouseClick_2ed58bef(ByVal e As Evvivia.TreeViewEventArgs)
        Dim vFields() As String
        Dim n As String
        If e.Node.Level = 0 Then
            n = e.Node.FullPath
            vFields = n.Split("\"c)
            e.Form.DropDownBox.Value = vFields(0)
            e.Form.DropDownBox.CloseDropdown()
        End If
    End Sub

    ''' <summary>
    ''' Puts 基础信息 on its last row when the form loads, so with 10 rows the position is 9.
    ''' </summary>
    Public Sub AfterLoad_2f280d71(ByVal e As Evvivia.FormEventArgs)
        With Tables("基础信息")
            .Position = .Rows.Count - 1
        End With
    End Sub

    Public Sub Click_2fe9986f(ByVal e As Evvivia.ControlEventArgs)
        Evvivia.Syscmd.Row.MoveDown()
    End Sub

    ''' <summary>
    ''' Moves every node from TreeView2 into TreeView1 and deletes it from TreeView2. Only the part
    ''' of each Name before the first '|' is kept, so 'X|80|' is added to TreeView1 as 'X'. This
    ''' undoes the suffix added by Click_3e33d204, and Click_40517756 does the same move.
    ''' </summary>
    Public Sub Click_316c13cd(ByVal e As Evvivia.ControlEventArgs)
        Dim sName As String
        Dim objTreeView As Evvivia.WinForm.TreeView
        Dim objNode As Evvivia.WinForm.TreeNode

        Dim objTreeView_lc As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        For Each objNode In objTreeView_lc.AllNodes
            objTreeView = e.Form.Controls("TreeView1")
            Dim nodeName As String = objNode.Name
            sName = objNode.Name.Substring(0, nodeName.IndexOf("|"))
            ' 将节点文字加入到目标控件上
            objTreeView.Nodes.Add(sName)
            ' 将此节点删除
            objNode.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Copies seven fields from the form's text boxes into the current 维修工单 row, first setting each
    ''' of those fields to an empty string.
    ''' </summary>
    Public Sub Click_33436da5(ByVal e As Evvivia.ControlEventArgs)
        Tables("维修工单").Current.Item("产品品牌") = ""
        Tables("维修工单").Current.Item("产品种类") = ""
        Tables("维修工单").Current.Item("网点") = ""
        Tables("维修工单").Current.Item("工程师") = ""
        Tables("维修工单").Current.Item("客户地址") = ""
        Tables("维修工单").Current.Item("客户电话") = ""
        Tables("维修工单").Current.Item("区块") = ""
        ' The text box numbers do not follow field order: 客户地址 comes from TextBox4, 网点 from
        ' TextBox6, 工程师 from TextBox7, 客户电话 from TextBox8 and 区块 from TextBox9.
        Tables("维修工单").Current.Item("产品品牌") = e.Form.Controls("TextBox1").value
        Tables("维修工单").Current.Item("产品种类") = e.Form.Controls("TextBox2").value
        Tables("维修工单").Current.Item("网点") = e.Form.Controls("TextBox6").value
        Tables("维修工单").Current.Item("工程师") = e.Form.Controls("TextBox7").value
        Tables("维修工单").Current.Item("客户地址") = e.Form.Controls("TextBox4").value
        Tables("维修工单").Current.Item("客户电话") = e.Form.Controls("TextBox8").value
        Tables("维修工单").Current.Item("区块") = e.Form.Controls("TextBox9").value
    End Sub

    ''' <summary>
    ''' Sets the drop-down from a three-level category tree. The node's FullPath is split on
    ''' backslashes, and its parts are matched against 一类, 二类 and 三类 of 基础信息 rows whose 名称 is 产品种类.
    ''' For example, a level-2 node with path A\B\C looks for 一类 = A, 二类 = B, 三类 = C and writes that
    ''' row's 三类.
    ''' </summary>
    Public Sub NodeMouseClick_30157abf(ByVal e As Evvivia.TreeViewEventArgs)
        Dim drbx, drbx1 As Evvivia.DataRow
        Dim vFields() As String
        Dim n As String

        If e.Node.Level = 0 Then
            n = e.Node.FullPath
            vFields = n.Split("\"c)
            ' Quotes are doubled so that O'K stays one literal. '二类 is null' restricts the match
            ' to the row for the top-level category itself, not the rows of its children.
            drbx = DataTables("基础信息").Find("名称 = '产品种类' and 一类 = '" & vFields(0).Replace("'", "''") & "' And 二类 is null", "", 0)
            If Not drbx Is Nothing Then
                e.Form.DropDownBox.Value = drbx.item("一类")
                e.Form.DropDownBox.CloseDropdown()
            End If
        End If
        If e.Node.Level = 1 Then
            n = e.Node.FullPath
            vFields = n.Split("\"c)
            ' At level 1 the row must have 二类 set and 三类 empty, so only the second-level category
            ' row matches.
            drbx = DataTables("基础信息").Find("名称 = '产品种类' and 一类 = '" & vFields(0).Replace("'", "''") & "' And 二类 = '" & vFields(1).Replace("'", "''") & "' and 三类 is null", "", 0)
            ' At levels 0 and 1, when no row matches, nothing is written and the drop-down stays
            ' open.
            If Not drbx Is Nothing Then
                e.Form.DropDownBox.Value = drbx.item("二类")
                e.Form.DropDownBox.CloseDropdown()
            End If

        End If
        If e.Node.Level = 2 Then
            n = e.Node.FullPath
            vFields = n.Split("\"c)
            drbx1 = DataTables("基础信息").Find("名称 = '产品种类' and 一类 = '" & vFields(0).Replace("'", "''") & "' And 二类 = '" & vFields(1).Replace("'", "''") & "' and 三类 = '" & vFields(2).Replace("'", "''") & "'", "", 0)
            If Not drbx1 Is Nothing Then
                e.Form.DropDownBox.Value = drbx1.item("三类")

            End If
            ' At level 2 the drop-down closes whether or not a matching row was found.
            e.Form.DropDownBox.CloseDropdown()
        End If
    End Sub

    ''' <summary>
    ''' Same validation as Click_26ad5d6d, but an Unchanged row advances one position instead of
    ''' going back.
    ''' </summary>
    Public Sub Click_36999009(ByVal e As Evvivia.ControlEventArgs)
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
                If .Current.Datarow.RowState = Evvivia.DataRowState.Unchanged Then
                    .Position = .Position + 1
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same validation, then an Unchanged row jumps to the last row, Rows.Count - 1. With 20 rows
    ''' that is position 19.
    ''' </summary>
    Public Sub Click_377259af(ByVal e As Evvivia.ControlEventArgs)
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
                If .Current.Datarow.RowState = Evvivia.DataRowState.Unchanged Then
                    .Position = .Rows.Count - 1
                Else
                    MessageBox.Show("在未保存之前不允许此项操作!", "提示")
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Saves the current 维修工单 row, the same as Click_29947540.
    ''' </summary>
    Public Sub Click_399f1c6c(ByVal e As Evvivia.ControlEventArgs)
        Tables("维修工单").Current.Save()
    End Sub

    ''' <summary>
    ''' Refreshes the browser control behind WebBrowser1, the same as Click_27ee1fd8.
    ''' </summary>
    Public Sub Click_3a6debca(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Controls("WebBrowser1").BaseControl.Refresh()
    End Sub
End Module
