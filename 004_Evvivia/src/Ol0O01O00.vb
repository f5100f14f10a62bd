' Lists the computer's serial ports and gathers Win32 and HID declarations for native work.
' MyPortCollections is a dictionary of Port objects keyed by name. Its PortNames property asks the
' operating system each time rather than reading the dictionary's keys. DeviceNativeMethods holds
' constants, Declare and DllImport entry points for kernel32, user32, HID.dll and SetupApi.dll,
' and sequential structures that copy the native layouts those calls fill. Handles and pointers
' pass as 32-bit Integer values. Every procedure in the module is a native declaration with no
' managed body.
Option Compare Text

Imports System.Runtime.InteropServices

''' <summary>
''' 集合类。
''' </summary>
Public Class MyPortCollections
    Inherits Dictionary(Of String, Port)

    ''' <summary>
    ''' 集合所有的串口名称。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PortNames() As List(Of String)
        Get
            ' Built fresh on every read from the live system, so it can name ports that have no
            ' entry in this dictionary, and it can leave out keys that are in it.
            Return GetPortNames()
        End Get
    End Property

    ''' <summary>
    ''' The names of the serial ports of this computer.
    ''' </summary>
    Private Function GetPortNames() As List(Of String)
        ' Copying the array into a new List gives the caller a list they can change without
        ' affecting anything else; each call queries the ports present at that moment.
        Return New List(Of String)(System.IO.Ports.SerialPort.GetPortNames())
    End Function

End Class


''' <summary>
''' Holds only native entry points, their constants and marshalling structures; Friend keeps them
''' inside this assembly.
''' </summary>
Friend Module DeviceNativeMethods

