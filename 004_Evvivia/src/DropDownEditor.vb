' Extends the C1 drop-down input control with a BooleanEnum ReadOnly setting applied on demand, a
' text step before parsing, and optional formatting of shown values. Setting ReadOnly only stores
' the value; SetReadOnlyProperty then copies it to the base control, so the base keeps its own
' state until that method is called. ParseText and FormatValue are the control's conversion hooks.
' Typed text goes through FormatControl before the base parses it, and values that implement
' IFormattable are shown with FormatString when one is set.
Option Compare Text

Partial Friend Class DropDownEditor
    Inherits C1.Win.C1Input.C1DropDownControl
    Implements SetReadOnlyInterFace

    ''' <summary>
    ''' Shadows hides the base Boolean ReadOnly; code that holds the control as the base type still
    ''' reaches the base property.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As BooleanEnum
        Get
            Return Me.readOnlyValue
        End Get
        Set(ByVal value As BooleanEnum)
            Me.readOnlyValue = value
        End Set
    End Property
    Private readOnlyValue As BooleanEnum

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        ' Only BooleanEnum.True makes the base read-only; every other value makes it editable.
        MyBase.ReadOnly = (readOnlyValue = BooleanEnum.True)
    End Sub

    Public Property AllowEditValue() As Boolean
        Get
            Return Me.allowEditValueFlag
        End Get
        Set(ByVal value As Boolean)
            Me.allowEditValueFlag = value
        End Set
    End Property
    Private allowEditValueFlag As Boolean

    Friend Property DropFormName() As String
        Get
            Return Me.dropFormNameValue
        End Get
        Set(ByVal value As String)
            Me.dropFormNameValue = value
        End Set
    End Property
    Private dropFormNameValue As String

    Public Property AutoClose() As Boolean
        Get
            Return Me.autoCloseFlag
        End Get
        Set(ByVal value As Boolean)
            Me.autoCloseFlag = value
        End Set
    End Property
    Private autoCloseFlag As Boolean

    Private valueText As String

    Private _bindingField As String
    Private _formatString As String
    ''' <summary>
    ''' Trimming of the typed text before it becomes the value.
    ''' </summary>
    Friend ReadOnly FormatControl As New TextFormatControl

    Public Property BindingField() As String
        Get
            Return _bindingField
        End Get
        Set(ByVal value As String)
            _bindingField = value
        End Set
    End Property

    ''' <summary>
    ''' Format of the shown value when it is a number or a date.
    ''' </summary>
    Public Property FormatString() As String
        Get
            Return _formatString
        End Get
        Set(ByVal value As String)
            _formatString = value
            ' Re-renders the text at once with the new format, so the change shows without waiting
            ' for the value to change.
            Text = FormatValue(Me.Value)
        End Set
    End Property

    Friend ReadOnly Property IsDropDownVisible() As Boolean
        Get
            ' Reports the base control's DroppedDown state.
            Return DroppedDown
        End Get
    End Property

    Protected Overrides Function ParseText(ByVal text As String) As Object
        ' The text returned by FormatControl.Apply, not the raw text, reaches the base parser.
        Return MyBase.ParseText(FormatControl.Apply(text))
    End Function

    Protected Overrides Function FormatValue(ByVal value As Object) As String
        ' Falls back to base formatting when no format is set or the value is not IFormattable,
        ' for example a string or Nothing.
        If String.IsNullOrEmpty(_formatString) OrElse Not TypeOf value Is IFormattable Then Return MyBase.FormatValue(value)
        ' A Nothing provider means the current culture. For example, 1234.5 with "N2" shows as
        ' 1,234.50 in a culture that uses comma grouping.
        Return DirectCast(value, IFormattable).ToString(_formatString, Nothing)
    End Function

End Class
