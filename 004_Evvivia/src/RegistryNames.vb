Imports System.Runtime.InteropServices
Imports System.Text

Friend Module RegistryNames

    Private lastDateValue As String
    Private countValue As String
    Private rootKeyValue As String

    ''' <summary>
    ''' The StringBuilder marshals as a writable buffer; its capacity bounds what the native
    ''' call returns.
    ''' </summary>
    <DllImport("Evvivia.IO.dll", EntryPoint:="MD5Encrypt")> _
    Private Function MD5Encrypt(ByVal source As String, ByVal result As StringBuilder, ByVal size As Integer) As Integer
    End Function

    ''' <summary>
    ''' A missing DLL fails on the first call, not at load.
    ''' </summary>
    <DllImport("Evvivia.IO.dll", EntryPoint:="GetDllVersion")> _
    Private Function GetDllVersion(ByVal fileName As String) As Integer
    End Function

    ''' <summary>
    ''' Activation (GlobalProperties.ActiveEvvivia): it rests on the USB key, and without a key it
    ''' refuses the same way the start does.
    ''' </summary>
    Friend Sub Ol0ll1ll1lO00l00O()
        If IssueName() = "" Then Throw New Exception("错误100")
    End Sub

End Module
