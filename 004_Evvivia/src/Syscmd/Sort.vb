Option Compare Text

Imports System.Windows.Forms
Imports WinDraw = System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid

Namespace Syscmd

    ''' <summary>
    ''' 排序命令的集合。
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Module Sort

#Region "升序"

        ''' <summary>
        ''' 升序。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Ascending()
            ' Ascending is the False case of Sort's flag.
            Sort(False)
        End Sub

#End Region

        ''' <summary>
        ''' Sorts the current table on the current column, descending when asked, between the
        ''' BeforeSort (which may change the sort or cancel) and AfterSort handlers of the table's code.
        ''' </summary>
        Private Sub Sort(ByVal descending As Boolean)
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Dim c As Evvivia.Col = Filter.CurrentCol(t)
            If c Is Nothing Then Return
            Dim e As New SortEventArgs(t, Filter.FieldName(c) & If(descending, " DESC", " ASC"))
            ProjectLoader.RaiseTableEvent(t, "BeforeSort", e)
            If e.Cancel Then Return
            t.View.Sort = e.Sort
            ProjectLoader.RaiseTableEvent(t, "AfterSort", New SortEventArgs(t, e.Sort))
        End Sub

    End Module

End Namespace
