' Declares the settings a property grid shows for a TreeView control, as auto-implemented
' properties that only hold values. They fall into three groups. Appearance settings are marked
' mergeable, so several selected controls can be edited together. Settings of the selected node
' are marked non-mergeable. Event properties are of type EventString and are edited through
' CodeEditor. Image choices are stored as plain strings picked through ImageSelector.
Imports System.ComponentModel

Friend Class TreeViewProperty
    Inherits ControlPropertyBase


    '当控件是TreeView时，显示此属性
    Private TreeView1 As TreeView

    ''' <summary>
    ''' The DefaultValue of 0 gives the grid a default to compare against, so an untouched height
    ''' shows as default and a changed one can be reset to it.
    ''' </summary>
    <PropertyOrderAttribute(3.7)> _
    <Description("设置节点高度，设为0表示使用默认高度。")> _
    <MergableProperty(True)> _
    <Category("外观")> _
    <DefaultValue(0)> _
        <DisplayName("节点高度")> _
    Public Property ItemHeight() As Integer

    ''' <summary>
    ''' CheckBoxes and ShowLines are written as bracketed identifiers; the brackets do not change
    ''' the property names the grid sees.
    ''' </summary>
    <PropertyOrderAttribute(3.2)> _
    <MergableProperty(True)> _
    <Category("外观")> _
    <DisplayName("显示复选框")> _
    <DefaultValue(False)> _
    Public Property [CheckBoxes]() As Boolean

    <PropertyOrderAttribute(3.3)> _
    <Category("外观")> _
    <DefaultValue(True)> _
    <DisplayName("显示加减号")> _
    <MergableProperty(True)> _
    Public Property ShowPlusMinus() As Boolean

    <PropertyOrderAttribute(3.4)> _
    <DefaultValue(True)> _
    <Category("外观")> _
    <DisplayName("显示节点连线")> _
    <MergableProperty(True)> _
    Public Property [ShowLines]() As Boolean


    ''' <summary>
    ''' ImageFile and SelectedImageFile hold the image as a string rather than an Image, so the
    ''' stored value is whatever ImageSelector returns from its edit.
    ''' </summary>
    <PropertyOrderAttribute(3.5)> _
     <Category("外观")> _
     <DisplayName("节点图标")> _
     <Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
     <MergableProperty(True)> _
    Public Property ImageFile() As String

    <PropertyOrderAttribute(3.6)> _
    <Category("外观")> _
    <DisplayName("选定图标")> _
    <Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("在选定节点处显示的图像。")> _
    <MergableProperty(True)> _
    Public Property SelectedImageFile() As String

    ''' <summary>
    ''' From here down to NodeForeColor the properties describe a single node, and
    ''' MergableProperty(False) hides them from the grid whenever more than one object is selected.
    ''' </summary>
    <PropertyOrderAttribute(1)> _
    <DisplayName("节点名称")> _
    <OnlyForDesigner(True)> _
    <Category("选定节点")> _
    <MergableProperty(False)> _
    Public Property NodeName() As String

    <PropertyOrderAttribute(1.8)> _
    <DisplayName("节点文本")> _
    <OnlyForDesigner(True)> _
    <Category("选定节点")> _
    <MergableProperty(False)> _
    Public Property NodeText() As String


    ''' <summary>
    ''' NodeChecked stays part of the class, but Browsable(False) removes it from the grid, so it
    ''' can be read or set only from code.
    ''' </summary>
    <PropertyOrderAttribute(1.9)> _
    <Category("选定节点")> _
    <Browsable(False)> _
    <DisplayName("选中节点")> _
    <OnlyForDesigner(True)> _
    <MergableProperty(False)> _
    Public Property NodeChecked() As Boolean


    <PropertyOrderAttribute(2)> _
    <DisplayName("节点提示")> _
    <OnlyForDesigner(True)> _
    <Category("选定节点")> _
    <MergableProperty(False)> _
   Public Property NodeTooltip() As String

    <PropertyOrderAttribute(3)> _
    <DisplayName("节点图标")> _
          <OnlyForDesigner(True)> _
    <Category("选定节点")> _
    <Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <MergableProperty(False)> _
    Public Property NodeImageFile() As String

    <PropertyOrderAttribute(4)> _
      <DisplayName("选定图标")> _
      <Description("节点处于选中状态时在该节点中显示的图像")> _
      <OnlyForDesigner(True)> _
      <Category("选定节点")> _
    <Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
        <MergableProperty(False)> _
    Public Property NodeSelectedImageFile() As String

    ''' <summary>
    ''' The node colours are Color values with no DefaultValue attribute, so the grid has no
    ''' declared default to reset them to.
    ''' </summary>
    <PropertyOrderAttribute(6)> _
     <DisplayName("背景颜色")> _
      <OnlyForDesigner(True)> _
      <Category("选定节点")> _
       <MergableProperty(False)> _
    Public Property NodeBackColor() As Color

    <PropertyOrderAttribute(7)> _
      <DisplayName("字体颜色")> _
      <OnlyForDesigner(True)> _
      <Category("选定节点")> _
       <MergableProperty(False)> _
    Public Property NodeForeColor() As Color


    ''' <summary>
    ''' Each event property holds an EventString and opens CodeEditor in the grid; none carries
    ''' MergableProperty, so that attribute's default, which allows merging, applies.
    ''' </summary>
    <PropertyOrderAttribute(0.1)> _
     <Category("事件")> _
     <Description("选定节点后执行")> _
     <HelpID("0918")> _
     <IsEventProperty(True)> _
     <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property AfterSelectNode() As EventString


    <PropertyOrderAttribute(0.2)> _
     <Category("事件")> _
     <Description("选定节点前执行")> _
     <HelpID("0919")> _
     <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BeforeSelectNode() As EventString

    <PropertyOrderAttribute(0.3)> _
     <Category("事件")> _
     <Description("展开节点后执行")> _
     <HelpID("1310")> _
     <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property AfterExpandNode() As EventString

    <PropertyOrderAttribute(0.4)> _
     <Category("事件")> _
     <Description("展开节前执行")> _
         <HelpID("1311")> _
     <IsEventProperty(True)> _
       <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BeforeExpandNode() As EventString


    <PropertyOrderAttribute(0.41)> _
     <Category("事件")> _
     <Description("改变节点复选框状态后执行")> _
     <HelpID("1947")> _
     <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property AfterCheckNode() As EventString

    <PropertyOrderAttribute(0.5)> _
    <Category("事件")> _
    <Description("单击节点后执行")> _
    <HelpID("0885")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
   Public Property NodeMouseClick() As EventString

    ''' <summary>
    ''' NodeMouseClick, AfterEditNode and BeforeEditNode share the order value 0.5, so that number
    ''' alone does not tell them apart.
    ''' </summary>
    <PropertyOrderAttribute(0.5)> _
    <Category("事件")> _
    <Description("编辑节点标题后执行")> _
    <HelpID("2396")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property AfterEditNode() As EventString


    <PropertyOrderAttribute(0.5)> _
    <Category("事件")> _
    <Description("编辑节点标题前执行")> _
    <HelpID("2404")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BeforeEditNode() As EventString

    <PropertyOrderAttribute(0.6)> _
     <Category("事件")> _
     <Description("双击节点后执行")> _
     <HelpID("0886")> _
     <IsEventProperty(True)> _
     <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property NodeMouseDoubleClick() As EventString

    <PropertyOrderAttribute(0.7)> _
    <Category("事件")> _
    <Description("鼠标停留在某一节点后执行")> _
    <HelpID("0920")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property NodeMouseHover() As EventString


    ''' <summary>
    ''' Browsable(False) keeps this string out of the grid; it is the only property here without a
    ''' display name or category.
    ''' </summary>
    <Browsable(False)> _
    Public Property NodesSettingString() As String

End Class
