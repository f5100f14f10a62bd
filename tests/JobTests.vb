Imports Evvivia

''' <summary>
''' The start of a job test, behind the key check: a temp copy of the shipped project opened in the
''' main window (what the handlers' failures trace is kept); every form and the window closed after.
''' </summary>
Public MustInherit Class JobTests
    Implements IDisposable

    Protected ReadOnly _file As String = ProjectTests.CopyProject()
    Friend ReadOnly _form As New frmMain
    Private ReadOnly _errors As New TextWriterTraceListener(New IO.StringWriter())

    Protected Sub New()
        Trace.Listeners.Add(_errors)
        ProjectLoader.OpenProject(_form, _file)
        _form.Show()
        Application.DoEvents()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each f As WinForm.Form In If(GlobalProperties.Forms, Enumerable.Empty(Of WinForm.Form)())
            f.Close()
        Next
        _form.Close()
        _form.Dispose()
        Trace.Listeners.Remove(_errors)
    End Sub

    ''' <summary>What the handlers' failures wrote (RunUserCode traces them).</summary>
    Protected ReadOnly Property Errors As String
        Get
            Return _errors.Writer.ToString()
        End Get
    End Property

    ''' <summary>Shows the table's page, enters its grid and makes the column of its first row current.</summary>
    Protected Function UseCell(ByVal table As String, ByVal column As String) As DataGridView
        Dim g As DataGridView = GlobalProperties.Tables(table).Grid
        _form.MainPages.SelectedTab = DirectCast(g.Parent, C1.Win.C1Command.C1DockingTabPage)
        g.Focus()
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = column).Index)
        Application.DoEvents()
        Return g
    End Function

    ''' <summary>The first value the SQL gives in the project's database file.</summary>
    Protected Function Scalar(ByVal sql As String) As Object
        Return ProjectTests.Scalar(_file, sql)
    End Function
End Class
