Option Compare Text
Imports C1.Win.C1Ribbon
Imports Evvivia.RibbonMenu

''' <summary>
''' 功能区设计: edits the project's ribbon rows (DataTable, a copy of SysRibbon): tabs, their
''' groups and items of each kind, the lists of combo boxes and menus, and the context menus. The
''' list shows the rows as a tree; the property pages show the selected item's properties and events
''' (its designer class, found by CodeCategory) and the handler that runs an event, or its event code
''' (kept with the project's code, ProjectCode). 确定 saves the rows to SysRibbon, the event code, icons and 可用/可见 to
''' the project and builds the project's tabs again; 预览 builds them without saving.
''' </summary>
Partial Friend Class RibbonItemsForm

    Private ds As DataSet
    Private dr As DataRow
    Friend DataTable As System.Data.DataTable
    Private dv As DataView

    Private ribbonItemType As RibbonItemTypeEnum
    Private ribbonPane As RibbonPaneEnum

    ''' <summary>
    ''' WithEvents moves Handles-based handlers onto each new manager assigned here.
    ''' </summary>
    Dim WithEvents cm As CurrencyManager

    ' True when the form is opened as the dialog of a property-grid editor.
    Private fromEditor As Boolean

    ' The kinds an item can be, with their captions (the 添加项目 menu).
    Private Shared ReadOnly Kinds As (Kind As RibbonItemTypeEnum, Text As String)() = {
        (RibbonItemTypeEnum.Tab, "选项卡"), (RibbonItemTypeEnum.Group, "组"), (RibbonItemTypeEnum.Button, "按钮"),
        (RibbonItemTypeEnum.CheckBox, "复选框"), (RibbonItemTypeEnum.ColorPicker, "颜色选择器"), (RibbonItemTypeEnum.ComboBox, "组合框"),
        (RibbonItemTypeEnum.TextBox, "文本框"), (RibbonItemTypeEnum.FontComboBox, "字体组合框"), (RibbonItemTypeEnum.Label, "标签"),
        (RibbonItemTypeEnum.MenuButton, "菜单按钮"), (RibbonItemTypeEnum.Separator, "分隔线"), (RibbonItemTypeEnum.SplitButton, "拆分按钮"),
        (RibbonItemTypeEnum.ToggleButton, "切换按钮"), (RibbonItemTypeEnum.DatePicker, "日期选择器"), (RibbonItemTypeEnum.NumericBox, "数值框"),
        (RibbonItemTypeEnum.ProgressBar, "进度条"), (RibbonItemTypeEnum.PaperList, "纸张列表"), (RibbonItemTypeEnum.WindowList, "窗口列表"),
        (RibbonItemTypeEnum.TableViewList, "表视图列表"), (RibbonItemTypeEnum.GroupTableList, "分组表列表"), (RibbonItemTypeEnum.CrossTableList, "交叉表列表"),
        (RibbonItemTypeEnum.SubtotalModeList, "汇总模式列表"), (RibbonItemTypeEnum.ExcelReportList, "Excel报表列表"), (RibbonItemTypeEnum.CodeReportList, "代码报表列表"),
        (RibbonItemTypeEnum.ContextMenu, "快捷菜单"), (RibbonItemTypeEnum.ContextCommand, "菜单命令"), (RibbonItemTypeEnum.ContextCommandMenu, "子菜单")}

    ' The designer object of each row, shown in the property pages.
    Private ReadOnly items As New Dictionary(Of System.Data.DataRow, Object)
    Private previewed As Boolean

    Friend Sub New(ByVal fromEditor As Boolean)
        Me.fromEditor = fromEditor
        InitializeComponent()
        PropertyGrid1.BrowsableAttributes = New System.ComponentModel.AttributeCollection(New System.ComponentModel.CategoryAttribute("属性"))
        PropertyGrid2.BrowsableAttributes = New System.ComponentModel.AttributeCollection(New System.ComponentModel.CategoryAttribute("事件"))
        For Each k In Kinds
            Dim kind As RibbonItemTypeEnum = k.Kind
            ContextMenuStrip1.Items.Add(k.Text, Nothing, Sub()
                                                             ribbonItemType = kind
                                                             AddItem()
                                                         End Sub)
        Next
    End Sub

    ' The selected row.
    Private ReadOnly Property selectedRow As System.Data.DataRow
        Get
            Return If(dr Is Nothing, Nothing, dr.BaseDataRow)
        End Get
    End Property

    Private Shared Function KindOf(ByVal row As System.Data.DataRow) As RibbonItemTypeEnum
        Return CType(CInt(row("Type")), RibbonItemTypeEnum)
    End Function

    Private Function ParentOf(ByVal row As System.Data.DataRow) As System.Data.DataRow
        Return DataTable.Select("Id = '" & row("Parent").ToString() & "'").FirstOrDefault()
    End Function

    Private Function ChildrenOf(ByVal id As String) As System.Data.DataRow()
        Return DataTable.Select("[Parent] = '" & id & "'", "Sort")
    End Function

    ''' <summary>
    ''' Whether a row of the kind parent (Nothing: the top) holds rows of the kind child: tabs and
    ''' context menus are at the top, groups in tabs, items in groups and in combo boxes, menu and
    ''' split buttons (their lists), commands, command menus and separators in context menus.
    ''' </summary>
    Private Shared Function CanHold(ByVal parent As System.Data.DataRow, ByVal child As RibbonItemTypeEnum) As Boolean
        Dim context As RibbonItemTypeEnum() = {RibbonItemTypeEnum.ContextCommand, RibbonItemTypeEnum.ContextCommandMenu}
        If parent Is Nothing Then Return child = RibbonItemTypeEnum.Tab OrElse child = RibbonItemTypeEnum.ContextMenu
        Select Case KindOf(parent)
            Case RibbonItemTypeEnum.Tab : Return child = RibbonItemTypeEnum.Group
            Case RibbonItemTypeEnum.Group, RibbonItemTypeEnum.ComboBox, RibbonItemTypeEnum.MenuButton, RibbonItemTypeEnum.SplitButton
                Return child <> RibbonItemTypeEnum.Tab AndAlso child <> RibbonItemTypeEnum.Group AndAlso child <> RibbonItemTypeEnum.ContextMenu AndAlso Not context.Contains(child)
            Case RibbonItemTypeEnum.ContextMenu, RibbonItemTypeEnum.ContextCommandMenu
                Return context.Contains(child) OrElse child = RibbonItemTypeEnum.Separator
        End Select
        Return False
    End Function

    Private Sub RibbonItemsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ShowItems(Nothing)
    End Sub

    ''' <summary>
    ''' Lists the rows as a tree (each under its parent, in the order of Sort) and selects one.
    ''' </summary>
    Private Sub ShowItems(ByVal selected As System.Data.DataRow)
        Dim list As New List(Of ItemEntry)
        Dim add As Action(Of String, Integer) = Nothing
        add = Sub(parent As String, depth As Integer)
                  For Each r As System.Data.DataRow In ChildrenOf(parent)
                      list.Add(New ItemEntry With {.Row = r, .Depth = depth})
                      add(r("Id").ToString(), depth + 1)
                  Next
              End Sub
        add("", 0)
        ItemList.DataSource = list
        cm = CType(BindingContext(list), CurrencyManager)
        Dim at As Integer = list.FindIndex(Function(i) i.Row Is selected)
        If at >= 0 Then cm.Position = at
        cm_PositionChanged(cm, EventArgs.Empty)
    End Sub

    Private Class ItemEntry
        Friend Row As System.Data.DataRow
        Friend Depth As Integer

        Public Overrides Function ToString() As String
            Return New String(" "c, Depth * 4) & Row("Text").ToString() & "  (" & Kinds.First(Function(k) k.Kind = KindOf(Row)).Text & ")"
        End Function
    End Class

    ''' <summary>
    ''' The selected row's designer object (its kind's class by CodeCategory, a button's when there
    ''' is none) in both property pages.
    ''' </summary>
    Private Sub cm_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cm.PositionChanged
        dr = If(cm.Count = 0 OrElse cm.Position < 0, Nothing, New DataRow(DirectCast(cm.Current, ItemEntry).Row))
        Dim item As Object = Nothing
        If selectedRow IsNot Nothing AndAlso Not items.TryGetValue(selectedRow, item) Then
            Dim kind As RibbonItemTypeEnum = KindOf(selectedRow)
            Dim category As String = If(kind >= RibbonItemTypeEnum.ContextMenu, "", "Ribbon") & kind.ToString()
            Dim type As Type = GetType(RibbonItemsForm).Assembly.GetTypes().FirstOrDefault(Function(t) t.GetCustomAttributes(GetType(CodeCategoryAttribute), False).Cast(Of CodeCategoryAttribute)().Any(Function(a) a.Category = category))
            item = Activator.CreateInstance(If(type, GetType(RibbonButton2)), True)
            For Each name As String In {"Name", "Text"}
                Dim p As Reflection.PropertyInfo = RowProperty(item, name)
                If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(item, selectedRow(name).ToString())
            Next
            ProjectCode.ReadObjectEvents(item, selectedRow("Id").ToString())
            For Each p As Reflection.PropertyInfo In ImageProperties(item)
                p.SetValue(item, GetConfigValue(RibbonImagePrefix & p.Name & "_" & selectedRow("Id").ToString(), Nothing))
            Next
            For Each p As Reflection.PropertyInfo In StateProperties(item)
                p.SetValue(item, CBool(GetConfigValue(RibbonStatePrefix & p.Name & "_" & selectedRow("Id").ToString(), "True")))
            Next
            items(selectedRow) = item
        End If
        PropertyGrid1.SelectedObject = item
        PropertyGrid2.SelectedObject = item
        Dim selected As GridItem = PropertyGrid2.SelectedGridItem
        ShowHandler(If(selected Is Nothing OrElse selected.PropertyDescriptor Is Nothing, Nothing, selected.PropertyDescriptor.Name))
    End Sub

    ''' <summary>
    ''' The item's property kept in the row's column: for Text the caption (Label) of a box that has one.
    ''' </summary>
    Private Shared Function RowProperty(ByVal item As Object, ByVal name As String) As Reflection.PropertyInfo
        Return If(If(name = "Text", item.GetType().GetProperty("Label"), Nothing), item.GetType().GetProperty(name))
    End Function

    ''' <summary>
    ''' The item's icons (file names), kept with the project under RibbonImagePrefix, the property's name and the id.
    ''' </summary>
    Private Shared Function ImageProperties(ByVal item As Object) As IEnumerable(Of Reflection.PropertyInfo)
        Return {"LargeImage", "SmallImage", "Image"}.Select(Function(n) item.GetType().GetProperty(n)).Where(Function(p) p IsNot Nothing AndAlso p.CanRead AndAlso p.CanWrite)
    End Function

    ''' <summary>
    ''' The item's 可用/可见 (Enabled, Visible), kept with the project under RibbonStatePrefix, the property's name and the id.
    ''' </summary>
    Private Shared Function StateProperties(ByVal item As Object) As IEnumerable(Of Reflection.PropertyInfo)
        Return {"Enabled", "Visible"}.Select(Function(n) item.GetType().GetProperty(n)).Where(Function(p) p IsNot Nothing AndAlso p.CanRead AndAlso p.CanWrite)
    End Function

    ''' <summary>
    ''' Takes the name and text the property page shows into the row.
    ''' </summary>
    Private Sub SyncRow(ByVal row As System.Data.DataRow, ByVal item As Object)
        If row.RowState = DataRowState.Deleted Then Return
        For Each name As String In {"Name", "Text"}
            Dim p As Reflection.PropertyInfo = RowProperty(item, name)
            If p IsNot Nothing AndAlso p.CanRead AndAlso Not Equals(p.GetValue(item), row(name).ToString()) Then row(name) = p.GetValue(item)
        Next
    End Sub

    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        SyncRow(selectedRow, PropertyGrid1.SelectedObject)
        ShowItems(selectedRow)
    End Sub

    ''' <summary>
    ''' The code of the event chosen: the handler of the ribbon's part that runs it.
    ''' </summary>
    Private Sub PropertyGrid2_SelectedGridItemChanged(ByVal sender As Object, ByVal e As SelectedGridItemChangedEventArgs) Handles PropertyGrid2.SelectedGridItemChanged
        ShowHandler(If(e.NewSelection Is Nothing OrElse e.NewSelection.PropertyDescriptor Is Nothing, Nothing, e.NewSelection.PropertyDescriptor.Name))
    End Sub

    ' The event property whose code txtCode edits (Nothing: it shows the part's handler or nothing).
    Private codeEvent As Reflection.PropertyInfo

    ''' <summary>
    ''' The part's handler of the event when the part has one, else the item's code of the event,
    ''' edited in txtCode (or in CodeEditorForm2 from the page).
    ''' </summary>
    Private Sub ShowHandler(ByVal eventName As String)
        codeEvent = Nothing
        txtCode.ReadOnly = True
        txtCode.Clear()
        If selectedRow Is Nothing OrElse eventName Is Nothing Then Return
        Dim handler As String = eventName & "_" & selectedRow("Id").ToString()
        If RibbonCode IsNot Nothing AndAlso RibbonCode.GetMethod(handler, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.IgnoreCase) IsNot Nothing Then
            txtCode.Text = RibbonCode.Assembly.GetName().Name & " 的 UserCode." & handler & " 处理此事件。"
            Return
        End If
        Dim p As Reflection.PropertyInfo = ProjectCode.EventProperties(PropertyGrid2.SelectedObject).FirstOrDefault(Function(x) x.Name = eventName)
        If p Is Nothing Then Return
        txtCode.Text = CType(DirectCast(p.GetValue(PropertyGrid2.SelectedObject), EventString), String)
        txtCode.ReadOnly = Not p.CanWrite
        codeEvent = p
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCode.TextChanged
        If codeEvent IsNot Nothing AndAlso codeEvent.CanWrite Then codeEvent.SetValue(PropertyGrid2.SelectedObject, New EventString(txtCode.Text))
    End Sub

    Private Sub PropertyGrid2_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid2.PropertyValueChanged
        ShowHandler(If(e.ChangedItem Is Nothing OrElse e.ChangedItem.PropertyDescriptor Is Nothing, Nothing, e.ChangedItem.PropertyDescriptor.Name))
    End Sub

    Private Sub btnAddItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddItem.Click
        ContextMenuStrip1.Show(btnAddItem, 0, btnAddItem.Height)
    End Sub

    ''' <summary>
    ''' Adds a row of the kind chosen under the selected row or the nearest row above it that can
    ''' hold it, last among its siblings, with a new id and a name not taken.
    ''' </summary>
    Private Sub AddItem()
        Dim parent As System.Data.DataRow = selectedRow
        While parent IsNot Nothing AndAlso Not CanHold(parent, ribbonItemType)
            parent = ParentOf(parent)
        End While
        If parent Is Nothing AndAlso Not CanHold(Nothing, ribbonItemType) Then
            MessageBox.Show("请先选择可以容纳此项目的" & If(ribbonItemType = RibbonItemTypeEnum.Group, "选项卡", If(ribbonItemType >= RibbonItemTypeEnum.ContextCommand, "快捷菜单", "组")) & "。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim row As System.Data.DataRow = NewRow(ribbonItemType, If(parent Is Nothing, "", parent("Id").ToString()), Kinds.First(Function(k) k.Kind = ribbonItemType).Text)
        ShowItems(row)
    End Sub

    Private Function NewRow(ByVal kind As RibbonItemTypeEnum, ByVal parent As String, ByVal text As String) As System.Data.DataRow
        Dim n As Integer = 1
        While DataTable.Select("Name = '" & kind.ToString() & n & "'").Length > 0
            n += 1
        End While
        Dim row As System.Data.DataRow = DataTable.NewRow()
        row("Id") = Guid.NewGuid().ToString("N").Substring(0, 8)
        row("Parent") = parent
        row("Type") = CInt(kind)
        row("Name") = kind.ToString() & n
        row("Text") = text
        row("Sort") = ChildrenOf(parent).Select(Function(r) CInt(r("Sort"))).DefaultIfEmpty(0).Max() + 1
        DataTable.Rows.Add(row)
        Return row
    End Function

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        If selectedRow Is Nothing Then Return
        ShowItems(NewRow(KindOf(selectedRow), selectedRow("Parent").ToString(), selectedRow("Text").ToString()))
    End Sub

    ''' <summary>
    ''' Deletes the selected row with all rows under it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If selectedRow Is Nothing Then Return
        Dim delete As Action(Of System.Data.DataRow) = Nothing
        delete = Sub(r As System.Data.DataRow)
                     For Each child As System.Data.DataRow In ChildrenOf(r("Id").ToString())
                         delete(child)
                     Next
                     items.Remove(r)
                     r.Delete()
                 End Sub
        delete(selectedRow)
        ShowItems(Nothing)
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveUp.Click
        MoveBy(-1)
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveDown.Click
        MoveBy(1)
    End Sub

    ''' <summary>
    ''' Moves the selected row one place among its siblings.
    ''' </summary>
    Private Sub MoveBy(ByVal offset As Integer)
        If selectedRow Is Nothing Then Return
        Dim siblings As List(Of System.Data.DataRow) = ChildrenOf(selectedRow("Parent").ToString()).ToList()
        Dim at As Integer = siblings.IndexOf(selectedRow)
        If at + offset < 0 OrElse at + offset >= siblings.Count Then Return
        siblings.RemoveAt(at)
        siblings.Insert(at + offset, selectedRow)
        For i As Integer = 0 To siblings.Count - 1
            siblings(i)("Sort") = i + 1
        Next
        ShowItems(selectedRow)
    End Sub

    ''' <summary>
    ''' 移动到 lists the rows that can hold the selected one (not itself or a row under it); the one
    ''' chosen becomes its parent.
    ''' </summary>
    Private Sub btnMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMove.Click
        If selectedRow Is Nothing Then Return
        ContextMenuStrip2.Items.Clear()
        Dim moving As System.Data.DataRow = selectedRow
        For Each entry As ItemEntry In DirectCast(ItemList.DataSource, List(Of ItemEntry))
            Dim target As System.Data.DataRow = entry.Row, above As System.Data.DataRow = target
            While above IsNot Nothing AndAlso above IsNot moving
                above = ParentOf(above)
            End While
            If above IsNot Nothing OrElse Not CanHold(target, KindOf(moving)) OrElse target("Id").ToString() = moving("Parent").ToString() Then Continue For
            ContextMenuStrip2.Items.Add(entry.ToString().Trim(), Nothing, Sub()
                                                                           moving("Sort") = ChildrenOf(target("Id").ToString()).Select(Function(r) CInt(r("Sort"))).DefaultIfEmpty(0).Max() + 1
                                                                           moving("Parent") = target("Id")
                                                                           ShowItems(moving)
                                                                       End Sub)
        Next
        If ContextMenuStrip2.Items.Count > 0 Then ContextMenuStrip2.Show(btnMove, 0, btnMove.Height)
    End Sub

    Private Sub SyncRows()
        For Each pair As KeyValuePair(Of System.Data.DataRow, Object) In items
            SyncRow(pair.Key, pair.Value)
        Next
    End Sub

    ''' <summary>
    ''' Shows the designed tabs in the main window without saving them.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        SyncRows()
        RebuildRibbon(_mainForm, DataTable)
        previewed = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        SyncRows()
        If Not fromEditor Then
            For Each pair As KeyValuePair(Of System.Data.DataRow, Object) In items.Where(Function(x) x.Key.RowState <> DataRowState.Deleted)
                ProjectCode.SaveObjectEvents(pair.Value, pair.Key("Id").ToString())
                For Each p As Reflection.PropertyInfo In ImageProperties(pair.Value)
                    Dim key As String = RibbonImagePrefix & p.Name & "_" & pair.Key("Id").ToString()
                    If p.GetValue(pair.Value) <> GetConfigValue(key, "") Then SaveConfigValue(key, p.GetValue(pair.Value))
                Next
                For Each p As Reflection.PropertyInfo In StateProperties(pair.Value)
                    Dim key As String = RibbonStatePrefix & p.Name & "_" & pair.Key("Id").ToString()
                    If CStr(p.GetValue(pair.Value)) <> GetConfigValue(key, "True") Then SaveConfigValue(key, p.GetValue(pair.Value))
                Next
            Next
            ProjectCode.Compile()
            SaveRibbon(_mainForm, DataTable)
        End If
        previewed = False
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Closed without saving, the main window shows the saved tabs again.
    ''' </summary>
    Private Sub RibbonItemsForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If previewed Then RebuildRibbon(_mainForm, RibbonRows)
    End Sub

End Class
