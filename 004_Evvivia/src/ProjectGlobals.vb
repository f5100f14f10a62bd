' Holds process-wide state for an open project in one module. Startup code hands in the data sets,
' connections and views through write-only properties, which only store the references given.
' Other members then read that shared state; for example, GlobalSettingTable falls back to an
' empty keyed table until the system data set carries one. Editors are created lazily on first
' read, and the same instance is returned afterwards. Configuration flags such as IsDesignMode are
' plain fields that other classes read directly, and several native library entry points are
' declared for calls from within the module.
Imports System.Reflection
Imports System.Data.Odbc
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
#If Not STDEX Then
''' <summary>
''' 类，处理系统命令，工程级别
''' </summary>
''' <remarks></remarks>
Friend Module ProjectGlobals

  ''' <summary>
  ''' Returned unchanged by ProjectIdentify.
  ''' </summary>
  Friend ProjectCode As String
  Friend LockChecked As Boolean

#Region "绑定的数据库"
  Private _DbDataset As System.Data.DataSet
  Private _SysDataSet As System.Data.DataSet
  Private _SysConnection As System.Data.Odbc.OdbcConnection

  ''' <summary>
  ''' Stores the reference it is given, so later changes to that connection, data set or collection
  ''' are seen here as well; the same holds for the other write-only properties below.
  ''' </summary>
  Friend WriteOnly Property SysConnection() As System.Data.Odbc.OdbcConnection
    Set(ByVal value As System.Data.Odbc.OdbcConnection)
      _SysConnection = value
    End Set
  End Property
  Friend WriteOnly Property DbDataset() As System.Data.DataSet
    Set(ByVal value As System.Data.DataSet)
      _DbDataset = value
    End Set
  End Property
  Friend WriteOnly Property SysDataSet() As System.Data.DataSet
    Set(ByVal value As System.Data.DataSet)
      _SysDataSet = value
    End Set
  End Property

#End Region


#Region "成员"
  Private _Views As Dictionary(Of String, DataViewBindingSource)
  Private _AloneViews As List(Of DataViewBindingSource)
  Private _OuterDataConnections As Dictionary(Of String, System.Data.Odbc.OdbcConnection)
  Private _OuterConnectionSettings As Dictionary(Of String, OuterConnectionSetting)
  ''' <summary>
  ''' The only collection here that is created with the module. Keys are compared ignoring case, so
  ''' "Grid" and "grid" name the same menu, and callers add to this one dictionary through
  ''' C1ContextMenus.
  ''' </summary>
  Private _C1ContextMenus As New Dictionary(Of String, C1ContextMenu)(StringComparer.OrdinalIgnoreCase)

  Friend WriteOnly Property Views() As Dictionary(Of String, DataViewBindingSource)
    Set(ByVal value As Dictionary(Of String, DataViewBindingSource))
      _Views = value
    End Set
  End Property
  Friend WriteOnly Property AloneViews() As List(Of DataViewBindingSource)
    Set(ByVal value As List(Of DataViewBindingSource))
      _AloneViews = value
    End Set
  End Property
  Friend WriteOnly Property OuterDataConnections() As Dictionary(Of String, System.Data.Odbc.OdbcConnection)
    Set(ByVal value As Dictionary(Of String, System.Data.Odbc.OdbcConnection))
      _OuterDataConnections = value
    End Set
  End Property
  Friend WriteOnly Property OuterConnectionSettings() As Dictionary(Of String, OuterConnectionSetting)
    Set(ByVal value As Dictionary(Of String, OuterConnectionSetting))
      _OuterConnectionSettings = value
    End Set
  End Property
#End Region


#Region "属性"
  Private _GlobalSettingTable As System.Data.DataTable

  ''' <summary>
  ''' The program's settings, one row per key (primary key Name, value in Config): the system
  ''' data set's GlobalSetting table, or an empty table of that shape while there is none.
  ''' </summary>
  Friend ReadOnly Property GlobalSettingTable() As System.Data.DataTable
    Get
      ' Example: before SysDataSet is assigned, or while it lacks a GlobalSetting table, the
      ' fallback table is returned. Once a set that has that table is assigned, that table is
      ' returned instead, and rows added to the fallback are not carried over.
      If _SysDataSet IsNot Nothing AndAlso _SysDataSet.Tables.Contains("GlobalSetting") Then Return _SysDataSet.Tables("GlobalSetting")
      If _GlobalSettingTable Is Nothing Then
        _GlobalSettingTable = New System.Data.DataTable("GlobalSetting")
        ' Making Name the primary key lets Rows.Find look a setting up by name, and a second row
        ' with the same name throws ConstraintException.
        _GlobalSettingTable.PrimaryKey = {_GlobalSettingTable.Columns.Add("Name", GetType(String))}
        _GlobalSettingTable.Columns.Add("Config", GetType(String))
      End If
      Return _GlobalSettingTable
    End Get
  End Property

  Friend ReadOnly Property DefaultRibbonFile() As String
    Get
      ' Joined with a backslash; a Nothing ApplicationDataPath gives "\DefaultRibbon.xml", since &
      ' treats Nothing as an empty string.
      Return Setup.ApplicationDataPath & "\DefaultRibbon.xml"
    End Get
  End Property
