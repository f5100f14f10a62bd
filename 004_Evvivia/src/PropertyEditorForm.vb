Partial Friend Class PropertyEditorForm
    Private _appearance As GridAppearance
    Private _sourceTable As DataTable

    ''' <summary>
    ''' 表属性 of the data table: its grid settings (GridTable: permissions, keys, events) and its
    ''' appearance.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
        InitializeComponent()
        _sourceTable = table
        _appearance = New GridAppearance
        PropertyGrid1.SelectedObject = table._frdSetting
        PropertyGrid2.SelectedObject = _appearance
        AddHandler btnApply.Click, AddressOf ApplyButton_Click
        AddHandler btnCancel.Click, AddressOf CloseButton_Click
    End Sub

    ''' <summary>
    ''' Applies the settings but leaves the form open, unlike the close button.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplySettings()
    End Sub


    ''' <summary>
    ''' Hands the edited appearance to the data table; the grid settings are kept with the project
    ''' and put in force.
    ''' </summary>
    Private Sub ApplySettings()
        If _sourceTable IsNot Nothing Then _sourceTable._frdLookAndFeel = _appearance
        Syscmd.Table.SaveGridSettings(_sourceTable)
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ApplySettings()
        Close()
    End Sub

    ''' <summary>
    ''' 撤销更改: the grid settings as they were last kept.
    ''' </summary>
    Private Sub btnCancelChanges_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelChanges.Click
        Syscmd.Table.ReadGridSettings(_sourceTable)
        PropertyGrid1.Refresh()
    End Sub

End Class
