' Stand-in for ComponentOne C1.Win.C1Command nav bar (not served by any registry): an Outlook-style bar whose
' C1NavBarPanel children (Controls.Add or Panels.Add) each get a button at the bottom; the selected panel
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
            Implements IEnumerable

            Private ReadOnly _owner As C1NavBar
            Friend ReadOnly Inner As New List(Of C1NavBarPanel)

            Friend Sub New(owner As C1NavBar)
                _owner = owner
            End Sub

            Default Public ReadOnly Property Item(index As Integer) As C1NavBarPanel
                Get
                    Return Inner(index)
                End Get
            End Property

            ' The panel with the given Name, or Nothing.
            Default Public ReadOnly Property Item(name As String) As C1NavBarPanel
                Get
                    Return Inner.FirstOrDefault(Function(p) p.Name = name)
                End Get
            End Property

            Public ReadOnly Property Count As Integer
                Get
                    Return Inner.Count
                End Get
            End Property

            Public Sub Add(panel As C1NavBarPanel)
                _owner.Controls.Add(panel)
            End Sub

            Public Sub Remove(panel As C1NavBarPanel)
                _owner.Controls.Remove(panel)
            End Sub

            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return Inner.GetEnumerator()
            End Function
        End Class
    End Class

    Public Class C1NavBar
        Inherits Control

        Private Const CaptionHeight As Integer = 26, ButtonHeight As Integer = 28
        Private _selected As Integer = -1
        Private _boldFont As Font

        Public Sub New()
            Panels = New C1NavBarPanel.PanelCollection(Me)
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
            Dim panel = TryCast(e.Control, C1NavBarPanel)
            If panel Is Nothing Then Return
            Panels.Inner.Add(panel)
            If _selected < 0 Then _selected = 0
            ShowSelected()
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim i = Panels.Inner.IndexOf(TryCast(e.Control, C1NavBarPanel))
            If i < 0 Then Return
            Panels.Inner.RemoveAt(i)
            If i < _selected Then _selected -= 1
            _selected = Math.Min(_selected, Panels.Count - 1)
            ShowSelected()
        End Sub

        Private Sub ShowSelected()
            For i = 0 To Panels.Count - 1
                Panels(i).Visible = i = _selected
            Next
            PerformLayout()
            Invalidate()
        End Sub

        ' The selected panel fills the space between the caption and the buttons.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim r As New Rectangle(0, CaptionHeight, ClientSize.Width, Math.Max(0, ClientSize.Height - CaptionHeight - Panels.Count * ButtonHeight))
            For Each p As C1NavBarPanel In Panels
                If p.Bounds <> r Then p.Bounds = r
            Next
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
