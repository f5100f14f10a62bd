Imports Evvivia.ScriptEngine

Namespace WinForm

    Public Class Form

        Friend _dataRow As System.Data.DataRow
        Friend _isModified As Boolean

        ''' <summary>
        ''' WithEvents makes handlers declared with Handles Pane attach whenever Pane is assigned
        ''' and detach when it is replaced.
        ''' </summary>
        Friend WithEvents Pane As FormPanel

        Private _AutoScroll As Boolean
        Private _Border As FormStyleEnum
        Private _ControlBox As Boolean
        Private _DefaultText As String
        Private _DockPosition As Windows.Forms.FormStartPosition
        Private _Height As Integer
        Private _Width As Integer
        Private _MaximizeBox As Boolean
        Private _DockArea As DockAreaEnum
        Private _AllowDockResize As Boolean
        Private _ShowDockCaption As Boolean
        Private _ShowCloseButton As Boolean
        Private _ImageFile As String
        Private _DockAutoHide As Boolean
        Private _TimerEnabled As Boolean
        Private _ShowIcon As Boolean
        Private _TopMost As Boolean
        Private _ToolTipBalloon As Boolean
        Private _IsOpened As Boolean
        ''' <summary>
        ''' Shared, so every form instance uses this one script control rather than each form
        ''' holding its own.
        ''' </summary>
        Private Shared _scriptControl As MSScriptControl.ScriptControl
        ''' <summary>
        ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
        ''' directly.
        ''' </summary>
        Private WithEvents Timer As System.Windows.Forms.Timer
        Private _timerTick As Integer
        Private _formKey As String
        Private _PageSetting As PrintPageProperty
        Private _children As ControlCollection
        Private _extraText As String
        Private _ShowInTaskbar As Boolean
        Friend _mmName As String
        ''' <summary>
        ''' Keyed by control, so each control holds at most one string entry.
        ''' </summary>
        Friend bndDic As Dictionary(Of Control, String)
        ''' <summary>
        ''' The window the form is shown in by Show or Open; Nothing while it is not open that way.
        ''' </summary>
        Private WithEvents _window As System.Windows.Forms.Form

        ''' <summary>
        ''' Raised when the form has been loaded into its window or its drop-down, before the window
        ''' is closed (Cancel keeps it open) and after it is closed.
        ''' </summary>
        Friend Event AfterLoad(ByVal e As FormEventArgs)
        Friend Event BeforeClose(ByVal e As FormEventArgs)
        Friend Event AfterClose(ByVal e As FormEventArgs)
        Friend Event TimerTick(ByVal e As FormEventArgs)
        ''' <summary>
        ''' As a drop-down box's drop-down: before it is shown (Cancel keeps it closed), after it is
        ''' shown and after it is closed (Selected: the box's text changed while it was open).
        ''' </summary>
        Friend Event DropDownOpening(ByVal e As FormEventArgs)
        Friend Event DropDownOpened(ByVal e As FormEventArgs)
        Friend Event DropDownClosed(ByVal e As DropDownClosedEventArgs)
        Private WithEvents _drop As C1.Win.C1Input.DropDownForm
        Private _dropText As String

        Friend Sub New(ByVal name As String, ByVal text As String, ByVal width As Integer, ByVal height As Integer)
            _formKey = name
            _DefaultText = text
            _Width = width
            _Height = height
        End Sub

        ''' <summary>
        ''' Puts the form's controls on its panel (Pane), which a window or a drop-down then hosts.
        ''' A control whose BaseControl already has a parent (a page or a group box of this form)
        ''' stays there and is only listed. The project loader calls this once per form.
        ''' </summary>
        Friend Sub Build(ByVal controls As IEnumerable(Of Control))
            Pane = New FormPanel With {.Size = New Size(_Width, _Height), .Dock = DockStyle.Fill}
            _children = New ControlCollection()
            For Each c As Control In controls
                c._Form = Me
                _children.Add(c)
                If c.BaseControl.Parent Is Nothing Then Pane.Controls.Add(c.BaseControl)
            Next
        End Sub

        ''' <summary>
        ''' 获取窗体的名称
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return _formKey
            End Get
        End Property

        ''' <summary>
        ''' 获取窗体是否已经打开（在窗口中或作为下拉窗体显示）
        ''' </summary>
        Public ReadOnly Property Opened() As Boolean
            Get
                Return _window IsNot Nothing OrElse (Pane IsNot Nothing AndAlso Pane.Parent IsNot Nothing AndAlso Pane.Parent.Visible)
            End Get
        End Property

        ''' <summary>
        ''' 获取窗体中的控件
        ''' </summary>
        Public ReadOnly Property Controls() As ControlCollection
            Get
                Return _children
            End Get
        End Property

        ''' <summary>
        ''' The drop-down box whose drop-down this form is; Nothing when it is not shown as one.
        ''' </summary>
        Public ReadOnly Property DropDownBox() As WinForm.DropDownBox
            Get
                If Pane Is Nothing OrElse Pane.OwerControl Is Nothing Then Return Nothing
                Return TryCast(Pane.OwerControl.Tag, WinForm.DropDownBox)
            End Get
        End Property

        Public Sub Show()
            Show(Int32.MaxValue, Int32.MaxValue)
        End Sub

        ''' <summary>
        ''' Shows the form in its own window, not modal. Int32.MaxValue for x or y centres the window
        ''' on the screen along that axis. An open form is brought to the front.
        ''' </summary>
        Public Sub Show(ByVal x As Integer, ByVal y As Integer)
            If _window IsNot Nothing Then _window.Activate() : Return
            CreateWindow(x, y).Show()
        End Sub

        Public Sub Open()
            Open(Int32.MaxValue, Int32.MaxValue)
        End Sub

        ''' <summary>
        ''' Like Show, but modal: returns when the window is closed.
        ''' </summary>
        Public Sub Open(ByVal x As Integer, ByVal y As Integer)
            If _window IsNot Nothing Then _window.Activate() : Return
            Using w As System.Windows.Forms.Form = CreateWindow(x, y)
                w.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' 关闭窗体（窗口或下拉窗体）
        ''' </summary>
        Public Sub Close()
            If _window IsNot Nothing Then _window.Close()
            If Pane IsNot Nothing AndAlso Pane.OwerControl IsNot Nothing Then Pane.OwerControl.CloseDropDown()
        End Sub

        Private Function CreateWindow(ByVal x As Integer, ByVal y As Integer) As System.Windows.Forms.Form
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            _window = New System.Windows.Forms.Form With {.Text = If(String.IsNullOrEmpty(_DefaultText), _formKey, _DefaultText),
                .ClientSize = New Size(_Width, _Height), .StartPosition = FormStartPosition.Manual}
            _window.Location = New Point(If(x = Int32.MaxValue, area.Left + (area.Width - _window.Width) \ 2, x),
                                         If(y = Int32.MaxValue, area.Top + (area.Height - _window.Height) \ 2, y))
            Pane.OwerControl = Nothing
            Pane.Parent = _window
            Return _window
        End Function

        ''' <summary>
        ''' Shows the form as the drop-down of a drop-down box whose DropFormName names it; False when
        ''' DropDownOpening cancels.
        ''' </summary>
        Friend Function DropIn(ByVal editor As DropDownEditor) As Boolean
            Dim args As New FormEventArgs(Me)
            RaiseEvent DropDownOpening(args)
            If args.Cancel Then Return False
            If editor.DropDownForm Is Nothing Then editor.DropDownForm = New C1.Win.C1Input.DropDownForm()
            editor.DropDownForm.ClientSize = New Size(_Width, _Height)
            Pane.OwerControl = editor
            Pane.Parent = editor.DropDownForm
            _drop = editor.DropDownForm
            _dropText = editor.Text
            RaiseEvent AfterLoad(New FormEventArgs(Me))
            Return True
        End Function

        Private Sub _drop_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _drop.VisibleChanged
            If _drop.Visible Then RaiseEvent DropDownOpened(New FormEventArgs(Me)) Else RaiseEvent DropDownClosed(New DropDownClosedEventArgs(Me, Pane.OwerControl.Text <> _dropText))
        End Sub

        Private Sub _window_Load(ByVal sender As Object, ByVal e As EventArgs) Handles _window.Load
            RaiseEvent AfterLoad(New FormEventArgs(Me))
            If _TimerEnabled Then Timer = New System.Windows.Forms.Timer With {.Interval = _timerTick, .Enabled = True}
        End Sub

        ''' <summary>
        ''' The timer of the form's window: with enabled it raises TimerTick every interval
        ''' milliseconds while the window is open.
        ''' </summary>
        Friend Sub SetTimer(ByVal enabled As Boolean, ByVal interval As Integer)
            _TimerEnabled = enabled
            _timerTick = interval
        End Sub

        Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
            RaiseEvent TimerTick(New FormEventArgs(Me))
        End Sub

        Private Sub _window_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles _window.FormClosing
            Dim args As New FormEventArgs(Me)
            RaiseEvent BeforeClose(args)
            e.Cancel = args.Cancel
        End Sub

        ''' <summary>
        ''' The panel leaves the closed window, so the controls and their values outlive it.
        ''' </summary>
        Private Sub _window_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles _window.FormClosed
            Pane.Parent = Nothing
            _window = Nothing
            Timer?.Dispose()
            Timer = Nothing
            RaiseEvent AfterClose(New FormEventArgs(Me))
        End Sub

    End Class
End Namespace
