Imports Evvivia

Public Class MainWindowTests
    ''' <summary>
    ''' Behind the key check: RunMainForm opens the project in frmMain, with its ribbon, table tabs and status bar, after the login.
    ''' </summary>
    <Fact>
    Public Sub RunMainFormShowsRibbonTabsAndStatusBar()
        Dim kinds As New List(Of String)
        Dim shown As Boolean
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               ' The project has users: log in as admin first.
                               Dim login As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = "UserLoginForm")
                               If login IsNot Nothing Then
                                   login.Controls("txtPassWord").Text = "admin"
                                   DirectCast(login.Controls("btnOK"), Button).PerformClick()
                                   t.Start()
                                   Return
                               End If
                               Dim f = Application.OpenForms.Cast(Of Form)().First(Function(x) x.Name = "frmMain")
                               shown = f.Visible
                               kinds.AddRange(f.Controls.Cast(Of Control)().Select(Function(c) c.GetType().Name))
                               f.Close()
                           End Sub
        t.Start()
        Main.RunMainForm(ProjectTests.CopyProject())
        Assert.True(shown)
        Assert.Contains("RibbonMenuStrip", kinds)
        Assert.Contains("C1DockingTab", kinds)
        Assert.Contains("C1StatusBar", kinds)
        Assert.True(GlobalProperties.SystemReady)
        Assert.Equal("admin", GlobalProperties.User.Name)
    End Sub

    ''' <summary>
    ''' The main window's Chinese text is drawn with its glyphs (fonts-wqy-zenhei), not as boxes: 一 is one
    ''' stroke a few pixels high, a box is as high as the line.
    ''' </summary>
    <Fact>
    Public Sub ChineseTextIsDrawnWithItsGlyphs()
        Using f As New frmMain, font As New Font(f.Font.FontFamily, 24), bmp As New Bitmap(64, 64), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.DrawString("一", font, Brushes.Black, 0, 0)
            Assert.InRange(Enumerable.Range(0, 64).Count(Function(y) Enumerable.Range(0, 64).Any(Function(x) bmp.GetPixel(x, y).R < 128)), 1, 8)
        End Using
    End Sub
End Class
