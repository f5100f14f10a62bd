Imports Evvivia

''' <summary>
''' Behind the key check: barcodes, serial ports, the SMS modem, fingerprint reader and camera, the
''' project's timers and network events (issue 29), from the 项目 tab's 设备 entries, on a temp copy of
''' the shipped project.
''' </summary>
Public Class DeviceTests
    Inherits JobTests

    ''' <summary>
    ''' 条码: with 内部代码 as the barcode's column, 保存 writes the labels of 选择配件's rows (three part
    ''' codes of ours), which decode back to those codes.
    ''' </summary>
    <Fact>
    Public Sub BarCodeLabelsOfATableColumnDecodeToItsCodes()
        Dim t As Table = GlobalProperties.Tables("选择配件")
        For Each code As String In {"P-1001", "P-1002", "P-1003"}
            t.AddNew()("内部代码") = code
        Next
        _form.MainPages.SelectedTab = _form.MainPages.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().First(Function(p) p.Name = "选择配件")
        t.Grid.Focus()
        Application.DoEvents()
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "labels.png")
        JobTablesTests.Later(Function()
                                 Dim f = Application.OpenForms.OfType(Of BarCodeGeneratorForm)().FirstOrDefault()
                                 If f Is Nothing Then Return False
                                 f.Builder.BindingField = "内部代码"
                                 f.txtCount.Value = 1
                                 JobTablesTests.Later(Function()
                                                          If Not Application.OpenForms.Cast(Of Form)().Any(Function(d) d.GetType().Name = "DialogForm") Then Return False
                                                          JobFormTests.SaveAs(file)
                                                          f.Button4.PerformClick()
                                                          Return True
                                                      End Function)
                                 f.btnSave.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "项目", "条码")
        Using sheet As New Bitmap(file)
            Dim found = New ZXing.BarcodeReader().DecodeMultiple(sheet)
            Assert.Equal({"P-1001", "P-1002", "P-1003"}, found.Select(Function(r) r.Text).OrderBy(Function(s) s))
        End Using
        Assert.Equal("", Errors)
    End Sub

End Class
