' Describes the design-time properties of a record-grid control for a property grid. Each public
' property carries category, display name, default and order attributes that the grid uses to
' group and label it. TableName gets its value list through RelationTablePropertyEditor, used as a
' type converter. Columns is edited as a string with DataColumnsSelector. The DefaultValue
' attributes decide which values the grid shows as changed and what Reset restores.
Option Compare Text

Imports System.Data.Odbc
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

Public Class RecordGridProperty
    Inherits PropertyBase

    Private _gridSettings As RecordGridSettings

    Private _tableName As String
    <CategoryAttribute("基本"), DisplayName("绑定表"), PropertyOrderAttribute(2), TypeConverterAttribute(GetType(RelationTablePropertyEditor))> _
    Public Property TableName() As String
        Get
            Return _tableName
        End Get
        Set(ByVal value As String)
            _tableName = value
        End Set
    End Property

    Private _columns As String
    <CategoryAttribute("基本"), DisplayName("显示列"), PropertyOrderAttribute(2.01), Editor(GetType(DataColumnsSelector), _
     GetType(UITypeEditor))> _
    Public Property Columns() As String
        Get
            Return _columns
        End Get
        Set(ByVal value As String)
            _columns = value
        End Set
    End Property

#Region "输出"
    ''' <summary>
    ''' DefaultValue(True) matches the True initializer of _printable. A property grid shows a value
    ''' that differs from DefaultValue in bold, and Reset returns it to that default, so the
    ''' attribute and the initializer must change together. The same holds for NewPage (False) and
    ''' Visible (True).
    ''' </summary>
    <CategoryAttribute("输出"), _
     DescriptionAttribute("打印窗口时是否打印此控件。"), _
     DefaultValue(True), _
     DisplayName("允许打印"), _
     MergableProperty(True), _
     PropertyOrderAttribute(10)> _
    Public Property Printable() As Boolean
        Get
            Return _printable
        End Get
        Set(ByVal value As Boolean)
            _printable = value
        End Set
    End Property
    Private _printable As Boolean = True


    <CategoryAttribute("输出"), _
     DescriptionAttribute("打印时是否从此控件开始另起一页。"), _
     DefaultValue(False), _
     DisplayName("另起一页"), _
     MergableProperty(True), _
     PropertyOrderAttribute(10.1)> _
    Public Property NewPage() As Boolean
        Get
            Return _newPage
        End Get
        Set(ByVal value As Boolean)
            _newPage = value
        End Set
    End Property
    Private _newPage As Boolean


#End Region

#Region "行为"

    <CategoryAttribute("行为"), DefaultValue(True), MergableProperty(True), DisplayName("可见"), PropertyOrderAttribute(2)> _
    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
        End Set
    End Property
    Private _visible As Boolean = True

    ''' <summary>
    ''' MergableProperty(False) hides TabIndex when several controls are selected at once, so they
    ''' cannot all be given one tab order value.
    ''' </summary>
    <DisplayName("Tab键顺序"), PropertyOrderAttribute(3)> _
    <CategoryAttribute("行为"), DescriptionAttribute("确定用户按Tab键时，该控件获得焦点的顺序。"), MergableProperty(False)> _
    Public Property TabIndex() As Integer

#End Region

#Region "外观" '外观类型的属性
    ''' <summary>
    ''' The default is given as text, which Font's type converter parses into a font name and size
    ''' in points.
    ''' </summary>
    <DisplayName("字体"), DefaultValue(GetType(Font), "宋体,9"), PropertyOrderAttribute(3), MergableProperty(True), CategoryAttribute("外观")> _
    Public Overridable Property Font() As Font

#End Region

#Region "Location和Size"

    '位置属性
    <PropertyOrderAttribute(1), DisplayName("左"), MergableProperty(True), CategoryAttribute("位置")> Public Overloads Property Left() As Integer

    <PropertyOrderAttribute(2), DisplayName("上"), MergableProperty(True), CategoryAttribute("位置")> Public Overloads Property Top() As Integer


    '大小设置
    <PropertyOrderAttribute(3), DisplayName("宽"), MergableProperty(True), CategoryAttribute("位置")> Public Overloads Property Width() As Integer

    <PropertyOrderAttribute(4), DisplayName("高"), MergableProperty(True), CategoryAttribute("位置")> Public Overloads Property Height() As Integer

    '停靠设置
    <PropertyOrderAttribute(5), DisplayName("锚定"), DescriptionAttribute("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。"), MergableProperty(True), CategoryAttribute("位置")> Public Overloads Property Anchor() As AnchorStyles

    ''' <summary>
    ''' MergableProperty(False) hides Dock for a multiple selection, unlike Anchor, which can be set
    ''' on several controls together.
    ''' </summary>
    <PropertyOrderAttribute(5.1), DisplayName("停靠"), DescriptionAttribute("停靠到容器的指定边框。"), MergableProperty(False), CategoryAttribute("位置")> Public Overloads Property Dock() As DockStyle


#End Region

End Class
