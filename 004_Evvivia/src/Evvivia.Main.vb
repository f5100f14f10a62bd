Partial Friend Class CodeHelpPanel
    Inherits System.Windows.Forms.UserControl
    Public Property SourceCode() As String
    Private _isBusy As Boolean
    Public Property HelpID() As String
    Friend Property Modified() As Boolean
    Private _isLoaded As Boolean
    ''' <summary>
    ''' Hints start enabled for each new panel.
    ''' </summary>
    Private _showHints As Boolean = True
    Private Partial Class UndoEntry
        Friend SelectionStart As Integer
        Friend SelectionLength As Integer
        Friend OldText As String
        ''' <summary>
        ''' Redo delegates to Undo, so one entry is applied the same way in either direction, and
        ''' any change to Undo changes both.
        ''' </summary>
        ''' <summary>
        ''' Puts OldText back over the recorded range and keeps the text it replaced, so the entry
        ''' can be applied again the other way.
        ''' </summary>
        Friend Sub Undo(ByVal textBox As System.Windows.Forms.RichTextBox)
            textBox.Select(SelectionStart, SelectionLength)
            Dim replaced As String = textBox.SelectedText
            textBox.SelectedText = OldText
            SelectionLength = If(OldText, "").Length
            OldText = replaced
        End Sub

        Friend Sub Redo(ByVal textBox As System.Windows.Forms.RichTextBox)
            Undo(textBox)
        End Sub
    End Class

    Private _undoList As List(Of UndoEntry)
    Private _redoList As List(Of UndoEntry)
    Private _separatorChars As List(Of Char)
    Private _keywords As List(Of String)
    Private _functionNames As List(Of String)
    Private _variableNames As List(Of String)
    Private _currentWord As String
    Private _lastWord As String
    Private _prefixText As String
    Private _helpText As String
    ''' <summary>
    ''' Shared, so every panel instance reads and writes the same application path.
    ''' </summary>
    Friend Shared _appPath As String

    Private _indentSize As Integer
    Private _lastLine As Integer

    Private _keywordColor As Color
    Private _stringColor As Color
    Private _commentColor As Color
    Private _numberColor As Color
    Private _functionColor As Color
    Private _operatorColor As Color
    Private _defaultColor As Color
    Private _highlightEnabled As Boolean
    Private _helpData As DataSet

    Private Class DataRowItem
        Private dr As System.Data.DataRow
        Public ReadOnly Property Name() As String
            Get
                ' The column value is converted to String implicitly, so a DBNull Name throws
                ' InvalidCastException rather than giving an empty name.
                Return dr("Name")
            End Get
        End Property
        Public ReadOnly Property Row() As System.Data.DataRow
            Get
                Return dr
            End Get
        End Property
    End Class

    Public Class FunctionItem
        Private _Row As System.Data.DataRow
        Public ReadOnly Property Name() As String
        Public ReadOnly Property DataRow() As System.Data.DataRow
    End Class

    Private _dataLoaded As Boolean
    Private Const AtMarker As String = "_@@@"
    Private Const DollarMarker As String = "_$$$"
    Friend _tableName As String
    Friend _formName As String
    Friend _controlName As String
    Private _configName As String
    Friend _rowsByName As Dictionary(Of String, DataRow)

    Private Sub CutMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CutMenuItem.Click
        Editor.Copy()
        InsertCode("")
    End Sub

    Private Sub CopyMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyMenuItem.Click
        Editor.Copy()
    End Sub

    Private Sub PasteMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteMenuItem.Click
        InsertCode(Clipboard.GetText())
    End Sub

    ''' <summary>
    ''' 撤销 / 重做: the last change the panel made (an entry of _undoList / _redoList) applied the other
    ''' way and kept for the opposite command; the editor's own when there is none.
    ''' </summary>
    Private Sub UndoMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UndoMenuItem.Click, RedoMenuItem.Click
        Dim list As List(Of UndoEntry) = If(sender Is UndoMenuItem, _undoList, _redoList)
        If list.Count = 0 Then
            If sender Is UndoMenuItem Then Editor.Undo() Else Editor.Redo()
            Return
        End If
        Dim entry As UndoEntry = list(list.Count - 1)
        list.RemoveAt(list.Count - 1)
        entry.Undo(Editor)
        If sender Is UndoMenuItem Then _redoList.Add(entry) Else _undoList.Add(entry)
    End Sub

    Private Sub SelectAllMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectAllMenuItem.Click
        Editor.SelectAll()
    End Sub

    ''' <summary>
    ''' 注释 / 取消注释: each line the selection touches gets the comment mark before its text, or loses
    ''' the one it starts with; the lines stay selected.
    ''' </summary>
    Private Sub zhushiMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles zhushiMenuItem.Click, UndozhushiMenuItem.Click
        Dim text As String = Editor.Text
        Dim first As Integer = If(Editor.SelectionStart = 0, 0, text.LastIndexOf(vbLf, Editor.SelectionStart - 1) + 1)
        Dim last As Integer = text.IndexOf(vbLf, Editor.SelectionStart + Math.Max(Editor.SelectionLength - 1, 0))
        If last < 0 Then last = text.Length
        Dim lines As String() = text.Substring(first, last - first).Split(vbLf)
        For i As Integer = 0 To lines.Length - 1
            Dim indent As Integer = lines(i).Length - lines(i).TrimStart().Length
            If sender Is zhushiMenuItem Then
                lines(i) = lines(i).Insert(indent, "'")
            ElseIf lines(i).Substring(indent).StartsWith("'") Then
                lines(i) = lines(i).Remove(indent, 1)
            End If
        Next
        Editor.Select(first, last - first)
        InsertCode(String.Join(vbLf, lines))
        Editor.Select(first, Editor.SelectionStart - first)
    End Sub

    ''' <summary>Puts the code text at the editor's caret (over its selection), a change 撤销 takes back.</summary>
    Private Sub InsertCode(ByVal code As String)
        _undoList.Add(New UndoEntry With {.SelectionStart = Editor.SelectionStart, .SelectionLength = code.Length, .OldText = Editor.SelectedText})
        _redoList.Clear()
        Editor.SelectedText = code
        Editor.Focus()
    End Sub

    ''' <summary>
    ''' Fills the pages from the open project: its tables, forms, ribbon, variables and shared
    ''' functions, and the members of the argument e of the event edited (its property the Tag).
    ''' </summary>
    Private Sub CodeHelpPanel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _undoList = New List(Of UndoEntry)
        _redoList = New List(Of UndoEntry)
        cmbDataTables.Items.AddRange(If(GlobalProperties.DataTables, New DataTableCollection).Select(Function(t) t.Name).ToArray())
        cmbForms.Items.AddRange(If(GlobalProperties.Forms, New FormCollection).Select(Function(f) f.Name).ToArray())
        Dim tabs = GlobalProperties.RibbonTabs
        For i As Integer = 0 To If(tabs Is Nothing, 0, tabs.Count) - 1
            Dim tab As C1.Win.C1Ribbon.RibbonTab = tabs(i)
            Dim tabNode As TreeNode = MenuTree.Nodes.Add(tab.Text)
            tabNode.Tag = "GlobalProperties.RibbonTabs(" & i & ")"
            For Each g As C1.Win.C1Ribbon.RibbonGroup In tab.Groups
                Dim groupNode As TreeNode = tabNode.Nodes.Add(g.Text)
                groupNode.Tag = tabNode.Tag & ".Groups(""" & g.Name & """)"
                For Each item As C1.Win.C1Ribbon.RibbonItem In g.Items
                    groupNode.Nodes.Add(New TreeNode(If(item.Text, item.Name)) With {.Tag = groupNode.Tag & ".Items(""" & item.Name & """)", .Name = item.GetType().FullName})
                Next
            Next
        Next
        Dim vars As System.Data.DataTable = If(GlobalProperties.Vars.VariableTable Is Nothing, Nothing, GlobalProperties.Vars.VariableTable.BaseTable)
        If vars IsNot Nothing Then lstVars.Items.AddRange(vars.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r("Name").ToString()).ToArray())
        Dim sharedCode As Type = If(ScriptAssembly Is Nothing, Nothing, ScriptAssembly.GetType("SharedCode"))
        If sharedCode IsNot Nothing Then lstFunctions.Items.AddRange(sharedCode.GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly).Select(Function(m) m.Name & "(" & String.Join(", ", m.GetParameters().Select(Function(p) p.Name)) & ")").ToArray())
        Dim args As Type = If(Tag Is Nothing, Nothing, ArgsType(DirectCast(Tag, ComponentModel.PropertyDescriptor)))
        If args IsNot Nothing Then lstEvents.Items.AddRange(args.GetProperties().Select(Function(p) "e." & p.Name).ToArray())
    End Sub

    ''' <summary>
    ''' The class of e of the project's and the tables' events (of the sheets of CodeCategory Project
    ''' and Table) that are not run with Evvivia.&lt;Event&gt;EventArgs, as the program raises them.
    ''' </summary>
    Private Shared ReadOnly ArgsOf As New Dictionary(Of Type, String) From {
        {GetType(RowColEventArgs), "PrepareEdit StartEdit AfterEdit Click DoubleClick MouseEnterCell MouseLeaveCell BeforeCheckRow AfterCheckRow"},
        {GetType(TableEventArgs), "PositionChanged CurrentChanged AfterScroll AfterLoadTableSetting"}, {GetType(DataColEventArgs), "DataColChanging DataColChanged"},
        {GetType(DataRowEventArgs), "BeforeAddDataRow DataRowAdding DataRowAdded BeforeDeleteDataRow DataRowDeleting DataRowDeleted DataRowLockedChanging DataRowLockedChanged BeforeSaveDataRow"},
        {GetType(RowColPositionEventArgs), "BeforeResizeColumn AfterResizeColumn BeforeResizeRow AfterResizeRow BeforeFreezeColumn AfterFreezeColumn"},
        {GetType(CellRangeChangeEventArgs), "BeforeSelChange AfterSelChange BeforeSelRangeChange AfterSelRangeChange"}, {GetType(KeyEditEventArgs), "KeyDownEdit KeyUpEdit"},
        {GetType(KeyEventArgs), "KeyDown KeyUp"}, {GetType(MoveRowEventArgs), "BeforeMoveRow AfterMoveRow"}, {GetType(DrawRowEventArgs), "BeforeDrawRow"},
        {GetType(FilterEventArgs), "BeforeFilter AfterFilter"}, {GetType(SortEventArgs), "BeforeSort AfterSort"}, {GetType(LoadEventArgs), "BeforeLoad AfterLoad"},
        {GetType(BeforeAttachFileEvents), "BeforeAttachFile"}, {GetType(BuildEventArgs), "BeforeBuild AfterBuild"}, {GetType(ShowErrorMessageEventArgs), "BeforeShowErrorMessage"},
        {GetType(MaintableChangingEventArgs), "MainTableChanging"}, {GetType(FileWatchEventArgs), "FileCreated FileDeleted FileChanged"},
        {GetType(NetworkAvailabilityEventArgs), "NetworkAvailabilityChanged"}}

    ''' <summary>
    ''' The class of e the event of the property is run with: for a report event the one XLS.Book
    ''' declares it with, for another of the project or a table the one ArgsOf names, else
    ''' Evvivia.&lt;Event&gt;EventArgs.
    ''' </summary>
    Private Shared Function ArgsType(ByVal p As ComponentModel.PropertyDescriptor) As Type
        Dim declared As Reflection.EventInfo = GetType(XLS.Book).GetEvent(p.Name)
        If declared IsNot Nothing Then Return declared.EventHandlerType.GetMethod("Invoke").GetParameters()(1).ParameterType
        Dim category = TryCast(ComponentModel.TypeDescriptor.GetAttributes(p.ComponentType)(GetType(CodeCategoryAttribute)), CodeCategoryAttribute)
        Dim listed As Type = If(category IsNot Nothing AndAlso {"Project", "Table"}.Contains(category.Category), ArgsOf.FirstOrDefault(Function(a) a.Value.Split(" "c).Contains(p.Name)).Key, Nothing)
        Return If(listed, GetType(CodeHelpPanel).Assembly.GetType("Evvivia." & p.Name & "EventArgs"))
    End Function

    Private Sub cmbDataTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDataTables.SelectedIndexChanged
        lstFields.Items.Clear()
        lstFields.Items.AddRange(GlobalProperties.DataTables(cmbDataTables.Text).DataCols.Select(Function(c) c.Name).ToArray())
    End Sub

    Private Sub lstFields_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstFields.DoubleClick
        If lstFields.SelectedItem Is Nothing Then Return
        Dim quote As String = If(rdoSingle.Checked, "'", If(rdoDouble.Checked, """", ""))
        InsertCode(quote & lstFields.SelectedItem.ToString() & quote)
    End Sub

    ''' <summary>The kinds of the chosen form's controls, and its controls of the kind chosen.</summary>
    Private Sub cmbForms_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbForms.SelectedIndexChanged, lstControlType.SelectedIndexChanged
        Dim controls = GlobalProperties.Forms(cmbForms.Text).Controls
        If sender Is cmbForms Then
            lstControlType.Items.Clear()
            lstControlType.Items.AddRange(controls.Select(Function(c) "WinForm." & c.GetType().Name).Distinct().ToArray())
        End If
        lstControls.Items.Clear()
        lstControls.Items.AddRange(controls.Where(Function(c) lstControlType.Text = "" OrElse "WinForm." & c.GetType().Name = lstControlType.Text).Select(Function(c) c.Name).ToArray())
    End Sub

    ''' <summary>
    ''' The control as the project's code reaches it: declared in a variable of its kind (chkDimctl),
    ''' referred to directly (chkDirectCtl), or its name.
    ''' </summary>
    Private Sub lstControls_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstControls.DoubleClick
        If lstControls.SelectedItem Is Nothing Then Return
        Dim name As String = lstControls.SelectedItem.ToString()
        Dim ref As String = "Forms(""" & cmbForms.Text & """).Controls(""" & name & """)"
        Dim kind As String = "WinForm." & GlobalProperties.Forms(cmbForms.Text).Controls(name).GetType().Name
        InsertCode(If(chkDimctl.Checked, "Dim " & name & " As " & kind & " = " & ref, If(chkDirectCtl.Checked, ref, """" & name & """")))
    End Sub

    ''' <summary>A ribbon tab, group or item as lstControls puts a control (chkMenuDim, chkMenuDirect).</summary>
    Private Sub MenuTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles MenuTree.NodeMouseDoubleClick
        Dim kind As String = If(e.Node.Level = 0, "C1.Win.C1Ribbon.RibbonTab", If(e.Node.Level = 1, "C1.Win.C1Ribbon.RibbonGroup", e.Node.Name))
        Dim name As String = If(e.Node.Level = 0, "tab" & e.Node.Index, e.Node.Tag.ToString().Split(""""c)(If(e.Node.Level = 1, 1, 3)))
        InsertCode(If(chkMenuDim.Checked, "Dim " & name & " As " & kind & " = " & e.Node.Tag.ToString(), If(chkMenuDirect.Checked, e.Node.Tag.ToString(), """" & name & """")))
    End Sub

    Private Sub lstVars_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstVars.DoubleClick
        If lstVars.SelectedItem IsNot Nothing Then InsertCode("Vars(""" & lstVars.SelectedItem.ToString() & """)")
    End Sub

    Private Sub lstEvents_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstEvents.DoubleClick, lstFunctions.DoubleClick
        Dim list As ListBox = sender
        If list.SelectedItem IsNot Nothing Then InsertCode(list.SelectedItem.ToString())
    End Sub

End Class
