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

    End Class
End Namespace
