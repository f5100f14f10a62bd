' Stand-in for ComponentOne C1.Win.C1Ribbon (not served by any registry): the ribbon control shows its application menu and Tabs
' as a ToolStrip of tab buttons and, for the selected tab, one captioned group panel per RibbonGroup with the
' group's items as ToolStrip items; the status bar shows its left and right pane items in a StatusStrip.
' Also the ribbon form and the enums of the library.
Namespace C1.Win.C1Ribbon

    Public Enum VisualStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
        Office2010Blue
        Office2010Silver
        Office2010Black
    End Enum

    Public Enum TextImageRelationEnum
        Automatic = 0
        ImageAboveText = 1
        ImageBeforeText = 2
    End Enum

    Public Class C1RibbonForm
        Inherits Form
    End Class

    Public Class C1Ribbon
        Inherits Control

        Private ReadOnly _tabStrip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.Top}
        Private ReadOnly _body As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .Padding = New Padding(2), .AutoScroll = True}
        Private _selected As RibbonTab

        Public Sub New()
            Tabs = New RibbonTabCollection With {.OnChange = AddressOf Rebuild}
            Dock = DockStyle.Top
            Height = 130 + SystemInformation.HorizontalScrollBarHeight
            Controls.Add(_body)
            Controls.Add(_tabStrip)
            AddHandler _body.SizeChanged, Sub() FitGroups()
        End Sub

        Public ReadOnly Property Tabs As RibbonTabCollection

        ' The tabs go with the ribbon: the panels of those not shown are on no form.
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each t In Tabs.ToList()
                    t.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub

        ' Shown before the tab buttons.
        Public Property ApplicationMenu As RibbonApplicationMenu

        Public Event SelectedTabChanged As EventHandler

        ' Setting another tab raises SelectedTabChanged.
        Public Property SelectedTab As RibbonTab
            Get
                Return _selected
            End Get
            Set(value As RibbonTab)
                Dim changed As Boolean = value IsNot _selected
                _selected = value
                Rebuild()
                If changed Then RaiseEvent SelectedTabChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' Shows the tab buttons and the selected tab's groups again after a change of tabs, groups or items.
        Private Sub Rebuild()
            If _selected Is Nothing OrElse Not Tabs.Contains(_selected) Then _selected = Tabs.FirstOrDefault()
            _tabStrip.Items.Clear()
            If ApplicationMenu IsNot Nothing Then _tabStrip.Items.Add(ApplicationMenu.ToolItem)
            For Each t In Tabs
                t.Ribbon = Me
                t.Groups.OnChange = AddressOf Rebuild
                DirectCast(t.ToolItem, ToolStripButton).Checked = t Is _selected
                _tabStrip.Items.Add(t.ToolItem)
            Next
            _body.SuspendLayout()
            _body.Controls.Clear()
            If _selected IsNot Nothing Then
                For Each g In _selected.Groups
                    g.Items.OnChange = AddressOf Rebuild
                    _body.Controls.Add(g.GroupPanel())
                Next
            End If
            FitGroups()
            _body.ResumeLayout()
        End Sub

        ' The groups leave room for the scroll bar that a tab wider than the window shows.
        Private Sub FitGroups()
            For Each c As Control In _body.Controls
                c.Height = Math.Max(40, _body.Height - SystemInformation.HorizontalScrollBarHeight - _body.Padding.Vertical - c.Margin.Vertical)
            Next
        End Sub
    End Class

    Public Class C1StatusBar
        Inherits Control

        Private ReadOnly _strip As New StatusStrip With {.Dock = DockStyle.Fill, .SizingGrip = False}

        Public Sub New()
            LeftPaneItems = New RibbonItemCollection With {.OnChange = AddressOf Rebuild}
            RightPaneItems = New RibbonItemCollection With {.OnChange = AddressOf Rebuild}
            Dock = DockStyle.Bottom
            Height = 24
            Controls.Add(_strip)
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
        Public ReadOnly Property RightPaneItems As RibbonItemCollection

        ' Left items, a spring that takes the free width, then the right items.
        Private Sub Rebuild()
            _strip.Items.Clear()
            For Each it In LeftPaneItems
                _strip.Items.Add(it.ToolItem)
            Next
            _strip.Items.Add(New ToolStripStatusLabel With {.Spring = True})
            For Each it In RightPaneItems
                _strip.Items.Add(it.ToolItem)
            Next
        End Sub
    End Class

End Namespace
