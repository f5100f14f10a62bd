Option Compare Text
Imports Evvivia.Syscmd
Imports Evvivia.Printing
Imports Evvivia.WinForm
Namespace Syscmd
''' <summary>
''' 表示Project操作的过程类。
''' </summary>
Partial Public Module Project


    ''' <summary>
    ''' 新建一个项目。
    ''' </summary>
    Public Sub Create()

    End Sub

    ''' <summary>
    ''' 修改当前项目属性。
    ''' </summary>
    Public Sub ModifyProperty()

    End Sub

    ''' <summary>
    ''' 将当前项目另存为一个新的项目。
    ''' </summary>
    Public Sub SaveAs()

    End Sub

    ''' <summary>
    ''' 将Project保存为另一种格式。
    ''' </summary>
    Public Sub Export()

    End Sub

    ''' <summary>
    ''' 将项目导出为Access项目。
    ''' </summary>
    Public Sub ExportToAccess()

    End Sub

    ''' <summary>
    ''' 显示用于设计命令行表达式的命令窗口。
    ''' </summary>
    Public Sub CommandWindow()

    End Sub


    ''' <summary>
    ''' 刷新当前项目。
    ''' </summary>
    Public Sub Refresh()
        ' Refreshing reloads the whole project.
        Load()
    End Sub

    ''' <summary>
    ''' 进入主窗体设计器。
    ''' </summary>
    Public Sub MainFormDesigner()
        FormDesigner()
    End Sub

    ''' <summary>
    ''' 进入功能区设计模式。
    ''' </summary>
    Public Sub Redirect()

    End Sub

    ''' <summary>
    ''' 检查是否是最新版本
    ''' </summary>
    Private Sub CheckVertion()
        ' This passes a different argument to CheckUpdate than UpdateEvviVia does.
        SharedStrings.CheckUpdate(2)
    End Sub

    ''' <summary>
    ''' 编辑自定义变量。
    ''' </summary>
    Public Sub Variable()

    End Sub

    ''' <summary>
    ''' 编辑VB公共代码。
    ''' </summary>
    Public Sub VBCode()

    End Sub

    ''' <summary>
    ''' 设置应用程序引用了其中功能的DLL程序集。
    ''' </summary>
    Public Sub Refrence()

    End Sub

    ''' <summary>
    ''' 进入端口属性设置界面。
    ''' </summary>
    Public Sub SetPortWatcher()
        ' The port and SMS commands open the same device watcher settings.
        SetDeviceWatcher()
    End Sub

    ''' <summary>
    ''' 进入短信属性设置界面。
    ''' </summary>
    Public Sub SetSMSWatcher()
        ' A modem with no room for messages is no modem: the stand-in's, as none is attached.
        If New FoxSMSControl().SimMsgcapacity = 0 Then
            MessageBox.Show("没有找到短信猫。", "短信设置", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        SetDeviceWatcher()
    End Sub

    ''' <summary>
    ''' 演示二维码控件
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub QRCode()
    End Sub
    ''' <summary>
    ''' 检查系统更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateEvviVia()
        SharedStrings.CheckUpdate(1)
    End Sub

    ''' <summary>
    ''' 保存项目：saves every data table that has changes.
    ''' </summary>
    Public Sub Save()
        If GlobalProperties.DataTables Is Nothing Then Return
        For Each dt As DataTable In GlobalProperties.DataTables
            If dt.HasChanges Then dt.Save()
        Next
    End Sub

    ''' <summary>
    ''' 检查更新：looks in GlobalProperties.UpdatePath for a newer version and reports what it finds.
    ''' </summary>
    Public Sub Update()
        SharedStrings.CheckUpdate(1)
    End Sub
    ''' <summary>
    ''' Reads the data of every table of the project from the database again.
    ''' </summary>
    Private Sub Load()
        If GlobalProperties.DataTables Is Nothing Then Return
        For Each dt As DataTable In GlobalProperties.DataTables
            Table.Reload(dt)
        Next
    End Sub

    ''' <summary>
    ''' Opens the form designer.
    ''' </summary>
    Private Sub FormDesigner()
        Dim f As New frmMdi
        f.Show()
    End Sub

    ''' <summary>
    ''' The port watcher settings: the serial ports the project watches ("name:baud", comma
    ''' separated; the ports of this computer are listed), kept with the project (SysProject row
    ''' "Ports") and opened at once; data coming in on them runs the project's DataReceived.
    ''' </summary>
    Private Sub SetDeviceWatcher()
        Dim names As List(Of String) = GlobalProperties.Ports.PortNames
        Dim current As String = String.Join(",", GlobalProperties.Ports.Values.Select(Function(p) p.PortName & ":" & p.BaudRate))
        Dim value As String = InputBox("监视的串口（名称:波特率，多个用逗号分隔）。" & If(names.Count = 0, "本机没有可用的串口。", "本机可用的串口：" & String.Join(", ", names)), "端口设置", current)
        If value = "" OrElse value = current Then Return
        Using cn As New Odbc.OdbcConnection(ConnectionString(GlobalProperties.ProjectFile))
            cn.Open()
            Using del As New Odbc.OdbcCommand("DELETE FROM [" & ProjectConfigTableName & "] WHERE Name = ?", cn), ins As New Odbc.OdbcCommand("INSERT INTO [" & ProjectConfigTableName & "] (Name, Config) VALUES (?, ?)", cn)
                del.Parameters.AddWithValue("Name", "Ports")
                del.ExecuteNonQuery()
                ins.Parameters.AddWithValue("Name", "Ports")
                ins.Parameters.AddWithValue("Config", value)
                ins.ExecuteNonQuery()
            End Using
        End Using
        DeviceEvents.WatchPorts(value)
    End Sub

    ''' <summary>
    ''' 设置此程序的加密锁
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetUKey()

    End Sub

    ''' <summary>
    ''' 条码生成器: the barcode of the text typed, and the batch labels of the current table's rows.
    ''' </summary>
    Public Sub BarCodeGenerator()
        Using f As New BarCodeGeneratorForm
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 指纹录入: frmEnroll, which tells whether a fingerprint reader is attached.
    ''' </summary>
    Public Sub FingerEnroll()
        Using f As New frmEnroll
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 摄像头: the camera's snapshot; with no camera the user is told.
    ''' </summary>
    Public Sub CameraSnapshot()
        Dim cam As New Camera
        If cam.Image Is Nothing Then
            MessageBox.Show("没有找到摄像头。", "摄像头", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Clipboard.SetImage(cam.Image)
    End Sub

End Module
End Namespace
