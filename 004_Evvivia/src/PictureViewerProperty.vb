' Describes a picture viewer control to a property grid in the same way as the file manager's
' settings. Its attribute-tagged auto-properties cover data binding, read-only state, behaviour, a
' remote source and position. Beyond those it adds print output switches, AutoSize, BackColor and
' an AutoDownload switch for remote pictures, and it gives Anchor and Dock default values. Each
' property only holds its value; no shown member validates or applies it.
Imports System.ComponentModel

<CodeCategory("Control")> _
Friend Class PictureViewerProperty
    Inherits PropertyBase

    Private m_Viewer As FtpImageViewer
    Private m_ReadOnly As BooleanEnum
    Private m_BindingField As String
    Private m_Printable As Boolean
    Private m_NewPage As Boolean
    Private m_Event As EventString
    Private m_CommandVisible As Boolean
    Private m_OpenEnabled As Boolean
    Private m_Remote As Boolean
    Private m_Host As String
    Private m_Account As String
    Private m_Password As String
    Private m_RootDir As String
    Private m_UTF8 As Boolean
    Private m_AutoDownload As Boolean
    Private m_AutoUpdate As Boolean

#Region " 基本 "


    ''' <summary>
    ''' Not mergeable, so hidden during multi-selection; edited through BindingFieldPropertyEditor
    ''' with an empty string as its default.
    ''' </summary>
    <Category("基本"), _
    PropertyOrder(2.1), _
    MergableProperty(False), _
    DefaultValue(""), _
    Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    DisplayName("绑定到")> _
    Public Property BindingField() As String


    <Category("基本"), _
        DisplayName("只读"), _
        Description("是否禁止用户修改。"), _
        PropertyOrder(2.3), _
        MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
#End Region

#Region " 输出 "
    ''' <summary>
    ''' Printable and NewPage form the 输出 group at orders 10.0 and 10.1; their defaults are grid
    ''' hints only, not initial values.
    ''' </summary>
    <Category("输出"), _
        DisplayName("允许打印"), _
        Description("打印窗口时是否打印此控件。"), _
        MergableProperty(True), _
        PropertyOrder(10.0), _
        DefaultValue(True)> _
    Public Property Printable() As Boolean

    <Category("输出"), _
        DisplayName("另起一页"), _
        Description("打印时是否从此控件开始另起一页。"), _
        MergableProperty(True), _
        PropertyOrder(10.1), _
        DefaultValue(False)> _
    Public Property NewPage() As Boolean

#End Region

#Region " 行为 "


    ''' <summary>
    ''' AutoSize and BackColor take orders 0.1 and 0.2, below Visible's 2 in 行为.
    ''' </summary>
    <Category("行为"), _
        DisplayName("自动缩放"), _
        MergableProperty(True), _
        PropertyOrder(0.1), _
        DefaultValue(True)> _
    Public Property AutoSize() As Boolean

    <Category("行为"), _
       DisplayName("背景颜色"), _
       MergableProperty(True), _
       PropertyOrder(0.2)> _
    Public Property BackColor() As Color


    <Category("行为"), _
        DisplayName("可见"), _
        MergableProperty(True), _
        PropertyOrder(2), _
        DefaultValue(True)> _
    Public Property Visible() As Boolean


    <Category("行为"), _
        DisplayName("Tab键顺序"), _
        Description("确定用户按Tab键时，该控件获得焦点的顺序。"), _
        MergableProperty(False), _
        PropertyOrder(3)> _
    Public Property TabIndex() As Integer

    ''' <summary>
    ''' Within 行为 the orders run Visible 2, CommandVisible 2.1, OpenEnabled 2.5, TabIndex 3.
    ''' </summary>
    <Category("行为"), _
         DisplayName("显示命令"), _
         Description("是否显示操作命令"), _
         MergableProperty(True), _
         PropertyOrder(2.1), _
         DefaultValue(True)> _
    Public Property CommandVisible() As Boolean

    <Category("行为"), _
        DisplayName("允许打开"), _
        Description("是否允许打开图片"), _
        MergableProperty(True), _
        PropertyOrder(2.5), _
        DefaultValue(True)> _
    Public Property OpenEnabled() As Boolean

    ''' <summary>
    ''' The grid groups by the Category attribute, not by #Region, so the 远程 properties appear in
    ''' their own group even though they sit in the 行为 region.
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

    ''' <summary>
    ''' 8.141 places UTF8 between Password (8.14) and RootDir (8.15).
    ''' </summary>
    <Category("远程"), _
      DisplayName("UTF8编码"), _
      DefaultValue(False), _
     PropertyOrder(8.141)> _
    Public Property UTF8 As Boolean

    <Category("远程"), _
     DisplayName("根目录"), _
     PropertyOrder(8.15)> _
    Public Property RootDir As String
    ''' <summary>
    ''' At 8.5 and 8.6, AutoDownload and AutoUpdate come after RootDir (8.15) in the 远程 group.
    ''' </summary>
    <Category("远程"), _
    DisplayName("自动下载图片"), _
    Description("是否自动下载远程图片。"), _
    PropertyOrder(8.5), _
    DefaultValue(True)> _
    Public Property AutoDownload() As Boolean

    <Category("远程"), _
    DisplayName("自动更新文件"), _
    Description("是否自动更新远程文件"), _
    PropertyOrder(8.6), _
    DefaultValue(True)> _
    Public Property AutoUpdate() As Boolean

#End Region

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
    ''' Top (1) + Left (4) = 5, the same as Top Or Left because the flags share no bits.
    ''' </summary>
    <Category("位置"), _
       DisplayName("锚定"), _
       Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。"), _
       MergableProperty(True), _
       DefaultValue(AnchorStyles.Top + AnchorStyles.Left), _
       PropertyOrder(5)> _
    Public Property Anchor() As AnchorStyles


    ''' <summary>
    ''' Dock is mergeable here, unlike TabIndex and BindingField, so one value can be set for
    ''' several selected viewers at once.
    ''' </summary>
    <Category("位置"), _
       DisplayName("停靠"), _
       Description("停靠到容器的指定边框。"), _
       MergableProperty(True), _
       DefaultValue(DockStyle.None), _
       PropertyOrder(5.1)> _
    Public Property Dock() As DockStyle
#End Region

End Class
