' Moves the 配件 table to whichever row becomes current in an event's table, and opens the 配件维护 form
' on a double-click.
Option Compare Text
Imports Evvivia
Public Module UserCode
	''' <summary>
	''' 表格当前记录发生变化事件
	''' </summary>
	Public Sub CurrentChanged(ByVal e As TableEventArgs)
		If e.Table.Current Is Nothing Then Return
		Dim dr As Evvivia.DataRow
		dr=e.Table.Current.DataRow
		Dim i As Integer
		i=Tables("配件").FindRow(dr)
		' A negative index means the row is absent from 配件, so its position stays unchanged.
		If i>=0 Then
			Tables("配件").Position=i
		End If
	End Sub

	''' <summary>
	''' 双击事件
	''' </summary>
	Public Sub DoubleClick(ByVal e As RowColEventArgs)
		Forms("配件维护").Open(Integer.MaxValue, Integer.MaxValue)
	End Sub

End Module
