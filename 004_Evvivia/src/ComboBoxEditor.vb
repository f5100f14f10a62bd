' A drop-down edit box built on the C1 drop-down control. Its list is a ListBoxEditor inside a
' ListDropDownForm, and the constructor makes both. The list is filled either with plain items or
' from a DataView over a named table, and that view is rebuilt whenever DataSource, DataFilter or
' DataSort changes. OpenDropDown sizes the form from the list before the base shows it, and a
' click on an item copies it into Value and closes the form. Typed text passes through
' FormatControl on parse, and values are shown through FormatString.
Option Compare Text

Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop

Partial Class ComboBoxEditor
    Inherits C1.Win.C1Input.C1DropDownControl
    Implements SetReadOnlyInterFace
    Private __ReadOnly As BooleanEnum

    ''' <summary>
    ''' Only True makes the base read-only; False and Null leave it editable. The ReadOnly setter
    ''' below never touches the base, so typing is only blocked once this is called.
    ''' </summary>
    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        MyBase.ReadOnly = (__ReadOnly = BooleanEnum.True)
    End Sub

    Private AllowEnter As Boolean
    Private _columnWidth As Integer
    Private _dropDownWidth As Integer
    Private _dropDownHeight As Integer
    Private _maxDropDownItems As Integer
    ''' <summary>
    ''' WithEvents so the Click and SelectedValueChanged handlers below follow the list. The
    ''' constructor assigns a ListBoxEditor, which WinForm.ComboBox casts back to reach its
    ''' RaiseSelectedIndexChanged flag.
    ''' </summary>
    Friend WithEvents ListBox As System.Windows.Forms.ListBox
    Private _dropDownForm As ListDropDownForm
    Private _textValue As String

    Private Shared registerCode As String
    Private Shared HardwareID As String
    Private Shared row As DataRow
    Private Shared prefix As String
    Private Shared sufix As String
    Private Shared Key As String
    Private Shared wd As Integer

#Region "属性"
    ''' <summary>
    ''' Shadows the base Boolean ReadOnly with a tri-state that changes only the button and the
    ''' input method.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As BooleanEnum
        Get
            Return __ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            __ReadOnly = Value
            ' Null is stored as False, so after any assignment the getter returns only True or
            ' False.
            If __ReadOnly = BooleanEnum.Null Then __ReadOnly = BooleanEnum.False

            If __ReadOnly = BooleanEnum.True Then
                Me.DropDownStyle.Visible = False
            Else
                Me.DropDownStyle.Visible = True
            End If

            SetIMEModeAutomatic()
        End Set
    End Property
#Region "选中值"
    Public Shadows Property AllowEditValue() As Boolean
        Get
            Return MyBase.AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowEditValue = value
        End Set
    End Property

#End Region
    Private _bindingField As String
    Private _formatString As String
    Private _dataSource As String
    Private _dataFilter As String
    Private _dataSort As String
    ''' <summary>
    ''' Trimming of the typed text before it becomes the value.
    ''' </summary>
    Friend ReadOnly FormatControl As New TextFormatControl

    Public Property BindingField() As String
        Get
            Return _bindingField
        End Get
        Set(ByVal value As String)
            _bindingField = value
        End Set
    End Property

    ''' <summary>
    ''' Format of the shown value when it is a number or a date, e.g. "0.00" or "yyyy-MM-dd".
    ''' </summary>
    Public Property FormatString() As String
        Get
            Return _formatString
        End Get
        Set(ByVal value As String)
            _formatString = value
            Text = FormatValue(Me.Value)
        End Set
    End Property

    ''' <summary>
    ''' Size of the list when it drops down: 0 width is the box's width, 0 height is the height of
    ''' MaxDropDownItems rows.
    ''' </summary>
    Public Property DropDownWidth() As Integer
        Get
            Return _dropDownWidth
        End Get
        Set(ByVal value As Integer)
            ' The three sizes are only read in OpenDropDown, so a change shows the next time the
            ' list opens.
            _dropDownWidth = value
        End Set
    End Property
    Public Property DropDownHeight() As Integer
        Get
            Return _dropDownHeight
        End Get
        Set(ByVal value As Integer)
            _dropDownHeight = value
        End Set
    End Property
    Public Property MaxDropDownItems() As Integer
        Get
            Return _maxDropDownItems
        End Get
        Set(ByVal value As Integer)
            _maxDropDownItems = value
        End Set
    End Property

    Public Property MultiColumn() As Boolean
        Get
            Return ListBox.MultiColumn
        End Get
        Set(ByVal value As Boolean)
            ListBox.MultiColumn = value
        End Set
    End Property
    Public Property ColumnWidth() As Integer
        Get
            Return _columnWidth
        End Get
        Set(ByVal value As Integer)
            _columnWidth = value
            ListBox.ColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The list items come from the table named by DataSource, filtered by DataFilter and sorted by
    ''' DataSort. DisplayMember is the column shown, ValueMember the column taken as the value.
    ''' </summary>
    Public Property DataSource() As String
        Get
            Return _dataSource
        End Get
        Set(ByVal value As String)
            _dataSource = value
            ' Each of DataSource, DataFilter and DataSort rebuilds the view, so setting all three
            ' builds it three times.
            BindList()
        End Set
    End Property
    Public Property DataFilter() As String
        Get
            Return _dataFilter
        End Get
        Set(ByVal value As String)
            _dataFilter = value
            BindList()
        End Set
    End Property
    Public Property DataSort() As String
        Get
            Return _dataSort
        End Get
        Set(ByVal value As String)
            _dataSort = value
            BindList()
        End Set
    End Property
    Public Property DisplayMember() As String
        Get
            Return ListBox.DisplayMember
        End Get
        Set(ByVal value As String)
            ListBox.DisplayMember = value
        End Set
    End Property
    Public Property ValueMember() As String
        Get
            Return ListBox.ValueMember
        End Get
        Set(ByVal value As String)
            ListBox.ValueMember = value
        End Set
    End Property
    Private _RaiseSelectedIndexChanged As Boolean = True
    Public Delegate Sub SelectedIndexChangedHandler()
    Public Event SelectedIndexChanged As SelectedIndexChangedHandler '自定义的事件。

    Public Delegate Sub FormatHandler(ByVal sender As Object, ByVal e As ObjectCellFormatEventArgs)
    Public Event Format As FormatHandler

    Friend _isDirty As Boolean

