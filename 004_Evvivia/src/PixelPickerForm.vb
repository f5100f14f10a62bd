Partial Friend Class PixelPickerForm
    Implements InterfaceTabindexHandler

    Friend _dataRow As DataRow
    Private _isMouseDown As Boolean
    Private clickLocation As Point
    Private _selectionRect As Rectangle
    Private _savedPixels As List(Of PixlColor)
    Private _lastRect As Rectangle
    Private _maxTabIndex As Integer
    Private _maxTabOrder As Integer
    Friend _controlPanels As List(Of ControlPanel)
    Friend _propertyValues As Dictionary(Of String, Object)
    Friend _defaultValues As Dictionary(Of String, Object)
    Friend _propertyDefinitions As Dictionary(Of String, PropertyBase)
    Friend _formProperty As FormProperty
    Friend _undoItems As List(Of IUndoBase)
    Friend _selectedPanels As List(Of ControlPanel)
    Private _propertyUndo As FormPropertyValueUndo

    ''' <summary>
    ''' GetPixel returns a GDI COLORREF packed into an Integer, or CLR_INVALID (-1) when the
    ''' point is outside the clipping region.
    ''' </summary>
    Private Declare Function GetPixel Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer) As Integer
    ''' <summary>
    ''' SetPixel returns the color actually drawn, which can be the nearest available color, or
    ''' -1 on failure.
    ''' </summary>
    Private Declare Function SetPixel Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal Color As Integer) As Integer

    Private Sub HandleControlEvent(ByVal sender As Object, ByVal e As ControlEventArgs)

    End Sub

    ''' <summary>
    ''' Private and write-only, so the stored tab order cannot be read back through this
    ''' property.
    ''' </summary>
    Private WriteOnly Property MaxTabOrder() As Integer
        Set(ByVal Value As Integer)
            Me._maxTabOrder = Value
        End Set
    End Property

    ' Setting the tab order numbers the controls from the start again; when it stops, the
    ' number reached is kept as the highest tab order.
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        _maxTabIndex = 0
        _controlPanels = Me.Panels
        For Each p As ControlPanel In Me.Panels
            Dim panel As ControlPanel = p
            p.TabIndexBox = New TabIndexBox
            AddHandler p.TabIndexBox.MouseDown, Sub() NextTabIndex(panel)
            p.Controls.Add(p.TabIndexBox)
            p.TabIndexBox.BringToFront()
        Next
        ShowTabOrder()
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        _maxTabOrder = _maxTabIndex
        For Each p As ControlPanel In Me.Panels
            p.TabIndexBox.Dispose()
            p.TabIndexBox = Nothing
        Next
    End Sub

    ''' <summary>
    ''' While the tab order is set, the control clicked comes next after those clicked before; the
    ''' order of the controls is the order of their rows, which the run-time form follows.
    ''' </summary>
    Friend Sub NextTabIndex(ByVal p As ControlPanel)
        _controlPanels.Remove(p)
        _controlPanels.Insert(_maxTabIndex, p)
        _maxTabIndex += 1
        ShowTabOrder()
    End Sub

    Private Sub ShowTabOrder()
        Dim panels As List(Of ControlPanel) = Me.Panels
        For i As Integer = 0 To panels.Count - 1
            panels(i).TabIndexBox.Text = CStr(i)
        Next
    End Sub

    Public ReadOnly Property DisplayName() As String
        Get
        End Get
    End Property

    ''' <summary>
    ''' Coordinates plus a COLORREF value, matching the arguments SetPixel takes.
    ''' </summary>
    Private Structure PixlColor
        Friend x As Integer
        Friend y As Integer
        Friend _color As Integer
    End Structure

    ''' <summary>
    ''' All the SysForm rows the designer holds; this form's are the row _dataRow and the control
    ''' rows that name it.
    ''' </summary>
    Private _rows As System.Data.DataTable

    ''' <summary>
    ''' The grip at the bottom right corner of a control selected alone.
    ''' </summary>
    Private WithEvents _sizer As New SizerLabel(SizerDirection.RightBottom) With {.Visible = False}

    ''' <summary>
    ''' The design surface of the form of formRow: a ControlPanel for each of its control rows, in
    ''' its place (in a page of a TabControl when Parent names one).
    ''' </summary>
    Friend Sub New(ByVal rows As System.Data.DataTable, ByVal formRow As System.Data.DataRow)
        InitializeComponent()
        _rows = rows
        _dataRow = New DataRow(formRow)
        _controlPanels = New List(Of ControlPanel)
        _selectedPanels = New List(Of ControlPanel)
        _propertyDefinitions = New Dictionary(Of String, PropertyBase)
        Me.Text = formRow("Name").ToString()
        Me.ClientSize = New Size(CInt(formRow("Width")), CInt(formRow("Height")))
        For Each r As System.Data.DataRow In ControlRows(rows, Me.Text).ToList()
            AddPanel(r)
        Next
        ' The values kept from each control's sheet (Setting) show on the surface, 最顶层/最底层 too.
        _controlPanels.ForEach(Sub(p) Sheet(p))
    End Sub

    Private Shared Function ControlRows(ByVal rows As System.Data.DataTable, ByVal form As String) As IEnumerable(Of System.Data.DataRow)
        Return rows.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso CInt(r("Type")) <> ControlTypeEnum.Form AndAlso r("Form").ToString() = form)
    End Function

    ''' <summary>
    ''' An id no row has yet, eight hex digits like the project's.
    ''' </summary>
    Private Shared Function NewId(ByVal rows As System.Data.DataTable) As String
        Dim id As String
        Do
            id = Guid.NewGuid().ToString("N").Substring(0, 8)
        Loop While rows.Rows.Cast(Of System.Data.DataRow)().Any(Function(r) r.RowState <> DataRowState.Deleted AndAlso r("Id").ToString() = id)
        Return id
    End Function

    ''' <summary>
    ''' The row of a new form (Type 229), named 窗体 and the first number no form has; with the
    ''' designer's template (FormTemplateFile, in the project's folder, 模板) a copy of its form.
    ''' </summary>
    Friend Shared Function NewForm(ByVal rows As System.Data.DataTable) As System.Data.DataRow
        Dim template As String = IO.Path.Combine(ProjectPath, FormTemplateFile)
        If IO.File.Exists(template) Then Return NewForm(rows, template)
        Dim name As String = NewFormName(rows)
        Return rows.Rows.Add(NewId(rows), name, name, CInt(ControlTypeEnum.Form), name, 0, 0, 400, 300, "", "", "")
    End Function

    Private Shared Function NewFormName(ByVal rows As System.Data.DataTable) As String
        Dim n As Integer = 1
        While rows.Rows.Cast(Of System.Data.DataRow)().Any(Function(r) r.RowState <> DataRowState.Deleted AndAlso r("Form").ToString() = "窗体" & n)
            n += 1
        End While
        Return "窗体" & n
    End Function

    ''' <summary>
    ''' 从文件创建: a form named as a new one with the text, size and controls of the form kept in
    ''' file (SaveToFile), each row with a new id.
    ''' </summary>
    Friend Shared Function NewForm(ByVal rows As System.Data.DataTable, ByVal file As String) As System.Data.DataRow
        Dim kept As New System.Data.DataTable
        kept.ReadXml(file)
        Dim name As String = NewFormName(rows)
        Dim formRow As System.Data.DataRow = Nothing
        For Each r As System.Data.DataRow In kept.Rows
            Dim copy As System.Data.DataRow = rows.Rows.Add(r.ItemArray)
            copy("Id") = NewId(rows)
            copy("Form") = name
            If CInt(r("Type")) = ControlTypeEnum.Form Then formRow = copy
        Next
        formRow("Name") = name
        Return formRow
    End Function

    ''' <summary>
    ''' The control seen on the surface for a row: the WinForms control of its kind, or a box that
    ''' names the kind.
    ''' </summary>
    Private Shared Function DesignControl(ByVal kind As ControlTypeEnum, ByVal text As String) As System.Windows.Forms.Control
        Select Case kind
            Case ControlTypeEnum.Label : Return New System.Windows.Forms.Label()
            Case ControlTypeEnum.TextBox : Return New System.Windows.Forms.TextBox With {.ReadOnly = True, .BackColor = SystemColors.Window}
            Case ControlTypeEnum.Button : Return New System.Windows.Forms.Button()
            Case ControlTypeEnum.CheckBox : Return New System.Windows.Forms.CheckBox()
            Case ControlTypeEnum.ComboBox, ControlTypeEnum.NumericComboBox, ControlTypeEnum.DropDownBox, ControlTypeEnum.DateTimePicker
                Return New System.Windows.Forms.Label With {.BorderStyle = BorderStyle.Fixed3D, .BackColor = SystemColors.Window, .TextAlign = ContentAlignment.MiddleRight, .Text = "▼"}
            Case ControlTypeEnum.TabControl
                Dim tab As New System.Windows.Forms.TabControl
                For Each page As String In text.Split("|"c)
                    tab.TabPages.Add(page)
                Next
                Return tab
            Case ControlTypeEnum.TreeView : Return New System.Windows.Forms.TreeView()
            Case ControlTypeEnum.RadioButton : Return New System.Windows.Forms.RadioButton()
            Case ControlTypeEnum.GroupBox : Return New System.Windows.Forms.GroupBox()
            Case ControlTypeEnum.ProgressBar : Return New System.Windows.Forms.ProgressBar With {.Value = 50}
            Case ControlTypeEnum.TrackBar : Return New System.Windows.Forms.TrackBar()
            Case ControlTypeEnum.Line : Return New LineControl()
        End Select
        Return New System.Windows.Forms.Label With {.BorderStyle = BorderStyle.FixedSingle, .Text = kind.ToString(), .TextAlign = ContentAlignment.MiddleCenter}
    End Function

    Private Function AddPanel(ByVal r As System.Data.DataRow) As ControlPanel
        Dim kind As ControlTypeEnum = CType(CInt(r("Type")), ControlTypeEnum)
        Dim p As New ControlPanel With {.ControlType = kind, .Key = r("Id").ToString(), .Name = r("Name").ToString()}
        p.ChildControl = DesignControl(kind, r("Text").ToString())
        If p.ChildControl.Text = "" AndAlso kind <> ControlTypeEnum.TreeView Then p.Text = r("Text").ToString()
        p.Bounds = New Rectangle(CInt(r("X")), CInt(r("Y")), CInt(r("Width")), CInt(r("Height")))
        p.DataRow = New DataRow(r)
        Dim parent() As String = r("Parent").ToString().Split("."c)
        Dim holder As ControlPanel = If(parent.Length = 2, _controlPanels.FirstOrDefault(Function(c) c.Name = parent(0) AndAlso c.IsContainer), Nothing)
        If holder Is Nothing Then Me.Controls.Add(p) Else DirectCast(holder.ChildControl, System.Windows.Forms.TabControl).TabPages(CInt(parent(1))).Controls.Add(p)
        p.BringToFront()
        _controlPanels.Add(p)
        AddHandler p.SelectedChanged, AddressOf PanelSelectedChanged
        Return p
    End Function

    ''' <summary>
    ''' Adds a control of the kind (bound to field, "table.column", when given) below the others,
    ''' named by its kind and the first number free on the form, and selects it; 撤销 takes it off.
    ''' </summary>
    Friend Function AddControl(ByVal kind As ControlTypeEnum, ByVal field As String) As IUndoBase
        Dim n As Integer = 1
        While Me.Panels.Any(Function(c) c.Name = kind.ToString() & n)
            n += 1
        End While
        Dim name As String = kind.ToString() & n
        Dim big As Boolean = {ControlTypeEnum.TabControl, ControlTypeEnum.TreeView, ControlTypeEnum.Table, ControlTypeEnum.PictureBox, ControlTypeEnum.WebBrowser, ControlTypeEnum.GroupBox, ControlTypeEnum.Panel, ControlTypeEnum.SplitContainer,
                               ControlTypeEnum.TopicBar, ControlTypeEnum.NavBar, ControlTypeEnum.Chart, ControlTypeEnum.PictureViewer, ControlTypeEnum.FileManager, ControlTypeEnum.Painter, ControlTypeEnum.RecordGrid}.Contains(kind)
        Dim y As Integer = _controlPanels.Where(Function(c) c.Parent Is Me).Select(Function(c) c.Bottom + 6).DefaultIfEmpty(12).Max()
        Dim text As String = If({ControlTypeEnum.Label, ControlTypeEnum.Button, ControlTypeEnum.CheckBox, ControlTypeEnum.RadioButton, ControlTypeEnum.GroupBox}.Contains(kind), name, If(kind = ControlTypeEnum.TabControl, "TabPage1|TabPage2", If(kind = ControlTypeEnum.NavBar, "NavPage1|NavPage2", "")))
        Dim r As System.Data.DataRow = _rows.Rows.Add(NewId(_rows), Me.Text, name, CInt(kind), text, 12, y, If(big, 240, 120), If(big, 160, 24), field, "", "")
        Dim p As ControlPanel = AddPanel(r)
        Me.SelectOnly(p)
        Return New ItemUndo(p)
    End Function

    ''' <summary>
    ''' The controls still on the surface, in the order they were placed.
    ''' </summary>
    Friend ReadOnly Property Panels() As List(Of ControlPanel)
        Get
            Return _controlPanels.Where(Function(c) c.Parent IsNot Nothing).ToList()
        End Get
    End Property

    Friend Sub SelectOnly(ByVal p As ControlPanel)
        For Each c As ControlPanel In _selectedPanels.ToList()
            If c IsNot p Then c.Selected = False
        Next
        p.Selected = True
    End Sub

    ''' <summary>
    ''' A control selected alone (without Ctrl) leaves the others; the property grid shows the sheets
    ''' of the selected ones.
    ''' </summary>
    Private Sub PanelSelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim p As ControlPanel = DirectCast(sender, ControlPanel)
        If p.Selected Then
            If _selectedPanels.Contains(p) Then Return
            If (Control.ModifierKeys And Keys.Control) = 0 Then
                For Each c As ControlPanel In _selectedPanels.ToList()
                    c.Selected = False
                Next
            End If
            _selectedPanels.Add(p)
        Else
            _selectedPanels.Remove(p)
        End If
        ShowSheets()
    End Sub

    ''' <summary>
    ''' The property sheet of a control: the sheet of its kind (the class named after it, kind &
    ''' "Property"; TableGridProperty for a grid; ControlPropertyBase for a kind with none) acting on
    ''' its panel, with its name, the entries kept in its row (SheetColumns, Setting) and its place.
    ''' </summary>
    Friend Function Sheet(ByVal p As ControlPanel) As PropertyBase
        If Not _propertyDefinitions.ContainsKey(p.Key) Then
            Dim kind As String = If(p.ControlType = ControlTypeEnum.Table, "TableGrid", p.ControlType.ToString())
            Dim sheetType As Type = GetType(PropertyBase).Assembly.GetType("Evvivia." & kind & "Property", False, True)
            Dim s As PropertyBase = If(sheetType IsNot Nothing AndAlso GetType(PropertyBase).IsAssignableFrom(sheetType), CType(Activator.CreateInstance(sheetType, True), PropertyBase), New ControlPropertyBase)
            If TypeOf s Is ControlPropertyBase Then DirectCast(s, ControlPropertyBase).ChildCtl = p.ChildControl
            s._Holder = p
            s.Name = p.Name
            Dim props As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(s)
            For Each entry As String() In SheetColumns.Where(Function(x) props(x(0)) IsNot Nothing AndAlso Not props(x(0)).IsReadOnly)
                props(entry(0)).SetValue(s, p.DataRow(entry(1)).ToString())
            Next
            For Each kept As KeyValuePair(Of String, String) In ProjectLoader.SheetSetting(p.DataRow("Setting")).Where(Function(x) props(x.Key) IsNot Nothing)
                props(kept.Key).SetValue(s, props(kept.Key).Converter.ConvertFromInvariantString(kept.Value))
            Next
            ProjectCode.ReadObjectEvents(s, p.DataRow("Id").ToString())
            _propertyDefinitions(p.Key) = s
        End If
        ' A sheet with a place of its own (a grid's, a picture viewer's...) shows the control's.
        Dim place As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(_propertyDefinitions(p.Key))
        For Each n As String In Placement.Where(Function(x) place(x) IsNot Nothing)
            place(n).SetValue(_propertyDefinitions(p.Key), CallByName(p, n, CallType.Get))
        Next
        Return _propertyDefinitions(p.Key)
    End Function

    ''' <summary>
    ''' The sheets' entries kept in the control's row: its caption (a nav bar's panels, a record
    ''' grid's columns, a combo box's list, a tab control's pages), its bound field (a grid's or a
    ''' record grid's table) and its drop form.
    ''' </summary>
    Private Shared ReadOnly SheetColumns As String()() = {({"Text", "Text"}), ({"Panels", "Text"}), ({"Columns", "Text"}), ({"ComboList", "Text"}), ({"Pages", "Text"}), ({"BindingField", "BindingField"}), ({"RelationTable", "BindingField"}), ({"TableName", "BindingField"}), ({"DropFormName", "DropForm"})}

    ''' <summary>
    ''' The sheets' place entries: the control's place and size (its row's X, Y, Width, Height).
    ''' </summary>
    Private Shared ReadOnly Placement As String() = {"Left", "Top", "Width", "Height"}

    ''' <summary>
    ''' The grid shows the selected controls' sheets, or the form's when none is selected.
    ''' </summary>
    Friend Sub ShowSheets()
        Dim grid As PropertyGrid = DirectCast(Me.MdiParent, frmMdi).ControlPropertyGrid
        If _formProperty Is Nothing Then
            _formProperty = New FormProperty With {.Text = _dataRow("Text"), .Width = _dataRow("Width"), .Height = _dataRow("Height"), .PageSetting = GetConfigValue(PageSettingPrefix & _dataRow("Id").ToString(), "")}
            ProjectCode.ReadObjectEvents(_formProperty, _dataRow("Id").ToString())
            Dim timer() As String = GetConfigValue(ProjectLoader.FormTimerPrefix & _dataRow("Id").ToString(), "False|1000").Split("|"c)
            _formProperty.TimerEnabled = CBool(timer(0))
            _formProperty.TimerInterval = CInt(timer(1))
        End If
        grid.SelectedObjects = If(_selectedPanels.Count = 0, {_formProperty}, _selectedPanels.Select(Function(p) CObj(Sheet(p))).ToArray())
        DirectCast(Me.MdiParent, frmMdi).ControlEventGrid.SelectedObjects = grid.SelectedObjects
        PlaceSizer()
    End Sub

    Private Sub PlaceSizer()
        Dim p As ControlPanel = If(_selectedPanels.Count = 1 AndAlso _selectedPanels(0).Parent IsNot Nothing, _selectedPanels(0), Nothing)
        _sizer.Visible = p IsNot Nothing
        If p Is Nothing Then Return
        p.Parent.Controls.Add(_sizer)
        _sizer.Location = New Point(p.Right - 4, p.Bottom - 4)
        _sizer.BringToFront()
    End Sub

    ''' <summary>
    ''' The selected control is sized so that its corner is under the dragged grip.
    ''' </summary>
    Private Sub _sizer_ResizeControl(ByVal sender As Object, ByVal e As EventArgs) Handles _sizer.ResizeControl
        Dim p As ControlPanel = _selectedPanels(0)
        p.Size = New Size(Math.Max(DesignerOptions.DesignGridWidth, _sizer.Left + 4 - p.Left), Math.Max(DesignerOptions.DesignGridHeight, _sizer.Top + 4 - p.Top))
    End Sub

    ''' <summary>
    ''' A press on the form's empty part leaves the selection and starts a frame; the controls the
    ''' frame touches when the button is let go are selected.
    ''' </summary>
    Private Sub PixelPickerForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If e.Button <> MouseButtons.Left Then Return
        For Each c As ControlPanel In _selectedPanels.ToList()
            c.Selected = False
        Next
        _isMouseDown = True
        clickLocation = e.Location
        _selectionRect = New Rectangle(e.Location, Size.Empty)
    End Sub

    Private Sub PixelPickerForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        If Not _isMouseDown Then Return
        _selectionRect = Rectangle.FromLTRB(Math.Min(clickLocation.X, e.X), Math.Min(clickLocation.Y, e.Y), Math.Max(clickLocation.X, e.X), Math.Max(clickLocation.Y, e.Y))
        Me.Invalidate()
    End Sub

    Private Sub PixelPickerForm_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If Not _isMouseDown Then Return
        _isMouseDown = False
        Me.Invalidate()
        For Each c As ControlPanel In Me.Panels.Where(Function(p) p.Parent Is Me AndAlso p.Bounds.IntersectsWith(_selectionRect))
            _selectedPanels.Add(c)
            c.Selected = True
        Next
        ShowSheets()
    End Sub

    Private Sub PixelPickerForm_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If _isMouseDown Then ControlPaint.DrawFocusRectangle(e.Graphics, _selectionRect)
    End Sub


    ''' <summary>
    ''' After an edit in the property grid: the name, text and bound field of the selected
    ''' controls' sheets go to the controls and their rows (place and size act on them already, a
    ''' sheet's own place entries move them); another entry edited is kept in the row's Setting.
    ''' </summary>
    Friend Sub ApplySheets(ByVal changed As GridItem)
        If _selectedPanels.Count = 0 AndAlso _formProperty IsNot Nothing Then
            _dataRow("Text") = _formProperty.Text
            _dataRow("Width") = _formProperty.Width
            _dataRow("Height") = _formProperty.Height
            Me.ClientSize = New Size(_formProperty.Width, _formProperty.Height)
        End If
        ' The entry edited (for a part of an entry, as a font's size, the entry).
        While changed?.Parent?.GridItemType = GridItemType.Property
            changed = changed.Parent
        End While
        Dim edited As String = changed?.PropertyDescriptor?.Name
        For Each p As ControlPanel In _selectedPanels
            Dim s As PropertyBase = _propertyDefinitions(p.Key)
            Dim props As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(s)
            If s.Name <> "" Then
                p.Name = s.Name
                p.DataRow("Name") = s.Name
            End If
            For Each entry As String() In SheetColumns.Where(Function(x) props(x(0)) IsNot Nothing)
                p.DataRow(entry(1)) = If(props(entry(0)).GetValue(s), "")
            Next
            If props("Text") IsNot Nothing Then p.Text = p.DataRow("Text").ToString()
            ' Not kept: the row's own entries, events and the rows of what is selected in the designer.
            Dim d As System.ComponentModel.PropertyDescriptor = If(edited Is Nothing, Nothing, props(edited))
            If d Is Nothing OrElse edited = "Name" OrElse d.PropertyType Is GetType(EventString) OrElse SheetColumns.Any(Function(x) x(0) = edited) OrElse
                {"选定页面", "选定节点"}.Contains(d.Category) OrElse Not d.Converter.CanConvertFrom(GetType(String)) Then Continue For
            If Placement.Contains(edited) Then
                CallByName(p, edited, CallType.Let, d.GetValue(s))
                Continue For
            End If
            Dim kept As Dictionary(Of String, String) = ProjectLoader.SheetSetting(p.DataRow("Setting"))
            kept(edited) = d.Converter.ConvertToInvariantString(d.GetValue(s)).Replace(vbLf, " ")
            p.DataRow("Setting") = String.Join(vbLf, kept.Select(Function(x) x.Key & "=" & x.Value))
        Next
    End Sub

    ''' <summary>
    ''' A control was moved by the mouse: 撤销 puts it back.
    ''' </summary>
    Friend Sub Moved(ByVal before As ItemLocation)
        DirectCast(Me.MdiParent, frmMdi).Record(before)
        PlaceSizer()
    End Sub

    ''' <summary>
    ''' 删除: takes the selected controls off the form.
    ''' </summary>
    Friend Sub DeleteSelected()
        For Each p As ControlPanel In _selectedPanels.ToList()
            p.Selected = False
            p.Parent.Controls.Remove(p)
        Next
    End Sub

    ''' <summary>
    ''' The align and same-size commands: each selected control after the first takes the first's
    ''' edge, width, height or font; the spacing commands share the room between the outermost
    ''' controls evenly.
    ''' </summary>
    Friend Sub Arrange(ByVal command As String)
        If _selectedPanels.Count < 2 Then Return
        Dim first As ControlPanel = _selectedPanels(0)
        For Each p As ControlPanel In _selectedPanels.Skip(1)
            Select Case command
                Case "CommandAlignLeft" : p.Left = first.Left
                Case "CommandAlignRight" : p.Left = first.Right - p.Width
                Case "CommandAlignTop" : p.Top = first.Top
                Case "CommandAlignBottom" : p.Top = first.Bottom - p.Height
                Case "CommandSameWidth" : p.Width = first.Width
                Case "CommandSameHeight" : p.Height = first.Height
                Case "CommandSameSize" : p.Size = first.Size
                Case "CommandSameFont" : p.ChildControl.Font = first.ChildControl.Font
            End Select
        Next
        Dim horizontal As Boolean = command = "CommandSameHorizontalSpace"
        If Not horizontal AndAlso command <> "CommandSameVerticalSpace" Then Return
        Dim ordered As List(Of ControlPanel) = _selectedPanels.OrderBy(Function(p) If(horizontal, p.Left, p.Top)).ToList()
        Dim room As Integer = If(horizontal, ordered.Last().Right - ordered(0).Left - ordered.Sum(Function(p) p.Width), ordered.Last().Bottom - ordered(0).Top - ordered.Sum(Function(p) p.Height))
        Dim at As Integer = If(horizontal, ordered(0).Left, ordered(0).Top)
        For i As Integer = 0 To ordered.Count - 1
            If horizontal Then ordered(i).Left = at + room * i \ (ordered.Count - 1) Else ordered(i).Top = at + room * i \ (ordered.Count - 1)
            at += If(horizontal, ordered(i).Width, ordered(i).Height)
        Next
    End Sub

    ''' <summary>
    ''' 预览: the form as the run time builds it from the rows designed so far (not saved), in its
    ''' own window.
    ''' </summary>
    Friend Sub Preview()
        Dim rows As System.Data.DataTable = DesignedRows()
        ProjectLoader.DesignedForm(rows.Rows(0), rows).Show()
    End Sub

    ''' <summary>
    ''' The rows of the form as designed so far: its own, then its controls'.
    ''' </summary>
    Private Function DesignedRows() As System.Data.DataTable
        Dim rows As System.Data.DataTable = _rows.Clone()
        rows.ImportRow(_dataRow.BaseDataRow)
        For Each p As ControlPanel In Me.Panels
            rows.ImportRow(p.DataRow.BaseDataRow)
        Next
        Return rows
    End Function

    ''' <summary>
    ''' The SysProject row that keeps a form's page settings (页面设置) is this and the form's id.
    ''' </summary>
    Private Const PageSettingPrefix As String = "PageSetting|"

    ''' <summary>
    ''' 页面设置: the form's page settings (its sheet's PageSetting) edited in PageSetupForm; 保存
    ''' keeps them.
    ''' </summary>
    Friend Sub PageSetup()
        ShowSheets()
        Dim page As PrintPageProperty = PrintPageProperty.Parse(If(_formProperty.PageSetting, ""))
        Using dialog As New PageSetupForm(page)
            If dialog.ShowDialog(Me) = DialogResult.OK Then _formProperty.PageSetting = page.ToString()
        End Using
    End Sub

    ''' <summary>
    ''' 另存为文件 and 模板: the form as designed so far written to file, its rows as the table
    ''' FormTemplateTable.
    ''' </summary>
    Friend Sub SaveToFile(ByVal file As String)
        Dim rows As System.Data.DataTable = DesignedRows()
        rows.TableName = FormTemplateTable
        rows.WriteXml(file, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' 复制: a copy of each selected control (a new id and name, the same kind, text, size and
    ''' binding) a little below and to the right of it; the copies are selected.
    ''' </summary>
    Friend Function Duplicate() As IUndoBase
        Dim copies As New List(Of ControlPanel)
        For Each p As ControlPanel In _selectedPanels.ToList()
            Dim n As Integer = 1
            While Me.Panels.Any(Function(c) c.Name = p.ControlType.ToString() & n)
                n += 1
            End While
            Dim r As System.Data.DataRow = _rows.Rows.Add(p.DataRow.BaseDataRow.ItemArray)
            r("Id") = NewId(_rows)
            r("Name") = p.ControlType.ToString() & n
            r("X") = p.Left + 10
            r("Y") = p.Top + 10
            copies.Add(AddPanel(r))
        Next
        For Each c As ControlPanel In _selectedPanels.ToList()
            c.Selected = False
        Next
        For Each c As ControlPanel In copies
            _selectedPanels.Add(c)
            c.Selected = True
        Next
        ShowSheets()
        Return If(copies.Count = 1, New ItemUndo(copies(0)), Nothing)
    End Function

    ''' <summary>
    ''' 保存: the event code of the form and its controls and the form's timer (FormTimer.id) are kept,
    ''' the code compiled, the form's rows (its own, then its controls' in their order) take the place
    ''' of its rows in SysForm, and the run-time form is built from them again.
    ''' </summary>
    Friend Sub Save()
        If _formProperty IsNot Nothing Then
            ProjectCode.SaveObjectEvents(_formProperty, _dataRow("Id").ToString())
            SaveConfigValue(ProjectLoader.FormTimerPrefix & _dataRow("Id").ToString(), _formProperty.TimerEnabled & "|" & _formProperty.TimerInterval)
            If _formProperty.PageSetting <> "" Then SaveConfigValue(PageSettingPrefix & _dataRow("Id").ToString(), _formProperty.PageSetting)
        End If
        For Each p As ControlPanel In Me.Panels.Where(Function(x) _propertyDefinitions.ContainsKey(x.Key))
            ProjectCode.SaveObjectEvents(_propertyDefinitions(p.Key), p.DataRow("Id").ToString())
        Next
        ProjectCode.Compile()
        ProjectLoader.SaveForm(_dataRow.BaseDataRow, DropRemoved())
    End Sub

    ''' <summary>
    ''' The rows of the controls taken off the form (deleted or undone) are dropped, also when the
    ''' form is closed, so it opens again without them; the rows of those on it are returned.
    ''' </summary>
    Private Function DropRemoved() As List(Of System.Data.DataRow)
        Dim live As List(Of System.Data.DataRow) = Me.Panels.Select(Function(p) p.DataRow.BaseDataRow).ToList()
        For Each r As System.Data.DataRow In ControlRows(_rows, Me.Text).Where(Function(x) Not live.Contains(x)).ToList()
            r.Delete()
        Next
        Return live
    End Function

    Private Sub PixelPickerForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        DropRemoved()
    End Sub


End Class
