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

        ''' <summary>
        ''' 分组统计: a group table of the current table's rows (frmGroupTableBuilder), shown as a page.
        ''' </summary>
        Public Sub GroupTable()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmGroupTableBuilder(t)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' 交叉统计: a cross table of the current table's rows (frmCrossTableBuilder), shown as a page.
        ''' </summary>
        Public Sub CrossTable()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmCrossTableBuilder(t)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' 图表: a chart of the current table's rows (ChartOptionsForm, then frmChart).
        ''' </summary>
        Public Sub Chart()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New frmChart(t)
                If f.EditOptions() Then f.ShowDialog()
            End Using
        End Sub

    End Module
End Namespace
