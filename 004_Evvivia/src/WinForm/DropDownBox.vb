Option Compare Text

Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop

Namespace WinForm
Partial Public Class DropDownBox
    Inherits Control
    Implements DynaBnd

#Region "========================================设计时========================================"
    ''' <summary>
    ''' The form name is passed through as given and is not checked here.
    ''' </summary>
    Public Property DropFormName() As String
        Get
            Return BaseControl.DropFormName
        End Get
        Set(ByVal value As String)
            BaseControl.DropFormName = value
        End Set
    End Property
    ''' <summary>
    ''' The drop-down, up/down and modal buttons are separate flags on BaseControl and can be
    ''' combined freely.
    ''' </summary>
    Public Shadows Property ShowDropDownButton() As Boolean
        Get
            Return Me.BaseControl.ShowDropDownButton
        End Get
        Set(ByVal value As Boolean)
            Me.BaseControl.ShowDropDownButton = value
        End Set
    End Property

    Public Shadows Property ShowUpDownButtons() As Boolean
        Get
            Return Me.BaseControl.ShowUpDownButtons
        End Get
        Set(ByVal value As Boolean)
            Me.BaseControl.ShowUpDownButtons = value
        End Set
    End Property

    Public Shadows Property ShowModalButton() As Boolean
        Get
            Return Me.BaseControl.ShowModalButton
        End Get
        Set(ByVal value As Boolean)
            Me.BaseControl.ShowModalButton = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the one editor built in the constructor. Every forwarding member reads it through
    ''' BaseControl, and nothing else in this class assigns it.
    ''' </summary>
    Private _editor As DropDownEditor
    Friend Sub New(ByVal name As String)
        ' The editor has to exist before Attach receives it and before any property below is used,
        ' because each of them dereferences BaseControl without a null check.
        _editor = New DropDownEditor()
        Attach(name, _editor)
    End Sub
    ''' <summary>
    ''' Shadows the inherited BaseControl so code in this assembly gets the concrete DropDownEditor
    ''' type. That code can then reach the editor's drop-down, format and selection members without
    ''' casting.
    ''' </summary>
    Friend Shadows ReadOnly Property BaseControl() As DropDownEditor
        Get
            Return _editor
        End Get
    End Property
    Public Overloads Property Text() As String
        Get
            Return BaseControl.Text
        End Get
        Set(ByVal value As String)
            BaseControl.Text = value
        End Set
    End Property
    Public Overloads Property Value() As Object
        Get
            ' The getter passes the editor's value through NullToNothing, but the setter hands the
            ' value over unconverted. What the editor treats as empty is therefore reported back
            ' only after that helper has mapped it.
            Return NullToNothing(BaseControl.Value)
        End Get
        Set(ByVal value As Object)
            BaseControl.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Three-state ReadOnly is passed through unchanged to BaseControl.
    ''' </summary>
    Public Overrides Property [ReadOnly]() As BooleanEnum
        Get
            Return BaseControl.ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            BaseControl.ReadOnly = value
            ' Storing the three-state value alone does not change the editor; SetReadOnlyProperty
            ' is what applies it. It must run after the assignment, or the editor keeps its
            ' previous state.
            BaseControl.SetReadOnlyProperty()
        End Set
    End Property
    Public Overrides Property BindingField() As String
        Get
            Return BaseControl.BindingField
        End Get
        Set(ByVal value As String)
            ' The binding name is stored on the editor, not in this wrapper, so SetindField and
            ' this property read and write the same value.
            BaseControl.BindingField = value
        End Set
    End Property
    Public Shadows Property TextAlign() As HorizontalAlignment
        Get
            Return BaseControl.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            BaseControl.TextAlign = value
        End Set
    End Property
    Public Shadows Property MultiLine() As Boolean
        Get
            Return BaseControl.MultiLine
        End Get
        Set(ByVal value As Boolean)
            BaseControl.MultiLine = value
        End Set
    End Property
    Public Shadows Property WordWrap() As Boolean
        Get
            Return BaseControl.WordWrap
        End Get
        Set(ByVal value As Boolean)
            BaseControl.WordWrap = value
        End Set
    End Property
    Public Shadows Property ScrollBars() As ScrollBars
        Get
            Return BaseControl.ScrollBars
        End Get
        Set(ByVal value As ScrollBars)
            BaseControl.ScrollBars = value
        End Set
    End Property
    Public Shadows Property BorderStyle() As BorderStyle
        Get
            Return BaseControl.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            BaseControl.BorderStyle = value
        End Set
    End Property
    Public Shadows Property CharacterCasing() As CharacterCasing
        Get
            Return BaseControl.CharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            BaseControl.CharacterCasing = value
        End Set
    End Property
    Public Property MaxLength() As Integer
        Get
            Return BaseControl.MaxLength
        End Get
        Set(ByVal value As Integer)
            BaseControl.MaxLength = value
        End Set
    End Property
    Public Shadows Property PasswordChar() As Char
        Get
            Return BaseControl.PasswordChar
        End Get
        Set(ByVal value As Char)
            BaseControl.PasswordChar = value
        End Set
    End Property
    Public Shadows Property EditMask() As String
        Get
            Return BaseControl.EditMask
        End Get
        Set(ByVal value As String)
            BaseControl.EditMask = value
        End Set
    End Property
    Public Shadows Property FormatString() As String
        Get
            Return BaseControl.FormatString
        End Get
        Set(ByVal value As String)
            BaseControl.FormatString = value
        End Set
    End Property
    Public Shadows Property TrimStart() As Boolean
        Get
            ' TrimStart and TrimEnd live on the editor's FormatControl, not on the editor itself,
            ' so both accessors go one level deeper. The trimming rules are decided there.
            Return BaseControl.FormatControl.TrimStart
        End Get
        Set(ByVal value As Boolean)
            BaseControl.FormatControl.TrimStart = value
        End Set
    End Property

    Public Shadows Property TrimEnd() As Boolean
        Get
            Return BaseControl.FormatControl.TrimEnd
        End Get
        Set(ByVal value As Boolean)
            BaseControl.FormatControl.TrimEnd = value
        End Set
    End Property
    ''' <summary>
    ''' Both the control and its drop-down button are recoloured so they stay alike.
    ''' </summary>
    Public Overrides Property BackColor() As Drawing.Color
        Get
            Return BaseControl.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            BaseControl.BackColor = value
            BaseControl.DropDownStyle.BackColor = value
        End Set
    End Property
    Public Overrides Property ForeColor() As Drawing.Color
        Get
            Return BaseControl.ForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            BaseControl.ForeColor = value
            ' Mirrors BackColor: the getter reports only the editor's colour, so a colour set
            ' directly on DropDownStyle would not show up here.
            BaseControl.DropDownStyle.ForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' The selection members share ApplicationHelper with ComboBox.
    ''' </summary>
    Public Shadows Property SelectedText() As String
        Get
            Return ApplicationHelper.GetSelectedText(BaseControl)
        End Get
        Set(ByVal value As String)
            ApplicationHelper.SetSelectedText(BaseControl, value)
        End Set
    End Property
    Public Shadows Property SelectionStart() As Integer
        Get
            ' Selection reads and writes go through ApplicationHelper with the editor as argument,
            ' so any range checks on start and length happen there, not in this class.
            Return ApplicationHelper.GetSelectionStart(BaseControl)
        End Get
        Set(ByVal value As Integer)
            ApplicationHelper.SetSelectionStart(BaseControl, value)
        End Set
    End Property

    Public Shadows Property SelectionLength() As Integer
        Get
            Return ApplicationHelper.GetSelectionLength(BaseControl)
        End Get
        Set(ByVal value As Integer)
            ApplicationHelper.SetSelectionLength(BaseControl, value)
        End Set
    End Property
#End Region

#Region "=============运行时============="
    ''' <summary>
    ''' Read-only: lines can only be changed by setting Text.
    ''' </summary>
    Public Shadows ReadOnly Property Lines() As String()
        Get
            Return BaseControl.Lines
        End Get

    End Property
    ''' <summary>
    ''' This reads IsDropDownVisible, not a DroppedDown member. Unlike ComboBox, the drop-down state
    ''' here comes from that flag.
    ''' </summary>
    Public Shadows ReadOnly Property DroppedDown() As Boolean
        Get
            Return BaseControl.IsDropDownVisible
        End Get
    End Property
    ''' <summary>
    ''' This sits in the run-time region but forwards the same way as the design-time properties.
    ''' </summary>
    Public Shadows Property AllowEditValue() As Boolean
        Get
            Return BaseControl.AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            BaseControl.AllowEditValue = value
        End Set
    End Property
#End Region
    Private _stringValue As String
    ''' <summary>
    ''' 关闭下拉窗体
    ''' </summary>
    Public Sub CloseDropdown()
        ' Forwards to the editor. Whether closing an already closed drop-down does anything is
        ' left to the editor.
        BaseControl.CloseDropDown()
    End Sub
    ''' <summary>
    ''' DynaBnd entry point. It only assigns BindingField.
    ''' </summary>
    Public Sub SetindField(Byval value as string) Implements DynaBnd.SetindField
        ' Assigning through the BindingField property, not the editor directly, keeps a single
        ' path. Any later logic in that setter then also applies to dynamic binding.
        BindingField=value
    End Sub
End Class

End Namespace

Partial Friend Class DropDownEditor
    ''' <summary>
    ''' The drop-down shows the form that DropFormName names, unless its DropDownOpening cancels.
    ''' </summary>
    Public Overrides Sub OpenDropDown()
        ' Returns without opening only when all four tests hold: not already dropped, not
        ' read-only, a form name set, and that form's DropIn returning False. AndAlso stops at the
        ' first failed test, so DropIn is called only after the first three pass. For example, an
        ' empty DropFormName skips the lookup and the base drop-down opens as usual. An editor
        ' that is already dropped also falls through to MyBase.OpenDropDown.
        If Not DroppedDown AndAlso Not MyBase.ReadOnly AndAlso Not String.IsNullOrEmpty(DropFormName) AndAlso Not Forms(DropFormName).DropIn(Me) Then Return
        ' Reached when DropIn returns True or any earlier test fails, so the base behaviour runs
        ' in every case except a refusal from DropIn.
        MyBase.OpenDropDown()
    End Sub
End Class
