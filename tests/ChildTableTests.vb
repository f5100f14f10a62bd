Imports System.Data.Odbc
Imports Evvivia

''' <summary>
''' Behind the key check: the child table 维修工单.售出配件 (SysRelation on 工单编号) shows the 售出配件
''' rows of 维修工单's current row, and a row added to it belongs to that order.
''' </summary>
Public Class ChildTableTests
    Implements IDisposable

    Private ReadOnly _file As String = ProjectTests.CopyProject()
    Private ReadOnly _form As New frmMain

    Public Sub New()
        ProjectLoader.OpenProject(_form, _file)
        _form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Close()
        _form.Dispose()
    End Sub

    <Fact>
    Public Sub ChildRowsFollowTheParentAndAddNewTakesItsKey()
        Dim parent As Table = GlobalProperties.Tables("维修工单")
        Dim child As Table = GlobalProperties.Tables("维修工单.售出配件")
        _form.MainPages.SelectedTabIndex = 0
        Application.DoEvents()
        parent.Position = parent.FindRow("工单编号 = 'GD0002'", 0, True)
        Assert.Equal({"P002", "P003"}, child.Rows.Select(Function(r) CStr(r("内部代码"))).ToArray())
        parent.Position = parent.FindRow("工单编号 = 'GD0001'", 0, True)
        Assert.Equal(0, child.Rows.Count)
        Dim added As Row = child.AddNew()
        added("内部代码") = "P001"
        Assert.Same(child.Current.DataRow.BaseDataRow, added.DataRow.BaseDataRow)
        child.DataTable.Save()
        Using cn As New OdbcConnection(service.ConnectionString(_file)), cmd As New OdbcCommand("SELECT 工单编号 FROM 售出配件 WHERE 内部代码 = 'P001'", cn)
            cn.Open()
            Assert.Equal("GD0001", cmd.ExecuteScalar())
        End Using
        ' The 售出配件 form's AfterLoad (fb42e0fb) allows editing the child table, its AfterClose stops it.
        child.AllowEdit = False
        GlobalProperties.Forms("售出配件").Show()
        Application.DoEvents()
        Assert.True(child.AllowEdit)
        GlobalProperties.Forms("售出配件").Close()
        Application.DoEvents()
        Assert.False(child.AllowEdit)
    End Sub
End Class
