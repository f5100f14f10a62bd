Option Compare Text
Imports System.Reflection
Imports System.Threading
''' <summary>
''' The members RunStartup calls after the verification block: splash, assembly resolving,
''' the Catch\ version stamp and the main window.
''' </summary>
Partial Public Module Main

    ''' <summary>
    ''' Version stamp of the Catch\ cache: the host assembly's version.
    ''' </summary>
    Friend ReadOnly Property ApplicationVertion() As String
        Get
            Return GetType(Main).Assembly.GetName().Version.ToString()
        End Get
    End Property

    Private Sub CreateDirectory(ByVal path As String)
        FileSys.CreateDirectory(path)
    End Sub

    ''' <summary>
    ''' Shows the splash until the main window is up (_isStartupComplete) or startup ends.
    ''' </summary>
    Private Sub ShowSplashForm()
        _processForm = New MessageForm
        _processForm.Show()
        Do Until _isStartupComplete OrElse _splashState = SplashFormStateEnum.Unloaded
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
        _processForm.Close()
    End Sub

    ''' <summary>
    ''' Resolves the host itself for user-code assemblies, then the cached assemblies in Catch\.
    ''' </summary>
    Private Function MyResolveEventHandler(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly
        Dim name As String = New AssemblyName(args.Name).Name
        If name = GetType(Main).Assembly.GetName().Name Then Return GetType(Main).Assembly
        Dim file As String = System.IO.Path.Combine(ApplicationPath, "Catch", name & ".dll")
        If FileSys.FileExists(file) Then Return Assembly.LoadFrom(file)
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates the main window, opens the project in it (fileName, or see ProjectToOpen) with its
    ''' login and runs the message loop.
    ''' </summary>
    Friend Sub RunMainForm(ByVal fileName As String)
        _mainForm = New frmMain
        If Not OpenWithLogin(_mainForm, ProjectToOpen(fileName)) Then Return
        _isStartupComplete = True
        Application.Run(_mainForm)
    End Sub

    ''' <summary>
    ''' Opens the project in the main window, asks for the user when the project has users (False
    ''' when the open or the login is cancelled), marks the system ready and shows the development tabs
    ''' as the project's lock allows for that user.
    ''' </summary>
    Friend Function OpenWithLogin(ByVal form As frmMain, ByVal file As String) As Boolean
        OpenProject(form, file)
        If Not SystemReady Then Return False
        If CurrentSettings.HasUsers Then
            Using login As New UserLoginForm
                If login.ShowDialog() <> DialogResult.OK Then Return False
            End Using
        End If
        SystemReady = True
        form.ApplyDevelopLock()
        Return True
    End Function
End Module
