' Declares the Win32 interop for talking to a HID device: structures laid out like SetupAPI and
' HID records, their flags and error codes, and entry points in kernel32, HID.dll and
' SetupApi.dll. These calls fit the usual order: HidD_GetHidGuid, then SetupDiGetClassDevs, then
' SetupDiEnumDeviceInterfaces by index, then SetupDiGetDeviceInterfaceDetail for the path that
' CreateFile opens. Each handle, preparsed block and device set must be freed by its matching
' call.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Module FoxGrid

    ''' <summary>
    ''' Receives the path from SetupDiGetDeviceInterfaceDetailA inline in a fixed 255-element array,
    ''' so a longer path cannot fit.
    ''' </summary>
    Private Structure DeviceInterfaceDetail
        Public cbSize As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=255)> _
        Public DevicePath() As Char
    End Structure

#Region "HID相关"
    ''' <summary>
    ''' Marshalled in declaration order, so no field may move; the 16 reserved shorts keep the later
    ''' counts at their native offsets.
    ''' </summary>
    Private Structure HidCapabilities
        Public Usage As Short
        Public UsagePage As Short
        Public InputReportByteLength As Short
        Public OutputReportByteLength As Short
        Public FeatureReportByteLength As Short
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> _
        Public Reserved() As Short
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

    Private Structure DeviceInfoData
        Public cbSize As Integer
        Public ClassGuid As DeviceGuid
        Public DevInst As Integer
        Public Reserved As Integer
    End Structure

    ''' <summary>
    ''' Differs from DeviceInterfaceInfo only in a 64-bit cbSize, which puts the GUID and the later
    ''' fields four bytes further on.
    ''' </summary>
    Private Structure DeviceInterfaceData
        Public cbSize As Long
        Public InterfaceClassGuid As DeviceGuid
        Public Flags As Integer
        Public Reserved As Integer
    End Structure

    Private Structure DeviceInterfaceInfo
        Public cbSize As Integer
        Public InterfaceClassGuid As DeviceGuid
        Public Flags As Integer
        Public Reserved As Integer
    End Structure

    ''' <summary>
    ''' The IDs come back as signed Shorts, so a value above &amp;H7FFF reads as negative.
    ''' </summary>
    Private Structure DeviceAttributes
        Public Size As Integer
        Public VendorID As Short
        Public ProductID As Short
        Public VersionNumber As Short
    End Structure

    ''' <summary>
    ''' Byte arrays of 4, 2, 2 and 8 give the GUID's 16 bytes in memory order.
    ''' </summary>
    Private Structure DeviceGuid
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> _
        Public Data1() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
        Public Data2() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
        Public Data3() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> _
        Public Data4() As Byte
    End Structure

    Private Const VendorIdCode As Short = &H3689
    Private Const ProductIdCode As Short = &H3689
    Private Const DIGCF_PRESENT As Short = &H2
    Private Const DIGCF_DEVICEINTERFACE As Short = &H10
    ''' <summary>
    ''' The Short -1 widens to Integer -1, the all-ones value CreateFile returns on failure.
    ''' </summary>
    Private Const INVALID_HANDLE_VALUE As Short = -1

    ''' <summary>
    ''' GetLastError gives this code (259) once the enumeration index passes the last interface.
    ''' </summary>
    Private Const ERROR_NO_MORE_ITEMS As Short = &H103

    ''' <summary>
    ''' As an Integer literal this is negative, but it passes the same bit pattern to CreateFile's
    ''' access mask.
    ''' </summary>
    Private Const GENERIC_READ As Integer = &H80000000
    Private Const GENERIC_WRITE As Integer = &H40000000
    Private Const FILE_SHARE_READ As Short = &H1
    Private Const FILE_SHARE_WRITE As Short = &H2
    Private Const OPEN_EXISTING As Short = &H3
    Private Const FILE_ATTRIBUTE_NORMAL As Short = &H80
    ''' <summary>
    ''' Widened to Integer it becomes &amp;HFFFFFFFF, which WaitForSingleObject takes as no timeout.
    ''' </summary>
    Private Const INFINITE As Short = -1
    Private Const LimitCode As Short = &H7EF
    Private Const TwoPower32 As Long = 4294967296
    Private Const Int32MaxValue As Long = 2147483647
    Private Const TwoPower31 As Long = 2147483648
    Private Const TeaDelta As Long = -1640531527
    ''' <summary>
    ''' The overloads of RtlMoveMemory are chosen by argument types; length counts bytes, so both
    ''' sides must hold at least that many.
    ''' </summary>
    Friend Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByVal destination() As Byte, ByRef source As Integer, ByVal length As Integer)
    Friend Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Integer, ByVal source() As Byte, ByVal length As Integer)
    Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByVal destination() As Byte, ByVal source() As Byte, ByVal length As Integer)
    Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByVal destination() As Byte, ByVal source As String, ByVal length As Integer)
    Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByVal destination As StringBuilder, ByVal source As Byte(), ByVal length As Integer)
    Private Declare Function HidD_GetAttributes Lib "HID.dll" Alias "HidD_GetAttributes" (ByVal hidDeviceObject As Integer, ByRef attributes As DeviceAttributes) As Boolean
    Private Declare Function HidD_GetHidGuid Lib "HID.dll" Alias "HidD_GetHidGuid" (ByRef hidGuid As DeviceGuid) As Integer
    ''' <summary>
    ''' The pointer to the preparsed block comes back as an Integer; release it with
    ''' HidD_FreePreparsedData after HidP_GetCaps.
    ''' </summary>
    Private Declare Function HidD_GetPreparsedData Lib "HID.dll" Alias "HidD_GetPreparsedData" (ByVal hidDeviceObject As Integer, ByRef preparsedData As Integer) As Boolean
    Private Declare Function HidP_GetCaps Lib "HID.dll" Alias "HidP_GetCaps" (ByVal preparsedData As Integer, ByRef capabilities As HidCapabilities) As Integer
    Private Declare Function HidD_FreePreparsedData Lib "HID.dll" Alias "HidD_FreePreparsedData" (ByVal preparsedData As Integer) As Boolean
    ''' <summary>
    ''' The first byte of a feature buffer is the report ID.
    ''' </summary>
    Private Declare Function HidD_SetFeature Lib "HID.dll" Alias "HidD_SetFeature" (ByVal hidDeviceObject As Integer, ByVal reportBuffer() As Byte, ByVal reportBufferLength As Integer) As Boolean
    Private Declare Function HidD_GetFeature Lib "HID.dll" Alias "HidD_GetFeature" (ByVal hidDeviceObject As Integer, ByVal reportBuffer() As Byte, ByVal reportBufferLength As Integer) As Boolean
    Private Declare Function SetupDiGetClassDevs Lib "SetupApi.dll" Alias "SetupDiGetClassDevsA" (ByRef classGuid As DeviceGuid, ByVal enumerator As Integer, ByVal hwndParent As Integer, ByVal flags As Integer) As Integer
    Private Declare Function SetupDiDestroyDeviceInfoList Lib "SetupApi.dll" Alias "SetupDiDestroyDeviceInfoList" (ByVal deviceInfoSet As Integer) As Boolean
    Private Declare Function SetupDiGetDeviceInterfaceDetail Lib "SetupApi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal deviceInfoSet As Integer, ByRef interfaceData As DeviceInterfaceData, ByRef interfaceDetail As DeviceInterfaceDetail, ByVal interfaceDetailSize As Integer, ByRef requiredSize As Integer, ByVal infoData As Integer) As Boolean
    ''' <summary>
    ''' memberIndex counts from 0; the call returns False once the set is exhausted.
    ''' </summary>
    Private Declare Function SetupDiEnumDeviceInterfaces Lib "SetupApi.dll" Alias "SetupDiEnumDeviceInterfaces" (ByVal deviceInfoSet As Integer, ByVal infoData As Integer, ByRef interfaceClassGuid As DeviceGuid, ByVal memberIndex As Integer, ByRef interfaceData As DeviceInterfaceData) As Boolean
    Private Declare Function SetupDiGetDeviceInterfaceDetail Lib "SetupApi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal deviceInfoSet As Integer, ByRef interfaceInfo As DeviceInterfaceInfo, ByRef interfaceDetail As DeviceInterfaceDetail, ByVal interfaceDetailSize As Integer, ByRef requiredSize As Integer, ByVal infoData As Integer) As Boolean
    Private Declare Function SetupDiEnumDeviceInterfaces Lib "SetupApi.dll" Alias "SetupDiEnumDeviceInterfaces" (ByVal deviceInfoSet As Integer, ByVal infoData As Integer, ByRef interfaceClassGuid As DeviceGuid, ByVal memberIndex As Integer, ByRef interfaceInfo As DeviceInterfaceInfo) As Boolean
    Private Declare Function CreateFile Lib "kernel32.dll" Alias "CreateFileA" (ByVal fileName As String, ByVal desiredAccess As Integer, ByVal shareMode As Integer, ByVal securityAttributes As Integer, ByVal creationDisposition As Integer, ByVal flagsAndAttributes As Integer, ByVal templateFile As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32.dll" Alias "CloseHandle" (ByVal handle As Integer) As Integer
    Private Declare Function GetLastError Lib "kernel32.dll" Alias "GetLastError" () As Integer
    ''' <summary>
    ''' ByRef Byte passes that byte's address, so the copy runs to the first zero byte; the
    ''' destination String must already be long enough.
    ''' </summary>
    Private Declare Function lstrcpy Lib "kernel32.dll" Alias "lstrcpyA" (ByVal destination As String, ByRef source As Byte) As Integer
    Private storedValue As Long
#End Region

    '*************************************************************************************************************
    Private Declare Function CreateSemaphore Lib "kernel32.dll" Alias "CreateSemaphoreA" (ByVal securityAttributes As Integer, ByVal initialCount As Integer, ByVal maximumCount As Integer, ByVal name As String) As Integer
    Private Declare Function WaitForSingleObject Lib "kernel32.dll" Alias "WaitForSingleObject" (ByVal handle As Integer, ByVal milliseconds As Integer) As Integer
    Private Declare Function ReleaseSemaphore Lib "kernel32.dll" Alias "ReleaseSemaphore" (ByVal semaphore As Integer, ByVal releaseCount As Integer, ByRef previousCount As Integer) As Integer
    Friend Declare Function lstrlenA Lib "kernel32.dll" Alias "lstrlenA" (ByVal text As String) As Integer


End Module
