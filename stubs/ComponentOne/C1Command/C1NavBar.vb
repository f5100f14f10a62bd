' Stand-in for ComponentOne C1.Win.C1Command nav bar (not served by any registry): an Outlook-style bar whose
' C1NavBarPanel children (Controls.Add) each get a button at the bottom; the selected panel
' is shown under a caption with its Text, and a click on an enabled panel's button selects that panel.
Namespace C1.Win.C1Command

    ' The panel's button at the bottom of the nav bar: its images are drawn there.
    Public Class C1NavBarButton
        Public Property Image As Image
        Public Property SmallImage As Image
    End Class

    Public Class C1NavBarPanel
        Inherits Panel

        Public ReadOnly Property Button As New C1NavBarButton

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Parent?.Invalidate()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Parent?.Invalidate()
        End Sub

        Public Class PanelCollection
            Inherits ChildControlCollection(Of C1NavBarPanel)

            Friend Sub New()
            End Sub
        End Class
    End Class

    Public Class C1NavBar
        Inherits Control

        Private Const CaptionHeight As Integer = 26, ButtonHeight As Integer = 28
        Private _selected As Integer = -1
        Private _boldFont As Font

        Public Sub New()
            Panels = New C1NavBarPanel.PanelCollection()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Size = New Size(180, 300)
        End Sub

        Public ReadOnly Property Panels As C1NavBarPanel.PanelCollection

        Public Property SelectedIndex As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= Panels.Count Then Throw New ArgumentOutOfRangeException(NameOf(value))
                _selected = value
                ShowSelected()
            End Set
        End Property

        Private Function ButtonRect(i As Integer) As Rectangle
            Return New Rectangle(0, ClientSize.Height - (Panels.Count - i) * ButtonHeight, ClientSize.Width, ButtonHeight)
        End Function

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If Not Panels.Added(e.Control) Then Return
            If _selected < 0 Then _selected = 0
            ShowSelected()
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim i = Panels.Removed(e.Control)
            If i < 0 Then Return
            If i < _selected Then _selected -= 1
            _selected = Math.Min(_selected, Panels.Count - 1)
            ShowSelected()
        End Sub

        Private Sub ShowSelected()
            Panels.ShowOnly(_selected)
            PerformLayout()
            Invalidate()
        End Sub

        ' The selected panel fills the space between the caption and the buttons.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim r As New Rectangle(0, CaptionHeight, ClientSize.Width, Math.Max(0, ClientSize.Height - CaptionHeight - Panels.Count * ButtonHeight))
            Panels.SetBounds(r)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _boldFont Is Nothing Then _boldFont = New Font(Font, FontStyle.Bold)
            Dim g = e.Graphics
            Dim caption As New Rectangle(0, 0, ClientSize.Width, CaptionHeight)
            g.FillRectangle(SystemBrushes.ControlDark, caption)
            If _selected >= 0 Then
                TextRenderer.DrawText(g, Panels(_selected).Text, _boldFont, caption, SystemColors.ControlLightLight,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            For i = 0 To Panels.Count - 1
                Dim r = ButtonRect(i)
                g.FillRectangle(If(i = _selected, SystemBrushes.ControlLight, SystemBrushes.Control), r)
                g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                Dim img = If(Panels(i).Button.SmallImage, Panels(i).Button.Image)
                If img IsNot Nothing Then g.DrawImage(img, r.X + 2, r.Y + (r.Height - 16) \ 2, 16, 16) : r.X += 20 : r.Width -= 20
                TextRenderer.DrawText(g, Panels(i).Text, If(i = _selected, _boldFont, Font), r,
                                      If(Panels(i).Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            _boldFont = Nothing
            MyBase.OnFontChanged(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For i = 0 To Panels.Count - 1
                If ButtonRect(i).Contains(e.Location) AndAlso Panels(i).Enabled Then SelectedIndex = i
            Next
        End Sub
    End Class

End Namespace
