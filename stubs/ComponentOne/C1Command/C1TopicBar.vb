' Stand-in for ComponentOne C1.Win.C1Command topic bar (not served by any registry): a painted, scrolling
' navigation panel that lists its visible C1TopicPages as headers (a click collapses or expands a page)
' with their visible C1TopicLinks under them; ToolTip texts show.
Namespace C1.Win.C1Command

    Public Class C1TopicBar
        Inherits ScrollableControl

        Private Const HeaderHeight As Integer = 26, LinkHeight As Integer = 22
        Private ReadOnly _tip As New ToolTip()
        Private _hot As Object
        Private _boldFont As Font

        Public Sub New()
            Pages = New C1TopicPageCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            AutoScroll = True
            BackColor = SystemColors.Window
        End Sub

        Public ReadOnly Property Pages As C1TopicPageCollection

        ' Every shown page header and link with its rectangle at the current scroll position, top to bottom.
        Private Iterator Function Entries() As IEnumerable(Of (Item As Object, Bounds As Rectangle))
            Dim y = AutoScrollPosition.Y
            For Each p In Pages
                If Not p.Visible Then Continue For
                Yield (p, New Rectangle(0, y, ClientSize.Width, HeaderHeight))
                y += HeaderHeight
                If Not p.Collapsed Then
                    For Each l In p.Links
                        If Not l.Visible Then Continue For
                        Yield (l, New Rectangle(10, y, ClientSize.Width - 10, LinkHeight))
                        y += LinkHeight
                    Next
                End If
                y += 4
            Next
        End Function

        ' Called when a page or link changes: sets the scroll range and repaints.
        Friend Sub Changed()
            Dim bottom = 0
            For Each en In Entries()
                bottom = en.Bounds.Bottom - AutoScrollPosition.Y
            Next
            AutoScrollMinSize = New Size(0, bottom)
            Invalidate()
        End Sub

        Private Function HitTest(pt As Point) As Object
            For Each en In Entries()
                If en.Bounds.Contains(pt) Then Return en.Item
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _boldFont Is Nothing Then _boldFont = New Font(Font, FontStyle.Bold)
            For Each en In Entries()
                Dim r = en.Bounds
                Dim page = TryCast(en.Item, C1TopicPage)
                If page IsNot Nothing Then
                    e.Graphics.FillRectangle(SystemBrushes.Control, r)
                    e.Graphics.DrawLine(SystemPens.ControlDark, r.Left, r.Bottom - 1, r.Right, r.Bottom - 1)
                    DrawEntry(e.Graphics, r, page.Image, page.Text, _boldFont, SystemColors.ControlText)
                    TextRenderer.DrawText(e.Graphics, If(page.Collapsed, "+", "-"), _boldFont,
                        New Rectangle(r.Right - 20, r.Y, 16, r.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter)
                Else
                    Dim link = DirectCast(en.Item, C1TopicLink)
                    Using f As New Font(Font, If(link Is _hot, FontStyle.Underline, FontStyle.Regular))
                        DrawEntry(e.Graphics, r, link.Image, link.Text, f, SystemColors.HotTrack)
                    End Using
                End If
            Next
        End Sub

        Private Shared Sub DrawEntry(g As Graphics, r As Rectangle, img As Image, text As String, f As Font, color As Color)
            Dim x = r.X + 4
            If img IsNot Nothing Then g.DrawImage(img, x, r.Y + (r.Height - 16) \ 2, 16, 16) : x += 20
            TextRenderer.DrawText(g, text, f, New Rectangle(x, r.Y, r.Right - x - 20, r.Height), color,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            _boldFont = Nothing
            MyBase.OnFontChanged(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hit = HitTest(e.Location)
            If hit Is _hot Then Return
            _hot = hit
            Cursor = If(TypeOf hit Is C1TopicLink, Cursors.Hand, Cursors.Default)
            _tip.SetToolTip(Me, If(TryCast(hit, C1TopicLink)?.ToolTip, TryCast(hit, C1TopicPage)?.ToolTip))
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _hot = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            ' A click on a link does nothing in this stub, while the real C1TopicBar raises its
            ' LinkClick event for it. Here only a page header reacts to a click, by collapsing or
            ' expanding its page.
            Dim page = TryCast(HitTest(e.Location), C1TopicPage)
            If page IsNot Nothing Then page.Collapsed = Not page.Collapsed
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Changed()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' What a topic page and a topic link share; a change of what the bar shows repaints it.
    Public MustInherit Class C1TopicItem
        Private _text As String, _image As Image
        Private _visible As Boolean = True

        Public Property Name As String
        Public Property ToolTip As String
        ' Stored only; the program loads the image itself.
        Public Property ImageFile As String

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Friend MustOverride Sub Changed()
    End Class

    Public Class C1TopicPage
        Inherits C1TopicItem

        Private _collapsed As Boolean
        Friend Owner As C1TopicBar

        Public Sub New()
            Links = New C1TopicLinkCollection(Me)
        End Sub

        Public ReadOnly Property Links As C1TopicLinkCollection

        ' True shows only the header, without the links.
        Public Property Collapsed As Boolean
            Get
                Return _collapsed
            End Get
            Set(value As Boolean)
                _collapsed = value
                Changed()
            End Set
        End Property

        Friend Overrides Sub Changed()
            Owner?.Changed()
        End Sub
    End Class

    Public Class C1TopicLink
        Inherits C1TopicItem

        Friend Page As C1TopicPage

        Friend Overrides Sub Changed()
            Page?.Changed()
        End Sub
    End Class

    Public Class C1TopicPageCollection
        Inherits NamedCollection(Of C1TopicPage)

        Friend Sub New(owner As C1TopicBar)
            MyBase.New(Function(p) p.Name)
            OnInsert = Sub(p) p.Owner = owner
            OnChange = AddressOf owner.Changed
        End Sub
    End Class

    Public Class C1TopicLinkCollection
        Inherits NamedCollection(Of C1TopicLink)

        Friend Sub New(page As C1TopicPage)
            MyBase.New(Function(l) l.Name)
            OnInsert = Sub(l) l.Page = page
            OnChange = AddressOf page.Changed
        End Sub
    End Class

End Namespace
