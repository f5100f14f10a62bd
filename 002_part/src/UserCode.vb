' Event handlers for several forms of one application, sharing state only through GlobalProperties
' tables, data tables and form controls. Some handlers move nodes between TreeView1 and TreeView2,
' tagging names with "|80|" on the way out and stripping it on the way back. Others load a tree
' from 基础信息 after a form loads, then turn a clicked node's path back into a 基础信息 lookup whose
' value goes into the form's DropDownBox. The rest queue parts for a work order, copy them into
' 维修工单.售出配件, check required fields, navigate, delete, save and print rows.
Option Compare Text
Imports Evvivia
Imports Evvivia.Entity

Partial Public Module UserCode

	''' <summary>
	''' Moves the selected TreeView2 node back to TreeView1, keeping only the text before the first
	''' "|", so "A|80|" becomes "A". Every TreeView2 name is expected to contain a "|", as the
	''' TreeView1-to-TreeView2 handlers produce.
	''' </summary>
	Public Sub Click_011f577f(ByVal e As Evvivia.ControlEventArgs)
 Dim tree As Evvivia.WinForm.TreeView
  tree = e.Form.Controls("TreeView2")
  
 Dim t2 As Evvivia.WinForm.TreeNode
 t2 = tree.SelectedNode
If Not t2 Is Nothing Then
	Dim s,s1 As String
Dim tree2 As Evvivia.WinForm.TreeView

 tree2 = e.Form.Controls("TreeView1")
 s1=t2.Name
s=t2.Name.Substring(0,s1.IndexOf("|"))

 tree2.Nodes.Add(s)
 
 ' The name is read and the new node added before the old node is deleted.
 t2.Delete
 End If
End Sub

''' <summary>
''' Moves every TreeView1 node into TreeView2, renaming node "A" to "A|80|" so the reverse handlers
''' can cut at the first "|".
''' </summary>
Public Sub Click_01969e26(ByVal e As Evvivia.ControlEventArgs)
Dim tree As Evvivia.WinForm.TreeView
  tree = e.Form.Controls("TreeView1")
  
 Dim t2 As Evvivia.WinForm.TreeNode
 For Each t2 In tree.AllNodes
Dim tree2 As Evvivia.WinForm.TreeView
 
 tree2 = e.Form.Controls("TreeView2")
 
 tree2.Nodes.Add(t2.Name & "|" & 80 & "|")
 
 t2.Delete
 Next
End Sub

Public Sub Click_01f23c18(ByVal e As Evvivia.ControlEventArgs)
Dim t As Evvivia.Table
t=GlobalProperties.Tables("员工资料")
 ' Jumps to the last row only when the current row has no unsaved edits; with 5 rows Position
 ' becomes 4.
 If t.Current.DataRow.RowState=DataRowState.Unchanged Then
 	t.Position=t.Rows.Count-1
 	Else
MessageBox.Show("在未保存之前不允许此项操作!","提示")
 	End If 
t=nothing

End Sub

Public Sub Click_03019ade(ByVal e As Evvivia.ControlEventArgs)
 e.Form.Close()
End Sub

Public Sub Click_040b6c6b(ByVal e As Evvivia.ControlEventArgs)
 e.Form.Close()
End Sub

''' <summary>
''' Level 0 matches 一类 with 二类 null, level 1 matches 一类 and 二类 with 三类 null, and level 2 matches all
''' three. Each segment comes from FullPath split on "\", so path "A\B" gives s = {"A","B"}. Single
''' quotes are doubled before they go into the filter, so O'N becomes O''N.
''' </summary>
Public Sub NodeMouseClick_042ef3cd(ByVal e As Evvivia.TreeViewEventArgs)
	
		Dim r As DataRow
	If e.Node.Level = 0 Then
	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	r = GlobalProperties.DataTables("基础信息").Find("名称 = '电话标贴' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 is null","",0)
	If Not r Is Nothing Then
		e.Form.DropDownBox.Value = r("一类")
		e.Form.DropDownBox.CloseDropdown()
	End If
	
End If
If e.Node.Level = 1 Then
	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	Dim r1 As DataRow
