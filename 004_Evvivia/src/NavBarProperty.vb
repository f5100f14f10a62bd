' Describes a C1NavBar navigation bar from C1.Win.C1Command to a property grid. It holds
' appearance values for the buttons, header and strip, designer-only settings for the selected
' page, and a SelectedIndexChanged script edited with CodeEditor. Page titles live in the hidden
' Panels string as '|'-separated segments. SelectedHeaderText reads and rewrites the first of
' these segments.
Imports System.ComponentModel
Imports C1.Win.C1Command

Friend Class NavBarProperty
    Inherits ControlPropertyBase

    Private m_NavBar As C1NavBar
    Private m_SelectedIndexChanged As EventString

#Region " 外观 "

    ''' <summary>
    ''' DefaultValue(Type, String) converts "宋体,9" through the Font type converter to get the
    ''' default font the grid compares against.
    ''' </summary>
    <Category("外观"), _
     MergableProperty(True), _
     PropertyOrder(4), _
     DisplayName("按钮字体"), _
     DefaultValue(GetType(Font), "宋体,9")> _
    Public Property ButtonFont() As Font


    <Category("外观"), _
    MergableProperty(True), _
    PropertyOrder(5), _
    DisplayName("按钮高度"), _
    DefaultValue(32)> _
    Public Property ButtonHeight() As Integer


    <Category("外观"), _
    MergableProperty(True), _
    PropertyOrder(6), _
    DisplayName("图标大小")> _
    Public Property ButtonImageSize() As Size


    <Category("外观"), _
    MergableProperty(True), _
    PropertyOrder(7), _
    DisplayName("标题字体"), _
    DefaultValue(GetType(Font), "宋体,9")> _
    Public Property HeaderFont() As Font

    <Category("外观"), _
     MergableProperty(True), _
     PropertyOrder(8), _
     DisplayName("标题高度"), _
     DefaultValue(24)> _
    Public Property HeaderHeight() As Integer


    ''' <summary>
    ''' The -1 rule in the Description is not enforced here; any Integer is stored as given.
    ''' </summary>
    <Category("外观"), _
    MergableProperty(True), _
    PropertyOrder(9), _
    DisplayName("显示按钮数"), _
    Description("多余的按钮显示在水平栏，设为-1会显示所有按钮。"), _
    DefaultValue(5)> _
    Public Property StackButtonCount() As Integer


    <Category("外观"), _
    MergableProperty(True), _
    PropertyOrder(10), _
    DisplayName("水平栏高度"), _
    Description("如果不需要在水平栏显示内容，可设为0"), _
    DefaultValue(30)> _
    Public Property StripHeight() As Integer


#End Region

#Region " 选定页面 "

    <Category("选定页面"), _
        MergableProperty(True), _
        PropertyOrder(0), _
        DisplayName("页面名称"), _
        OnlyForDesigner(True)> _
    Public Property SelectedPageNamet() As String

    ''' <summary>
    ''' The title of the page the bar opens with, the first of Panels (the designer shows no pages).
    ''' </summary>
    <Category("选定页面"), _
    MergableProperty(True), _
    PropertyOrder(1), _
    DisplayName("页面标题"), _
    OnlyForDesigner(True)> _
    Public Property SelectedHeaderText() As String
        Get
            ' Nothing is read as an empty string, and the text before the first '|' is returned.
            ' For example, Panels "Home|Mail" gives "Home", a string without '|' is returned
            ' whole, and "" gives "".
            Return If(Panels, "").Split("|"c)(0)
        End Get
        Set(ByVal value As String)
            ' Keeps everything from the first '|' on and puts value in front: "Home|Mail" set to
            ' "Start" takes Substring(4) = "|Mail" and becomes "Start|Mail". When Panels is
            ' Nothing, the old title has length 0 and Panels becomes value. The old title is read
            ' before Panels is assigned. A value containing '|' becomes several segments on the
            ' next read.
            Panels = value & If(Panels, "").Substring(SelectedHeaderText.Length)
        End Set
    End Property

    <Category("选定页面"), _
    MergableProperty(True), _
    PropertyOrder(2), _
    DisplayName("按钮标题"), _
    OnlyForDesigner(True)> _
    Public Property SelectedButtonText() As String

    <Category("选定页面"), _
        MergableProperty(True), _
        PropertyOrder(3), _
        DisplayName("按钮图标"), _
        Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), _
        OnlyForDesigner(True)> _
    Public Property SelectedButtonImage() As String

    <Category("选定页面"), _
    MergableProperty(True), _
    PropertyOrder(4), _
    DisplayName("按钮小图标"), _
    OnlyForDesigner(True), _
    Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SelectedButtonSmallImage() As String


#End Region

#Region " 事件 "
    <Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
    HelpID("0876"), _
    Description("选定不同页面后执行。")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SelectedIndexChanged() As EventString

#End Region


    ''' <summary>
    ''' Hidden from the grid by Browsable(False); within the grid it is reached only through
    ''' SelectedHeaderText.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property Panels() As String


End Class
