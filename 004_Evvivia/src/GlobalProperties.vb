' Holds the application-wide state that project code and the host reach without an instance: the
' table collections, the current and main tables, connections, forms, reports, timers, variables
' and the main form's ribbon parts. Many getters return Nothing until SystemReady is set, so code
' that runs before loading finishes sees no tables. Several collections are created lazily on
' their first read. Changing the current or main table raises a module event, and a main-table
' change first lets the project's MainTableChanging handler cancel it. The module also reports
' machine facts (network, printers, a hashed machine id) and exports the project's structure and
' event code.
Option Compare Text

Imports System.IO
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Drawing.Design


Public Module GlobalProperties

    ''' <summary>
    ''' Windows-only import. InternetConnected calls it only on Win32NT, and a P/Invoke entry is
    ''' bound on first call, so other platforms never load wininet.
    ''' </summary>
    <DllImport("wininet.dll")> _
    Private Function InternetGetConnectedState(ByRef lpwdFlags As Int32, ByVal dwReserved As Int32) As Boolean

    End Function

    ''' <summary>
    ''' Native export that fills the given StringBuilder up to size characters. ComputerId passes a
    ''' 1024-character buffer with the matching size.
    ''' </summary>
    <DllImport("Evvivia.IO.dll")> _
    Private Function GetHardDiskId(ByVal hardDiskId As System.Text.StringBuilder, ByVal size As Integer) As Boolean

    End Function

    Private wintext As String
    Private showtype As Integer
    Private WinPtr As IntPtr
    ''' <summary>
    ''' While this is False, the gated getters below (DataTables, Tables, Forms, Reports, Functions,
    ''' CurrentTable, MainTable, Relations, Connections, MyTimers) return Nothing.
    ''' </summary>
    Public SystemReady As Boolean
    Private Declare Function EnumWindows Lib "user32" (ByVal x As CallBack, ByVal y As Integer) As Integer
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr

    Private _OpenFileArgs As List(Of Object)
    Private _DataTables As DataTableCollection
    Private _Tables As TableCollection
    Private _ProjectFile As String
    Private _ProjectPath As String
    Private _AttachPath As String
    Private _User As UserInfo
    Private _MainTable As Table
    Private _CurrentTable As Table
    Private _Relations As DataRelationCollection
    Private _Connections As ConnectionCollection
    Private _Functions As UserFunctions
    Private _RibbonTabs As Evvivia.RibbonMenu.RibbonTabCollection
    Private _ContextMenus As Evvivia.RibbonMenu.ContextMenuCollection
    Private _StatusBar As Evvivia.RibbonMenu.StatusBar
    Private _Vars As VarsCollection
    Private _Timers As TimerCollection
    Private _Forms As FormCollection
    Private _Reports As ReportCollection
    Private _MarkModifedCell As Boolean
    Friend _WaterMark As Boolean
    Private _FileWatcher As FileSystemWatcher
    Private _MyPorts As MyPortCollections
    Friend _FoxSMS As FoxSMSControl

    ''' <summary>
    ''' The setter is Friend, so only this assembly assigns the collection. Before SystemReady the
    ''' getter returns Nothing, so DataColCollection.ParentTable and ExportStructure both need the
    ''' system ready.
    ''' </summary>
    Public Property DataTables() As DataTableCollection
        Friend Set(ByVal value As DataTableCollection)
            _DataTables = value
        End Set
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If

            Return _DataTables
        End Get
    End Property

    ''' <summary>
    ''' Not gated by SystemReady, so arguments can be collected before the project is ready. The
    ''' list is created on the first read.
    ''' </summary>
    Public ReadOnly Property OpenFileArgs() As List(Of Object)
        Get
            If _OpenFileArgs Is Nothing Then
                _OpenFileArgs = New List(Of Object)
            End If
            Return _OpenFileArgs
        End Get
    End Property

    ''' <summary>
    ''' Gated like DataTables. DataTable.Load and SaveRows index it as Tables?(Name), so their table
    ''' events are simply not raised when this is Nothing.
    ''' </summary>
    Public Property Tables() As TableCollection
        Friend Set(ByVal value As TableCollection)
            _Tables = value
        End Set
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If

            Return _Tables
        End Get
    End Property

    ''' <summary>
    ''' A read before SystemReady neither creates nor returns the collection, so the first read
    ''' after the system is ready builds it. Reports, Functions, Relations and MyTimers follow the
    ''' same pattern.
    ''' </summary>
    Public ReadOnly Property Forms() As FormCollection
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If

            If _Forms Is Nothing Then
                _Forms = New FormCollection()
            End If
            Return _Forms
        End Get
    End Property

    Public ReadOnly Property Reports() As ReportCollection
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If

            If _Reports Is Nothing Then
                _Reports = New ReportCollection()
            End If
            Return _Reports
        End Get
    End Property


    Public ReadOnly Property Functions() As UserFunctions
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If

            If _Functions Is Nothing Then
                _Functions = New UserFunctions()
            End If
            Return _Functions
        End Get
    End Property

    Public Property ProjectFile() As String
        Get
            Return _ProjectFile
        End Get
        Friend Set(ByVal Value As String)
            _ProjectFile = Value
        End Set
    End Property

    Public ReadOnly Property ApplicationPath() As String
        Get
            Return System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        End Get
    End Property

    Public Property ProjectPath() As String
        Friend Set(ByVal value As String)
            _ProjectPath = value
        End Set
        Get
            Return _ProjectPath
        End Get
    End Property

    ''' <summary>
    ''' Falls back to an Attachments folder under ProjectPath when _AttachPath is Nothing. For
    ''' example, ProjectPath "Proj" gives "Proj\Attachments". If ProjectPath is also Nothing,
    ''' Path.Combine throws ArgumentNullException.
    ''' </summary>
    Public ReadOnly Property AttachPath() As String
        Get
            Return If(_AttachPath, IO.Path.Combine(ProjectPath, "Attachments"))
        End Get
    End Property


    Public Property CurrentTable() As Table
        Friend Set(ByVal Value As Table)

            ' Compares references, so assigning the table that is already current raises no
            ' CurrentTableChanged.
            If _CurrentTable IsNot Value Then
                _CurrentTable = Value
                OnCurrentTableChanged(New EventArgs)
            End If
        End Set

        Get
            '判断系统是否已就位，以免在用户代码中一开始设置为空。
            If Not SystemReady Then
                Return Nothing
            Else
                Return _CurrentTable
            End If

        End Get
    End Property

    Public Event CurrentTableChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Event MainTableChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' A module has no instance, so both events are raised with Nothing as the sender.
    ''' </summary>
    Private Sub OnCurrentTableChanged(ByVal e As EventArgs)
        RaiseEvent CurrentTableChanged(Nothing, e)
    End Sub

    Private Sub OnMainTableChanged(ByVal e As EventArgs)
        RaiseEvent MainTableChanged(Nothing, e)
    End Sub

    Public Property MainTable() As Table
        Get
            '判断系统是否已就位，以免在用户代码中一开始设置为空。
            If Not SystemReady Then
                Return Nothing
            Else
                Return _MainTable
            End If
        End Get

        Set(ByVal value As Table)
            ' Unlike CurrentTable, the setter is public and not gated, so the main table can be
            ' set before SystemReady even though reads return Nothing until then.
            If _MainTable IsNot value Then
                ' The project's MainTableChanging may keep the main table.
                Dim changing As New MaintableChangingEventArgs(_MainTable?._name, value?._name)
                ProjectCode.RaiseProjectEvent("MainTableChanging", changing)
                ' A cancel from the project leaves both _MainTable and the MainTableChanged event
                ' untouched.
                If changing.Cancelled Then Return
                _MainTable = value
                ' Raised after the assignment, so handlers that read MainTable already see the new
                ' table.
                OnMainTableChanged(New EventArgs())
            End If
        End Set
    End Property

    Public ReadOnly Property Relations() As DataRelationCollection
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If

            If _Relations Is Nothing Then
                _Relations = New DataRelationCollection()
            End If
            Return _Relations
        End Get
    End Property


    Public Property Connections() As ConnectionCollection
        Friend Set(ByVal value As ConnectionCollection)
            ' Not created lazily: this stays Nothing until the host assigns it, even after
            ' SystemReady.
            _Connections = value
        End Set
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If


            Return _Connections
        End Get
    End Property

    Public ReadOnly Property FileWatcher() As FileSystemWatcher
        Get
            If _FileWatcher Is Nothing Then
                _FileWatcher = New FileSystemWatcher
                ' 64 × 1024 = 65536 bytes, the largest buffer FileSystemWatcher allows, so fewer
                ' change notifications are dropped during bursts.
                _FileWatcher.InternalBufferSize = 64 * 1024
                ' Its events are the project's FileCreated, FileDeleted and FileChanged.
                AddHandler _FileWatcher.Created, Sub(s, e) DeviceEvents.Raise("FileCreated", e)
                AddHandler _FileWatcher.Deleted, Sub(s, e) DeviceEvents.Raise("FileDeleted", e)
                AddHandler _FileWatcher.Changed, Sub(s, e) DeviceEvents.Raise("FileChanged", e)
            End If
            Return _FileWatcher
        End Get
    End Property

    ''' <summary>
    ''' 获取一个值，该值指示本机是否连接到网络（Internet）。Windows answers through wininet; elsewhere
    ''' a network interface that is up answers.
    ''' </summary>
    Public ReadOnly Property InternetConnected() As Boolean
        Get
            ' The literal 0 is passed ByRef, so the connection flags come back in a temporary and
            ' are discarded; only the Boolean result is used.
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then Return InternetGetConnectedState(0, 0)
            Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
        End Get
    End Property

    Public ReadOnly Property Ports() As MyPortCollections
        Get
            ' Ports, ContextMenus and Vars are created lazily and are not gated by SystemReady.
            If _MyPorts Is Nothing Then
                _MyPorts = New MyPortCollections
            End If
            Return _MyPorts
        End Get
    End Property


    Public ReadOnly Property ContextMenus() As Evvivia.RibbonMenu.ContextMenuCollection
        Get
            If _ContextMenus Is Nothing Then
                _ContextMenus = New Evvivia.RibbonMenu.ContextMenuCollection()
            End If
            Return _ContextMenus
        End Get
    End Property

    Public ReadOnly Property RibbonTabs() As Evvivia.RibbonMenu.RibbonTabCollection
        Get
            If _MainForm IsNot Nothing Then
                ' Each read builds a new wrapper over the main form's ribbon strip, so two reads
                ' give different objects over the same strip.
                Return New Evvivia.RibbonMenu.RibbonTabCollection(_MainForm.RibbonMenuStrip1)
            Else
                Return Nothing
            End If
        End Get
    End Property


    Public ReadOnly Property ApplicationMenu() As Evvivia.RibbonMenu.ApplicationMenu
        Get
            ' ApplicationMenu, QAT, ConfigBar and StatusBar return the main form's existing
            ' objects, or Nothing before _MainForm exists.
            If _MainForm IsNot Nothing Then
                Return _MainForm.RibbonMenuStrip1.ApplicationMenu
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property QAT() As Evvivia.RibbonMenu.Qat
        Get
            If _MainForm IsNot Nothing Then
                Return _MainForm.RibbonMenuStrip1.Qat
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property ConfigBar() As Evvivia.RibbonMenu.ConfigBar
        Get
            If _MainForm IsNot Nothing Then
                Return _MainForm.RibbonMenuStrip1.ConfigBar
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property StatusBar() As Evvivia.RibbonMenu.StatusBar
        Get
            If _MainForm IsNot Nothing Then
                Return _MainForm.StatusMenuStrip1
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Property User() As UserInfo
        Get
            Return _User
        End Get
        Friend Set(ByVal Value As UserInfo)
            _User = Value
        End Set
    End Property

    Public ReadOnly Property ModifierKey() As Keys
        Get
            ' Reads the modifier keys held at the moment of the call, not at the time of any
            ' earlier event. MouseButton works the same way for mouse buttons.
            Return Control.ModifierKeys
        End Get
    End Property

    Public ReadOnly Property MouseButton() As MouseButtons
        Get
            Return Control.MouseButtons
        End Get
    End Property

    Public ReadOnly Property MyTimers() As TimerCollection
        Get
            '判断系统是否已就位，以免在用户代码中设置为空。
            If Not SystemReady Then
                Return Nothing
            End If

            If _Timers Is Nothing Then
                _Timers = New TimerCollection()
            End If
            Return _Timers
        End Get
    End Property

    Public ReadOnly Property Vars() As VarsCollection
        Get
            If _Vars Is Nothing Then
                _Vars = New VarsCollection
            End If
            Return _Vars
        End Get
    End Property

    '声明音频设备对象
    Public ReadOnly Property Audio() As Microsoft.VisualBasic.Devices.Audio
        Get
            Return My.Computer.Audio
        End Get

    End Property


    '声明文件操作对象
    Public ReadOnly Property FileSys() As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Get
            Return My.Computer.FileSystem
        End Get
    End Property

#Region "实现IIF方法"

    Private ReadOnly Property IIFCode() As String
        Get
            ' The source text is built once and then cached in _IIFcode.
            If _IIFcode Is Nothing Then
                _IIFcode = "Module Module1 Function IIF(ByVal Expression As Boolean, ByVal TruePart As Object, ByVal FalsePart As Object) As Object If Expression = True Then Return TruePart Else Return FalsePart End If End Function End Module"
            End If

            Return _IIFcode
        End Get
    End Property
    Private _IIFcode As String

#End Region

    Public WriteOnly Property MarkModifedCell() As Boolean
        Set(value As Boolean)
            _MarkModifedCell = value
        End Set
    End Property

    Private _VisualStyle As VisualStyleEnum
    Public Property VisualStyle() As VisualStyleEnum
        Get
            Return _VisualStyle
        End Get
        Set(ByVal value As VisualStyleEnum)
            _VisualStyle = value
        End Set
    End Property

    '应用程序窗口标题
    Private _ApplicationTitle As String
    Public Property ApplicationTitle() As String
        Set(ByVal value As String)
            ' Writes straight to the main form's caption. An empty string, or no main form yet,
            ' leaves everything unchanged.
            If value <> "" AndAlso _MainForm IsNot Nothing Then
                _MainForm.Text = value
            End If
        End Set
        Get
            ' Reading prefers the live caption of the main form and falls back to
            ' _ApplicationTitle only when there is no form.
            If _MainForm IsNot Nothing Then
                Return _MainForm.Text
            Else
                Return _ApplicationTitle
            End If

        End Get
    End Property

    Private _UpdatePath As String
    Public Property UpdatePath() As String
        Get
            Return _UpdatePath
        End Get
        Set(ByVal value As String)
            _UpdatePath = value
        End Set
    End Property

    Private _RemoteUpdate As Boolean
    Public Property RemoteUpdate() As Boolean
        Get
            Return _RemoteUpdate
        End Get
        Set(ByVal value As Boolean)
            _RemoteUpdate = value
        End Set
    End Property

    '获取机器码
    Private _CId As String
    Public ReadOnly Property ComputerId() As String
        Get
            ' Computed on the first read and cached in _CId. While the cached value is Nothing or
            ' empty, each read calls the native function again.
            If String.IsNullOrEmpty(_CId) Then
                Dim hardid As New System.Text.StringBuilder(1024)
                Dim ret As Boolean

                ret = GetHardDiskId(hardid, 1024)

                ' The buffer text is trimmed and passed through NormalizeStr and Str, and the
                ' result is hashed by MD5Core.GetHashString.
                _CId = MD5Core.GetHashString(Str(hardid.ToString().Trim.NormalizeStr))

            End If
            Return _CId
        End Get
    End Property


    Public ReadOnly Property InstalledPrinters() As List(Of String)
        Get

            ' Asked of C1PrintDocument on every read, so printers added while the program runs are
            ' included.
            Return C1.C1Report.C1PrintDocument.InstalledPrinters

        End Get
    End Property

    Public ReadOnly Property DefaultPrinter() As String
        Get
            Return C1.C1Report.C1PrintDocument.DefaultPrinter
        End Get
    End Property

    ''' <summary>
    ''' The image of the file, a relative name being taken from the project's folder; Nothing when
    ''' there is no such file.
    ''' </summary>
    Public Function GetImage(ByVal file As String) As Image
        Return DB.LoadImage(file)
    End Function

    Public Sub ActiveEvvivia()
        RegistryNames.Ol0ll1ll1lO00l00O()
    End Sub

    ''' <summary>
    ''' Writes the project's structure (each table, its columns and their types) to a file the user chooses.
    ''' </summary>
    Public Sub ExportStructure()
        Dim lines As New List(Of String)
        ' Iterates DataTables, so this needs SystemReady; before then DataTables is Nothing and
        ' the loop throws. For example, a table Orders with caption 订单 and an Int32 column ID
        ' gives the line "Orders (订单)" and then a tab, "ID", a tab and "Int32".
        For Each dt As DataTable In DataTables
            lines.Add(dt.Name & " (" & dt.Caption & ")")
            ' Lists the base table's columns, expression columns included, with the .NET type name
            ' of each.
            For Each c As DataColumn In dt.BaseTable.Columns
                lines.Add(vbTab & c.ColumnName & vbTab & c.DataType.Name)
            Next
        Next
        ProjectCode.SaveText("项目结构", lines)
    End Sub

    ''' <summary>
    ''' Writes the project's code to a file the user chooses: the shared code (Functions) and the event
    ''' code of the project and of the tables (of objectName only, when given), each under its name;
    ''' for Form, the event code of the form objectName and its controls.
    ''' </summary>
    Friend Sub ExportEventCode(Optional ByVal viewType As ViewCodeType = ViewCodeType.All, Optional ByVal objectName As String = "")
        Dim lines As New List(Of String)
        ' Each block is a header comment line, the code, then a blank line. Only All and Functions
        ' include the shared code.
        If viewType = ViewCodeType.All OrElse viewType = ViewCodeType.Functions Then lines.AddRange({"' VB代码", GetConfigValue(ProjectCode.SharedCodeKey, ""), ""})
        ' Project selects only the object named "Project", DataTable selects every other object,
        ' and All selects both. Functions, Form, Menu, Timer and API match neither branch, so no
        ' event objects are added for them.
        For Each o In ProjectCode.EventObjects().Where(Function(x) (objectName = "" OrElse x.Name = objectName) AndAlso
                                                           (viewType = ViewCodeType.All OrElse viewType = If(x.Name = "Project", ViewCodeType.Project, ViewCodeType.DataTable)))
            For Each p As Reflection.PropertyInfo In ProjectCode.EventProperties(o.Target)
                Dim code As String = CType(DirectCast(p.GetValue(o.Target), EventString), String)
                If code <> "" Then lines.AddRange({"' " & o.Name & "." & p.Name, code, ""})
            Next
        Next
        ' The form objectName's event code and its controls' (as the form designer keeps it).
        For Each r As System.Data.DataRow In If(viewType = ViewCodeType.Form, ProjectLoader.FormRows().Select("Form = '" & objectName.Replace("'", "''") & "'"), {})
            For Each code As KeyValuePair(Of String, String) In ProjectCode.ObjectEventCode(r("Id").ToString()).Where(Function(x) x.Value <> "")
                ' The header drops the key's text from its last underscore on, so the key A_B_C
                ' gives the header "' <Name>.A_B". A key without an underscore makes LastIndexOf
                ' return -1, and Substring then throws.
                lines.AddRange({"' " & r("Name").ToString() & "." & code.Key.Substring(0, code.Key.LastIndexOf("_"c)), code.Value, ""})
            Next
        Next
        ' For Menu, Timer or API, lines stays empty, so SaveText receives no lines.
        ProjectCode.SaveText("事件代码", lines)
    End Sub

    ''' <summary>
    ''' ExportEventCode acts only on All, Project, DataTable, Functions and Form.
    ''' </summary>
    Public Enum ViewCodeType As Integer
        All = 0
        Project = 1
        DataTable = 2
        Menu = 3
        Functions = 4
        Timer = 5
        API = 6
        Form = 7
    End Enum

End Module