#Region "常量和Win32API的定义"
    ''' <summary>
    ''' The vendor and product IDs are Short, like HidAttributes.VendorID and ProductID, so they
    ''' compare bit for bit with what HidD_GetAttributes returns.
    ''' </summary>
    Private Const DEVICE_VENDOR_ID As Short = 13961
    ''' <summary>
    ''' A product ID above 32767 does not fit a positive Short, so it is written as a negative
    ''' number: -30878 has the same 16 bits as the unsigned 34658 (65536 - 30878).
    ''' </summary>
    Private Const DEVICE_PRODUCT_ID As Short = -30878

    ''' <summary>
    ''' Flags for SetupDiGetClassDevs, combined with Or: 2 Or 16 = 18 asks for interfaces of devices
    ''' that are present now.
    ''' </summary>
    Private Const DIGCF_PRESENT As Short = 2
    Private Const DIGCF_DEVICEINTERFACE As Short = 16
    ''' <summary>
    ''' SetupDiGetClassDevs and CreateFileA return -1 for a failed handle; GetLastError gives 259
    ''' once SetupDiEnumDeviceInterfaces has passed the last member index.
    ''' </summary>
    Private Const INVALID_HANDLE_VALUE As Short = -1
    Private Const ERROR_NO_MORE_ITEMS As Short = 259
    ''' <summary>
    ''' &amp;H80000000 as an Integer literal is negative, so GENERIC_READ Or GENERIC_WRITE gives
    ''' &amp;HC0000000, the read-write access passed to CreateFileA.
    ''' </summary>
    Private Const GENERIC_READ As Integer = &H80000000
    Private Const GENERIC_WRITE As Integer = &H40000000

    Private Const FILE_SHARE_READ As Short = 1
    Private Const FILE_SHARE_WRITE As Short = 2
    Private Const OPEN_EXISTING As Short = 3
    Private Const FILE_ATTRIBUTE_NORMAL As Short = 128
    ''' <summary>
    ''' When widened to Integer, -1 keeps all 32 bits set, which WaitForSingleObject reads as
    ''' waiting without a time limit.
    ''' </summary>
    Private Const INFINITE As Short = -1
    Private Const DATA_LENGTH As Short = 495

    ''' <summary>
    ''' As Long these hold 2^32, 2^31 - 1 and 2^31 without overflow, so 32-bit unsigned values fit.
    ''' For example, -1 + 4294967296 = 4294967295.
    ''' </summary>
    Private Const TWO_POW_32 As Long = 4294967296.0#
    Private Const MAX_INT32 As Long = 2147483647
    Private Const TWO_POW_31 As Long = 2147483648.0#
    Private Const TEA_DELTA As Long = -1640531527

    Private _lastValue As Long

    ''' <summary>
    ''' With ByRef Byte, passing arr(0) hands over the address of the array's first element; exactly
    ''' length bytes are copied, so both sides must hold at least that many.
    ''' </summary>
    Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByRef source As Byte, ByVal length As Integer)
    ''' <summary>
    ''' Declare marshals the String as an ANSI copy, so length counts ANSI bytes, not .NET
    ''' characters.
    ''' </summary>
    Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByVal source As String, ByVal length As Integer)
    ''' <summary>
    ''' The StringBuilder overload lets the native copy write into the builder's buffer; its
    ''' capacity must cover length.
    ''' </summary>
    Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByVal destination As System.Text.StringBuilder, ByRef source As Byte, ByVal length As Integer)

    ''' <summary>
    ''' The usual Windows order is: HidD_GetHidGuid, SetupDiGetClassDevs with the flags above,
    ''' SetupDiEnumDeviceInterfaces by rising index, SetupDiGetDeviceInterfaceDetail for the path,
    ''' CreateFileA, then HidD_GetAttributes. The info list is freed with
    ''' SetupDiDestroyDeviceInfoList.
    ''' </summary>
    Private Declare Function HidD_GetAttributes Lib "HID.dll" Alias "HidD_GetAttributes" (ByVal hidDeviceObject As Integer, ByRef attributes As HidAttributes) As Boolean
    Private Declare Function HidD_GetHidGuid Lib "HID.dll" Alias "HidD_GetHidGuid" (ByRef hidGuid As DeviceGuid) As Integer
    ''' <summary>
    ''' The preparsed data from HidD_GetPreparsedData feeds HidP_GetCaps and must be returned
    ''' through HidD_FreePreparsedData.
    ''' </summary>
    Private Declare Function HidD_GetPreparsedData Lib "HID.dll" Alias "HidD_GetPreparsedData" (ByVal hidDeviceObject As Integer, ByRef preparsedData As Integer) As Boolean
    Private Declare Function HidP_GetCaps Lib "HID.dll" Alias "HidP_GetCaps" (ByVal preparsedData As Integer, ByRef capabilities As HidpCaps) As Integer
    Private Declare Function HidD_FreePreparsedData Lib "HID.dll" Alias "HidD_FreePreparsedData" (ByVal preparsedData As Integer) As Boolean
    ''' <summary>
    ''' The feature report buffer starts with the report ID byte; its length comes from
    ''' HidpCaps.FeatureReportByteLength.
    ''' </summary>
    Private Declare Function HidD_SetFeature Lib "HID.dll" Alias "HidD_SetFeature" (ByVal hidDeviceObject As Integer, ByRef reportBuffer As Byte, ByVal reportBufferLength As Integer) As Boolean
    Private Declare Function HidD_GetFeature Lib "HID.dll" Alias "HidD_GetFeature" (ByVal hidDeviceObject As Integer, ByRef reportBuffer As Byte, ByVal reportBufferLength As Integer) As Boolean
    Private Declare Function SetupDiGetClassDevs Lib "SetupApi.dll" Alias "SetupDiGetClassDevsA" (ByRef classGuid As DeviceGuid, ByVal enumerator As Integer, ByVal hwndParent As Integer, ByVal flags As Integer) As Integer
    Private Declare Function SetupDiDestroyDeviceInfoList Lib "SetupApi.dll" Alias "SetupDiDestroyDeviceInfoList" (ByVal deviceInfoSet As Integer) As Boolean
    Private Declare Function SetupDiGetDeviceInterfaceDetail Lib "SetupApi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal deviceInfoSet As Integer, ByRef deviceInterfaceData As DeviceInterfaceData, ByRef deviceInterfaceDetailData As DeviceInterfaceDetailData, ByVal deviceInterfaceDetailDataSize As Integer, ByRef requiredSize As Integer, ByVal deviceInfoData As Integer) As Boolean
    ''' <summary>
    ''' Returns False once memberIndex passes the last interface; GetLastError then tells the end of
    ''' the list apart from a real failure.
    ''' </summary>
    Private Declare Function SetupDiEnumDeviceInterfaces Lib "SetupApi.dll" Alias "SetupDiEnumDeviceInterfaces" (ByVal deviceInfoSet As Integer, ByVal deviceInfoData As Integer, ByRef interfaceClassGuid As DeviceGuid, ByVal memberIndex As Integer, ByRef deviceInterfaceData As DeviceInterfaceData) As Boolean

    Private Declare Function CreateFileA Lib "kernel32.dll" Alias "CreateFileA" (ByVal fileName As String, ByVal desiredAccess As Integer, ByVal shareMode As Integer, ByVal securityAttributes As Integer, ByVal creationDisposition As Integer, ByVal flagsAndAttributes As Integer, ByVal templateFile As Integer) As Integer
    Private Declare Function GetLastError Lib "kernel32.dll" Alias "GetLastError" () As Integer
    Private Declare Function lstrcpyA Lib "kernel32.dll" Alias "lstrcpyA" (ByVal lpString1 As String, ByRef lpString2 As Byte) As Integer

    ''' <summary>
    ''' A named semaphore is shared by every process that opens the same name. WaitForSingleObject
    ''' returns 0 when it is acquired, and each acquire needs one ReleaseSemaphore.
    ''' </summary>
    Private Declare Function CreateSemaphore Lib "kernel32.dll" Alias "CreateSemaphoreA" (ByVal semaphoreAttributes As Integer, ByVal initialCount As Integer, ByVal maximumCount As Integer, ByVal name As String) As Integer
    Private Declare Function WaitForSingleObject Lib "kernel32.dll" Alias "WaitForSingleObject" (ByVal handle As Integer, ByVal milliseconds As Integer) As Integer
    Private Declare Function ReleaseSemaphore Lib "kernel32.dll" Alias "ReleaseSemaphore" (ByVal semaphore As Integer, ByVal releaseCount As Integer, ByRef previousCount As Integer) As Integer
    Public Declare Function lstrlenA Lib "kernel32.dll" Alias "lstrlenA" (ByVal text As String) As Integer


    '--------------------------------------------------------------------------------
    'RtlMoveMemory - memcopy
    '
    Public Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByRef source As Integer, ByVal length As Integer)
    ''' <summary>
    ''' These overloads move an Integer's bytes to or from a byte array: copying 4 bytes of 258
    ''' gives 2, 1, 0, 0 on little-endian Windows.
    ''' </summary>
    Public Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Integer, ByRef source As Byte, ByVal length As Integer)

    ''' <summary>
    ''' DllImport in Visual Basic defaults to ANSI and a non-exact name, so this binds to
    ''' CreateFileA; UInteger lets &amp;H80000000UI be passed without a sign.
    ''' </summary>
    <DllImport("kernel32.dll")> _
    Friend Function CreateFile(ByVal fileName As String, ByVal desiredAccess As UInteger, ByVal shareMode As Integer, ByVal securityAttributes As Integer, ByVal creationDisposition As Integer, ByVal flagsAndAttributes As Integer, ByVal templateFile As Integer) As Integer
    End Function

    <DllImport("kernel32.dll")> _
    Friend Function CloseHandle(ByVal handle As Integer) As Integer
    End Function

    ''' <summary>
    ''' SetLastError keeps the failure code for Marshal.GetLastWin32Error; passing 0 for overlapped
    ''' makes the read synchronous.
    ''' </summary>
    <DllImport("kernel32.dll", SetLastError:=True)> _
    Friend Function ReadFile(ByVal file As Integer, ByVal buffer As Byte(), ByVal numberOfBytesToRead As UInteger, ByRef numberOfBytesRead As Integer, ByVal overlapped As UInteger) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)> _
    Friend Function WriteFile(ByVal file As Integer, ByVal buffer As Byte(), ByVal numberOfBytesToWrite As UInteger, ByRef numberOfBytesWritten As Integer, ByVal overlapped As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' Returns nonzero when an instance of the pipe becomes free within timeout milliseconds.
    ''' </summary>
    <DllImport("kernel32.dll")> _
    Friend Function WaitNamedPipe(ByVal pipeName As String, ByVal timeout As Integer) As Integer
    End Function

    ''' <summary>
    ''' Gives IntPtr.Zero when no top-level window matches; passing Nothing for className matches
    ''' any class.
    ''' </summary>
    <DllImport("user32.dll")> _
    Friend Function FindWindow(ByVal className As String, ByVal windowName As String) As IntPtr
    End Function

    ''' <summary>
    ''' The StringBuilder's capacity must be at least maxCount, since the window text is copied into
    ''' its buffer.
    ''' </summary>
    <DllImport("user32.dll")> _
    Friend Function GetWindowText(ByVal hWnd As IntPtr, ByVal text As System.Text.StringBuilder, ByVal maxCount As Integer) As Integer
    End Function


    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Friend Function ShowWindow(ByVal hWnd As IntPtr, ByVal cmdShow As Integer) As Integer
    End Function


    ''' <summary>
    ''' In Win32, CloseWindow minimizes the window rather than destroying it.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Friend Function CloseWindow(ByVal hWnd As IntPtr) As Integer
    End Function


    ''' <summary>
    ''' Win32 only lets the thread that created a window destroy it.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Friend Function DestroyWindow(ByVal hWnd As IntPtr) As Integer
    End Function


    ''' <summary>
    ''' The library is only looked for on the first call, which throws DllNotFoundException if it
    ''' cannot be found.
    ''' </summary>
    <DllImport("Evvivia.core.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Friend Function LoadRuntime() As Boolean
    End Function

#End Region

    ''' <summary>
    ''' StructLayout defaults to ANSI, so the 255 Chars marshal as single bytes, filled with the
    ''' device path by SetupDiGetDeviceInterfaceDetailA.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure DeviceInterfaceDetailData
        Public cbSize As Integer

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=255)> _
        Public DevicePath As Char()
    End Structure


    ''' <summary>
    ''' cbSize must be set to the structure's native size before SetupDiEnumDeviceInterfaces fills
    ''' it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure DeviceInterfaceData
        Public cbSize As Integer
        Public InterfaceClassGuid As DeviceGuid
        Public Flags As Integer
        Public Reserved As Integer
    End Structure

    ''' <summary>
    ''' Four inline byte arrays make 4 + 2 + 2 + 8 = 16 bytes, the layout of a native GUID, and keep
    ''' the bytes in memory order.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure DeviceGuid 'GUID
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> _
        Public Data1 As Byte()

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
        Public Data2 As Byte()

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
        Public Data3 As Byte()

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> _
        Public Data4 As Byte()
    End Structure


    <StructLayout(LayoutKind.Sequential)> _
    Private Structure HidpCaps
        Public Usage As Short
        Public UsagePage As Short
        Public InputReportByteLength As Short
        Public OutputReportByteLength As Short
        Public FeatureReportByteLength As Short
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> _
        Public Reserved As Short()
        Public NumberLinkCollectionNodes As Short
        Public NumberInputButtonCaps As Short
        Public NumberInputValueCaps As Short
        Public NumberInputDataIndices As Short
        Public NumberOutputButtonCaps As Short
        Public NumberOutputValueCaps As Short
        Public NumberOutputDataIndices As Short
        Public NumberFeatureButtonCaps As Short
        Public NumberFeatureValueCaps As Short
        Public NumberFeatureDataIndices As Short
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure DeviceInfoData
        Public cbSize As Integer
        Public ClassGuid As DeviceGuid
        Public DevInst As Integer
        Public Reserved As Integer
    End Structure

    ''' <summary>
    ''' Size must be set before HidD_GetAttributes; VendorID and ProductID are then compared with
    ''' the Short constants above.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure HidAttributes
        Public Size As Integer
        Public VendorID As Short
        Public ProductID As Short
        Public VersionNumber As Short
    End Structure

End Module
