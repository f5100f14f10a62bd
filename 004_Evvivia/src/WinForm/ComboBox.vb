' WinForm.ComboBox wraps one ComboBoxEditor, which the constructor makes and hands with the
' control's name to the Control base through Attach. Design-time properties forward to the editor,
' or to its list for items and columns, so rules such as Null-to-False ReadOnly and rebinding on
' DataSource changes live in the editor. At run time the Selected* setters change the list's
' selection with ListBoxEditor's event flag off, then copy the pick into the editor's Value.
' Because of this, changes made from code do not raise the events of a user's pick. SetindField,
' from DynaBnd, sets the binding field.
Option Compare Text

Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop

Namespace WinForm
Partial Public Class ComboBox
    Inherits Control
    Implements DynaBnd
#Region "========================================设计时========================================"
    ''' <summary>
    ''' The box's shown text; with FormatString set, this is the formatted value rather than the raw
    ''' one.
    ''' </summary>
    Public Overloads Property Text() As String
        Get
            Return BaseControl.Text
        End Get
        Set(ByVal value As String)
            BaseControl.Text = value
        End Set
    End Property
    Private _editor As ComboBoxEditor
    Friend Sub New(ByVal name As String)
        _editor = New ComboBoxEditor()
        Attach(name, _editor)
    End Sub
    Friend Shadows ReadOnly Property BaseControl() As ComboBoxEditor
        Get
            Return _editor
        End Get
    End Property
    Public Overloads Property Value() As Object
        Get
            Return NullToNothing(BaseControl.Value)
        End Get
        Set(ByVal value As Object)
            BaseControl.Value = value
        End Set
    End Property
    ''' <summary>
    ''' The editor keeps the tri-state, so assigning Null reads back as False. The box only refuses
    ''' typing after the editor's SetReadOnlyProperty runs.
    ''' </summary>
    Public Overrides Property [ReadOnly]() As BooleanEnum
        Get
            Return BaseControl.ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            BaseControl.ReadOnly = value
        End Set
    End Property
    Public Overrides Property BindingField() As String
        Get
            Return BaseControl.BindingField
        End Get
        Set(ByVal value As String)
            BaseControl.BindingField = value
        End Set
    End Property
    Public Shadows Property TextAlign() As HorizontalAlignment
        Get
            Return BaseControl.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            BaseControl.TextAlign = value
        End Set
    End Property
    Public Shadows Property CharacterCasing() As CharacterCasing
        Get
            Return BaseControl.CharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            BaseControl.CharacterCasing = value
        End Set
    End Property
    Public Shadows Property BorderStyle() As BorderStyle
        Get
            Return BaseControl.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            BaseControl.BorderStyle = value
        End Set
    End Property

    Public Shadows Property MaxLength() As Integer
        Get
            Return BaseControl.MaxLength
        End Get
        Set(ByVal value As Integer)
            BaseControl.MaxLength = value
        End Set
    End Property
    Public Shadows Property PasswordChar() As Char
        Get
            Return BaseControl.PasswordChar
        End Get
        Set(ByVal value As Char)
            BaseControl.PasswordChar = value
        End Set
    End Property
    ''' <summary>
    ''' Also colours the drop-down button's style, so the box and the button stay alike; ForeColor
    ''' below does the same.
    ''' </summary>
    Public Overrides Property BackColor() As Drawing.Color
        Get
            Return BaseControl.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            BaseControl.BackColor = value
            BaseControl.DropDownStyle.BackColor = value
        End Set
    End Property
    Public Overrides Property ForeColor() As Drawing.Color
        Get
            Return BaseControl.ForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            BaseControl.ForeColor = value
            BaseControl.DropDownStyle.ForeColor = value
        End Set
    End Property
    Public Shadows Property EditMask() As String
        Get
            Return BaseControl.EditMask
        End Get
        Set(ByVal value As String)
            BaseControl.EditMask = value
        End Set
    End Property
    ''' <summary>
    ''' Changing it redraws the current value at once through the editor's FormatValue.
    ''' </summary>
    Public Shadows Property FormatString() As String
        Get
            Return BaseControl.FormatString
        End Get
        Set(ByVal value As String)
            BaseControl.FormatString = value
        End Set
    End Property
    ''' <summary>
    ''' TrimStart and TrimEnd feed the editor's ParseText, so they affect the value taken from typed
    ''' text, not the list items.
    ''' </summary>
    Public Shadows Property TrimStart() As Boolean
        Get
            Return BaseControl.FormatControl.TrimStart
        End Get
        Set(ByVal value As Boolean)
            BaseControl.FormatControl.TrimStart = value
        End Set
    End Property
    Public Shadows Property TrimEnd() As Boolean
        Get
            Return BaseControl.FormatControl.TrimEnd
        End Get
        Set(ByVal value As Boolean)
            BaseControl.FormatControl.TrimEnd = value
        End Set
    End Property

    Public Shadows Property AllowEditValue() As Boolean
        Get
            Return BaseControl.AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            BaseControl.AllowEditValue = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to two of the C1 AutoCompleteMode values. The getter is True only for ComboBox mode, so
    ''' any other mode set on the editor reads as False.
    ''' </summary>
    Public Property AutoComplete() As Boolean
        Get
            Return BaseControl.AutoCompleteMode = AutoCompleteMode.ComboBox
        End Get
        Set(ByVal value As Boolean)
            If value Then
                BaseControl.AutoCompleteMode = AutoCompleteMode.ComboBox
            Else
                BaseControl.AutoCompleteMode = AutoCompleteMode.None
            End If
        End Set
    End Property


    ''' <summary>
    ''' The editor reads these sizes only when the list opens. A width of 0 means the box's width,
    ''' and a height of 0 means MaxDropDownItems rows, or 8 rows when that is 0.
    ''' </summary>
    Public Property DropDownWidth() As Integer
        Get
            Return BaseControl.DropDownWidth
        End Get
        Set(ByVal value As Integer)
            BaseControl.DropDownWidth = value
        End Set
    End Property
    Public Property DropDownHeight() As Integer
        Get
            Return BaseControl.DropDownHeight
        End Get
        Set(ByVal value As Integer)
            BaseControl.DropDownHeight = value
        End Set
    End Property

    Public Property MaxDropDownItems() As Integer
        Get
            Return BaseControl.MaxDropDownItems
        End Get
        Set(ByVal value As Integer)
            BaseControl.MaxDropDownItems = value
        End Set
    End Property
    ''' <summary>
    ''' The list's items as one text, separated by "|" ("博士|硕士|本科"); "" empties the list.
    ''' </summary>
    Public Property ComboList() As String
        Get
            ' Gives each item's display text, so a list bound through DataSource gives its
            ' DisplayMember column, and an empty list gives "".
            Return String.Join("|", BaseControl.ListBox.Items.Cast(Of Object).Select(Function(i) BaseControl.ListBox.GetItemText(i)))
        End Get
        Set(ByVal value As String)
            ' Replaces the items rather than adding to them. Empty parts are kept, so "a||b" makes
            ' three items with an empty one in the middle.
            BaseControl.ListBox.Items.Clear()
            If Not String.IsNullOrEmpty(value) Then BaseControl.ListBox.Items.AddRange(value.Split("|"c))
        End Set
    End Property

    Public Property DisplayMember() As String
        Get
            Return BaseControl.DisplayMember
        End Get
        Set(ByVal value As String)
            BaseControl.DisplayMember = value
        End Set
    End Property
    Public Property ValueMember() As String
        Get
            Return BaseControl.ValueMember
        End Get
        Set(ByVal value As String)
            BaseControl.ValueMember = value
        End Set
    End Property
    ''' <summary>
    ''' Each of DataSource, DataFilter and DataSort makes the editor build a new view of the table.
    ''' </summary>
    Public Property DataSource() As String
        Get
            Return BaseControl.DataSource
        End Get
        Set(ByVal value As String)
            BaseControl.DataSource = value
        End Set
    End Property
    Public Property DataFilter() As String
        Get
            Return BaseControl.DataFilter
        End Get
        Set(ByVal value As String)
            BaseControl.DataFilter = value
        End Set
    End Property
    Public Property DataSort() As String
        Get
            Return BaseControl.DataSort
        End Get
        Set(ByVal value As String)
            BaseControl.DataSort = value
        End Set
    End Property
    Public Property MultiColumn() As Boolean
        Get
            Return BaseControl.MultiColumn
        End Get
        Set(ByVal value As Boolean)
            BaseControl.MultiColumn = value
        End Set
    End Property
    Public Shadows Property ColumnWidth() As Integer
        Get
            Return BaseControl.ColumnWidth
        End Get
        Set(ByVal value As Integer)
            BaseControl.ColumnWidth = value
        End Set
    End Property
    Public Shadows Property InitialSelection() As C1.Win.C1Input.InitialSelectionEnum
        Get
            Return BaseControl.InitialSelection
        End Get
        Set(ByVal value As C1.Win.C1Input.InitialSelectionEnum)
            BaseControl.InitialSelection = value
        End Set
    End Property
#End Region

#Region "=============运行时============="
    ''' <summary>
    ''' The list's own collection, so adding or removing here changes the drop-down list directly
    ''' and shows up in ComboList.
    ''' </summary>
    Public Shadows ReadOnly Property Items() As System.Windows.Forms.ListBox.ObjectCollection
        Get
            Return BaseControl.ListBox.Items
        End Get
    End Property
    Public Shadows Property SelectedIndex() As Integer
        Get
            Return BaseControl.ListBox.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            ' With the flag off, ListBoxEditor skips the base OnSelectedIndexChanged, so neither
            ' the list's selection events nor the editor's SelectedIndexChanged fire for this
            ' change.
            DirectCast(BaseControl.ListBox, ListBoxEditor).RaiseSelectedIndexChanged = False
            BaseControl.ListBox.SelectedIndex = value
            ' When SelectedValue is Nothing, the selected item itself becomes the value, so an
            ' index of -1 sets Value to Nothing.
            BaseControl.Value = If(BaseControl.ListBox.SelectedValue, BaseControl.ListBox.SelectedItem)
            ' Turned back on only after Value is set, so the user's next pick raises events again.
            DirectCast(BaseControl.ListBox, ListBoxEditor).RaiseSelectedIndexChanged = True
        End Set
    End Property
    Public Shadows Property SelectedItem() As Object
        Get
            Return BaseControl.ListBox.SelectedItem
        End Get
        Set(ByVal value As Object)
            ' The same quiet change as SelectedIndex; afterwards the editor's Value takes the
            ' list's SelectedValue.
            DirectCast(BaseControl.ListBox, ListBoxEditor).RaiseSelectedIndexChanged = False
            BaseControl.ListBox.SelectedItem = value
            BaseControl.Value = BaseControl.ListBox.SelectedValue
            DirectCast(BaseControl.ListBox, ListBoxEditor).RaiseSelectedIndexChanged = True
        End Set
    End Property
    Public Shadows Property SelectedValue() As Object
        Get
            Return BaseControl.ListBox.SelectedValue
        End Get
        Set(ByVal value As Object)
            ' Selects the item whose ValueMember value matches, then copies that value into the
            ' editor, with events off as above.
            DirectCast(BaseControl.ListBox, ListBoxEditor).RaiseSelectedIndexChanged = False
            BaseControl.ListBox.SelectedValue = value
            BaseControl.Value = BaseControl.ListBox.SelectedValue
            DirectCast(BaseControl.ListBox, ListBoxEditor).RaiseSelectedIndexChanged = True
        End Set
    End Property

    ''' <summary>
    ''' These three work on the text selection inside the editor box, which is what they pass to
    ''' ApplicationHelper, not on the list's selected item.
    ''' </summary>
    Public Shadows Property SelectedText() As String
        Get
            Return ApplicationHelper.GetSelectedText(BaseControl)
        End Get
        Set(ByVal value As String)
            ApplicationHelper.SetSelectedText(BaseControl, value)
        End Set
    End Property
    Public Shadows Property SelectionStart() As Integer
        Get
            Return ApplicationHelper.GetSelectionStart(BaseControl)
        End Get
        Set(ByVal value As Integer)
            ApplicationHelper.SetSelectionStart(BaseControl, value)
        End Set
    End Property

    Public Shadows Property SelectionLength() As Integer
        Get
            Return ApplicationHelper.GetSelectionLength(BaseControl)
        End Get
        Set(ByVal value As Integer)
            ApplicationHelper.SetSelectionLength(BaseControl, value)
        End Set
    End Property
    ''' <summary>
    ''' True while the drop-down form is shown.
    ''' </summary>
    Public Shadows ReadOnly Property DroppedDown() As Boolean
        Get
            Return BaseControl.DroppedDown
        End Get
    End Property

#End Region

    ''' <summary>
    ''' BindingField forwards to the editor, which only stores the name.
    ''' </summary>
    Public Sub SetindField(ByVal value As String) Implements DynaBnd.SetindField
        BindingField = value
    End Sub
End Class

End Namespace
