' Describes a font drop-down list item on top of RibbonTextBox2. It keeps a maximum count of
' drop-down items and three script slots tied to the list opening, closing and changing selection.
' Every stored property is a simple field pass-through. MenuItems accepts a Hashtable it does not
' keep, and MaxLength is hidden from the grid.
Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel

''' <summary>
''' 表示字体下拉列表框。
''' </summary>
<CodeCategoryAttribute("RibbonFontComboBox"), HelpID("1124")> _
Friend Class RibbonFontComboBox2
    Inherits RibbonTextBox2

    Private _dropDown As EventString
    Private _dropDownClosed As EventString
    Private _selectedIndexChanged As EventString
    ''' <summary>
    ''' Starts at 0, not at the DefaultValue(8) shown on MaxDropDownItems, because the attribute
    ''' does not initialise the field.
    ''' </summary>
    Private _maxDropDownItems As Integer

    <PropertyOrder(6), Category("属性"), DisplayName("最大下拉项目数"), DefaultValue(8)> _
    Public Property MaxDropDownItems() As Integer
        Get
            Return _maxDropDownItems
        End Get
        Set(ByVal Value As Integer)
            _maxDropDownItems = Value
        End Set
    End Property

    ''' <summary>
    ''' Edited through RibbonItemCollectionEditor. The Hashtable passed in is not stored, so the
    ''' property holds no readable state.
    ''' </summary>
    <PropertyOrder(100), _
    Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    DisplayName("菜单项目"), Category("属性")> _
    Public WriteOnly Property MenuItems() As Hashtable
        Set(ByVal Value As Hashtable)

        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(10), Description("显示下拉列表后执行。"), _
    IsEventPropertyAttribute(True), Category("事件")> _
    Public Property DropDown() As EventString
        Get
            Return _dropDown
        End Get
        Set(ByVal Value As EventString)
            _dropDown = Value
        End Set
    End Property

    <Description("关闭下拉列表后执行。"), PropertyOrder(11), Category("事件"), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DropDownClosed() As EventString
        Get
            Return _dropDownClosed
        End Get
        Set(ByVal Value As EventString)
            _dropDownClosed = Value
        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("选择不同项目后执行。"), Category("事件"), PropertyOrder(11), _
    IsEventPropertyAttribute(True)> _
    Public Property SelectedIndexChanged() As EventString
        Get
            Return _selectedIndexChanged
        End Get
        Set(ByVal Value As EventString)
            _selectedIndexChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides MaxLength from the property grid. Its getter has no Return, so it
    ''' yields Integer's default, 0.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property MaxLength() As Integer
        Get

        End Get
    End Property
End Class
