Option Compare Text
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
'C1CheckedComboBox中是用字符来分隔的，
'为了数据库的兼容，自定义一个控件用row分隔
Friend Class CheckedListDropDown2
    Inherits C1DropDownControl

    ''' <summary>
    ''' This control replaces C1CheckedComboBox. It joins the selected values with a configurable
    ''' separator string instead of a single character, so stored values stay compatible with the
    ''' database.
    ''' </summary>
    Dim separator2 As String
    ''' <summary>
    ''' The editable flag and the drop-down sizes are only stored on this control; they are not
    ''' passed to the inner list box.
    ''' </summary>
    Dim _AllowEditValue As Boolean
    Dim _dropDownWidth As Integer
    Dim _dropDownHeight As Integer
    Dim _maxDropDownItems As Integer
    ''' <summary>
    ''' The separator, data binding, layout and value are all forwarded to this inner list box.
    ''' </summary>
    Private WithEvents CheckedListBox As CheckedListBoxEx
    Dim _dropDown As CheckedListDropDown

    ''' <summary>
    ''' The list is the checked list of a CheckedListDropDown shown under the box: 确定 makes the values
    ''' checked (in the list's order) the value, joined by the separator; 取消 leaves it.
    ''' </summary>
    Public Sub New()
        _dropDown = New CheckedListDropDown()
        CheckedListBox = _dropDown.CheckedListBox
        DropDownForm = _dropDown
        AddHandler _dropDown.btnOK.Click, Sub()
                                              Dim list As New List(Of String)
                                              For Each item As Object In CheckedListBox.CheckedItems
                                                  list.Add(CStr(If(CheckedListBox.ValueMember = "", item, System.ComponentModel.TypeDescriptor.GetProperties(item)(CheckedListBox.ValueMember).GetValue(item))))
                                              Next
                                              CheckedListBox.SelectedValue2 = list
                                              MyBase.Value = CheckedListBox.Value
                                              CloseDropDown()
                                          End Sub
        AddHandler _dropDown.btnCancel.Click, Sub() CloseDropDown()
    End Sub

    ''' <summary>
    ''' Checks the items of the box's value before the list is shown.
    ''' </summary>
    Public Overrides Sub OpenDropDown()
        CheckedListBox.Value = If(IsDBNull(MyBase.Value), "", CStr(MyBase.Value))
        MyBase.OpenDropDown()
    End Sub
    ''' <summary>
    ''' 获取或设置分隔符
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Separator As String
        Get
            ' The separator is stored on the inner list box, so it must exist before Separator is
            ' read or set.
            Return Me.CheckedListBox.Separator
        End Get
        Set(ByVal value As String)
            Me.CheckedListBox.Separator = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置布尔值，该值指示用户是否能直接在文本框部分输入文本
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AllowEditValue() As Boolean
        Get
            Return Me._AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            Me._AllowEditValue = value
        End Set
    End Property
    ''' <summary>
    ''' 获取下拉列表中的项集合
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Items() As System.Windows.Forms.CheckedListBox.ObjectCollection
        Get
            Return Me.CheckedListBox.Items
        End Get
    End Property
    ''' <summary>
    ''' 获取或设置数据源表中的某列，该列的值将呈现给 DropDownList 显示。 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DisplayMember() As String
        Get
            Return Me.CheckedListBox.DisplayMember
        End Get
        Set(ByVal value As String)
            Me.CheckedListBox.DisplayMember = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置数据源表中的某列，它的值将用于生成返回的选定 ValueMember 属性
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ValueMember() As String
        Get
            Return Me.CheckedListBox.ValueMember
        End Get
        Set(ByVal value As String)
            Me.CheckedListBox.ValueMember = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置 DataTable、 DataView、 IListSource 或 Array， 其中包含填充下拉列表中的项集合的值
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataSource() As Object
        Get
            Return Me.CheckedListBox.DataSource
        End Get
        Set(ByVal value As Object)
            Me.CheckedListBox.DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置一个值，该值指示列表是否以多列显示
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MultiColumn() As Boolean
        Get
            Return Me.CheckedListBox.MultiColumn
        End Get
        Set(ByVal value As Boolean)
            Me.CheckedListBox.MultiColumn = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置多列列表中的每个列的宽度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ColumnWidth() As Integer
        Get
            Return Me.CheckedListBox.ColumnWidth
        End Get
        Set(ByVal value As Integer)
            Me.CheckedListBox.ColumnWidth = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置下拉列表部分的宽度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DropDownWidth() As Integer
        Get
            Return Me._dropDownWidth
        End Get
        Set(ByVal value As Integer)
            Me._dropDownWidth = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置下拉列表部分的高度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DropDownHeight() As Integer
        Get
            Return Me._dropDownHeight
        End Get
        Set(ByVal value As Integer)
            Me._dropDownHeight = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置一次最多可容纳的项数
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxDropDownItems() As Integer
        Get
            Return Me._maxDropDownItems
        End Get
        Set(ByVal value As Integer)
            Me._maxDropDownItems = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置指定的项的值
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Value() As Object
        Get
            ' Returns the selected values joined by the separator, or an empty string when nothing
            ' has been set.
            Return Me.CheckedListBox.Value
        End Get
        Set(ByVal value As Object)
            ' Nothing becomes an empty selection, which clears every check mark.
            Me.CheckedListBox.Value = CType(value, String)
        End Set
    End Property
End Class
