' Starts the program. A test on two system libraries and several checks decide whether anything
' runs at all. With the single argument "fox" it sets the Chinese culture, shows a splash on its
' own thread and passes a resource string to a native library. It then resolves assemblies through
' its own handler, renews a version-stamped cache folder and opens the main form. Option Compare
' Text makes its string comparisons ignore case.
Option Compare Text
Imports System.Globalization
Imports System.Threading
Partial Public Module Main
    Private Declare Function SetValue Lib "Evvivia.IO.dll" (ByVal KeyValue As String) As Integer
    Friend _mainForm As frmMain
    Friend _helpFilePath As String
    Friend _splashState As SplashFormStateEnum
    Friend _isStartupComplete As Boolean
    Private _processForm As MessageForm
    Private _counter As Integer
    Private _lastStep As Integer
    Private _stepCount As Integer

    <System.STAThread()> Public Sub Main()
        RunStartup()
    End Sub

    <System.STAThread()> Public Sub RunStartup()

        ' Everything below runs only when neither hid.dll nor setupapi.dll is in the program
        ' folder; otherwise the Sub returns having done nothing.
        If Not FileSys.FileExists(ApplicationPath & "hid.dll") _
            AndAlso Not FileSys.FileExists(ApplicationPath & "setupapi.dll") Then
            DeviceNativeMethods.LoadRuntime()
            Dim startupArg As String = ""
            Dim Application_Path As String = "我已经43多岁了，靠开发程序养家糊口，作为一个程序员，43岁已经很老了，Evvivia用去了我8年的时间，单单帮助就有2000多页，人生没有多少个8年，43岁的程序员更不会再有一个8年了，所以还请各位老大高抬贵手"
            Dim Month As String = Application_Path.Substring(0, 10)
            ' An empty IssueName stops startup with an exception.
            If IssueName() = "" Then
                Throw New Exception("错误100")
            End If
            '验证方法结束
            If ActivationChecker.FileInstalled() Then
                Import()
                Return
            End If
            ' Under Option Compare Text this test ignores case, so "FOX" also passes. Any other
            ' argument list ends startup silently.
            If My.Application.CommandLineArgs.Count = 1 AndAlso My.Application.CommandLineArgs(0) = "fox" Then
                System.Windows.Forms.Application.CurrentCulture = New CultureInfo("zh-CN")
                _helpFilePath = Application.ExecutablePath.Substring(0, Application.ExecutablePath.Length - 3) & "chm"

                Application.EnableVisualStyles()

                ' The splash runs on its own thread while this one goes on loading.
                Dim ot As New Thread(AddressOf ShowSplashForm)
                ot.Start()
                System.Windows.Forms.Application.DoEvents()

                Dim Str As String = My.Resources.String1
                SetValue(Str) '取注册码

                AddHandler System.AppDomain.CurrentDomain.AssemblyResolve, AddressOf MyResolveEventHandler
                CreateDirectory(ApplicationPath & "Catch\")

                ' The Catch folder is kept only when its Version.txt matches the running version.
                ' A missing or different stamp deletes the folder with all its contents, and the
                ' next block re-creates it with a fresh stamp.
                If FileSys.DirectoryExists(ApplicationPath & "Catch") Then
                    If Not FileSys.FileExists(ApplicationPath & "\catch\Version.txt") Then
                        FileSys.DeleteDirectory(ApplicationPath & "Catch", FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Else
                        Dim I As String = FileSys.ReadAllText(ApplicationPath & "\catch\Version.txt")
                        If Not (ApplicationVertion = I) Then
                            FileSys.DeleteDirectory(ApplicationPath & "Catch", FileIO.DeleteDirectoryOption.DeleteAllContents)
                        End If
                    End If
                End If
                If Not FileSys.DirectoryExists(ApplicationPath & "Catch") Then
                    FileSys.CreateDirectory(ApplicationPath & "Catch")
                    FileSys.WriteAllText(ApplicationPath & "\catch\Version.txt", ApplicationVertion, False)
                End If


                RunMainForm(startupArg)

                _splashState = SplashFormStateEnum.Unloaded


            End If
        End If
    End Sub
End Module
