Imports Evvivia

Public Class MainWindowTests
    ''' <summary>
    ''' Behind the key check: RunMainForm opens frmMain with its ribbon, table tabs and status bar.
    ''' </summary>
    <Fact>
    Public Sub RunMainFormShowsRibbonTabsAndStatusBar()
        Dim kinds As New List(Of String)
        Dim shown As Boolean
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Dim f = Application.OpenForms.Cast(Of Form)().First(Function(x) x.Name = "frmMain")
                               shown = f.Visible
                               kinds.AddRange(f.Controls.Cast(Of Control)().Select(Function(c) c.GetType().Name))
                               f.Close()
                           End Sub
        t.Start()
        Main.RunMainForm("")
        Assert.True(shown)
        Assert.Contains("RibbonMenuStrip", kinds)
        Assert.Contains("C1DockingTab", kinds)
        Assert.Contains("C1StatusBar", kinds)
        Assert.True(GlobalProperties.SystemReady)
    End Sub
End Class