r1 = GlobalProperties.DataTables("基础信息").Find("名称 = '电话标贴' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") &  "' and 三类 is null","",0)
	If Not r1 Is Nothing Then
		e.Form.DropDownBox.Value = r1("二类")
		e.Form.DropDownBox.CloseDropdown()
	End If
	
End If
 	 if e.Node.Level = 2 Then
 			
 	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	Dim r2 As DataRow
	r2 = GlobalProperties.DataTables("基础信息").Find("名称 = '电话标贴' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") & "' and 三类 = '"&s(2).Replace("'", "''")&"'","",0)
	If Not r2 Is Nothing Then
		' Unlike levels 0 and 1, level 2 closes the dropdown even when no row matches.
		e.Form.DropDownBox.Value = r2("三类")
	End If
	e.Form.DropDownBox.CloseDropdown()
	
End If
 
End Sub

''' <summary>
''' Same behaviour as Click_011f577f: strips the "|80|" tag and moves the selected node back to
''' TreeView1.
''' </summary>
Public Sub Click_04544393(ByVal e As Evvivia.ControlEventArgs)
 Dim tree As Evvivia.WinForm.TreeView
  tree = e.Form.Controls("TreeView2")
  
 Dim t2 As Evvivia.WinForm.TreeNode
 t2 = tree.SelectedNode
If Not t2 Is Nothing Then
	Dim s,s1 As String
Dim tree2 As Evvivia.WinForm.TreeView
 
 tree2 = e.Form.Controls("TreeView1")

 s1=t2.Name
s=t2.Name.Substring(0,s1.IndexOf("|"))

 tree2.Nodes.Add(s)
 t2.Delete
 End If
End Sub

Public Sub AfterLoad_061b325c(ByVal e As Evvivia.FormEventArgs)
 
 Dim tree2 As Evvivia.WinForm.TreeView
 tree2 = e.Form.Controls("TreeView1")
 ' The "|"-separated column list gives a two-level tree of 客户需求 rows, sorted by 排序列.
 tree2.BuildTree("基础信息", "一类|二类", "名称 = '客户需求'", "排序列")
End Sub

Public Sub AfterLoad_07208066(ByVal e As Evvivia.FormEventArgs)
	
Dim tree2 As Evvivia.WinForm.TreeView
 tree2 = e.Form.Controls("TreeView1")
 ' Only 一类 is listed, so this tree has a single level.
 tree2.BuildTree("基础信息", "一类", "名称 = '电话标贴'", "排序列")
End Sub

