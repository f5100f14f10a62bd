Option Compare Text
Namespace RibbonMenu
Public Class StatusBar
    Private Shared _DefaultMessage As String

    ''' <summary>
    ''' DoEvents runs queued messages, including paints and clicks, which can re-enter handlers.
    ''' </summary>
    Public Shared Sub Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The texts of the main window's status bar: two on the left, one on the right.
    ''' </summary>
    Public Shared Property Message1() As String
        Get
            Return _mainForm.Message1.Text
        End Get
        Set(ByVal value As String)
            _mainForm.Message1.Text = value
        End Set
    End Property

    Public Shared Property Message2() As String
        Get
            Return _mainForm.Message2.Text
        End Get
        Set(ByVal value As String)
            _mainForm.Message2.Text = value
        End Set
    End Property

    Public Shared Property Message3() As String
        Get
            Return _mainForm.Message3.Text
        End Get
        Set(ByVal value As String)
            _mainForm.Message3.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The progress bar on the right of the main window's status bar, hidden until made visible.
    ''' </summary>
    Public Class ProgressBar

        Public Shared Property Visible() As Boolean
            Get
                Return _mainForm.ProgressBar.Visible
            End Get
            Set(ByVal value As Boolean)
                _mainForm.ProgressBar.Visible = value
            End Set
        End Property

        Public Shared Property Minimum() As Integer
            Get
                Return _mainForm.ProgressBar.Minimum
            End Get
            Set(ByVal value As Integer)
                _mainForm.ProgressBar.Minimum = value
            End Set
        End Property

        Public Shared Property Maximum() As Integer
            Get
                Return _mainForm.ProgressBar.Maximum
            End Get
            Set(ByVal value As Integer)
                _mainForm.ProgressBar.Maximum = value
            End Set
        End Property

        Public Shared Property Value() As Integer
            Get
                Return _mainForm.ProgressBar.Value
            End Get
            Set(ByVal value As Integer)
                _mainForm.ProgressBar.Value = value
            End Set
        End Property

    End Class
End Class
End Namespace
