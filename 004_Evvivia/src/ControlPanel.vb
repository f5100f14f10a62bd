' A design-surface panel that wraps one child control of the form being designed and keeps the
' control's SysForm row in step with it. The child fills the panel. The child's mouse handlers
' select the panel and drag it by screen offsets, and the focus label's arrow keys nudge or size
' it. Moves go to the owning PixelPickerForm through Moved so they can be undone, and location and
' size changes are written back to the row. Selection is shown as a single-line border and raises
' SelectedChanged, which the form uses to keep its list of selected panels.
Partial Friend Class ControlPanel

    ''' <summary>
    ''' While True, Activated still stores a new value but does not raise ActivatedChanged.
    ''' </summary>
    Private stopRaiseActivatedChangeEvent As Boolean = False
    ''' <summary>
    ''' While True, a Selected assignment that would change the value is dropped entirely: no border
    ''' change, no reorder, no event.
    ''' </summary>
    Private stopRaiseSelectedChangeEvent As Boolean = False

    Private oldActivated As Boolean

    Private _key As String
    Private _dataRow As DataRow
    Private _dynamicKey As String

    Public Event ActivatedChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event LockedChanged(ByVal sender As Object, ByVal locked As Boolean)
    Public Event DockStyleChanged(ByVal sender As Object, ByVal e As EventArgs)

    Friend TabIndexBox As TabIndexBox

    Private mousePosBeforeMove As Point

    Private locationBeforeMove As Point

    Private oldHoverControl As System.Windows.Forms.Control

    ''' <summary>
    ''' 子控件是否正在移动到当前窗体内
    ''' </summary>
    Private childMoving As Boolean

    Private hoverControl As System.Windows.Forms.Control

    Private _controlType As ControlTypeEnum

    Private _propertyHolder As PropertyHolder

    Private _containerHolder As ContainerHolder

    Private _treeNodeItem As TreeNodeItem

    Private mouseLocationInHeader As Point