''' <summary>
''' Moves only the selected TreeView1 node into TreeView2, tagged as "name|80|".
''' </summary>
Public Sub Click_0a379469(ByVal e As Evvivia.ControlEventArgs)
 Dim tree As Evvivia.WinForm.TreeView
  tree = e.Form.Controls("TreeView1")
  
 Dim t2 As Evvivia.WinForm.TreeNode
 t2 = tree.SelectedNode
If Not t2 Is Nothing Then
Dim tree2 As Evvivia.WinForm.TreeView
 tree2 = e.Form.Controls("TreeView2")
 tree2.Nodes.Add(t2.Name & "|" & 80 & "|")
 
 t2.Delete
 End If
End Sub

Public Sub Click_0b33db1a(ByVal e As Evvivia.ControlEventArgs)
Dim tree As Evvivia.WinForm.TreeView
  tree = e.Form.Controls("TreeView1")
  
 Dim t2 As Evvivia.WinForm.TreeNode
 For Each t2 In tree.AllNodes
Dim tree2 As Evvivia.WinForm.TreeView
 tree2 = e.Form.Controls("TreeView2")
 tree2.Nodes.Add(t2.Name & "|" & 80 & "|")
 
 t2.Delete
 Next
End Sub

''' <summary>
''' Builds a landscape print preview of the 维修工单 table's visible columns, with the table's own
''' header rows repeated on every page.
''' </summary>
Public Sub Click_0bb9509f(ByVal e As Evvivia.ControlEventArgs)
	Dim rptTitle As New C1.C1Preview.RenderText()
Dim rptTable As New C1.C1Preview.RenderTable()
Dim ir, r, hr As Integer
Dim cc, c As Integer
Dim doc As New Evvivia.PrintDoc()
Dim t As Evvivia.Table
t = GlobalProperties.Tables("维修工单")
hr=t.HeaderRows

r=0
 rptTable.Width = "Auto"
rptTable.Style.Font= t.Font
t.CreateReportHeader(rptTable, True)

For ir = 0 To t.Cols.Count -1

 ' cc counts only visible columns, so hidden columns leave no gap. If columns 0 and 2 are visible
 ' and 1 is hidden, table column 2 lands in report column 1.
 If  t.Cols(ir).Visible = True Then

    rptTable.Cols(cc).Width = CType(t.Cols(ir).PrintWidth, C1.C1Preview.Unit)
    If t.Cols(ir).IsNumeric OrElse t.Cols(ir).IsDate Then
        rptTable.Cols(cc).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
    End If
  r = 0
    For c = 0 To t.Rows.Count - 1
       
       ' Data rows are shifted down by the header row count: with hr = 2, table row 0 goes to
       ' report row 2.
       rptTable.Cells(c+ hr, cc).Text = t(c,ir,False)
       
    Next
   
    cc = cc + 1
End If
Next

rptTable.Style.GridLines.All = New C1.C1Preview.LineDef(Drawing.Color.Gray)
 rptTable.CellStyle.Spacing.All = CType(0.5, C1.C1Preview.Unit)
 ' Marks the first HeaderRows rows as the table header, which C1Preview repeats on each page.
 rptTable.RowGroups(0, t.HeaderRows).Header = C1.C1Preview.TableHeaderEnum.All


rptTitle.Text = "服务费用统计报表"
rptTitle.Style.Font = New Font("宋体", 24, FontStyle.Bold)
rptTitle.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
doc.Body.Children.Add(rptTitle)


Dim foot As New C1.C1Preview.RenderText()
   
    ' set up header text
  
    foot.Text = "第[PageNo]页,共[PageCount]页"
    foot.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
    foot.Style.Borders.Bottom = New C1.C1Preview.LineDef(0.3, Drawing.Color.Green)
    foot.Style.Padding.Bottom = CType(0.5, C1.C1Preview.Unit)
    foot.Style.FontSize = 8
    
    ' The page-number text is used as the page header, so it prints at the top of each page even
    ' though the variable is named foot.
    doc.PageHeader = foot

 doc.Body.Children.Add(rptTable)
 
 doc.PageSetting.Landscape = True
 doc.Preview()
 
End Sub

Public Sub Click_0c842e5b(ByVal e As Evvivia.ControlEventArgs)
Dim b As DialogResult
' Deletes the current 员工资料 row only after a Yes answer.
b = MessageBox.Show("是否删除该员工资料!", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
 If (b = DialogResult.Yes) Then
	Dim t As Evvivia.Table
	t = GlobalProperties.Tables("员工资料")
	If Not t.Current Is Nothing Then
		t.Current.Delete
	End If
	t=nothing
 End If
 ' Save runs whether or not the user confirmed.
 GlobalProperties.DataTables("员工资料").Save()
End Sub

''' <summary>
''' Same level-by-level lookup as NodeMouseClick_042ef3cd, but for rows whose 名称 is '短信调查'.
''' </summary>
Public Sub NodeMouseClick_0f01d9e8(ByVal e As Evvivia.TreeViewEventArgs)
	
		Dim r As DataRow
	If e.Node.Level = 0 Then
	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	r = GlobalProperties.DataTables("基础信息").Find("名称 = '短信调查' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 is null","",0)
	If Not r Is Nothing Then
		e.Form.DropDownBox.Value = r("一类")
		e.Form.DropDownBox.CloseDropdown()
	End If
	
End If
If e.Node.Level = 1 Then
	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	Dim r1 As DataRow
r1 = GlobalProperties.DataTables("基础信息").Find("名称 = '短信调查' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") &  "' and 三类 is null","",0)
	If Not r1 Is Nothing Then
		e.Form.DropDownBox.Value = r1("二类")
		e.Form.DropDownBox.CloseDropdown()
	End If
	
