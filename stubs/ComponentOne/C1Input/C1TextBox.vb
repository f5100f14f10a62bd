' Stand-in for ComponentOne C1.Win.C1Input (not served by any registry): C1TextBox is a WinForms TextBox
' with a Value that is taken from the text when the box is left, Enter is pressed or
' UpdateValueWithCurrentText is called; an EditMask checked key by key with MaskedTextProvider; and a
' selection made on entry (InitialSelection).
Imports System.ComponentModel

Namespace C1.Win.C1Input

    ''' <summary>
    ''' The Value setter, leaving the box, Enter in a single-line box and UpdateValueWithCurrentText
    ''' all go through SetValue, which turns Nothing into DBNull, rewrites Text from FormatValue and
    ''' raises ValueChanged only when Object.Equals finds a new value. Unless a subclass overrides
    ''' ParseText, the text is kept as a string Value. Setting EditMask builds the mask template
    ''' that key presses use to fill in literals ahead of a typed character.
    ''' </summary>
    Public Enum InitialSelectionEnum
        SelectAll
        CaretToBeginning
        CaretToEnd
    End Enum

    Public Enum VisualStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
        Office2010Blue
        Office2010Silver
        Office2010Black
    End Enum

    Public Class C1TextBox
        Inherits TextBox

        Private _value As Object = DBNull.Value
        Private _mask As String = ""
        Private _provider As MaskedTextProvider
        Private _template As String

        Public Event ValueChanged As EventHandler

        Public Property InitialSelection As InitialSelectionEnum = InitialSelectionEnum.SelectAll

        <Bindable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                SetValue(value)
            End Set
        End Property

        Public Property EditMask As String
            Get
                Return _mask
            End Get
            Set(ByVal value As String)
                _mask = If(value, "")
                _provider = If(_mask = "", Nothing, New MaskedTextProvider(_mask))
                _template = If(_provider Is Nothing, Nothing, _provider.ToString(True, True, True, 0, _provider.Length))
            End Set
        End Property

        ' Parses the text into Value; text that does not parse is put back from the current Value.
        Public Sub UpdateValueWithCurrentText()
            Try
                SetValue(ParseText(Text))
            Catch ex As FormatException
                Text = FormatValue(_value)
            Catch ex As OverflowException
                Text = FormatValue(_value)
            End Try
        End Sub

        Private Sub SetValue(ByVal value As Object)
            If value Is Nothing Then value = DBNull.Value
            Dim changed As Boolean = Not Object.Equals(value, _value)
            _value = value
            Dim s As String = FormatValue(value)
            If Text <> s Then Text = s
            If changed Then OnValueChanged(EventArgs.Empty)
        End Sub

        Protected Overridable Function ParseText(ByVal text As String) As Object
            Return text
        End Function

        Protected Overridable Function FormatValue(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return Convert.ToString(value)
        End Function

        Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            Select Case InitialSelection
                Case InitialSelectionEnum.SelectAll : SelectAll()
                Case InitialSelectionEnum.CaretToBeginning : [Select](0, 0)
                Case InitialSelectionEnum.CaretToEnd : [Select](TextLength, 0)
            End Select
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            UpdateValueWithCurrentText()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not Multiline Then UpdateValueWithCurrentText()
            MyBase.OnKeyDown(e)
        End Sub

        ' With a mask, a typed character must fit the mask position it lands on; literals are filled in.
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _provider Is Nothing OrElse Char.IsControl(e.KeyChar) OrElse [ReadOnly] Then Return
            e.Handled = True
            Dim pos As Integer = SelectionStart
            Dim insert As String = ""
            While pos + insert.Length < _provider.Length AndAlso Not _provider.IsEditPosition(pos + insert.Length) _
                  AndAlso e.KeyChar <> _template(pos + insert.Length)
                insert &= _template(pos + insert.Length)
            End While
            Dim at As Integer = pos + insert.Length
            Dim hint As MaskedTextResultHint
            If at >= _provider.Length Then Return
            If _provider.IsEditPosition(at) AndAlso Not _provider.VerifyChar(e.KeyChar, at, hint) Then Return
            Dim rest As String = Text.Substring(Math.Min(TextLength, pos + SelectionLength))
            Dim s As String = Text.Substring(0, pos) & insert & e.KeyChar & rest
            If s.Length > _provider.Length Then s = s.Substring(0, _provider.Length)
            Text = s
            [Select](at + 1, 0)
        End Sub
    End Class

    Public Class C1PictureBox
        Inherits PictureBox
    End Class

End Namespace
