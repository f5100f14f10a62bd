Option Compare Text

Imports Evvivia.Syscmd

Namespace Syscmd

    Public Module Edit

        ''' <summary>
        ''' 插入附件。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub InsertFile()
            Dim T As Table = GlobalProperties.CurrentTable
        End Sub

    End Module

End Namespace