End If
 	 if e.Node.Level = 2 Then
 			
 	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	Dim r2 As DataRow
	r2 = GlobalProperties.DataTables("基础信息").Find("名称 = '短信调查' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") & "' and 三类 = '"&s(2).Replace("'", "''")&"'","",0)
	If Not r2 Is Nothing Then
		e.Form.DropDownBox.Value = r2("三类")
	End If
	e.Form.DropDownBox.CloseDropdown()
	
End If
 
End Sub

Public Sub Click_13327f94(ByVal e As Evvivia.ControlEventArgs)
 GlobalProperties.Forms("技术资料列显示").Open(Integer.MaxValue, Integer.MaxValue)
End Sub

''' <summary>
''' Same level-by-level lookup, for rows whose 名称 is '网点'.
''' </summary>
Public Sub NodeMouseClick_14296325(ByVal e As Evvivia.TreeViewEventArgs)
	
		Dim r As DataRow
	If e.Node.Level = 0 Then
	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	r = GlobalProperties.DataTables("基础信息").Find("名称 = '网点' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 is null","",0)
	If Not r Is Nothing Then
		e.Form.DropDownBox.Value = r("一类")
		e.Form.DropDownBox.CloseDropdown()
	End If
	
End If
If e.Node.Level = 1 Then
	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	Dim r1 As DataRow
r1 = GlobalProperties.DataTables("基础信息").Find("名称 = '网点' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") &  "' and 三类 is null","",0)
	If Not r1 Is Nothing Then
		e.Form.DropDownBox.Value = r1("二类")
		e.Form.DropDownBox.CloseDropdown()
	End If
	
End If
 	 if e.Node.Level = 2 Then
 			
 	Dim s() as string	
	s=e.Node.FullPath.Split("\")
	Dim r2 As DataRow
	r2 = GlobalProperties.DataTables("基础信息").Find("名称 = '网点' and 一类 = '" & s(0).Replace("'", "''") & "' And 二类 = '" & s(1).Replace("'", "''") & "' and 三类 = '"&s(2).Replace("'", "''")&"'","",0)
	If Not r2 Is Nothing Then
		e.Form.DropDownBox.Value = r2("三类")
	End If
	e.Form.DropDownBox.CloseDropdown()
	
End If
 
End Sub

''' <summary>
''' Moves every TreeView2 node back to TreeView1, stripping each name at its first "|".
''' </summary>
Public Sub Click_15dde01f(ByVal e As Evvivia.ControlEventArgs)
Dim tree33 As Evvivia.WinForm.TreeView
  tree33 = e.Form.Controls("TreeView2")
  
 Dim t3 As Evvivia.WinForm.TreeNode
 For Each t3 In tree33.AllNodes
	Dim s,s1 As String
Dim tree44 As Evvivia.WinForm.TreeView
 tree44 = e.Form.Controls("TreeView1")
 
 s1=t3.Name
s=t3.Name.Substring(0,s1.IndexOf("|"))

 tree44.Nodes.Add(s)
 t3.Delete
 Next
End Sub

''' <summary>
''' Queues the current 选择配件_Table1 part into 选择配件_Table2 and saves it. Nothing happens if no row is
''' selected.
''' </summary>
Public Sub Click_1714f4da(ByVal e As Evvivia.ControlEventArgs)

If GlobalProperties.Tables("选择配件_Table1").Current Is Nothing Then


Else
	Dim r As Evvivia.Row
	r=GlobalProperties.Tables("选择配件_Table1").Current


	Dim  r1 As Evvivia.Row