#End Region

#Region "方法"

    ''' <summary>
    ''' The list lives in a ListDropDownForm shown under the box.
    ''' </summary>
    Public Sub New()
        _dropDownForm = New ListDropDownForm()
        ' Dock Fill lets the list take the size OpenDropDown gives the form. With IntegralHeight
        ' off, the list keeps that height instead of shrinking to whole rows.
        ListBox = New ListBoxEditor With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        _dropDownForm.ListBox = ListBox
        _dropDownForm.Controls.Add(ListBox)
        DropDownForm = _dropDownForm
    End Sub

    Private Sub BindList()
        ' With no name the list is unbound, whatever filter or sort is set. Otherwise a new
        ' DataView over the named DataTables entry shows current rows only, and a Nothing filter
        ' or sort means none.
        If String.IsNullOrEmpty(_dataSource) Then
            ListBox.DataSource = Nothing
        Else
            ListBox.DataSource = New DataView(DataTables(_dataSource).BaseTable, _dataFilter, _dataSort, DataViewRowState.CurrentRows)
        End If
    End Sub

    Public Overrides Sub OpenDropDown()
        ' Rows shown are MaxDropDownItems, or 8 when it is 0 or less, capped at the item count and
        ' at least 1. With 20 items and 0 this gives 8, with 3 items and 10 it gives 3, and an
        ' empty list still gets 1.
        Dim rows As Integer = Math.Max(1, Math.Min(ListBox.Items.Count, If(_maxDropDownItems > 0, _maxDropDownItems, 8)))
        ' A set width or height wins. Otherwise the width is the box's, and the height is rows
        ' times ItemHeight plus 2, so 8 rows of 15 pixels give 122.
        _dropDownForm.Size = New Size(If(_dropDownWidth > 0, _dropDownWidth, Width), If(_dropDownHeight > 0, _dropDownHeight, rows * ListBox.ItemHeight + 2))
        MyBase.OpenDropDown()
    End Sub

    ''' <summary>
    ''' A click in the list takes the item as the value and closes the list.
    ''' </summary>
    Private Sub ListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox.Click
        ' With no ValueMember the item's display text becomes the value, which for ComboList items
        ' is the string itself; otherwise Value takes SelectedValue. A click on empty space leaves
        ' Value unchanged but still closes the list.
        If ListBox.SelectedIndex >= 0 Then Value = If(ListBox.ValueMember = "", ListBox.GetItemText(ListBox.SelectedItem), ListBox.SelectedValue)
        CloseDropDown()
    End Sub

    Protected Overrides Function ParseText(ByVal text As String) As Object
        ' The typed text goes through FormatControl's TrimStart and TrimEnd, set through
        ' WinForm.ComboBox, before the base parses it.
        Return MyBase.ParseText(FormatControl.Apply(text))
    End Function

    Protected Overrides Function FormatValue(ByVal value As Object) As String
        ' The base formats strings, Nothing, DBNull and anything else that is not IFormattable,
        ' and it also formats everything while FormatString is empty. Numbers and dates use the
        ' format with the current culture, so 3.5 with "0.00" shows "3.50".
        If String.IsNullOrEmpty(_formatString) OrElse Not TypeOf value Is IFormattable Then Return MyBase.FormatValue(value)
        Return DirectCast(value, IFormattable).ToString(_formatString, Nothing)
    End Function

    ''' <summary>
    ''' No input method while the box is read-only, otherwise the system's choice.
    ''' </summary>
    Private Sub SetIMEModeAutomatic()
        ImeMode = If(__ReadOnly = BooleanEnum.True, ImeMode.Disable, ImeMode.NoControl)
    End Sub

    Private Sub ListBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox.SelectedValueChanged
        ' Selections set from code through WinForm.ComboBox's Selected* setters turn off
        ' ListBoxEditor's OnSelectedIndexChanged, so they do not reach this event.
        RaiseEvent SelectedIndexChanged()
    End Sub

#End Region

End Class
