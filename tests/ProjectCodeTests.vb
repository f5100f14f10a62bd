Imports Evvivia

''' <summary>
''' Behind the key check: the project's own VB code (项目|代码: VB代码, 引用, 命令窗口), its event code
''' and the function columns, on a temp copy of the shipped project.
''' </summary>
Public Class ProjectCodeTests
    Inherits JobTests

    Private Const SharedCode As String = "Public Opened As Boolean" & vbLf & "Public Edited As String" & vbLf &
        "Public Function Twice(ByVal x As Integer) As Integer" & vbLf & "Return x * 2" & vbLf & "End Function"

    ''' <summary>The modal dialog of that type once it shows.</summary>
    Friend Shared Function Dialog(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' 项目|VB代码 with the shared code typed (and the event code set by change), then 确定; the
    ''' messages shown.
    ''' </summary>
    Private Function EditCode(ByVal code As String, Optional ByVal change As Action(Of CodeEditorForm) = Nothing) As List(Of String)
        Return JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "VB代码"),
                                      Sub()
                                          Dim f As CodeEditorForm = Dialog(Of CodeEditorForm)()
                                          f.txtCode.Text = code
                                          If change IsNot Nothing Then change(f)
                                          f.btnOK.PerformClick()
                                      End Sub)
    End Function

    ''' <summary>Types the code into the command window (项目|命令窗口) and runs it; what it wrote.</summary>
    Private Function Command(ByVal code As String) As String
        CommandMenuTests.ClickEntry(_form, "项目", "命令窗口")
        Dim f As CodeOutputForm = Dialog(Of CodeOutputForm)()
        f.Button3.PerformClick()
        f.MyCodeEditor21.Editor.Text = code
        f.Button1.PerformClick()
        Return f.txtOutput.Text.Trim()
    End Function

    Public Overrides Sub Dispose()
        Dialog(Of CodeOutputForm)()?.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' A shared function written in VB代码 is kept with the project and answers in the command window;
    ''' statements run there too, and an error of the code run is written, not thrown.
    ''' </summary>
    <Fact>
    Public Sub SharedFunctionAnswersInTheCommandWindow()
        Assert.Empty(EditCode(SharedCode))
        Assert.Equal(SharedCode, Scalar("SELECT Config FROM SysProject WHERE Name = 'VBCode'"))
        Assert.Equal("42", Command("Twice(21)"))
        Assert.Equal("执行完成。", Command("Dim a = Twice(1)" & vbLf & "Edited = a.ToString()"))
        Assert.Equal("2", Command("Edited"))
        Assert.StartsWith("错误: ", Command("CInt(""x"")"))
    End Sub

    ''' <summary>
    ''' A syntax error is shown with its line, at 检查代码, at 确定 and when the project opens (which goes on); in the
    ''' command window it is written with its line.
    ''' </summary>
    <Fact>
    Public Sub SyntaxErrorsAreReportedWithTheirLine()
        Dim shown As List(Of String) = EditCode("Public Function Good() As Integer" & vbLf & "Return 1" & vbLf & "End Function" & vbLf & "Public Function Bad(", Sub(f) f.Button1.PerformClick())
        Assert.Equal(2, shown.Count)
        Assert.All(shown, Sub(m) Assert.Contains("VB代码 第4行", m))
        ProjectLoader.CloseProject(_form)
        shown = JobFormTests.Answering(DialogResult.OK, Sub() ProjectLoader.OpenProject(_form, _file))
        Assert.Contains("VB代码 第4行", Assert.Single(shown))
        Assert.NotNull(GlobalProperties.Tables("维修工单"))
        Assert.StartsWith("错误: 命令窗口 第1行", Command("Good() +"))
    End Sub

    ''' <summary>
    ''' 引用 lists the assemblies the project's code compiles against: a listed framework assembly's
    ''' types can be used; one that is not found is reported.
    ''' </summary>
    <Fact>
    Public Sub ReferencesAreCompiledAgainst()
        Assert.StartsWith("错误: ", Command("System.Numerics.BigInteger.Pow(2, 70)"))
        Dim references = Function(text As String) JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "引用"),
                                                                         Sub()
                                                                             Dim f As TextInputForm = Dialog(Of TextInputForm)()
                                                                             f.TextBox1.Text = text
                                                                             f.Button1.PerformClick()
                                                                         End Sub)
        Assert.Empty(references("System.Numerics.dll"))
        Assert.Equal("1180591620717411303424", Command("System.Numerics.BigInteger.Pow(2, 70)"))
        Assert.Contains("找不到引用的程序集: Missing.dll", Assert.Single(references("System.Numerics.dll" & vbCrLf & "Missing.dll")))
    End Sub

    ''' <summary>
    ''' An AfterEdit written in the table's property sheet (VB代码, 事件代码) runs on the next edit and
    ''' calls the shared code; AfterOpenProject runs when the project opens. The event code and the
    ''' structure export to a file.
    ''' </summary>
    <Fact>
    Public Sub EventCodeRunsOnTheNextEditAndOnOpen()
        Dim g As DataGridView = GlobalProperties.Tables("维修工单").Grid
        g.Focus()
        Application.DoEvents()
        Dim events = Sub(grid As PropertyGrid, name As String, code As String) ComponentModel.TypeDescriptor.GetProperties(grid.SelectedObject)(name).SetValue(grid.SelectedObject, New EventString(code))
        Assert.Empty(EditCode(SharedCode, Sub(f)
                                              events(f.PropertyGrid2, "AfterEdit", "Edited = e.Col.Name & "":"" & Twice(2)")
                                              events(f.PropertyGrid1, "AfterOpenProject", "Opened = True")
                                          End Sub))
        Assert.Equal("Edited = e.Col.Name & "":"" & Twice(2)", Scalar("SELECT Config FROM SysProject WHERE Name = 'Event.维修工单.AfterEdit'"))
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "工程师").Index)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = "孙工"
        g.EndEdit()
        Assert.Equal("工程师:4", Command("Edited"))
        Assert.Equal("False", Command("Opened"))
        Assert.Equal("", Errors)
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "code.txt")
        JobFormTests.Answering(DialogResult.OK, Sub() GlobalProperties.ExportEventCode(), Sub() JobFormTests.SaveAs(file))
        Assert.Contains("' 维修工单.AfterEdit" & vbLf & "Edited = e.Col.Name", IO.File.ReadAllText(file).Replace(vbCr, ""))
        JobFormTests.Answering(DialogResult.OK, Sub() GlobalProperties.ExportStructure(), Sub() JobFormTests.SaveAs(file))
        Assert.Contains(vbTab & "统一零售价" & vbTab & "Double", IO.File.ReadAllText(file))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.Equal("True", Command("Opened"))
    End Sub

    ''' <summary>
    ''' 设置函数字段 and 取值代码 make a column a function column whose values its code fills; a change
    ''' of the row recalculates it, 获取全部值 saves the values.
    ''' </summary>
    <Fact>
    Public Sub FunctionColumnIsFilledAndRecalculated()
        Dim t As Table = GlobalProperties.Tables("配件")
        Dim g As DataGridView = t.Grid
        _form.MainPages.SelectedTab = DirectCast(g.Parent, C1.Win.C1Command.C1DockingTabPage)
        g.Focus()
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "统一零售价").Index)
        Application.DoEvents()
        JobTablesTests.Later(Function()
                                 Dim f As frmTableColumnSlector = Dialog(Of frmTableColumnSlector)()
                                 If f Is Nothing Then Return False
                                 f.CheckedListBox1.SetItemChecked(f.CheckedListBox1.Items.IndexOf("统一零售价"), True)
                                 f.Button1.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "数据表", "设置函数字段")
        Assert.Equal("统一零售价", Scalar("SELECT Config FROM SysProject WHERE Name = 'FunctionColumns.配件'"))
        JobTablesTests.Later(Function()
                                 Dim f As CodeEditorForm2 = Dialog(Of CodeEditorForm2)()
                                 If f Is Nothing Then Return False
                                 f.MyCodeEditor1.Editor.Text = "Return e(""产品直供价"") * 2"
                                 f.Button1.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "列", "取值代码")
        Dim column = Function(name As String) t.DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) CDbl(r(name))).ToArray()
        Assert.Equal({30.0, 40, 90, 60}, column("统一零售价"))
        t.DataTable.BaseTable.Rows(0)("产品直供价") = 16
        Assert.Equal(32.0, t.DataTable.BaseTable.Rows(0)("统一零售价"))
        CommandMenuTests.ClickEntry(_form, "数据表", "获取全部值")
        Assert.Equal(32.0, Scalar("SELECT 统一零售价 FROM 配件 WHERE _Identify = 1"))
        Assert.Equal("", Errors)
    End Sub

End Class
