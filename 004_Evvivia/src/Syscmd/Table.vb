Option Compare Text

Imports System.Data.Odbc

Namespace Syscmd
    Partial Public Module Table

        '菜单：数据表|新建数据表
        Public Sub AddDataTable()

        End Sub

        '菜单：数据表|修改表结构
        Public Sub ModiStructure()

        End Sub

        '菜单：数据表|新建外部表
        Public Sub AddOuterTable()

        End Sub

        '菜单：数据表|修改外部表设置
        Public Sub ModifyOuterTableSetting()

        End Sub

        '菜单：数据表|新建外部查询
        Public Sub AddOuterQuery()

        End Sub

        '菜单：数据表|修改外部查询设置
        Public Sub ModifyOuterQuerySetting()

        End Sub

        '菜单：数据表|新建内部查询
        Public Sub AddInnerQuery()

        End Sub

        Public Sub ModifyInnerQuery()

        End Sub

        Public Sub Delete()

        End Sub

        Public Sub ModifyDataRelation()

        End Sub

        '菜单：数据表|获取全部值
        Public Sub GetAllValue()

        End Sub

        '菜单：数据表|状态查看器
        Public Sub StatusViewer()

        End Sub

        '菜单：数据表|刷新
        Public Sub Refresh()
            ' Refresh has no logic of its own; it only calls Load, so any change to what a refresh
            ' does belongs in Load.
            Load()
        End Sub

        ''' <summary>
        ''' Reads the data of the current table from the database again, through its adapter.
        ''' </summary>
        Private Sub Load()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t IsNot Nothing Then Reload(t.DataTable)
        End Sub

        Friend Sub Reload(ByVal dt As DataTable)
            dt.BaseTable.Clear()
            DataTable.FillTable(dt._Adapter.SelectCommand, dt.BaseTable)
            dt.Refresh()
        End Sub

        '菜单：数据表|设置函数字段
        Public Sub SetFunctionColumn()

        End Sub

        '菜单：数据表|打印预览
        ''' <summary>
        ''' Previews the current table as its print settings (页面设置) lay it out.
        ''' </summary>
        Public Sub PrintPreview()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim doc = New PrintRenderer(t).CreateDocument()
            If doc IsNot Nothing Then doc.PrintPreview()
        End Sub

        '菜单：数据表|打印
        ''' <summary>
        ''' Prints the current table on the printer of its print settings; with no printer installed
        ''' that is said and the pages are shown in the preview instead.
        ''' </summary>
        Public Sub Print()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            If GlobalProperties.InstalledPrinters.Count = 0 Then
                MessageBox.Show("本机没有安装打印机，将在预览中显示打印结果。", "打印", MessageBoxButtons.OK, MessageBoxIcon.Information)
                PrintPreview()
                Return
            End If
            Dim doc = New PrintRenderer(t).CreateDocument()
            If doc IsNot Nothing Then doc.Print()
        End Sub

        '菜单：数据表|页面设置
        ''' <summary>
        ''' Edits the print settings of the current table in frmPageSetting.
        ''' </summary>
        Public Sub PageSetting()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmPageSetting(t.PrintInfo)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>The file chosen in a file dialog, or Nothing when it was cancelled.</summary>
        Private Function ChooseFile(ByVal dialog As FileDialog, ByVal title As String, ByVal filter As String) As String
            Using dialog
                dialog.Title = title
                dialog.Filter = filter
                Return If(dialog.ShowDialog() = DialogResult.OK, dialog.FileName, Nothing)
            End Using
        End Function

        '菜单：数据表|RTF模板
        ''' <summary>
        ''' Fills the [列名] fields of an RTF template from the current row of the current table and
        ''' saves the result as a new RTF file.
        ''' </summary>
        Public Sub RtfTemplate()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing OrElse t.Current Is Nothing Then Return
            Dim template = ChooseFile(New OpenFileDialog(), "选择RTF模板", "RTF文件(*.rtf)|*.rtf")
            If template Is Nothing Then Return
            Dim target = ChooseFile(New SaveFileDialog(), "保存报表", "RTF文件(*.rtf)|*.rtf")
            If target Is Nothing Then Return
            Using p As New RtfPrinter() With {.DataRow = t.Current.DataRow}
                p.Load(template)
                p.Save(target)
            End Using
            MessageBox.Show("报表已生成：" & target, "RTF模板", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        '菜单：数据表|模板报表
        ''' <summary>
        ''' Builds an Excel report from a template (see XLS.Book.Build) over the rows of the current
        ''' table and saves it.
        ''' </summary>
        Public Sub ExcelReport()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim template = ChooseFile(New OpenFileDialog(), "选择报表模板", "Excel文件(*.xls;*.xlsx)|*.xls;*.xlsx")
            If template Is Nothing Then Return
            Dim target = ChooseFile(New SaveFileDialog(), "保存报表", "Excel文件(*.xlsx)|*.xlsx")
            If target Is Nothing Then Return
            Dim book As New XLS.Book(template)
            book.Build()
            book.Save(target)
            MessageBox.Show("报表已生成：" & target, "模板报表", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

    End Module
End Namespace