Dim  r2 As Evvivia.Row
Dim   x As String
r2=GlobalProperties.Tables("维修工单").Current
x=r2("工单编号")
	Dim rr As DataRow
	Dim rr2 As DataRow
	Dim s As String
	s=r("内部代码")

    ' Skips the part if 售出配件 already has it for the current work order's 工单编号.
    rr = GlobalProperties.DataTables("售出配件").Find("工单编号 = '" & x &"' and 内部代码 = '" & s & "'" ,"",0)
    If Not rr Is Nothing Then
    	Exit Sub
	End If
 
    ' Skips the part if 选择配件 already holds it in any row, so each 内部代码 can be queued at most once.
    rr2 = GlobalProperties.DataTables("选择配件").Find("内部代码 = '" & s &"'" ,"",0)
    If Not rr2 Is Nothing Then

    	Exit Sub
	End If

  GlobalProperties.Tables("选择配件_Table2").AddNew()

   r1=GlobalProperties.Tables("选择配件_Table2").Current

   ' Stores the source row's _Identify as 编号; Click_1d6e7ec6 uses it to find the full 配件 record.
   r1("编号") = r("_Identify")
     
   r1("内部代码") = r("内部代码")
      
   r1("产品名称") = r("产品名称")
      
   GlobalProperties.DataTables("选择配件").Save()
 
 ' Shows the queue size, so the label reads 3 after the third part is added.
 e.Form.Controls("Label5").text = GlobalProperties.Tables("选择配件_Table2").Rows.Count
 
End If

End Sub

Public Sub Click_1ae5e21f(ByVal e As Evvivia.ControlEventArgs)
Evvivia.Syscmd.Column.MoveLeft()
End Sub