#Region "属性"

    <System.ComponentModel.Browsable(False)> Public ReadOnly Property DisplayName() As String
        Get
            Return Me.Name
        End Get
    End Property

    Public Property Key() As String
        Get
            Return Me._key
        End Get
        Set(ByVal Value As String)
            Me._key = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取数据行
    ''' </summary>
    Public Property DataRow() As DataRow
        Get
            Return Me._dataRow
        End Get
        Set(ByVal Value As DataRow)
            Me._dataRow = Value
        End Set
    End Property

    '获取或设置当前控件及其容器是否处于激活状态
    Public Property Activated() As Boolean
        Get
            Return Me.oldActivated
        End Get
        Set(ByVal Value As Boolean)
            ' Equal values return early, so ActivatedChanged fires only on a real change.
            If Me.oldActivated = Value Then
                Return
            End If
            Me.oldActivated = Value
            If Me.stopRaiseActivatedChangeEvent = False Then
                RaiseEvent ActivatedChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    '获取或设置当前控件及其容器是否被选中
    Public Property Selected() As Boolean
        Get
            ' Selection has no field of its own: the border style is the state, so setting
            ' BorderStyle anywhere else also changes what Selected returns.
            Return Me.BorderStyle = BorderStyle.FixedSingle
        End Get
        Set(ByVal Value As Boolean)
            If Value = Me.Selected Then
                Return
            End If
            If Me.stopRaiseSelectedChangeEvent = True Then
                Return
            End If
            Me.BorderStyle = If(Value, BorderStyle.FixedSingle, BorderStyle.None)
            ' Mono gives the panel a new window for the border, on top of the others: it goes back to
            ' its place among them (最顶层/最底层).
            Dim index As Integer = If(Me.Parent Is Nothing, -1, Me.Parent.Controls.GetChildIndex(Me))
            ' Moving the panel to another index and back forces the reorder; the temporary index
            ' is 1 when the panel is at 0 and 0 otherwise, so it always differs. A panel with no
            ' parent, or with no siblings, is left alone.
            If index >= 0 AndAlso Me.Parent.Controls.Count > 1 Then
                Me.Parent.Controls.SetChildIndex(Me, If(index = 0, 1, 0))
                Me.Parent.Controls.SetChildIndex(Me, index)
            End If
            Me.Invalidate()
            ' Raised after the border and z-order are set, so handlers that read Selected see the
            ' new value.
            RaiseEvent SelectedChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置锁定状态
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            ' The getter always returns True, so only an assignment of False gets past this check
            ' and raises LockedChanged(False).
            If Value = Me.Locked Then
                Return
            End If
            RaiseEvent LockedChanged(Me, Value)

        End Set
    End Property

    Public Property ControlType() As ControlTypeEnum
        Get
            Return Me._controlType
        End Get
        Set(ByVal Value As ControlTypeEnum)
            Me._controlType = Value
        End Set
    End Property

    Public ReadOnly Property IsContainer() As Boolean
        Get
            ' Only a TabControl counts as a container; PixelPickerForm.AddPanel places a row whose
            ' Parent names such a panel into one of its tab pages.
            Return Me._controlType = ControlTypeEnum.TabControl
        End Get
    End Property

    Public Property ChildControl() As System.Windows.Forms.Control
        Get
            ' The first control that is neither the focus label nor a tab-index box, so the
            ' numbered boxes added while setting the tab order are skipped; Nothing until a child
            ' is set.
            Return Me.Controls.Cast(Of System.Windows.Forms.Control)().FirstOrDefault(Function(c) c IsNot Me.FocusLabel AndAlso Not TypeOf c Is TabIndexBox)
        End Get
        Set(ByVal Value As System.Windows.Forms.Control)
            ' The control fills the panel; a press on it selects the panel and a drag moves it.
            Value.Dock = DockStyle.Fill
            Me.Controls.Add(Value)
            ' Raises the child above the panel's other controls, so presses land on it and reach
            ' the handlers wired below.
            Value.BringToFront()
            AddHandler Value.MouseDown, AddressOf ChildMouseDown
            AddHandler Value.MouseMove, AddressOf ChildMouseMove
            AddHandler Value.MouseUp, AddressOf ChildMouseUp
            AddHandler Value.Click, AddressOf ChildControlClickEventHandler
        End Set
    End Property

    Public ReadOnly Property IsFixedWidth() As Boolean
        Get

        End Get
    End Property

    Public ReadOnly Property IsFixedHeight() As Boolean
        Get

        End Get
    End Property

    Public ReadOnly Property ParentHolder() As ControlPanel
        Get

        End Get
    End Property

    Public Property DynamicKey() As String
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

#End Region

#Region "事件处理"

    Public Sub ChildControlClickEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' Clicking the child moves focus to the focus label, whose KeyDown handler takes the arrow
        ' keys.
        Me.FocusLabel.Focus()
    End Sub

    ''' <summary>
    ''' A left press selects the control (with Ctrl, adds it to the selection) and starts a move.
    ''' </summary>
    Private Sub ChildMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Return
        ' While the tab order is being set, each panel has a TabIndexBox, and a press numbers this
        ' panel next instead of selecting or dragging it.
        If Me.TabIndexBox IsNot Nothing Then
            DirectCast(Me.FindForm(), PixelPickerForm).NextTabIndex(Me)
            Return
        End If
        Me.Selected = True
        ' Screen coordinates are used because the panel, with the child inside it, moves during
        ' the drag, so client coordinates would shift under the mouse.
        Me.mousePosBeforeMove = DirectCast(sender, System.Windows.Forms.Control).PointToScreen(e.Location)
        Me.locationBeforeMove = Me.Location
        Me.childMoving = True
    End Sub

    Private Sub ChildMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not Me.childMoving Then Return
        Dim p As Point = DirectCast(sender, System.Windows.Forms.Control).PointToScreen(e.Location)
        ' Example: pressed at screen (300,200) with the panel at (40,30); the mouse now at
        ' (310,195) gives offset (10,-5) and location (50,25).
        Me.Location = Me.locationBeforeMove + New Size(p.X - Me.mousePosBeforeMove.X, p.Y - Me.mousePosBeforeMove.Y)
    End Sub

    ''' <summary>
    ''' The end of a move: the surface keeps the place the control had, for 撤销.
    ''' </summary>
    Private Sub ChildMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not Me.childMoving Then Return
        Me.childMoving = False
        ' A press with no movement records nothing; the undo entry carries the location from
        ' before the drag, not the new one.
        If Me.Location <> Me.locationBeforeMove Then DirectCast(Me.FindForm(), PixelPickerForm).Moved(New ItemLocation With {.Item = Me, .Location = Me.locationBeforeMove})
    End Sub

    ''' <summary>
    ''' The arrow keys move the selected control by a pixel (with Shift, size it); 撤销 takes a move
    ''' back.
    ''' </summary>
    Private Sub FocusLabel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FocusLabel.KeyDown
        Dim offset As Size
        Select Case e.KeyCode
            Case Keys.Left : offset = New Size(-1, 0)
            Case Keys.Right : offset = New Size(1, 0)
            Case Keys.Up : offset = New Size(0, -1)
            Case Keys.Down : offset = New Size(0, 1)
            Case Else : Return
        End Select
        ' Only the four arrow keys get here and are marked handled; other keys returned above and
        ' keep their normal handling.
        e.Handled = True
        If e.Shift Then
            ' Shift+Right widens by one pixel and Shift+Left narrows; a size change is not passed
            ' to Moved, so it gets no undo entry.
            Me.Size += offset
            Return
        End If
        ' The old place is taken before the move, so each arrow press becomes its own undo entry
        ' through Moved.
        Dim before As New ItemLocation With {.Item = Me, .Location = Me.Location}
        Me.Location += offset
        DirectCast(Me.FindForm(), PixelPickerForm).Moved(before)
    End Sub

    ''' <summary>
    ''' The control's place and size go to its SysForm row as they change.
    ''' </summary>
    Protected Overrides Sub OnLocationChanged(ByVal e As EventArgs)
        MyBase.OnLocationChanged(e)
        ' A panel with no row yet only moves: AddPanel sets Bounds before DataRow, so that first
        ' placement writes nothing back.
        If Me._dataRow Is Nothing Then Return
        ' X and Y are relative to the panel's parent, the form or a tab page.
        Me._dataRow("X") = Me.Left
        Me._dataRow("Y") = Me.Top
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        If Me._dataRow Is Nothing Then Return
        Me._dataRow("Width") = Me.Width
        Me._dataRow("Height") = Me.Height
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        ' The panel's text is passed on to the child; this is how AddPanel shows a row's caption
        ' on controls that start with none.
        If Me.ChildControl IsNot Nothing Then Me.ChildControl.Text = Me.Text
    End Sub

#End Region

End Class
