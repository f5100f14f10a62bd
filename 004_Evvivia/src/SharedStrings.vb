Option Compare Text

Friend Module SharedStrings

    ''' <summary>
    ''' Module fields are shared, so this value is the same for every caller in the application.
    ''' </summary>
    Private _text As String

    ''' <summary>
    ''' Looks for a newer version of the program: the program file of the same name in
    ''' GlobalProperties.UpdatePath. Mode 1 (asked for by the user) always reports the result,
    ''' mode 2 (a check on the side) speaks only when there is a newer version.
    ''' </summary>
    Friend Sub CheckUpdate(ByVal mode As Integer)
        Dim current As New Version(FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion)
        Dim latest As Version = Nothing
        If Not String.IsNullOrEmpty(GlobalProperties.UpdatePath) Then
            Dim file As String = IO.Path.Combine(GlobalProperties.UpdatePath, IO.Path.GetFileName(Application.ExecutablePath))
            If IO.File.Exists(file) Then Version.TryParse(FileVersionInfo.GetVersionInfo(file).FileVersion, latest)
        End If
        If latest IsNot Nothing AndAlso latest > current Then
            MessageBox.Show("发现新版本 " & latest.ToString() & "，位于：" & GlobalProperties.UpdatePath, "检查更新", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf mode = 1 Then
            MessageBox.Show("当前版本 " & current.ToString() & " 已是最新版本。", "检查更新", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Module