#End Region


#Region "配置"
  ''' <summary>
  ''' 获取客户端本地库的标识代码
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend ReadOnly Property ProjectIdentify() As String

    Get
      Return ProjectCode
    End Get
  End Property

#End Region


#Region "开放属性"
  ''' <summary>
  ''' 获取系统右键菜单
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend ReadOnly Property C1ContextMenus() As Dictionary(Of String, C1ContextMenu)
    Get
      Return _C1ContextMenus
    End Get
  End Property
#End Region

#Region "共享的编辑器"
  Private _SharedTimeSapnEditor As TimeSpanEditor
  Private _SharedDateEditor As DateEditEx
  Private _SharedNumericEditor As NumericEditor
  Private _SharedSimpleDateEditor As SimpleDateEditor
  Private _SharedShortTimeEditor As ShortTimeEditor
  Private _SharedLongTimeEditor As LongTimeEditor
  Private _SharedDateTimeEditor As DateTimeEditor
  Private _SharedDateLongTimeEditor As DateLongTimeEditor
  Private _SharedTextEditor As TextEditor2
  Private _SharedSimpleDateTimeEditor As SimpleDateTimeEditor
  Private _SharedSimpleDateLongTimeEditor As SimpleDateLongTimeEditor

  ''' <summary>
  ''' Each shared editor is created on its first read, and the same instance is returned on every
  ''' later read, so every user of it shares whatever state it holds.
  ''' </summary>
  Friend ReadOnly Property SharedDateEditor() As DateEditEx
    Get
      If _SharedDateEditor Is Nothing Then
        _SharedDateEditor = New DateEditEx
      End If
      Return _SharedDateEditor
    End Get
  End Property
  Friend ReadOnly Property SharedTimeSapnEditor() As TimeSpanEditor
    '自定义时间编辑器
    Get
      If _SharedTimeSapnEditor Is Nothing Then
        _SharedTimeSapnEditor = New TimeSpanEditor
      End If
      Return _SharedTimeSapnEditor
    End Get
  End Property
  Friend ReadOnly Property SharedDateTimeEditor() As DateTimeEditor
    Get
      If _SharedDateTimeEditor Is Nothing Then
        _SharedDateTimeEditor = New DateTimeEditor
      End If
      Return _SharedDateTimeEditor
    End Get
  End Property
  Friend ReadOnly Property SharedSimpleDateTimeEditor() As SimpleDateTimeEditor
    Get
      If _SharedSimpleDateTimeEditor Is Nothing Then
        _SharedSimpleDateTimeEditor = New SimpleDateTimeEditor
      End If
      Return _SharedSimpleDateTimeEditor
    End Get
  End Property
  Friend ReadOnly Property SharedDateLongTimeEditor() As DateLongTimeEditor
    Get
      If _SharedDateLongTimeEditor Is Nothing Then
        _SharedDateLongTimeEditor = New DateLongTimeEditor
      End If
      Return _SharedDateLongTimeEditor
    End Get
  End Property
  Friend ReadOnly Property SharedSimpleDateLongTimeEditor() As SimpleDateLongTimeEditor
    Get
      If _SharedSimpleDateLongTimeEditor Is Nothing Then
        _SharedSimpleDateLongTimeEditor = New SimpleDateLongTimeEditor
      End If
      Return _SharedSimpleDateLongTimeEditor
    End Get
  End Property
  Friend ReadOnly Property SharedNumericEditor() As NumericEditor
    Get
      If _SharedNumericEditor Is Nothing Then
        _SharedNumericEditor = New NumericEditor
      End If
      Return _SharedNumericEditor
    End Get
  End Property
  Friend ReadOnly Property SharedSimpleDateEditor() As SimpleDateEditor
    Get
      If _SharedSimpleDateEditor Is Nothing Then
        _SharedSimpleDateEditor = New SimpleDateEditor
      End If
      Return _SharedSimpleDateEditor
    End Get
  End Property
  Friend ReadOnly Property SharedShortTimeEditor() As ShortTimeEditor
    Get
      If _SharedShortTimeEditor Is Nothing Then
        _SharedShortTimeEditor = New ShortTimeEditor
      End If
      Return _SharedShortTimeEditor
    End Get
  End Property
  Friend ReadOnly Property SharedLongTimeEditor() As LongTimeEditor
    Get
      If _SharedLongTimeEditor Is Nothing Then
        _SharedLongTimeEditor = New LongTimeEditor
      End If
      Return _SharedLongTimeEditor
    End Get
  End Property
  Friend ReadOnly Property SharedTextEditor() As TextEditor2
    Get
      If _SharedTextEditor Is Nothing Then
        _SharedTextEditor = New TextEditor2
      End If
      Return _SharedTextEditor
    End Get
  End Property

