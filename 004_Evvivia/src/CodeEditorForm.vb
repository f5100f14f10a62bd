Friend Class CodeEditorForm
    Dim codeTable As DataTable

    Dim gridTable As GridTable

    Dim codeText As String
    Dim originalCode As String
    Dim isLoaded As Boolean
    Dim propertiesChanged As Boolean

    Dim isClosing As Boolean

    ''' <summary>
    ''' Matches the event-handler signature so UpdateView can be attached to events.
    ''' </summary>
    Private Sub HandleUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateView()
    End Sub

    ''' <summary>
    ''' Shows the current values in both property grids again.
    ''' </summary>
    Private Sub UpdateView()
        PropertyGrid1.Refresh()
        PropertyGrid2.Refresh()
    End Sub

    Private Sub RefreshForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Only sets a flag; the changed value is not applied here.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs)
        propertiesChanged = True
    End Sub

    ''' <summary>
    ''' Shows the project's shared code, the project's event code (PropertyGrid1) and the current
    ''' table's (PropertyGrid2).
    ''' </summary>
    Private Sub CodeEditorForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        originalCode = GetConfigValue(ProjectCode.SharedCodeKey, "")
        codeText = originalCode
        txtCode.Text = codeText
        PropertyGrid1.SelectedObject = CurrentSettings
        If GlobalProperties.CurrentTable IsNot Nothing Then
            codeTable = GlobalProperties.CurrentTable.DataTable
            gridTable = codeTable._frdSetting
            PropertyGrid2.SelectedObject = gridTable
        End If
        isLoaded = True
    End Sub

    ''' <summary>
    ''' 检查代码: compiles the shared code as it stands and shows its errors.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim errors As List(Of String) = ProjectCode.Check(txtCode.Text)
        MessageBox.Show(If(errors.Count = 0, "代码没有错误。", String.Join(vbCrLf, errors)), Text, MessageBoxButtons.OK, If(errors.Count = 0, MessageBoxIcon.Information, MessageBoxIcon.Error))
    End Sub

    ''' <summary>
    ''' 确定: keeps the code with the project and compiles it (its errors are shown).
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        isClosing = True
        codeText = txtCode.Text
        If codeText <> originalCode Then SaveConfigValue(ProjectCode.SharedCodeKey, codeText)
        ProjectCode.SaveEvents()
        DialogResult = DialogResult.OK
        ProjectCode.Compile()
    End Sub

    ''' <summary>
    ''' Closed without 确定: the event code goes back to what the project keeps.
    ''' </summary>
    Private Sub CodeEditorForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not isClosing AndAlso propertiesChanged Then ProjectCode.ReadEvents()
    End Sub

End Class
