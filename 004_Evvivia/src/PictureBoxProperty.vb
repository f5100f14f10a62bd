' Exposes a picture box's settings to a property grid. The image comes from a file chosen with
' ImageSelector or from a data field picked with BindingFieldPropertyEditor. SizeMode, BorderStyle
' and AutoScroll control how the image is shown, a 远程 group holds server settings for fetching the
' file, and BeforeGetImage is a script run before the image file is displayed. All of these are
' auto-implemented and are grouped and captioned by their Category and DisplayName attributes.
Imports System.ComponentModel

''' <summary>
''' 图片盒属性
''' </summary>
Friend Class PictureBoxProperty
    Inherits ControlPropertyBase

    Private m_ImagePanel As ImagePanel
    Private m_ImageFile As String
    Private m_BindingField As String
    Private m_BeforeGetImage As EventString
    ''' <summary>
    ''' Remote defaults to False, and the 远程 group's PropertyOrderAttribute values rise from 8.11
    ''' through 8.12, 8.13, 8.14 and 8.141 to 8.6 in the order the properties are declared.
    ''' </summary>
    Private m_Remote As Boolean
    ''' <summary>
    ''' Host, Account and Password carry no DefaultValue, so the grid has no default to compare
    ''' their values with.
    ''' </summary>
    Private m_Host As String
    Private m_Account As String
    Private m_Password As String
    Private m_UTF8 As Boolean
    ''' <summary>
    ''' AutoUpdate defaults to True even though Remote defaults to False.
    ''' </summary>
    Private m_AutoUpdate As Boolean

    ''' <summary>
    ''' 图片
    ''' </summary>
    <PropertyOrderAttribute(3), DisplayName("图片"), Category("基本"), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), MergableProperty(True)> Public Property ImageFile() As String

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrderAttribute(5), Category("基本"), MergableProperty(True), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> Public Property BindingField() As String
    ''' <summary>
    ''' 缩放
    ''' </summary>
    <PropertyOrderAttribute(4), DisplayName("缩放"), Category("基本"), MergableProperty(True), DefaultValue(ImageSizeMode.None)> Public Property SizeMode() As ImageSizeMode
    ''' <summary>
    ''' 边框
    ''' </summary>
    <PropertyOrderAttribute(3), DisplayName("边框"), Category("外观"), MergableProperty(True), DefaultValue(System.Windows.Forms.BorderStyle.None)> Public Property BorderStyle() As System.Windows.Forms.BorderStyle
    ''' <summary>
    ''' 显示滚动条
    ''' </summary>
    <PropertyOrderAttribute(4), Description("对于超出范围的图片，是否显示滚动条来查看。"), DisplayName("滚动条"), Category("外观"), MergableProperty(True), DefaultValue(True)> Public Property AutoScroll() As Boolean
    ''' <summary>
    ''' 是否远程文件
    ''' </summary>
    <PropertyOrderAttribute(8.11), DisplayName("远程文件"), Category("远程"), DefaultValue(False)> Public Property Remote() As Boolean
    ''' <summary>
    ''' 服务器地址
    ''' </summary>
    <PropertyOrderAttribute(8.12), DisplayName("服务器地址"), Category("远程")> Public Property Host() As String
    ''' <summary>
    ''' 服务器帐号
    ''' </summary>
    <PropertyOrderAttribute(8.13), DisplayName("用户名"), Category("远程")> Public Property Account() As String
    ''' <summary>
    ''' 服务器密码
    ''' </summary>
    <PropertyOrderAttribute(8.14), DisplayName("用户密码"), Category("远程")> Public Property Password() As String

    ''' <summary>
    ''' UTF8编码
    ''' </summary>
    <PropertyOrderAttribute(8.141), DisplayName("UTF8编码"), Category("远程"), DefaultValue(False)> Public Property UTF8() As Boolean

    ''' <summary>
    ''' 更新文件
    ''' </summary>
    <PropertyOrderAttribute(8.6), DisplayName("自动更新文件"), Category("远程"), DefaultValue(True), Description("是否自动更新远程文件")> Public Property AutoUpdate() As Boolean
    ''' <summary>
    ''' 显示下载
    ''' </summary>
    <PropertyOrderAttribute(0)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("显示图片文件之前执行"), HelpID("2514")> Public Property BeforeGetImage() As EventString

    ''' <summary>
    ''' ToolTip is hidden from the grid by Browsable(False), is write-only, and its setter is empty,
    ''' so any value assigned to it is discarded and cannot be read back.
    ''' </summary>
    <Browsable(False)> Public WriteOnly Property ToolTip() As String
        Set(ByVal value As String)
        End Set
    End Property
End Class
