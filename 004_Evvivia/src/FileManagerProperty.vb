' Describes a file manager control to a property grid. Each auto-property carries attributes that
' set its category group (基本, 行为, 远程, 位置), its PropertyOrder and its display label. They also set
' whether it can be edited across a multi-selection, and sometimes a default value or a custom
' editor. The values are only held here; none of the shown members reads, checks or applies them.
' The 远程 group holds the settings for a remote file source: host, account, password, encoding,
' root directory and automatic updating.
Imports System.ComponentModel

<CodeCategory("Control")> _
Friend Class FileManagerProperty
    Inherits PropertyBase

    Private m_Browser As FtpFileBrowser
    Private m_ReadOnly As BooleanEnum
    Private m_BindingField As String
    Private m_CommandVisible As Boolean
    Private m_OpenEnabled As Boolean
    Private m_Event As EventString
    Private m_Remote As Boolean
    Private m_UTF8 As Boolean
    Private m_Host As String
    Private m_Account As String
    Private m_Password As String
    Private m_RootDir As String
    Private m_AutoUpdate As Boolean

#Region " 基本 "


    ''' <summary>
    ''' MergableProperty(False) makes the grid hide this entry while several objects are selected;
    ''' the value is chosen through BindingFieldPropertyEditor, and an empty string counts as the
    ''' default.
    ''' </summary>
    <Category("基本"), _
    PropertyOrder(2.1), _
    MergableProperty(False), _
    DefaultValue(""), _
    Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    DisplayName("绑定到")> _
    Public Property BindingField() As String


    ''' <summary>
    ''' Square brackets let the keyword ReadOnly serve as a property name; it takes a BooleanEnum
    ''' rather than a Boolean and declares no default.
    ''' </summary>
    <Category("基本"), _
        DisplayName("只读"), _
        Description("是否禁止用户修改。"), _
        PropertyOrder(2.3), _
        MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
#End Region



    ''' <summary>
    ''' DefaultValue only tells the grid which value to show unbolded and restore on Reset; it does
    ''' not initialise the auto-property.
    ''' </summary>
    <Category("行为"), _
        DisplayName("可见"), _
        MergableProperty(True), _
        PropertyOrder(2), _
        DefaultValue(True)> _
    Public Property Visible() As Boolean

    <Category("行为"), _
         DisplayName("显示命令"), _
         Description("是否显示操作命令"), _
         MergableProperty(True), _
         PropertyOrder(2.1), _
         DefaultValue(True)> _
    Public Property CommandVisible() As Boolean

    <Category("行为"), _
        DisplayName("允许打开"), _
        Description("是否允许打开文件"), _
        MergableProperty(True), _
        PropertyOrder(2.5), _
        DefaultValue(True)> _
    Public Property OpenEnabled() As Boolean

    ''' <summary>
    ''' Within 远程, UTF8 at 8.141 lies between Password (8.14) and RootDir (8.15), and AutoUpdate at
    ''' 8.6 is above all of them.
    ''' </summary>
    <Category("远程"), _
      DisplayName("远程文件"), _
      PropertyOrder(8.11), _
      DefaultValue(False)> _
    Public Property Remote() As Boolean

    <Category("远程"), _
     DisplayName("服务器地址"), _
     PropertyOrder(8.12)> _
    Public Property Host As String

    <Category("远程"), _
     DisplayName("用户名"), _
     PropertyOrder(8.13)> _
    Public Property Account As String

    <Category("远程"), _
     DisplayName("用户密码"), _
     PropertyOrder(8.14)> _
    Public Property Password As String

    <Category("远程"), _
      DisplayName("UTF8编码"), _
      DefaultValue(False), _
     PropertyOrder(8.141)> _
    Public Property UTF8 As Boolean

    <Category("远程"), _
     DisplayName("根目录"), _
     PropertyOrder(8.15)> _
    Public Property RootDir As String

    <Category("远程"), _
        DisplayName("自动更新文件"), _
        Description("是否自动更新远程文件"), _
        PropertyOrder(8.6), _
        DefaultValue(True)> _
    Public Property AutoUpdate() As Boolean

    ''' <summary>
    ''' Not mergeable, so TabIndex is edited one control at a time.
    ''' </summary>
    <Category("行为"), _
    DisplayName("Tab键顺序"), _
    Description("确定用户按Tab键时，该控件获得焦点的顺序。"), _
    MergableProperty(False), _
    PropertyOrder(3)> _
    Public Property TabIndex() As Integer

#Region " 位置 "


    <Category("位置"), _
        DisplayName("左"), _
            PropertyOrder(1), _
            MergableProperty(True)> _
    Public Property Left() As Integer


    <Category("位置"), _
            DisplayName("上"), _
            PropertyOrder(2), _
            MergableProperty(True)> _
    Public Property Top() As Integer


    <Category("位置"), _
            DisplayName("宽"), _
            PropertyOrder(3), _
            MergableProperty(True)> _
    Public Property Width() As Integer


    <Category("位置"), _
            DisplayName("高"), _
            PropertyOrder(4), _
            MergableProperty(True)> _
    Public Property Height() As Integer

    ''' <summary>
    ''' AnchorStyles is a flags enum, so several edges can be combined in one value.
    ''' </summary>
    <Category("位置"), _
       DisplayName("锚定"), _
       Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。"), _
       MergableProperty(True), _
       PropertyOrder(5)> _
    Public Property Anchor() As AnchorStyles


    <Category("位置"), _
       DisplayName("停靠"), _
       Description("停靠到容器的指定边框。"), _
       MergableProperty(False), _
       PropertyOrder(5.1)> _
    Public Property Dock() As DockStyle
#End Region

End Class