''' <summary>
''' Turns each queued part into a new 维修工单.售出配件 row, then empties the queue, saves and closes the
''' form. Prices are copied from the 配件 row whose _Identify equals the queued 编号. The commission
''' ratio comes from the 基础信息 工程师 row whose 一类 is the work order's engineer, or 0 if there is none.
''' </summary>
Public Sub Click_1d6e7ec6(ByVal e As Evvivia.ControlEventArgs)
If GlobalProperties.Tables("选择配件_Table2").Current Is Nothing Then
Exit Sub
End If
	
Dim i As Integer
For i = GlobalProperties.Tables("选择配件_Table2").Rows.Count - 1 to 0 step -1

  ' AddNew makes the new row Current, which is why r4 is read from Current right after it.
  GlobalProperties.Tables("维修工单.售出配件").AddNew()
	Dim  t As Evvivia.Row
  Dim  n As Integer
 
Dim   k As DataRow
Dim r4 As Evvivia.Row
Dim s As String
  t=GlobalProperties.Tables("选择配件_Table2").Rows(i)
 n=t("编号")
   r4=GlobalProperties.Tables("维修工单.售出配件").Current
	
	k = GlobalProperties.DataTables("配件").Find("_Identify = " & n &"" ,"",0)

	Dim r5 as Evvivia.Row
	r5=GlobalProperties.Tables("维修工单").Current
	s=r5("工程师")
	Dim kk As DataRow
	  
	kk = GlobalProperties.DataTables("基础信息").Find("名称 = '工程师' and 一类 = '" & s &"'" ,"",0)
    
    r4("内部代码") = k("内部代码")
    r4("厂商编码") = k("厂商编码")
    r4("产品名称") = k("产品名称")
    r4("产品直供价") = k("产品直供价")
      r4("最低出库价") = k("最低出库价")
     r4("员工价") = k("员工价")
      r4("网点价一") = k("网点供价一")
      r4("网点价二") = k("网点供价二")
      
     r4("零售价") = k("统一零售价")
    If Not kk Is Nothing Then
    	' Val reads only the leading number in 二类, so "5%" gives 5 and text with no leading digits
    	' gives 0.
    	r4("员工提成比例") = Val(kk("二类"))
	Else
		r4("员工提成比例") = 0
	End If
    
     r4("数量") = 1
 next


  ' Deletes from the last index down so the remaining indices stay valid as rows are removed.
  For j As Integer = GlobalProperties.Tables("选择配件_Table2").Rows.Count - 1 To 0 Step -1
 GlobalProperties.Tables("选择配件_Table2").Rows(j).Delete

    Next
    GlobalProperties.DataTables("选择配件").Save()
    e.Form.Close
End Sub

Public Sub Click_1df358e5(ByVal e As Evvivia.ControlEventArgs)
' Discards unsaved edits to the current 员工资料 row before closing.
GlobalProperties.Tables("员工资料").Current.Reject()
e.Form.Close
End Sub

Public Sub DoubleClick_1ef7b1c1(ByVal e As Evvivia.ControlEventArgs)
 e.Form.Controls("DropBox7").[Value]=Nothing
End Sub

Public Sub Click_1f3790ee(ByVal e As Evvivia.ControlEventArgs)
 Dim tree As Evvivia.WinForm.TreeView
  tree = e.Form.Controls("TreeView1")
  
 Dim t2 As Evvivia.WinForm.TreeNode
 t2 = tree.SelectedNode
If Not t2 Is Nothing Then
Dim tree2 As Evvivia.WinForm.TreeView
 tree2 = e.Form.Controls("TreeView2")
 tree2.Nodes.Add(t2.Name & "|" & 80 & "|")
 
 t2.Delete
 End If
End Sub

Public Sub Click_1ffa28eb(ByVal e As Evvivia.ControlEventArgs)
 GlobalProperties.DataTables("注册管理").Save()
End Sub

Public Sub Click_20dc186b(ByVal e As Evvivia.ControlEventArgs)
e.Form.Close
End Sub

Public Sub AfterClose_241ad313(ByVal e As Evvivia.FormEventArgs)
 ' Saves 授权表 once its form has closed.
 GlobalProperties.DataTables("授权表").Save()
End Sub

Public Sub Click_24f61664(ByVal e As Evvivia.ControlEventArgs)
	' Checks the required fields in order; the first empty one shows its message, sets e.Cancel
	' and ends the checks.
	If GlobalProperties.Tables("维修工单").Current.IsNull("客户地址") Then
	MessageBox.Show("请输入客户地址!")
	e.Cancel = True
ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("客户电话")  Then

	MessageBox.Show("请输入客户电话!")
	e.Cancel = True
ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("产品品牌")  Then

	MessageBox.Show("请输入产品品牌!")
	e.Cancel = True
ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("客户需求")  Then

	MessageBox.Show("请输入客户需求!")
	e.Cancel = True
	ElseIf  GlobalProperties.Tables("维修工单").Current("客户需求") = "本售结工资" And GlobalProperties.Tables("维修工单").Current.IsNull("销售人")  Then

	MessageBox.Show("请输入本售人员!")
	e.Cancel = True
ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("区块")  Then

	MessageBox.Show("请输入区块!")
	e.Cancel = True	
ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("反应问题")  Then

	MessageBox.Show("请输入反映问题!")
	e.Cancel = True
ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("产品种类")  Then

	MessageBox.Show("请输入产品种类!")
	e.Cancel = True		
	ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("网点")  Then

	MessageBox.Show("请输入网点!")
	e.Cancel = True
ElseIf  GlobalProperties.Tables("维修工单").Current.IsNull("预约时间")  Then

	MessageBox.Show("请输入预约时间!")
	e.Cancel = True
	Else
		
Dim t As Evvivia.Table
t = GlobalProperties.Tables("维修工单")

' With every field filled, this jumps to the first row only if the current row has no unsaved
' edits.
If t.Current.DataRow.RowState=DataRowState.Unchanged Then
		t.Position = 0
Else
MessageBox.Show("在未保存之前不允许此项操作!","提示")
End If
 
t=nothing
End If
End Sub

Public Sub AfterLoad_254c92df(ByVal e As Evvivia.FormEventArgs)
 
 Dim tree2 As Evvivia.WinForm.TreeView
 tree2 = e.Form.Controls("TreeView1")
 ' Builds a three-level tree, one level each for 一类, 二类 and 三类, from rows whose 名称 is '改派原因'.
 tree2.BuildTree("基础信息", "一类|二类|三类", "名称 = '改派原因'", "排序列")
End Sub

Public Sub ValueChanged_2570e0ba(ByVal e As Evvivia.ControlEventArgs)

	' Saves the current work order row on every value change, so each edit to TextBox1 is written
	' straight away.
	GlobalProperties.Tables("维修工单").Current("实际配件收费")= e.Form.Controls("TextBox1").value
	GlobalProperties.Tables("维修工单").Current.Save()

End Sub

Public Sub DoubleClick_26acd163(ByVal e As Evvivia.ControlEventArgs)
 e.Form.Controls("DropBox2").[Value]=Nothing
End Sub

End Module
