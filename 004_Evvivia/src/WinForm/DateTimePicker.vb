' WinForm.DateTimePicker wraps one DateEditor, made in its constructor and attached under the
' control's name, and forwards its properties to it. DateEditor, a DateEditEx, keeps a tri-state
' ReadOnly that hides the drop-down button at once. The base only becomes read-only when
' SetReadOnlyProperty is called. Dates are shown through a fixed table of format strings chosen by
' DateTimeFormat, and the input method is off while dates are typed.
Option Compare Text

Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop

Namespace WinForm
Partial Public Class DateTimePicker
    Inherits Control
    Implements DynaBnd

#Region "========================================设计时========================================"
    Public Overloads Property Text() As String
        Get
            Return BaseControl.Text
        End Get
        Set(ByVal value As String)
            BaseControl.Text = value
        End Set
    End Property
    Private _editor As DateEditor
    Friend Sub New(ByVal name As String)
        _editor = New DateEditor()
        Attach(name, _editor)
    End Sub
    Friend Shadows ReadOnly Property BaseControl() As DateEditor
        Get
            Return _editor
        End Get
    End Property
    Public Overloads Property Value() As Object
        Get

            Return NullToNothing(BaseControl.Value)
        End Get
        Set(ByVal value As Object)
            BaseControl.Value = value
        End Set
    End Property
    ''' <summary>
    ''' The editor stores Null as False.
    ''' </summary>
    Public Overrides Property [ReadOnly]() As BooleanEnum
        Get
            Return BaseControl.ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            BaseControl.ReadOnly = value
        End Set
    End Property
    Public Overrides Property BindingField() As String
        Get
            Return BaseControl.BindingField
        End Get
        Set(ByVal value As String)
            BaseControl.BindingField = value
        End Set
    End Property
    ''' <summary>
    ''' Changing it redraws the current value with the matching entry of DateEditor.DateTimeFormats.
    ''' </summary>
    Public Property DateTimeFormat() As DateTimeFormatEnum
        Get
            Return BaseControl.DateTimeFormat
        End Get
        Set(ByVal value As DateTimeFormatEnum)
            BaseControl.DateTimeFormat = value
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
    Public Shadows Property BorderStyle() As BorderStyle
        Get
            Return BaseControl.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            BaseControl.BorderStyle = value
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

    Public Property ShowWeekNumbers() As Boolean
        Get
            Return BaseControl.ShowWeekNumbers
        End Get
        Set(ByVal value As Boolean)
            BaseControl.ShowWeekNumbers = value
        End Set
    End Property
    ''' <summary>
    ''' This is the same DropDownStyle.Visible that the ReadOnly setter writes. Setting ReadOnly
    ''' afterwards overrides it, and setting this afterwards can show the button on a read-only box.
    ''' </summary>
    Public Property ShowDropDownButton() As Boolean
        Get
            Return BaseControl.DropDownStyle.Visible
        End Get
        Set(ByVal value As Boolean)
            BaseControl.DropDownStyle.Visible = value
        End Set
    End Property
    Public Property CalendarDimensions() As Drawing.Size
        Get
            Return BaseControl.CalendarDimensions
        End Get
        Set(ByVal value As Drawing.Size)
            BaseControl.CalendarDimensions = value
        End Set
    End Property

    ''' <summary>
    ''' Colours the button's style as well, as ForeColor below does.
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
            BaseControl.DropDownStyle.ForeColor = value
        End Set
    End Property


#End Region

    Public Sub SetindField(Byval value as string) Implements DynaBnd.SetindField
        BindingField=value
    End Sub
End Class
End Namespace

Partial Class DateEditor
    Inherits DateEditEx
    Implements SetReadOnlyInterFace
    Private __ReadOnly As BooleanEnum

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        ' Only True makes the base read-only; False and Null leave it editable.
        MyBase.ReadOnly = (__ReadOnly = BooleanEnum.True)
    End Sub

    Private _maskString As String
    Private __DateTimeFormat As DateTimeFormatEnum

    Private Sub DateTimePicker1_DropDownClosed(ByVal sender As Object, ByVal e As C1.Win.C1Input.DropDownClosedEventArgs)
        UpdateValueWithCurrentText()
    End Sub

#Region "属性"

    ''' <summary>
    ''' Shadows the base Boolean ReadOnly with a tri-state. Null is stored as False, so after any
    ''' set the getter gives only True or False.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As BooleanEnum
        Get
            Return __ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            __ReadOnly = Value
            If __ReadOnly = BooleanEnum.Null Then __ReadOnly = BooleanEnum.False

            ' Read-only hides the drop-down button, but the text stays editable until
            ' SetReadOnlyProperty runs.
            If __ReadOnly = BooleanEnum.True Then
                Me.DropDownStyle.Visible = False
            Else
                Me.DropDownStyle.Visible = True
            End If

            SetIMEModeAutomatic()
        End Set
    End Property

    Friend WriteOnly Property MaskString() As String
        Set(ByVal value As String)
            _maskString = value
        End Set
    End Property

    Private _bindingField As String
    Public Property BindingField() As String
        Get
            Return _bindingField
        End Get
        Set(ByVal value As String)
            _bindingField = value
        End Set
    End Property

    ''' <summary>
    ''' How the value is shown: DD is the culture's short date, the Simple formats show a short
    ''' year-month-day, and times are short or long (without or with seconds).
    ''' </summary>
    Public Property DateTimeFormat() As DateTimeFormatEnum
        Get
            Return __DateTimeFormat
        End Get
        Set(ByVal value As DateTimeFormatEnum)
            __DateTimeFormat = value
            ' Reformats the current value straight away without changing it.
            Text = FormatValue(Me.Value)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Indexed by the numeric value of DateTimeFormatEnum, so the order must follow the enum. d, t
    ''' and T are the culture's short date, short time and long time. g and G are the short date
    ''' with short or long time. "yy-M-d" is a two-digit year with month and day unpadded,
    ''' optionally followed by a 24-hour H:mm or H:mm:ss.
    ''' </summary>
    Friend Shared ReadOnly DateTimeFormats() As String = {"d", "yy-M-d", "t", "T", "g", "G", "yy-M-d H:mm", "yy-M-d H:mm:ss"}

    Protected Overrides Function FormatValue(ByVal value As Object) As String
        If Not TypeOf value Is Date Then Return MyBase.FormatValue(value)
        ' Anything that is not a Date, such as Nothing or DBNull, is formatted by the base. An
        ' enum value outside 0 to 7 has no entry, so the lookup throws.
        Return CDate(value).ToString(DateTimeFormats(__DateTimeFormat))
    End Function

    ''' <summary>
    ''' Dates are typed without an input method; none at all while read-only.
    ''' </summary>
    Private Sub SetIMEModeAutomatic()
        ' Uses Off rather than the combo box's NoControl, so the input method is switched off
        ' while a date is typed.
        ImeMode = If(__ReadOnly = BooleanEnum.True, ImeMode.Disable, ImeMode.Off)
    End Sub

End Class
