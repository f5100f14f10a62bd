Imports Evvivia

''' <summary>
''' 数据表|导入导出: import from another SQLite database, an .xlsx and delimited texts into new and
''' existing tables, export to a new table, an .xlsx and a text, merge (Merger) and fill (Filler);
''' run from the entries with their dialogs filled as a user does, read back from the files.
''' </summary>
Public Class ImportExportTests
    Inherits JobTests

    ''' <summary>
    ''' Files the tests create, such as source databases, workbooks and texts, go in the folder of
    ''' the project file _file, so the paths given to the open and save dialogs lie beside the
    ''' project.
    ''' </summary>
    Private ReadOnly _folder As String = IO.Path.GetDirectoryName(_file)

    ''' <summary>Names the file in the open file dialog and presses its button.</summary>
    Private Shared Sub Pick(ByVal file As String)
        ' The function returns False while no visible form of type name DialogForm is open, and
        ' True once it has named the file and pressed the button.
        JobTablesTests.Later(Function()
                                 Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
                                 If dialog Is Nothing Then Return False
                                 ' The file name box is taken to be the first ComboBox whose text
                                 ' is still empty.
                                 dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = file
                                 ' Accepting either "Open" or "Save" lets the same helper answer
                                 ' the open dialog of the imports and the save dialog of the
                                 ' exports.
                                 dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                 Return True
                             End Function)
    End Sub

    ''' <summary>A SQLite file 外部.db with a table 零件 (名称, 数量) of the rows given.</summary>
    Private Function SourceDatabase(ByVal ParamArray rows As String()) As String
        ' The file name is fixed, so a test calls this once; a second call would run CREATE TABLE
        ' on a table that already exists.
        Dim file As String = IO.Path.Combine(_folder, "外部.db")
        ProjectTests.Scalar(file, "CREATE TABLE 零件 (名称 TEXT, 数量 INTEGER)")
        For Each r As String In rows
            ' Each row string is spliced into VALUES as it stands, so callers pass SQL literals
            ' with their quotes, e.g. "'螺丝', 12".
            ProjectTests.Scalar(file, "INSERT INTO 零件 VALUES (" & r & ")")
        Next
        Return file
    End Function

    ''' <summary>Chooses the target table and all columns in ImportColumnsForm; the messages shown.</summary>
    Private Shared Sub ImportColumns(ByVal table As String, ByVal shown As List(Of String))
        ' Setting lstTable.Text to a name no table has makes the import create that table; an
        ' existing name imports into it.
        TableTests.OnDialog(Of ImportColumnsForm)(Sub(f)
                                                      f.lstTable.Text = table
                                                      For i As Integer = 0 To f.lstCols.Items.Count - 1
                                                          f.lstCols.SetItemChecked(i, True)
                                                      Next
                                                      ' The messages answered while importing are appended
                                                      ' to the caller's list, so one list gathers those of
                                                      ' every step.
                                                      shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() f.btnImport.PerformClick()))
                                                  End Sub)
    End Sub

    ''' <summary>Imports the file through 导入文件 (separator comma or tab) into the table; the messages shown.</summary>
    Private Function ImportFile(ByVal file As String, ByVal comma As Boolean, ByVal table As String) As List(Of String)
        Dim shown As New List(Of String)
        ' The dialog handler is queued before the entry is clicked, because the click shows
        ' SeparatorOptionsForm modally and does not return until it closes.
        TableTests.OnDialog(Of SeparatorOptionsForm)(Sub(f)
                                                         f.Comma.Checked = comma
                                                         Pick(file)
                                                         ' Pick is queued before Button3 is pressed, so the
                                                         ' file dialog that button brings up is answered as
                                                         ' soon as it appears.
                                                         f.Button3.PerformClick()
                                                         shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() f.Button1.PerformClick()))
                                                         ' Only when Button1 left the form's result OK does
                                                         ' the column dialog follow and get answered;
                                                         ' otherwise the form is closed through Button2.
                                                         If f.DialogResult = DialogResult.OK Then ImportColumns(table, shown) Else f.Button2.PerformClick()
                                                     End Sub)
        ' Messages shown after the separator form closes are caught here, so the returned list
        ' holds those of both the dialog and the entry.
        shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "数据表", "导入文件")))
        Return shown
    End Function

    <Fact>
    Public Sub ImportsATableOfAnotherDatabaseIntoANewTable()
        Dim file As String = SourceDatabase("'螺丝', 12", "'垫片', 3")
        Dim shown As New List(Of String)
        ' Pick comes before Button1 so the file dialog is answered, and the source's tables are
        ' listed before 零件 is selected.
        TableTests.OnDialog(Of TableImportForm)(Sub(f)
                                                    Pick(file)
                                                    f.Button1.PerformClick()
                                                    f.lstTables.SelectedItem = "零件"
                                                    f.Button3.PerformClick()
                                                End Sub)
        ' ImportColumns is queued before the click, ready to answer the column dialog that follows
        ' TableImportForm, with the new table name 零件表.
        ImportColumns("零件表", shown)
        CommandMenuTests.ClickEntry(_form, "数据表", "导入数据库")
        Assert.Empty(shown)
        ' Both source rows arrived: 12 + 3 = 15.
        Assert.Equal(15L, CLng(Scalar("SELECT SUM(数量) FROM 零件表")))
        Assert.Equal("垫片", Scalar("SELECT 名称 FROM 零件表 WHERE 数量 = 3"))
        ' The new table is registered exactly once in SysTable, and the import makes it the
        ' current table.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SysTable WHERE Name = '零件表'")))
        Assert.Same(GlobalProperties.Tables("零件表"), GlobalProperties.CurrentTable)
    End Sub

    ''' <summary>
    ''' An .xlsx into a new table, a tab-separated text into that table; a comma text read with tabs
    ''' and a text with a column the table lacks are told, and nothing is imported.
    ''' </summary>
    <Fact>
    Public Sub ImportsExcelAndTextsIntoNewAndExistingTablesTellingWrongFiles()
        Dim book As New C1.C1Excel.C1XLBook
        ' CObj gives every tuple the same Object third item, so string and Double cells share one
        ' array; row 0 is the header.
        For Each cell In {(0, 0, "名称"), (0, 1, "数量"), (1, 0, "螺丝"), (1, 1, CObj(12.0)), (2, 0, "垫片"), (2, 1, CObj(3.0))}
            book.Sheets(0)(cell.Item1, cell.Item2).Value = cell.Item3
        Next
        Dim xlsx As String = IO.Path.Combine(_folder, "货品.xlsx"), tsv As String = IO.Path.Combine(_folder, "货品.txt"), csv As String = IO.Path.Combine(_folder, "货品.csv")
        book.Save(xlsx)
        IO.File.WriteAllLines(tsv, {"名称" & vbTab & "数量", "螺母" & vbTab & "7"})
        ' The comma text has a header 单价 that 货品 lacks, and it has no tab in its first line.
        IO.File.WriteAllLines(csv, {"名称,单价", "螺母,2"})
        Assert.Empty(ImportFile(xlsx, False, "货品"))
        ' The Double cells of the workbook give the new column 数量 the SQLite type REAL.
        Assert.Equal("REAL", Scalar("SELECT type FROM pragma_table_info('货品') WHERE name = '数量'"))
        ' The tab text goes into the now existing 货品: 12 + 3 + 7 = 22.
        Assert.Empty(ImportFile(tsv, False, "货品"))
        Assert.Equal(22.0, CDbl(Scalar("SELECT SUM(数量) FROM 货品")))
        ' Read with tabs, the comma text's first line has no separator; only the first message is
        ' checked.
        Assert.Equal({"文件""货品.csv""的第一行中没有所选的分隔符！"}, ImportFile(csv, False, "货品").Take(1))
        Assert.Equal({"数据表""货品""中没有列""单价""！"}, ImportFile(csv, True, "货品"))
        ' Two rows from the workbook plus one from the tab text: neither attempt with the comma
        ' text added a row.
        Assert.Equal(3L, CLng(Scalar("SELECT COUNT(*) FROM 货品")))
    End Sub

    <Fact>
    Public Sub ExportsTheChosenColumnsToANewTable()
        GlobalProperties.CurrentTable = GlobalProperties.Tables("配件")
        TableTests.OnDialog(Of ExportColumnsForm)(Sub(f)
                                                      f.txtTableName.Text = "配件副本"
                                                      ' The columns are ticked by name through IndexOf, so
                                                      ' their order in the list does not matter.
                                                      f.lstCols.SetItemChecked(f.lstCols.Items.IndexOf("内部代码"), True)
                                                      f.lstCols.SetItemChecked(f.lstCols.Items.IndexOf("产品名称"), True)
                                                      f.btnExport.PerformClick()
                                                  End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "导出到新表")
        Assert.Equal(Scalar("SELECT COUNT(*) FROM 配件"), Scalar("SELECT COUNT(*) FROM 配件副本"))
        Assert.Equal(Scalar("SELECT 产品名称 FROM 配件 WHERE 内部代码 = 'P001'"), Scalar("SELECT 产品名称 FROM 配件副本 WHERE 内部代码 = 'P001'"))
        ' The copy has three columns: the two ticked and one more the export adds.
        Assert.Equal(3L, CLng(Scalar("SELECT COUNT(*) FROM pragma_table_info('配件副本')")))
    End Sub

    ''' <summary>Two columns of 配件 to an .xlsx and to a comma text with its header, read back.</summary>
    <Fact>
    Public Sub ExportsToExcelAndTextReadBack()
        Dim t As Table = GlobalProperties.Tables("配件")
        GlobalProperties.CurrentTable = t
        Dim xlsx As String = IO.Path.Combine(_folder, "配件.xlsx"), txt As String = IO.Path.Combine(_folder, "配件.txt")
        ' The same two columns are ticked in both export dialogs, so the text and the workbook can
        ' be compared line by line.
        Dim check = Sub(list As CheckedListBox)
                        list.SetItemChecked(list.Items.IndexOf("内部代码"), True)
                        list.SetItemChecked(list.Items.IndexOf("产品名称"), True)
                    End Sub
        TableTests.OnDialog(Of ExportColumnsForm2)(Sub(f)
                                                       check(f.lstColumns)
                                                       Pick(xlsx)
                                                       f.Button2.PerformClick()
                                                   End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "导出Excel")
        TableTests.OnDialog(Of ExportOptionsForm2)(Sub(f)
                                                       check(f.lstColumns)
                                                       f.Comma.Checked = True
                                                       Pick(txt)
                                                       f.Button2.PerformClick()
                                                   End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "导出文本")
        ' The expected first data line is built from the base table's first row, joined with the
        ' chosen comma.
        Dim first As String = t.DataTable.BaseTable.Rows(0)("内部代码").ToString() & "," & t.DataTable.BaseTable.Rows(0)("产品名称").ToString()
        Dim lines As String() = IO.File.ReadAllLines(txt)
        Assert.Equal({"内部代码,产品名称", first}, lines.Take(2))
        ' The text has a header line plus one line per base row.
        Assert.Equal(t.DataTable.BaseTable.Rows.Count + 1, lines.Length)
        Dim book As New C1.C1Excel.C1XLBook
        book.Load(xlsx)
        ' Sheet row 0 holds the header, so row 1 is the first record; the sheet's row count
        ' matches the text's line count, header included.
        Assert.Equal(first, book.Sheets(0)(1, 0).Text & "," & book.Sheets(0)(1, 1).Text)
        Assert.Equal(lines.Length, book.Sheets(0).Rows.Count)
    End Sub

    ''' <summary>
    ''' 导入到当前表 takes another database's rows into the current table: by key skipped or updated,
    ''' or all appended; a source without the key column is told for the keyed ways.
    ''' </summary>
    <Fact>
    Public Sub ImportsIntoTheCurrentTableSkippingUpdatingOrAppending()
        Dim file As String = SourceDatabase("'螺丝', 12")
        ProjectTests.Scalar(file, "CREATE TABLE 带键 (_Identify INTEGER PRIMARY KEY, 名称 TEXT, 数量 INTEGER)")
        ProjectTests.Scalar(file, "INSERT INTO 带键 VALUES (1, '螺丝', 12), (5, '垫片', 3)")
        ' 库存 is created in the project's own database with one row, 螺母 with key 1, and registered
        ' in SysTable; the reopen loads it as a table.
        For Each sql As String In {"CREATE TABLE 库存 (_Identify INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT, 数量 INTEGER)", "INSERT INTO 库存 (名称, 数量) VALUES ('螺母', 1)", "INSERT INTO SysTable VALUES ('库存', '库存', '', 99)"}
            Scalar(sql)
        Next
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        GlobalProperties.CurrentTable = GlobalProperties.Tables("库存")
        ' Pick and OnDialog are both queued before the blocking click; way picks the radio button
        ' of the import mode.
        Dim import = Function(table As String, way As Func(Of ImportTablesForm, RadioButton)) As List(Of String)
                         Pick(file)
                         TableTests.OnDialog(Of ImportTablesForm)(Sub(f)
                                                                      f.lstTables.SelectedItem = table
                                                                      way(f).Checked = True
                                                                      f.Button3.PerformClick()
                                                                  End Sub)
                         Return JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "数据表", "导入到当前表"))
                     End Function
        ' 零件 has no _Identify column, so the keyed mode is refused before anything is read.
        Assert.Equal({"表""零件""没有主键列_Identify！"}, import("零件", Function(f) f.SkipExistRow))
        ' Skipping: key 1 already holds 螺母 and is left alone, while key 5 is new and adds 垫片.
        Assert.Empty(import("带键", Function(f) f.SkipExistRow))
        Assert.Equal("螺母|垫片", Scalar("SELECT group_concat(名称, '|') FROM 库存"))
        ' Updating: key 1 becomes 螺丝 with 12, and key 5 is rewritten with the same values.
        Assert.Empty(import("带键", Function(f) f.UpdateExistRow))
        Assert.Equal("螺丝|垫片", Scalar("SELECT group_concat(名称, '|') FROM 库存"))
        ' Ignoring the key appends both source rows again: 12 + 3 + 12 + 3 = 30 over 4 rows.
        Assert.Empty(import("带键", Function(f) f.IgnorePrimaryKey))
        Assert.Equal(30L, CLng(Scalar("SELECT SUM(数量) FROM 库存")))
        Assert.Equal(4, GlobalProperties.Tables("库存").Rows.Count)
    End Sub

    ''' <summary>
    ''' 合并 adds another database's rows to the current table by the columns of the same names;
    ''' Merger's field map takes other names, and a map of a column the source lacks is told.
    ''' </summary>
    <Fact>
    Public Sub MergesRowsByNamesAndByFieldMap()
        Dim file As String = SourceDatabase("'螺丝', 12", "'垫片', 3")
        ' 库存 gets a column 品名 that the source lacks, as a target for the field map.
        For Each sql As String In {"CREATE TABLE 库存 (_Identify INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT, 数量 INTEGER, 品名 TEXT)", "INSERT INTO 库存 (名称, 数量) VALUES ('螺母', 1)", "INSERT INTO SysTable VALUES ('库存', '库存', '', 99)"}
            Scalar(sql)
        Next
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        GlobalProperties.CurrentTable = GlobalProperties.Tables("库存")
        TableTests.OnDialog(Of TableImportForm)(Sub(f)
                                                    Pick(file)
                                                    f.Button1.PerformClick()
                                                    f.lstTables.SelectedItem = "零件"
                                                    f.Button3.PerformClick()
                                                End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "合并")
        ' 合并 matched 名称 and 数量 by name: 1 + 12 + 3 = 16 over 3 rows.
        Assert.Equal(16L, CLng(Scalar("SELECT SUM(数量) FROM 库存")))
        Assert.Equal(3, GlobalProperties.Tables("库存").Rows.Count)
        ' Merger is run directly; the map sends the source's 名称 into 品名, and Merge returns the
        ' number of rows added.
        Dim m As New Merger With {.Format = "Database", .SourcePath = file, .SourceTableName = "零件", .DataTableName = "库存"}
        m.FieldMaps.Add("名称", "品名")
        ' In the two rows added this way 名称 stays null, since only 品名 received the source's names.
        Assert.Equal(2, m.Merge())
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM 库存 WHERE 品名 IN ('螺丝', '垫片') AND 名称 IS NULL")))
        ' The map still holds 名称→品名; the added 单价 names a source column that 零件 does not have, so
        ' Merge throws ImportException.
        m.FieldMaps.Add("单价", "数量")
        Assert.Equal("数据源中没有列""单价""！", Assert.Throws(Of ImportException)(Function() m.Merge()).Message)
    End Sub

    ''' <summary>Filler adds the distinct, non-empty values of a filtered source not yet in the table.</summary>
    <Fact>
    Public Sub FillsDistinctNewValuesFromAnotherTable()
        Dim source As DataTable = GlobalProperties.DataTables("配件"), target As DataTable = GlobalProperties.DataTables("基础信息")
        ' The target column is the first text column of 基础信息 other than _Identify.
        Dim col As String = target.BaseTable.Columns.Cast(Of System.Data.DataColumn)().First(Function(c) c.DataType Is GetType(String) AndAlso c.ColumnName <> "_Identify").ColumnName
        Dim f As New Filler With {.SourceTable = source, .DataTable = target, .SourceCols = "适用品牌", .DataCols = col, .Distinct = True, .ExcludeNullValue = True, .ExcludeExistValue = True}
        ' The expected count follows Filler's settings: ToString turns DBNull into "", so nulls
        ' and empty brands are dropped, then duplicates, then values the column already holds.
        Dim brands = source.BaseTable.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r("适用品牌").ToString()).Where(Function(b) b <> "").Distinct().ToList()
        Dim existing = target.BaseTable.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r(col).ToString()).ToList()
        Dim before As Long = CLng(Scalar("SELECT COUNT(*) FROM 基础信息"))
        Assert.Equal(brands.Except(existing).Count(), f.Fill())
        Assert.Equal(before + brands.Except(existing).Count(), CLng(Scalar("SELECT COUNT(*) FROM 基础信息")))
        ' A second Fill adds nothing, because every brand is now in the column.
        Assert.Equal(0, f.Fill())
    End Sub

End Class
