Imports Evvivia.Chart
Imports Evvivia.Common
Namespace Syscmd
Public Module Column

    Public Sub InsertDataColumn()

    End Sub
    Public Sub AddDataColumn()


    End Sub
    Public Sub InsertExpressionColumn()

    End Sub
    Public Sub AddExpressionColumn()

    End Sub
    Public Sub EditGetValueCode()

    End Sub
    Public Sub Delete()

    End Sub

    Private Sub ModiDataColumn()

    End Sub


    ''' <summary>
    ''' ChangeType, Modify and, through Modify, Rename all run ModiDataColumn, so a change there
    ''' reaches all three.
    ''' </summary>
    Public Sub ChangeType()
        ModiDataColumn()
    End Sub

    Public Sub Modify()
        ModiDataColumn()
    End Sub


    Public Sub Rename()
        Modify()

    End Sub
    Public Sub ModifyProperty()
    End Sub
    Public Sub GetAllValue()

    End Sub
End Module
End Namespace
