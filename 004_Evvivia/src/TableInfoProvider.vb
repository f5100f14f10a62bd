''' <summary>
''' Holds a readiness flag and a level that starts at 2.
''' </summary>
Friend Module TableInfoProvider
    Friend _dataReady As Boolean
    Private _infoLevel As Integer = 2
End Module
