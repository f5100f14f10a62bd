Public Class RoleComboBox
    Inherits System.Windows.Forms.ComboBox
End Class

Public Class PropertyGridEx2
    Inherits PropertyGrid
End Class

Public Class MyRichTextBoxEditor
    Inherits RichTextBox
End Class

Public Class DynamicItemListBox
    Inherits System.Windows.Forms.ListBox
End Class

''' <summary>
''' The designer's ruler: a tick every 10 pixels, longer every 50, along its longer side.
''' </summary>
Public Class Ruler
    Inherits System.Windows.Forms.Control

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim horizontal As Boolean = Width >= Height
        Dim depth As Integer = If(horizontal, Height, Width)
        Using pen As New Pen(ForeColor)
            For i As Integer = 0 To If(horizontal, Width, Height) Step 10
                Dim tick As Integer = If(i Mod 50 = 0, depth \ 2, depth \ 4)
                If horizontal Then e.Graphics.DrawLine(pen, i, depth - tick, i, depth) Else e.Graphics.DrawLine(pen, depth - tick, i, depth, i)
            Next
        End Using
    End Sub
End Class

''' <summary>
''' A vertical or horizontal line through the middle of the control, in ForeColor.
''' </summary>
Public Class LineControl
    Inherits System.Windows.Forms.Control

    Private _ditection As LineDirectionEnum
    Private _thickness As Integer = 1
    Private _dashStyle As DashStyleEnum

    Public Property Ditection As LineDirectionEnum
        Get
            Return _ditection
        End Get
        Set(ByVal value As LineDirectionEnum)
            _ditection = value
            Invalidate()
        End Set
    End Property

    Public Property Thickness As Integer
        Get
            Return _thickness
        End Get
        Set(ByVal value As Integer)
            _thickness = value
            Invalidate()
        End Set
    End Property

    Public Property DashStyle As DashStyleEnum
        Get
            Return _dashStyle
        End Get
        Set(ByVal value As DashStyleEnum)
            _dashStyle = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _dashStyle = DashStyleEnum.None Then Return
        ' Solid to DashDotDot have the numbers of Drawing2D.DashStyle.
        Using pen As New Pen(ForeColor, _thickness) With {.DashStyle = CType(_dashStyle, Drawing2D.DashStyle)}
            If _ditection = LineDirectionEnum.SolidVertical Then
                e.Graphics.DrawLine(pen, Width \ 2, 0, Width \ 2, Height)
            Else
                e.Graphics.DrawLine(pen, 0, Height \ 2, Width, Height \ 2)
            End If
        End Using
    End Sub
End Class

''' <summary>
''' A label whose value is its BackColor; a click picks another colour unless ReadOnly is True.
''' </summary>
Public Class ColorLabel
    Inherits System.Windows.Forms.Label

    Public Property [ReadOnly] As BooleanEnum

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        If [ReadOnly] = BooleanEnum.True Then Return
        Using dlg As New ColorDialog With {.Color = BackColor}
            If dlg.ShowDialog() = DialogResult.OK Then BackColor = dlg.Color
        End Using
    End Sub
End Class

''' <summary>
''' A tab control whose ToolTip shows the tips of the controls placed on it.
''' </summary>
Public Class WinTabControl
    Inherits System.Windows.Forms.TabControl

    Public ReadOnly Property ToolTip As New System.Windows.Forms.ToolTip
End Class

''' <summary>
''' The kind of control WinForm.Table edits a table in.
''' </summary>
Friend Class TableEditor
End Class

' Shared cell editors (ProjectGlobals), one for each kind of value.
Friend Class TimeSpanEditor
    Inherits TextBoxEditor
End Class

Friend Class TextEditor2
    Inherits TextBoxEditor
End Class

Friend Class NumericEditor
    Inherits NumericEditor2
End Class

Friend Class SimpleDateEditor
    Inherits DateEditEx
End Class

Friend Class ShortTimeEditor
    Inherits DateEditEx
End Class

Friend Class LongTimeEditor
    Inherits DateEditEx
End Class

Friend Class DateTimeEditor
    Inherits DateEditEx
End Class

Friend Class DateLongTimeEditor
    Inherits DateEditEx
End Class

Friend Class SimpleDateTimeEditor
    Inherits DateEditEx
End Class

Friend Class SimpleDateLongTimeEditor
    Inherits DateEditEx
End Class
