Option Compare Text

Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop

Namespace WinForm
Partial Public Class NumericComboBox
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
    ''' <summary>
    ''' Created in the constructor and never reassigned here. BaseControl returns it typed as
    ''' NumericEditor2, so the numeric members below need no cast.
    ''' </summary>
    Private _editor As NumericEditor2
    Friend Sub New(ByVal name As String)
        _editor = New NumericEditor2()
        Attach(name, _editor)
    End Sub
    Friend Shadows ReadOnly Property BaseControl() As NumericEditor2
        Get
            Return _editor
        End Get
    End Property
    ''' <summary>
    ''' Value is typed Object and forwarded untouched, so any conversion to a number happens in
    ''' BaseControl.
    ''' </summary>
    Public Overloads Property Value() As Object
        Get
            ' Reads go through NullToNothing, as in DropDownBox, while writes pass the raw value
            ' to the editor.
            Return NullToNothing(BaseControl.Value)
        End Get
        Set(ByVal value As Object)
            BaseControl.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Three-state ReadOnly is passed through unchanged.
    ''' </summary>
    Public Overrides Property [ReadOnly]() As BooleanEnum
        Get
            Return BaseControl.ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            ' Only stores the three-state value on the editor. The editor's box changes only when
            ' SetReadOnlyProperty runs, and this setter does not call it.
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

    Public Shadows Property FormatString() As String
        Get
            Return BaseControl.FormatString
        End Get
        Set(ByVal value As String)
            BaseControl.FormatString = value
        End Set
    End Property

    Public Property ShowUpDownButtons() As Boolean
        Get
            Return Me.BaseControl.ShowUpDownButtons
        End Get
        Set(ByVal value As Boolean)
            Me.BaseControl.ShowUpDownButtons = value
        End Set
    End Property

    Public Property ShowDropDownButton() As Boolean
        Get
            Return Me.BaseControl.ShowDropDownButton
        End Get
        Set(ByVal value As Boolean)
            Me.BaseControl.ShowDropDownButton = value
        End Set
    End Property

    ''' <summary>
    ''' The step applied by the up/down buttons, for example 0.5 moves 2 to 2.5.
    ''' </summary>
    Public Property Increment() As Double
        Get
            Return BaseControl.Increment
        End Get
        Set(ByVal value As Double)
            BaseControl.Increment = value
        End Set
    End Property
    ''' <summary>
    ''' The colour is applied to both the edit area and the drop-down button.
    ''' </summary>
    Public Overrides Property BackColor() As Drawing.Color
        Get
            Return BaseControl.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            BaseControl.BackColor = value
            ' The getter returns the editor colour alone, so DropDownStyle is written here but
            ' never read back.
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
    Dim _stringValue As String
    ''' <summary>
    ''' DynaBnd entry point. It only assigns BindingField.
    ''' </summary>
    Public Sub SetindField(Byval value as string) Implements DynaBnd.SetindField
        ' Goes through the BindingField property, so the name ends up on the editor just as a
        ' direct property assignment would.
        BindingField=value
    End Sub
End Class

End Namespace

Partial Class NumericEditor2
    Inherits C1.Win.C1Input.C1NumericEdit
    Implements SetReadOnlyInterFace

    ''' <summary>
    ''' Backing store for the three-state ReadOnly. It has no effect on the underlying box until
    ''' SetReadOnlyProperty copies it across.
    ''' </summary>
    Private _readOnly As BooleanEnum

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        ' Only BooleanEnum.True makes the base box read-only. False and any other member of the
        ' enum leave it editable.
        MyBase.ReadOnly = (_readOnly = BooleanEnum.True)
    End Sub

    Private _bindingField As String
    Private _formatString As String

    ''' <summary>
    ''' The three-state setting; SetReadOnlyProperty passes it on to the box.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As BooleanEnum
        Get
            Return _readOnly
        End Get
        Set(ByVal value As BooleanEnum)
            ' Storing the value does not call SetReadOnlyProperty, so callers must invoke it
            ' afterwards for the change to show in the box.
            _readOnly = value
        End Set
    End Property

    Public Property BindingField() As String
        Get
            Return _bindingField
        End Get
        Set(ByVal value As String)
            _bindingField = value
        End Set
    End Property

    ''' <summary>
    ''' Format of the shown number, e.g. "0.00" or "#,##0".
    ''' </summary>
    Public Property FormatString() As String
        Get
            Return _formatString
        End Get
        Set(ByVal value As String)
            _formatString = value
            ' Reformats the current Value at once, so the displayed text follows the new format
            ' without waiting for the value to change. For example, with Value 3 and format "0.00"
            ' the text becomes "3.00".
            Text = FormatValue(Me.Value)
        End Set
    End Property

    Protected Overrides Function FormatValue(ByVal value As Object) As String
        ' Falls back to the base formatting when no format is set or the value is not
        ' IFormattable, such as Nothing. FormatString therefore applies only to values that can
        ' take a format string.
        If String.IsNullOrEmpty(_formatString) OrElse Not TypeOf value Is IFormattable Then Return MyBase.FormatValue(value)
        ' Passing Nothing as the provider uses the current culture. So 1234.5 with "#,##0.00"
        ' shows as 1,234.50 under en-US but with other group and decimal separators in other
        ' cultures.
        Return DirectCast(value, IFormattable).ToString(_formatString, Nothing)
    End Function
End Class
