Imports Evvivia

Public Class StartupTests
    ''' <summary>
    ''' No USB key is attached here: the start stops at the verification block with 错误100.
    ''' </summary>
    <Fact>
    Public Sub StartWithoutKeyIsRefused()
        Dim ex = Assert.Throws(Of Exception)(Sub() Main.RunStartup())
        Assert.Equal("错误100", ex.Message)
    End Sub
End Class
