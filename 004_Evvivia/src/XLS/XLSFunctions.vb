' Reports builds a new XLS.ReportCollection on every read, reloading the saved names, so reports
' added through Item on one read are gone by the next.
Option Compare Text

Namespace XLS
    Public Module XLSFunctions

        Private _Reports As ReportCollection

        ''' <summary>
        ''' 报表集合。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Reports() As Evvivia.XLS.ReportCollection
            Get
                Dim RC As XLS.ReportCollection = New XLS.ReportCollection()
                Return RC
            End Get
        End Property

    End Module
End Namespace
