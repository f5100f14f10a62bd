' When a table's current row changes and the 基础信息 form is open, moves 基础信息_Table1 to that same
' data row.
Option Compare Text
Imports Evvivia

Public Module UserCode

    
    Public Sub CurrentChanged(ByVal e As Evvivia.TableEventArgs)
        '当前行发生变化时
        If e.Table.Current Is Nothing Then Return

        If GlobalProperties.Forms("基础信息").Opened Then '窗口已打开
            Dim dr As Evvivia.DataRow = e.Table.Current.DataRow '取当前行的数据行
            Dim index As Integer = GlobalProperties.Tables("基础信息_Table1").FindRow(dr) '查找数据行在表1中的索引
            ' A negative index means Table1 lacks the row, so its position stays unchanged.
            If index >= 0 Then '如果索引大于等于0
                GlobalProperties.Tables("基础信息_Table1").Position = index '将表1的位置设置为该索引
            End If
        End If
    End Sub

End Module
