' Stand-in for ComponentOne C1.Win.C1Command docking tab (not served by any registry): a control whose
' C1DockingTabPage children (added with Controls.Add or TabPages.Add) are its pages; it shows the selected
' page and paints a strip of tab headers that select a page when clicked. TabPosition, ShowTabs, MultiLine,
' Indent, TabsSpacing, TabAlign, TextDirection and SelectedTabBold shape that strip.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class C1DockingTabPage
        Inherits Panel

        Private _tabVisible As Boolean = True

        ' False hides the page's tab header; the page itself stays in TabPages.
        <DefaultValue(True)>
        Public Property TabVisible As Boolean
            Get
                Return _tabVisible
            End Get
            Set(value As Boolean)
                _tabVisible = value
                Parent?.PerformLayout()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Parent?.PerformLayout()
        End Sub

        ' Icon drawn at the left of the page's tab header.
        Private _image As Image
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Parent?.Invalidate()
            End Set
        End Property
    End Class

    Public Class C1DockingTabPages
        Inherits ChildControlCollection(Of C1DockingTabPage)

        Private ReadOnly _owner As C1DockingTab

        Friend Sub New(owner As C1DockingTab)
            _owner = owner
        End Sub

        Public Sub Add(page As C1DockingTabPage)
            _owner.Controls.Add(page)
        End Sub
    End Class

    ' The page about to be selected; Cancel keeps the selected one.
    Public Class SelectedIndexChangingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Sub New(ByVal newIndex As Integer)
            Me.NewIndex = newIndex
        End Sub

        Public ReadOnly Property NewIndex As Integer
    End Class

    Public Delegate Sub SelectedIndexChangingEventHandler(ByVal sender As Object, ByVal e As SelectedIndexChangingEventArgs)

    Public Class C1DockingTab
        Inherits Control

        Private ReadOnly _tabRects As New Dictionary(Of C1DockingTabPage, Rectangle)
        Private _selected As Integer = -1
        Private _boldFont As Font
        Private _showTabs As Boolean = True
        Private _multiLine, _selectedTabBold As Boolean
        Private _indent, _tabsSpacing As Integer
        Private _tabAlign As StringAlignment = StringAlignment.Near
        Private _tabPosition As TabAlignment = TabAlignment.Top
        Private _textDirection As TabTextDirectionEnum = TabTextDirectionEnum.Horizontal

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedIndexChanging As SelectedIndexChangingEventHandler

        Public Sub New()
            TabPages = New C1DockingTabPages(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Size = New Size(200, 150)
        End Sub

        Public ReadOnly Property TabPages As C1DockingTabPages

        Public Property SelectedTabIndex As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= TabPages.Count Then Throw New ArgumentOutOfRangeException(NameOf(value))
                If value = _selected Then Return
                Dim changing As New SelectedIndexChangingEventArgs(value)
                RaiseEvent SelectedIndexChanging(Me, changing)
                If changing.Cancel Then Return
                _selected = value
                ShowSelected()
                OnSelectedIndexChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedTab As C1DockingTabPage
            Get
                Return If(_selected >= 0, TabPages(_selected), Nothing)
            End Get
            Set(value As C1DockingTabPage)
                SelectedTabIndex = TabPages.Inner.IndexOf(value)
            End Set
        End Property

        <DefaultValue(True)>
        Public Property ShowTabs As Boolean
            Get
                Return _showTabs
            End Get
            Set(value As Boolean)
                _showTabs = value
                PerformLayout()
            End Set
        End Property

        ' Wraps the tabs into more rows when they do not fit on one.
        Public Property MultiLine As Boolean
            Get
                Return _multiLine
            End Get
            Set(value As Boolean)
                _multiLine = value
                PerformLayout()
            End Set
        End Property

        Public Property SelectedTabBold As Boolean
            Get
                Return _selectedTabBold
            End Get
            Set(value As Boolean)
                _selectedTabBold = value
                PerformLayout()
            End Set
        End Property

        ' Space before the first tab of a row.
        Public Property Indent As Integer
            Get
                Return _indent
            End Get
            Set(value As Integer)
                _indent = value
                PerformLayout()
            End Set
        End Property

        ' Space between two tabs.
        Public Property TabsSpacing As Integer
            Get
                Return _tabsSpacing
            End Get
            Set(value As Integer)
                _tabsSpacing = value
                PerformLayout()
            End Set
        End Property

        ' Where the tabs of a row sit along the strip: at its start, centre or end.
        Public Property TabAlign As StringAlignment
            Get
                Return _tabAlign
            End Get
            Set(value As StringAlignment)
                _tabAlign = value
                PerformLayout()
            End Set
        End Property

        ' The side of the control that holds the tab strip.
        Public Property TabPosition As TabAlignment
            Get
                Return _tabPosition
            End Get
            Set(value As TabAlignment)
                _tabPosition = value
                PerformLayout()
            End Set
        End Property

        Public Property TextDirection As TabTextDirectionEnum
            Get
                Return _textDirection
            End Get
            Set(value As TabTextDirectionEnum)
                _textDirection = value
                PerformLayout()
            End Set
        End Property

        ' Stored only: the pages carry no tab images.
        Public Property TabLayout As ButtonLayoutEnum = ButtonLayoutEnum.ImageBeforeText

        Protected Overridable Sub OnSelectedIndexChanged(e As EventArgs)
            RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Private ReadOnly Property BoldFont As Font
            Get
                If _boldFont Is Nothing Then _boldFont = New Font(Font, FontStyle.Bold)
                Return _boldFont
            End Get
        End Property

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            _boldFont = Nothing
            MyBase.OnFontChanged(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If Not TabPages.Added(e.Control) Then Return
            If _selected < 0 Then SelectedTabIndex = 0 Else ShowSelected()
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim i = TabPages.Removed(e.Control)
            If i < 0 Then Return
            Dim wasSelected = i = _selected
            If i < _selected Then _selected -= 1
            _selected = Math.Min(_selected, TabPages.Count - 1)
            ShowSelected()
            If wasSelected Then OnSelectedIndexChanged(EventArgs.Empty)
        End Sub

        Private Sub ShowSelected()
            TabPages.ShowOnly(_selected)
            PerformLayout()
        End Sub

        ' Places the tab headers in rows along the strip side and gives every page the rest of the client area.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            _tabRects.Clear()
            Dim vStrip = _tabPosition = TabAlignment.Left OrElse _tabPosition = TabAlignment.Right
            Dim vText = _textDirection <> TabTextDirectionEnum.Horizontal
            Dim length = If(vStrip, ClientSize.Height, ClientSize.Width)
            Dim rows As New List(Of List(Of C1DockingTabPage)) From {New List(Of C1DockingTabPage)}
            Dim along As New Dictionary(Of C1DockingTabPage, Integer)
            Dim thick = 0, pos = _indent
            If _showTabs Then
                For Each p In TabPages.Inner
                    If Not p.TabVisible Then Continue For
                    Dim t = TextRenderer.MeasureText(If(String.IsNullOrEmpty(p.Text), " ", p.Text), If(_selectedTabBold, BoldFont, Font))
                    Dim a = If(vStrip = vText, t.Width + 12, t.Height + 6)
                    If _multiLine AndAlso pos + a > length AndAlso rows.Last().Count > 0 Then rows.Add(New List(Of C1DockingTabPage)) : pos = _indent
                    rows.Last().Add(p)
                    along(p) = a
                    pos += a + _tabsSpacing
                    thick = Math.Max(thick, If(vStrip = vText, t.Height + 6, t.Width + 12))
                Next
            End If
            For k = 0 To rows.Count - 1
                Dim row = rows(k)
                Dim total = row.Sum(Function(q) along(q)) + _tabsSpacing * (row.Count - 1)
                Dim x = If(_tabAlign = StringAlignment.Center, (length - total) \ 2,
                           If(_tabAlign = StringAlignment.Far, length - total - _indent, _indent))
                Dim off = k * thick
                For Each p In row
                    Select Case _tabPosition
                        Case TabAlignment.Top : _tabRects(p) = New Rectangle(x, off, along(p), thick)
                        Case TabAlignment.Bottom : _tabRects(p) = New Rectangle(x, ClientSize.Height - off - thick, along(p), thick)
                        Case TabAlignment.Left : _tabRects(p) = New Rectangle(off, x, thick, along(p))
                        Case Else : _tabRects(p) = New Rectangle(ClientSize.Width - off - thick, x, thick, along(p))
                    End Select
                    x += along(p) + _tabsSpacing
                Next
            Next
            Dim strip = If(along.Count = 0, 0, thick * rows.Count)
            Dim r = ClientRectangle
            Select Case _tabPosition
                Case TabAlignment.Top : r = New Rectangle(0, strip, r.Width, r.Height - strip)
                Case TabAlignment.Bottom : r.Height -= strip
                Case TabAlignment.Left : r = New Rectangle(strip, 0, r.Width - strip, r.Height)
                Case Else : r.Width -= strip
            End Select
            TabPages.SetBounds(r)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim angle = If(_textDirection = TabTextDirectionEnum.VerticalLeft, -90, If(_textDirection = TabTextDirectionEnum.VerticalRight, 90, 0))
            Using fore As New SolidBrush(ForeColor), sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                For Each kv In _tabRects
                    Dim r = kv.Value, sel = kv.Key Is SelectedTab
                    ' Headers are always plain rectangles in system colours. The real C1DockingTab
                    ' draws a themed look from its visual-style settings, and this stub has
                    ' nothing like it.
                    g.FillRectangle(If(sel, SystemBrushes.Window, SystemBrushes.Control), r)
                    g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                    If kv.Key.Image IsNot Nothing Then g.DrawImage(kv.Key.Image, r.X + 2, r.Y + (r.Height - 16) \ 2, 16, 16)
                    Dim state = g.Save()
                    g.TranslateTransform(r.X + r.Width / 2.0F, r.Y + r.Height / 2.0F)
                    g.RotateTransform(angle)
                    g.DrawString(kv.Key.Text, If(sel AndAlso _selectedTabBold, BoldFont, Font), fore, 0, 0, sf)
                    g.Restore(state)
                Next
            End Using
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For Each kv In _tabRects
                ' A press on a header only selects its page. The real C1DockingTab can also let
                ' the user move or close tabs when its options allow, which this stub never does.
                If kv.Value.Contains(e.Location) Then SelectedTab = kv.Key : Exit For
            Next
        End Sub
    End Class

End Namespace
