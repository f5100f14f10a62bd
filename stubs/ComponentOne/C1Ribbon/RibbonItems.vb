' Stand-in for ComponentOne C1.Win.C1Ribbon items (not served by any registry): each RibbonItem is shown by
' one WinForms ToolStripItem that follows its Text, images, TextImageRelation, ToolTip, ForeColor, Enabled
' and Visible, and whose click raises the item's Click (a box shows its Label before it and raises its change
' event, check boxes and toggle buttons theirs); tabs hold groups, groups hold items.
Imports System.ComponentModel
Imports WinTextImageRelation = System.Windows.Forms.TextImageRelation

Namespace C1.Win.C1Ribbon

    Public Class RibbonItem
        Inherits Component

        Private _text, _toolTip As String
        Private _enabled As Boolean = True, _visible As Boolean = True, _autoHideText As Boolean
        Private _foreColor As Color = Color.Empty
        Private _largeImage, _smallImage As Image
        Private _textImageRelation As TextImageRelationEnum = TextImageRelationEnum.Automatic
        Private _tool As ToolStripItem

        Public Event Click As EventHandler

        Public Property Name As String
        Public Property UserData As Object
        ' The caption a box (text, combo, numeric, date) shows before it.
        Public Property Label As String

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Sync()
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = value
                Sync()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Sync()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Sync()
            End Set
        End Property

        ' Hides the text while the item shows its small image.
        Public Property AutoHideText As Boolean
            Get
                Return _autoHideText
            End Get
            Set(value As Boolean)
                _autoHideText = value
                Sync()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Sync()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _largeImage
            End Get
            Set(value As Image)
                _largeImage = value
                Sync()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _smallImage
            End Get
            Set(value As Image)
                _smallImage = value
                Sync()
            End Set
        End Property

        ' Automatic and ImageAboveText show the large image (when there is one) above the text;
        ' ImageBeforeText shows the small image before it.
        Public Property TextImageRelation As TextImageRelationEnum
            Get
                Return _textImageRelation
            End Get
            Set(value As TextImageRelationEnum)
                _textImageRelation = value
                Sync()
            End Set
        End Property

        ' The tool item that shows this ribbon item, made on first use.
        Friend ReadOnly Property ToolItem As ToolStripItem
            Get
                If _tool Is Nothing Then
                    _tool = CreateToolItem()
                    _tool.Tag = Me
                    AddHandler _tool.Click, Sub() OnClick(EventArgs.Empty)
                    Sync()
                End If
                Return _tool
            End Get
        End Property

        Friend Overridable Function CreateToolItem() As ToolStripItem
            Return New ToolStripButton()
        End Function

        ' The tool item (and a box's control) goes with the item, not left to the finalizer.
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _tool IsNot Nothing Then _tool.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Friend Overridable Sub Sync()
            If _tool Is Nothing Then Return
            Dim large = _largeImage IsNot Nothing AndAlso _textImageRelation <> TextImageRelationEnum.ImageBeforeText
            Dim img = If(large, _largeImage, _smallImage)
            If TypeOf _tool IsNot ToolStripControlHost OrElse TypeOf _tool Is ToolStripTextBox Then
                _tool.Text = If(_autoHideText AndAlso Not large AndAlso img IsNot Nothing, "", _text)
            End If
            _tool.Image = img
            _tool.ImageScaling = ToolStripItemImageScaling.None
            _tool.TextImageRelation = If(large, WinTextImageRelation.ImageAboveText, WinTextImageRelation.ImageBeforeText)
            _tool.ToolTipText = _toolTip
            _tool.Enabled = _enabled
            _tool.Visible = _visible
            If Not _foreColor.IsEmpty Then _tool.ForeColor = _foreColor
        End Sub
    End Class

    Public Class RibbonButton
        Inherits RibbonItem
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Return New ToolStripLabel()
        End Function
    End Class

    Public Class RibbonTextBox
        Inherits RibbonItem

        Public Event TextChanged As EventHandler

        ' Typing sets Text.
        Friend Overrides Function CreateToolItem() As ToolStripItem
            Dim box As New ToolStripTextBox()
            AddHandler box.TextChanged, Sub()
                                            Text = box.Text
                                            RaiseEvent TextChanged(Me, EventArgs.Empty)
                                        End Sub
            Return box
        End Function
    End Class

    Public Class RibbonComboBox
        Inherits RibbonItem

        ' The list: the Text of each item, shown again each time the list drops down.
        Public ReadOnly Property Items As New RibbonItemCollection

        Public Event SelectedIndexChanged As EventHandler
        Public Event DropDown As EventHandler
        Public Event DropDownClosed As EventHandler

        ' Choosing an entry sets Text.
        Friend Overrides Function CreateToolItem() As ToolStripItem
            Dim box As New ToolStripComboBox()
            Dim fill = Sub()
                           box.Items.Clear()
                           box.Items.AddRange(Items.Select(Function(i) CObj(i.Text)).ToArray())
                       End Sub
            fill()
            AddHandler box.DropDown, Sub()
                                         fill()
                                         RaiseEvent DropDown(Me, EventArgs.Empty)
                                     End Sub
            AddHandler box.DropDownClosed, Sub() RaiseEvent DropDownClosed(Me, EventArgs.Empty)
            AddHandler box.SelectedIndexChanged, Sub()
                                                     If box.SelectedIndex < 0 Then Return
                                                     Text = box.Text
                                                     RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                                                 End Sub
            Return box
        End Function
    End Class

    Public Class RibbonFontComboBox
        Inherits RibbonItem

        Public Event SelectedIndexChanged As EventHandler
        Public Event DropDown As EventHandler
        Public Event DropDownClosed As EventHandler

        ' Choosing a font sets Text.
        Friend Overrides Function CreateToolItem() As ToolStripItem
            Dim box As New ToolStripComboBox()
            box.Items.AddRange(FontFamily.Families.Select(Function(f) f.Name).ToArray())
            AddHandler box.DropDown, Sub() RaiseEvent DropDown(Me, EventArgs.Empty)
            AddHandler box.DropDownClosed, Sub() RaiseEvent DropDownClosed(Me, EventArgs.Empty)
            AddHandler box.SelectedIndexChanged, Sub()
                                                     Text = box.Text
                                                     RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                                                 End Sub
            Return box
        End Function
    End Class

    Public Class RibbonCheckBox
        Inherits RibbonItem

        Public Event CheckedChanged As EventHandler

        ''' <summary>
        ''' This stub only reads Checked, from the ToolStripButton's check state. The library's
        ''' RibbonCheckBox also lets code set Checked.
        ''' </summary>
        Public ReadOnly Property Checked As Boolean
            Get
                Return DirectCast(ToolItem, ToolStripButton).Checked
            End Get
        End Property

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Dim button As New ToolStripButton() With {.CheckOnClick = True}
            AddHandler button.CheckedChanged, Sub() RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            Return button
        End Function
    End Class

    Public Class RibbonToggleButton
        Inherits RibbonItem

        Public Event PressedChanged As EventHandler

        ''' <summary>
        ''' This stub only reads Pressed, from the ToolStripButton's check state. The library's
        ''' RibbonToggleButton also lets code set Pressed to press or release the button.
        ''' </summary>
        Public ReadOnly Property Pressed As Boolean
            Get
                Return DirectCast(ToolItem, ToolStripButton).Checked
            End Get
        End Property

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Dim button As New ToolStripButton() With {.CheckOnClick = True}
            AddHandler button.CheckedChanged, Sub() RaiseEvent PressedChanged(Me, EventArgs.Empty)
            Return button
        End Function
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Return New ToolStripSeparator()
        End Function
    End Class

    Public Class RibbonProgressBar
        Inherits RibbonItem

        Private ReadOnly _bar As New ToolStripProgressBar()

        Public Property Minimum As Integer
            Get
                Return _bar.Minimum
            End Get
            Set(value As Integer)
                _bar.Minimum = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _bar.Maximum
            End Get
            Set(value As Integer)
                _bar.Maximum = value
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return _bar.Value
            End Get
            Set(value As Integer)
                _bar.Value = value
            End Set
        End Property

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Return _bar
        End Function
    End Class

    Public Class RibbonDatePicker
        Inherits RibbonItem

        Private ReadOnly _picker As New DateTimePicker With {.ShowCheckBox = True, .Checked = False, .Format = DateTimePickerFormat.Short, .Width = 110}

        Public Event ValueChanged As EventHandler

        Public Sub New()
            AddHandler _picker.ValueChanged, Sub() RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' This stub only reads Value, from the hosted DateTimePicker. The library's
        ''' RibbonDatePicker also lets code set the date through Value.
        ''' </summary>
        Public ReadOnly Property Value As Date
            Get
                Return _picker.Value
            End Get
        End Property

        ' True while no date is chosen (the picker's check box is clear).
        Public Property ValueIsNull As Boolean
            Get
                Return Not _picker.Checked
            End Get
            Set(value As Boolean)
                _picker.Checked = Not value
            End Set
        End Property

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Return New ToolStripControlHost(_picker)
        End Function
    End Class

    Public Class RibbonNumericBox
        Inherits RibbonItem

        Private ReadOnly _box As New NumericUpDown With {.Width = 70, .Text = ""}

        Public Event ValueChanged As EventHandler

        Public Sub New()
            AddHandler _box.ValueChanged, Sub() RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' This stub only reads Value, from the hosted NumericUpDown. The library's
        ''' RibbonNumericBox also lets code set the number through Value.
        ''' </summary>
        Public ReadOnly Property Value As Decimal
            Get
                Return _box.Value
            End Get
        End Property

        ' True while the box is empty.
        Public Property ValueIsNull As Boolean
            Get
                Return _box.Text.Trim() = ""
            End Get
            Set(value As Boolean)
                If value Then _box.Text = "" Else _box.Text = _box.Value.ToString()
            End Set
        End Property

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Return New ToolStripControlHost(_box) With {.AutoSize = False, .Width = _box.Width}
        End Function
    End Class

    ' The application menu: a drop-down button before the tabs that lists the left pane's items (the commands),
    ' then the right pane's (e.g. recent files) and the bottom pane's, each part after a separator.
    Public Class RibbonApplicationMenu
        Inherits RibbonItem

        Public Property DropDownWidth As Integer = 300
        Public ReadOnly Property LeftPaneItems As New RibbonItemCollection
        Public ReadOnly Property RightPaneItems As New RibbonItemCollection
        Public ReadOnly Property BottomPaneItems As New RibbonItemCollection

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Dim button As New ToolStripDropDownButton With {.ShowDropDownArrow = False}
            AddHandler button.DropDownOpening, Sub()
                                                   button.DropDown.Width = DropDownWidth
                                                   button.DropDownItems.Clear()
                                                   For Each pane In {LeftPaneItems, RightPaneItems, BottomPaneItems}
                                                       If pane.Count > 0 AndAlso button.DropDownItems.Count > 0 Then button.DropDownItems.Add(New ToolStripSeparator())
                                                       For Each it In pane
                                                           button.DropDownItems.Add(it.ToolItem)
                                                       Next
                                                   Next
                                               End Sub
            Return button
        End Function
    End Class

    ' A button with an arrow that drops down its Items; a click on the button part raises Click.
    Public Class RibbonSplitButton
        Inherits RibbonItem

        Public ReadOnly Property Items As New RibbonItemCollection

        Public Event DropDown As EventHandler

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Return DropDownOf(New ToolStripSplitButton(), Items, Sub() RaiseEvent DropDown(Me, EventArgs.Empty))
        End Function

        ' The drop-down lists the items' tool items as it opens (then DropDown is raised).
        Friend Shared Function DropDownOf(button As ToolStripDropDownItem, items As RibbonItemCollection, opened As Action) As ToolStripItem
            AddHandler button.DropDownOpening, Sub()
                                                   button.DropDownItems.Clear()
                                                   For Each it In items
                                                       button.DropDownItems.Add(it.ToolItem)
                                                   Next
                                                   opened()
                                               End Sub
            button.DropDownItems.Add(New ToolStripSeparator())
            Return button
        End Function
    End Class

    ' A menu button: a click drops down its Items.
    Public Class RibbonMenu
        Inherits RibbonItem

        Public ReadOnly Property Items As New RibbonItemCollection

        Public Event DropDown As EventHandler

        Friend Overrides Function CreateToolItem() As ToolStripItem
            Return RibbonSplitButton.DropDownOf(New ToolStripDropDownButton(), Items, Sub() RaiseEvent DropDown(Me, EventArgs.Empty))
        End Function
    End Class

    ''' <summary>
    ''' The body is empty in this stub, so there are no colors and no color events, and the picker
    ''' shows as a plain ToolStripButton. The library's RibbonColorPicker offers a selectable color.
    ''' </summary>
    Public Class RibbonColorPicker
        Inherits RibbonItem
    End Class

    ''' <summary>
    ''' The body is empty in this stub, so the quick access toolbar holds no items and shows as a
    ''' plain button. The library's RibbonQat has item collections.
    ''' </summary>
    Public Class RibbonQat
        Inherits RibbonItem
    End Class

    Public Class RibbonConfigToolBar
        Inherits RibbonItem
    End Class

    ''' <summary>
    ''' The body is empty in this stub, so there is no Items collection and the toolbar shows as a
    ''' single plain button. The library's RibbonToolBar holds its own items.
    ''' </summary>
    Public Class RibbonToolBar
        Inherits RibbonItem
    End Class

    ''' <summary>
    ''' The body is empty in this stub, so there is no Items collection of grouped toggle buttons
    ''' and nothing keeps them exclusive. The library's RibbonToggleGroup holds toggle buttons of
    ''' which at most one is pressed.
    ''' </summary>
    Public Class RibbonToggleGroup
        Inherits RibbonItem
    End Class

    Public Class RibbonTab
        Inherits RibbonItem

        Friend Ribbon As C1Ribbon

        Public ReadOnly Property Groups As New RibbonGroupCollection

        ' A click on the tab's button selects the tab.
        Protected Overrides Sub OnClick(e As EventArgs)
            If Ribbon IsNot Nothing Then Ribbon.SelectedTab = Me
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each g In Groups.ToList()
                    g.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class RibbonGroup
        Inherits RibbonItem

        Private _panel As Panel
        Private _strip As ToolStrip
        Private _caption As Label
        Private _inside As Boolean

        Public ReadOnly Property Items As New RibbonItemCollection

        ' Raised when the mouse enters the group's panel (its items or caption included) from outside it.
        Public Event MouseEnter As EventHandler

        ' The group's items and panel go with it (the panel of a tab not shown is on no form).
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each it In Items.ToList()
                    it.Dispose()
                Next
                If _panel IsNot Nothing Then _panel.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        ' The panel that shows the group: its items in a ToolStrip over a caption with the group's Text.
        Friend Function GroupPanel() As Panel
            If _panel Is Nothing Then
                _strip = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.Fill, .AutoSize = False}
                _caption = New Label With {.Dock = DockStyle.Bottom, .Height = 18, .TextAlign = ContentAlignment.MiddleCenter}
                _panel = New Panel With {.BorderStyle = BorderStyle.FixedSingle, .Margin = New Padding(2)}
                _panel.Controls.Add(_strip)
                _panel.Controls.Add(_caption)
                For Each c As Control In {_panel, _strip, _caption}
                    AddHandler c.MouseEnter, Sub()
                                                 If Not _inside Then _inside = True : RaiseEvent MouseEnter(Me, EventArgs.Empty)
                                             End Sub
                    AddHandler c.MouseLeave, Sub() _inside = _panel.ClientRectangle.Contains(_panel.PointToClient(Control.MousePosition))
                Next
            End If
            _strip.Items.Clear()
            For Each it In Items
                If it.Label <> "" Then _strip.Items.Add(New ToolStripLabel(it.Label) With {.Visible = it.Visible, .Enabled = it.Enabled})
                _strip.Items.Add(it.ToolItem)
            Next
            Sync()
            Return _panel
        End Function

        ' More than two shown items with no large image stand in columns of two, as small ribbon buttons do.
        Friend Overrides Sub Sync()
            MyBase.Sync()
            If _panel Is Nothing Then Return
            _caption.Text = Text
            _panel.Visible = Visible
            Dim shown = Items.Where(Function(i) i.Visible).ToList()
            Dim stacked = shown.Count > 2 AndAlso shown.All(Function(i) i.LargeImage Is Nothing)
            _strip.LayoutStyle = If(stacked, ToolStripLayoutStyle.Flow, ToolStripLayoutStyle.HorizontalStackWithOverflow)
            Dim width = _strip.GetPreferredSize(Size.Empty).Width
            If stacked Then
                DirectCast(_strip.LayoutSettings, FlowLayoutSettings).FlowDirection = FlowDirection.TopDown
                width = Enumerable.Range(0, (shown.Count + 1) \ 2).Sum(Function(c) shown.Skip(c * 2).Take(2).Max(Function(i) i.ToolItem.GetPreferredSize(Size.Empty).Width + i.ToolItem.Margin.Horizontal))
            End If
            _panel.Width = Math.Max(width, TextRenderer.MeasureText(If(Text, ""), _caption.Font).Width) + 8
        End Sub
    End Class

    Public Class RibbonItemCollection
        Inherits NamedCollection(Of RibbonItem)

        Public Sub New()
            MyBase.New(Function(i) i.Name)
        End Sub
    End Class

    Public Class RibbonGroupCollection
        Inherits NamedCollection(Of RibbonGroup)

        Public Sub New()
            MyBase.New(Function(g) g.Name)
        End Sub
    End Class

    Public Class RibbonTabCollection
        Inherits NotifyingCollection(Of RibbonTab)
    End Class

End Namespace