#End Region

#Region "属性"

#Region "配置"
  Friend ReadOnly LockLibrary As String
  Friend LockPath As String
  Friend MainAssembly As System.Reflection.Assembly
  ''' <summary>
  ''' Read by DataCol.CheckUpdating; while it is False, the guarded column setters throw
  ''' NotSupportedException.
  ''' </summary>
  Friend IsDesignMode As Boolean
  Friend IsReadOnlyProject As Boolean
  Friend LibAssembly As System.Reflection.Assembly
  Friend CurrentSettings As ProjectSettings
  Friend ScriptAssembly As System.Reflection.Assembly
  Friend LogoImage As System.Drawing.Image
  Friend BackImage As System.Drawing.Image
  Friend IsCompiled As Boolean
  Friend SysTable As System.Data.DataTable
  Friend TableNames As List(Of String)
  Friend OpenCount As Integer
  Friend IsClosing As Boolean
  Friend VisualStyle As VisualStyleClass
  Friend CommandButton As C1.Win.C1Ribbon.RibbonButton
  Friend CurrentUserName As String
  Friend RecentFiles As List(Of String)
  ''' <summary>
  ''' How many recent files the application menu shows.
  ''' </summary>
  Friend RecentFileCount As Integer = 6
  Friend TempPath As String
#End Region
#End Region

#Region "图片"

#Region "非公开声明"
  Private _SysImageList As System.Windows.Forms.ImageList
  Private _ImageFileExtensions As String
  Private _LoadImage As System.Drawing.Image
#End Region

  Friend ReadOnly Property SysImageList() As System.Windows.Forms.ImageList
    Get
      Return _SysImageList
    End Get
  End Property

  Friend ReadOnly Property ImageFileExtensions() As String
    Get
      Return _ImageFileExtensions
    End Get
  End Property

  ''' <summary>
  ''' 获取或设置是否显示水印标识
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend WriteOnly Property WaterMark() As Boolean
    Set(ByVal value As Boolean)
      ' Writes straight into GlobalProperties; this module keeps no copy and offers no getter.
      GlobalProperties._WaterMark = value
    End Set
  End Property

  Friend ReadOnly Property LoadImage() As System.Drawing.Image
    Get
      Return _LoadImage
    End Get
  End Property
#End Region

  ''' <summary>
  ''' Native entry points called with the C calling convention and ANSI strings; being Private, they
  ''' can only be called from within this module. A StringBuilder argument is a buffer the native
  ''' code writes into, so it needs enough capacity set before the call.
  ''' </summary>
  <DllImport("Interop.ADOSC.dll", EntryPoint:="FindPort_2", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
  Private Function FindPort(ByVal start As Int32, ByVal inType As Int32, ByVal index As Int32, ByVal outPath As System.Text.StringBuilder) As Int32
  End Function

  <DllImport("Interop.ADOSC.dll", EntryPoint:="EncString", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
  Private Function EncString(ByVal inString As String, ByVal outString As System.Text.StringBuilder, ByVal path As String) As Int32
  End Function

  <DllImport("Interop.ADOSC.dll", EntryPoint:="GetID", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
  Private Function GetID(ByRef id1 As Int32, ByRef id2 As Int32, ByVal path As String) As Int32
  End Function

  ''' <summary>
  ''' ByRef outData passes the address of one byte to the native code; path, hKey and lKey go in as
  ''' ANSI text.
  ''' </summary>
  <DllImport("Interop.ADOSC.dll", EntryPoint:="YRead", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
  Private Function YRead(ByRef outData As Byte, ByVal address As Int16, ByVal length As Int16, ByVal hKey As String, ByVal lKey As String, ByVal path As String) As Int32
  End Function

End Module

#End If
