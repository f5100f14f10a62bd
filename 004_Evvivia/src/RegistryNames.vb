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

End Module
