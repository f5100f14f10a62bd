' Stand-in for ComponentOne C1.Win.C1Input (not served by any registry): C1DropDownControl is a C1TextBox
' with buttons drawn at its right edge (up/down, drop-down, modal "...") that open a DropDownForm under
' the box or step the value; DropDownForm is the borderless form shown as the drop-down, closed again when
' it loses focus or on Escape.
Imports System.ComponentModel

Namespace C1.Win.C1Input

    Public Class DropDownClosedEventArgs
        Inherits EventArgs
    End Class

    Public Class DropDownForm
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
        End Sub

        Friend OwnerControl As C1DropDownControl

        Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
            MyBase.OnDeactivate(e)
            If OwnerControl IsNot Nothing Then OwnerControl.CloseDropDown()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape AndAlso OwnerControl IsNot Nothing Then OwnerControl.CloseDropDown()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Class

    ' What C1DropDownControl.DropDownStyle gives: Visible shows the drop-down button; the colours are given
    ' to the drop-down form when it opens.
    Public Class DropDownStyleSettings
        Private ReadOnly _owner As C1DropDownControl
        Friend Sub New(ByVal owner As C1DropDownControl)
            _owner = owner
        End Sub
        Public Property Visible As Boolean
            Get
                Return _owner.ShowDropDownButton
            End Get
            Set(ByVal value As Boolean)
                _owner.ShowDropDownButton = value
            End Set
        End Property
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
    End Class

    Public Class C1DropDownControl
        Inherits C1TextBox

        Private ReadOnly _buttons As ButtonStrip
        Private ReadOnly _style As DropDownStyleSettings
        Private _form As DropDownForm
        Private _closing As Boolean
        Private _closedAt As Integer

        Public Sub New()
            _style = New DropDownStyleSettings(Me)
            _buttons = New ButtonStrip(Me)
            Controls.Add(_buttons)
        End Sub

        Public Property AllowEditValue As Boolean = True

        Public Property ShowDropDownButton As Boolean
            Get
                Return _buttons.ShowDropDown
            End Get
            Set(ByVal value As Boolean)
                _buttons.ShowDropDown = value
                _buttons.UpdateLayout()
            End Set
        End Property

        Public Property ShowUpDownButtons As Boolean
            Get
                Return _buttons.ShowUpDown
            End Get
            Set(ByVal value As Boolean)
                _buttons.ShowUpDown = value
                _buttons.UpdateLayout()
            End Set
        End Property

        Public Property ShowModalButton As Boolean
            Get
                Return _buttons.ShowModal
            End Get
            Set(ByVal value As Boolean)
                _buttons.ShowModal = value
                _buttons.UpdateLayout()
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property DropDownStyle As DropDownStyleSettings
            Get
                Return _style
            End Get
        End Property

        ' The form shown under the box by the drop-down button.
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DropDownForm As DropDownForm
            Get
                Return _form
            End Get
            Set(ByVal value As DropDownForm)
                If _form IsNot Nothing AndAlso _form IsNot value Then CloseDropDown() : _form.OwnerControl = Nothing
                _form = value
                If value IsNot Nothing Then value.OwnerControl = Me
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property DroppedDown As Boolean
            Get
                Return _form IsNot Nothing AndAlso _form.Visible
            End Get
        End Property

        ''' <summary>
        ''' Opening the drop-down raises no DropDownOpened event in this stub, unlike the C1Input
        ''' control, which raises one when its drop-down opens.
        ''' </summary>
        Public Overridable Sub OpenDropDown()
            If _form Is Nothing OrElse DroppedDown OrElse [ReadOnly] Then Return
            If Not _style.BackColor.IsEmpty Then _form.BackColor = _style.BackColor
            If Not _style.ForeColor.IsEmpty Then _form.ForeColor = _style.ForeColor
            Dim area As Rectangle = Screen.FromControl(Me).WorkingArea
            Dim p As Point = PointToScreen(New Point(0, Height))
            If p.Y + _form.Height > area.Bottom Then p.Y = PointToScreen(Point.Empty).Y - _form.Height
            p.X = Math.Max(area.Left, Math.Min(p.X, area.Right - _form.Width))
            _form.Location = p
            _form.Show(FindForm())
            _form.Activate()
        End Sub

        ''' <summary>
        ''' Closing the drop-down raises no DropDownClosed event in this stub, unlike the C1Input
        ''' control, which raises one when its drop-down closes.
        ''' </summary>
        Public Overridable Sub CloseDropDown()
            If Not DroppedDown OrElse _closing Then Return
            _closing = True
            Try
                _form.Hide()
                _closedAt = Environment.TickCount
                If CanFocus Then Focus()
            Finally
                _closing = False
            End Try
        End Sub

        ' The form stays owned by the window between drops (Mono does not show it again once its owner has been
        ' reset); it is let go here, as Mono's finalizer of a still-owned form fails.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _form IsNot Nothing AndAlso Not _form.IsDisposed Then _form.Hide() : _form.Owner = Nothing
            MyBase.Dispose(disposing)
        End Sub

        ' +1 for the up button, -1 for the down button; the numeric editor steps its value.
        Protected Overridable Sub OnUpDownButtonClick(ByVal delta As Integer)
        End Sub

        Friend Sub ButtonPressed(ByVal which As Integer)
            If Not Enabled Then Return
            ' A press of the modal button (kind 2) matches no case here, so it does nothing in
            ' this stub, whereas the C1Input control raises ModalButtonClick for it.
            Select Case which
                Case 0 ' a click that has just closed the form (by deactivating it) must not reopen it
                    If DroppedDown Then
                        CloseDropDown()
                    ElseIf Environment.TickCount - _closedAt > 300 Then
                        OpenDropDown()
                    End If
                Case 1 : If Not [ReadOnly] Then OnUpDownButtonClick(1)
                Case -1 : If Not [ReadOnly] Then OnUpDownButtonClick(-1)
            End Select
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                ButtonPressed(0) : e.Handled = True
            ElseIf ShowUpDownButtons AndAlso Not e.Alt AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                ButtonPressed(If(e.KeyCode = Keys.Up, 1, -1)) : e.Handled = True
            ElseIf Not AllowEditValue AndAlso (e.KeyCode = Keys.Delete) Then
                e.Handled = True
            End If
            If Not e.Handled Then MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not AllowEditValue AndAlso e.KeyChar <> ChrW(27) AndAlso e.KeyChar <> ChrW(13) Then e.Handled = True : Return
            MyBase.OnKeyPress(e)
        End Sub

        ' The buttons at the right edge of the box, drawn with ControlPaint.
        Private Class ButtonStrip
            Inherits Control

            Private ReadOnly _owner As C1DropDownControl
            Friend ShowDropDown As Boolean = True
            Friend ShowUpDown As Boolean
            Friend ShowModal As Boolean

            Friend Sub New(ByVal owner As C1DropDownControl)
                _owner = owner
                Dock = DockStyle.Right
                Cursor = Cursors.Default
                SetStyle(ControlStyles.Selectable, False)
                SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
                UpdateLayout()
            End Sub

            Private ReadOnly Property ButtonWidth As Integer
                Get
                    Return SystemInformation.VerticalScrollBarWidth
                End Get
            End Property

            ' Left to right: up/down, drop-down, modal; each is (kind, rectangle).
            Private Function Layout() As List(Of KeyValuePair(Of Integer, Rectangle))
                Dim list As New List(Of KeyValuePair(Of Integer, Rectangle))
                Dim x As Integer = 0, h As Integer = Height
                If ShowUpDown Then
                    list.Add(New KeyValuePair(Of Integer, Rectangle)(1, New Rectangle(x, 0, ButtonWidth, h \ 2)))
                    list.Add(New KeyValuePair(Of Integer, Rectangle)(-1, New Rectangle(x, h \ 2, ButtonWidth, h - h \ 2)))
                    x += ButtonWidth
                End If
                If ShowDropDown Then list.Add(New KeyValuePair(Of Integer, Rectangle)(0, New Rectangle(x, 0, ButtonWidth, h))) : x += ButtonWidth
                If ShowModal Then list.Add(New KeyValuePair(Of Integer, Rectangle)(2, New Rectangle(x, 0, ButtonWidth, h)))
                Return list
            End Function

            Friend Sub UpdateLayout()
                Dim n As Integer = If(ShowUpDown, 1, 0) + If(ShowDropDown, 1, 0) + If(ShowModal, 1, 0)
                Width = n * ButtonWidth
                Visible = n > 0
                Invalidate()
            End Sub

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                Dim st As ButtonState = If(_owner.Enabled, ButtonState.Normal, ButtonState.Inactive)
                For Each b As KeyValuePair(Of Integer, Rectangle) In Layout()
                    Select Case b.Key
                        Case 1 : ControlPaint.DrawScrollButton(e.Graphics, b.Value, ScrollButton.Up, st)
                        Case -1 : ControlPaint.DrawScrollButton(e.Graphics, b.Value, ScrollButton.Down, st)
                        Case 0 : ControlPaint.DrawComboButton(e.Graphics, b.Value, st)
                        Case 2
                            ControlPaint.DrawButton(e.Graphics, b.Value, st)
                            TextRenderer.DrawText(e.Graphics, "...", _owner.Font, b.Value, SystemColors.ControlText,
                                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    End Select
                Next
            End Sub

            Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
                MyBase.OnMouseDown(e)
                If e.Button <> MouseButtons.Left Then Return
                For Each b As KeyValuePair(Of Integer, Rectangle) In Layout()
                    If b.Value.Contains(e.Location) Then _owner.ButtonPressed(b.Key) : Exit For
                Next
            End Sub

            Protected Overrides Sub OnResize(ByVal e As EventArgs)
                MyBase.OnResize(e)
                Invalidate()
            End Sub
        End Class
    End Class

    ' Numbers: the text parses to a Double; the up/down buttons and arrow keys step it by Increment.
    Public Class C1NumericEdit
        Inherits C1DropDownControl

        Public Sub New()
            ShowUpDownButtons = True
            TextAlign = HorizontalAlignment.Right
        End Sub

        Public Property Increment As Double = 1

        Protected Overrides Function ParseText(ByVal text As String) As Object
            If text.Trim() = "" Then Return DBNull.Value
            Return Double.Parse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture)
        End Function

        Protected Overrides Sub OnUpDownButtonClick(ByVal delta As Integer)
            UpdateValueWithCurrentText()
            Dim v As Double = If(IsDBNull(Value), 0, Convert.ToDouble(Value))
            Value = v + delta * Increment
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim nf As Globalization.NumberFormatInfo = Globalization.CultureInfo.CurrentCulture.NumberFormat
            Dim c As String = e.KeyChar.ToString()
            If Not (Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse c = nf.NegativeSign OrElse c = nf.PositiveSign _
                    OrElse c = nf.NumberDecimalSeparator OrElse c = nf.NumberGroupSeparator OrElse c = "e" OrElse c = "E") Then
                e.Handled = True : Return
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Public Class DropDownCalendar
        Inherits MonthCalendar
    End Class

    ' Dates: the drop-down is a DropDownCalendar; picking a day sets Value (a Date, DBNull when empty).
    Public Class C1DateEdit
        Inherits C1DropDownControl

        Private ReadOnly _calendar As New DropDownCalendar()

        Public Sub New()
            _calendar.MaxSelectionCount = 1
            _calendar.Location = New Point(1, 1)
            Dim f As New DropDownForm()
            f.Controls.Add(_calendar)
            DropDownForm = f
            AddHandler _calendar.DateSelected, AddressOf CalendarDateSelected
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Calendar As DropDownCalendar
            Get
                Return _calendar
            End Get
        End Property

        Public Overrides Sub OpenDropDown()
            UpdateValueWithCurrentText()
            If TypeOf Value Is Date Then _calendar.SetDate(CDate(Value))
            If DropDownForm IsNot Nothing AndAlso _calendar.Parent Is DropDownForm Then
                DropDownForm.ClientSize = New Size(_calendar.Width + 2, _calendar.Height + 2)
            End If
            MyBase.OpenDropDown()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _calendar.Parent IsNot Nothing Then _calendar.Parent.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub CalendarDateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs)
            Value = e.Start.Date
            CloseDropDown()
        End Sub

        Protected Overrides Function ParseText(ByVal text As String) As Object
            If text.Trim() = "" Then Return DBNull.Value
            Return Date.Parse(text, Globalization.CultureInfo.CurrentCulture)
        End Function

        Protected Overrides Function FormatValue(ByVal value As Object) As String
            If TypeOf value Is Date Then
                Dim d As Date = CDate(value)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString("g"))
            End If
            Return MyBase.FormatValue(value)
        End Function
    End Class

End Namespace
