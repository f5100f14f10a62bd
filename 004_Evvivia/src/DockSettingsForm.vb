''' <summary>
''' Docked panel options: dock area, title, auto open, auto hide, caption and close.
''' </summary>
Friend Class DockSettingsForm

    Private ttb As Table

    ''' <summary>
    ''' The table's dock settings as kept (Syscmd.Table.DockSettings): 不停靠 or an area of
    ''' DockAreaEnum, then the flags.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        ttb = table
        cmbDockArea.Items.AddRange({"不停靠", "左", "右", "上", "下"})
        Dim s As Dictionary(Of String, String) = Syscmd.Table.DockSettings(table)
        Dim area As DockAreaEnum
        cmbDockArea.SelectedIndex = If(s.ContainsKey("DockArea") AndAlso [Enum].TryParse(s("DockArea"), area), CInt(area) + 1, 0)
        For Each c As CheckBox In {chkTitle, chkAutoOpen, chkAutoHide, chkShowCaption, chkAllowClose}
            c.Checked = s.ContainsKey(c.Name.Substring(3)) AndAlso CBool(s(c.Name.Substring(3)))
        Next
    End Sub

    ''' <summary>
    ''' 确定: keeps the settings with the project and docks the table (or puts it back among the main
    ''' pages).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim s As New Dictionary(Of String, String)
        If cmbDockArea.SelectedIndex > 0 Then s("DockArea") = CType(cmbDockArea.SelectedIndex - 1, DockAreaEnum).ToString()
        For Each c As CheckBox In {chkTitle, chkAutoOpen, chkAutoHide, chkShowCaption, chkAllowClose}
            s(c.Name.Substring(3)) = c.Checked.ToString()
        Next
        Syscmd.Table.SaveDockSettings(ttb, s)
        DialogResult = DialogResult.OK
    End Sub

End Class
