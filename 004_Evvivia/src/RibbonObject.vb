''' <summary>
''' Plain ribbon button; RibbonCheckBox2 extends it.
''' </summary>
<CodeCategory("RibbonButton"), _
HelpID("1102")> _
Friend Class RibbonButton2
    Inherits RibbonButton3

    ''' <summary>
    ''' Backing store for the caption; it starts as Nothing, and the setter stores any string,
    ''' including Nothing or an empty one, without checks.
    ''' </summary>
    Private FText As String
    ''' <summary>
    ''' Uses the same category, order 1.1 and display name as Text on RibbonReportList,
    ''' RibbonSplitButton2 and RibbonCrossTableList, so the caption lists alike in the grid for each
    ''' of these ribbon types.
    ''' </summary>
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(1.1), _
    System.ComponentModel.DisplayName("标题")> _
Public Property Text() As String
        Get
            Return FText
        End Get
        Set(ByVal value As String)
            FText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds a Keys flag combination, such as Control Or S, as one value; a new instance starts at
    ''' Keys.None, which is 0.
    ''' </summary>
    Private FShortcutKeys As System.Windows.Forms.Keys
    ''' <summary>
    ''' ShortcutKeysEditor gives the grid the standard WinForms drop-down for picking modifier keys
    ''' plus one key, and it writes back the combined Keys value.
    ''' </summary>
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(1.3), _
    System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.DisplayName("快捷键"), _
    System.ComponentModel.Editor(GetType(System.Windows.Forms.Design.ShortcutKeysEditor), _
      GetType(System.Drawing.Design.UITypeEditor))> _
Public Property ShortcutKeys() As System.Windows.Forms.Keys
        Get
            Return FShortcutKeys
        End Get
        Set(ByVal value As System.Windows.Forms.Keys)
            FShortcutKeys = value
        End Set
    End Property

#Region "事件"

    ''' <summary>
    ''' At 0.1, Click lists before the hidden DoubleClick (0.2) and before subclass events such as
    ''' CheckedChanged (1.1).
    ''' </summary>
    Private FClick As EventString
    ''' <summary>
    ''' Editor sends the grid to CodeEditor, so the script is edited in that editor and not typed
    ''' inline; IsEventProperty(True) is set on every EventString property in this file.
    ''' </summary>
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(0.1), _
    System.ComponentModel.Description("单击按钮后执行。")> _
  Public Property Click() As EventString
        Get
            Return FClick
        End Get
        Set(ByVal value As EventString)
            FClick = value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) keeps it out of the grid, yet code can still store a script in
    ''' FDoubleClick.
    ''' </summary>
    Private FDoubleClick As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(0.2), _
    System.ComponentModel.Description("双击按钮后执行。")> _
Public WriteOnly Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            ' Only a setter exists, so a script can be stored through this property but not read
            ' back through it.
            FDoubleClick = value
        End Set
    End Property

#End Region

End Class


''' <summary>
''' Adds a checked state and its change script to RibbonButton2.
''' </summary>
<CodeCategory("RibbonCheckBox"), _
HelpID("1118")> _
Friend Class RibbonCheckBox2
    Inherits RibbonButton2

#Region "事件"

    ''' <summary>
    ''' The #Region label has no effect; the Category attribute files Checked under 属性. Its order of
    ''' 1.2 places it between Text (1.1) and ShortcutKeys (1.3).
    ''' </summary>
    Private FChecked As Boolean = False
    ''' <summary>
    ''' DefaultValue(False) agrees with the field initializer, so a new check box shows Checked as
    ''' unchanged in the grid until it is switched on.
    ''' </summary>
    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.DisplayName("选中"), _
    System.ComponentModel.DefaultValue(False), _
    PropertyOrder(1.2)> _
    Public Property Checked() As Boolean
        Get
            Return FChecked
        End Get
        Set(ByVal value As Boolean)
            FChecked = value
        End Set
    End Property

    ''' <summary>
    ''' Script for the checked-state change; Nothing until one is assigned.
    ''' </summary>
    Private FCheckedChanged As EventString
    ''' <summary>
    ''' Carries the same event metadata as the inherited Click, apart from order and description, so
    ''' this script also opens in CodeEditor.
    ''' </summary>
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(1.1), _
    System.ComponentModel.Description("选中状态改变后执行。")> _
Public Property CheckedChanged() As EventString
        Get
            Return FCheckedChanged
        End Get
        Set(ByVal value As EventString)
            FCheckedChanged = value
        End Set
    End Property

#End Region

#Region "Browsable(False)"

    ''' <summary>
    ''' Shadows replaces the LargeImage name for this class; with an empty setter and
    ''' Browsable(False), any image path assigned through RibbonCheckBox2 is dropped and no entry
    ''' shows in the grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
Public Shadows WriteOnly Property LargeImage() As String
        Set(ByVal value As String)
        End Set
    End Property
#End Region
End Class


''' <summary>
''' The caption of an Excel report list.
''' </summary>
<CodeCategory("RibbonExcelReportList")> _
Friend Class RibbonReportList
    Inherits RibbonButton3

    ''' <summary>
    ''' This class derives from RibbonButton3 and not from RibbonButton2, so the caption field and
    ''' property are declared again here with the same grid metadata as RibbonButton2.Text.
    ''' </summary>
    Private FText As String
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(1.1), _
    System.ComponentModel.DisplayName("标题")> _
Public Property Text() As String
        Get
            Return FText
        End Get
        Set(value As String)
            FText = value
        End Set
    End Property

End Class


''' <summary>
''' Inherits from RibbonSplitButton2, so it also carries Click, Text and the drop-down scripts of
''' RibbonDropDownItem.
''' </summary>
<CodeCategory("RibbonColorPicker"), _
HelpID("1122")> _
Friend Class RibbonColorPicker2
    Inherits RibbonSplitButton2

    ''' <summary>
    ''' Starts as Red so that a new picker matches the DefaultValue on the property below.
    ''' </summary>
    Private FColor As System.Drawing.Color = System.Drawing.Color.Red
    ''' <summary>
    ''' DefaultValue turns the string Red into a Color through the Color type converter; keep it and
    ''' the field initializer in step, or a new picker shows as changed and Reset restores a
    ''' different colour.
    ''' </summary>
    <PropertyOrder(1.2), _
    System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Red"), _
       System.ComponentModel.Category("属性"), _
       System.ComponentModel.DisplayName("颜色")> _
   Public Property Color() As System.Drawing.Color
        Get
            Return FColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Accepts any Color, including Color.Empty; nothing is checked.
            FColor = value
        End Set
    End Property


#Region "事件"
    ''' <summary>
    ''' Script run after a different colour is chosen; its order of 0.1 is the same as that of the
    ''' inherited Click.
    ''' </summary>
    Private FSelectedColorChanged As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
       System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("选择不同颜色后执行。")> _
   Public Property SelectedColorChanged() As EventString
        Get
            Return FSelectedColorChanged
        End Get
        Set(ByVal value As EventString)
            FSelectedColorChanged = value
        End Set
    End Property
#End Region


#Region "Browsable(False)"

    ''' <summary>
    ''' Hides the Items editor inherited from RibbonDropDownItem; values assigned here are
    ''' discarded.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
Public Shadows WriteOnly Property Items() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)

        End Set
    End Property
#End Region


End Class


''' <summary>
''' Split button: RibbonDropDownItem plus a Click script and a caption.
''' </summary>
<HelpID("1107"), _
CodeCategory("RibbonSplitButton")> _
Friend Class RibbonSplitButton2
    Inherits RibbonDropDownItem

#Region "事件"
    ''' <summary>
    ''' RibbonDropDownItem supplies the drop-down part, so the button's own Click script is declared
    ''' here with the same metadata as RibbonButton2.Click.
    ''' </summary>
    Private FClick As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(0.1), _
    System.ComponentModel.Description("单击按钮后执行。")> _
    Public Property Click() As EventString
        Get
            Return FClick
        End Get
        Set(ByVal value As EventString)
            FClick = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Caption field declared apart from RibbonButton2's, since this class does not derive from it;
    ''' RibbonColorPicker2 inherits this one.
    ''' </summary>
    Private FText As String
    <System.ComponentModel.Category("属性"), _
      PropertyOrder(1.1), _
      System.ComponentModel.DisplayName("标题")> _
     Public Property Text() As String
        Get
            Return FText
        End Get
        Set(ByVal value As String)
            FText = value
        End Set
    End Property

End Class


''' <summary>
''' The caption of a cross-table list.
''' </summary>
<CodeCategory("RibbonCrossTableList")> _
Friend Class RibbonCrossTableList
    Inherits RibbonButton3

    ''' <summary>
    ''' Declared for the same reason as in RibbonReportList: the base is RibbonButton3, so the
    ''' caption comes from this declaration.
    ''' </summary>
    Private FText As String
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(1.1), _
    System.ComponentModel.DisplayName("标题")> _
Public Property Text() As String
        Get
            Return FText
        End Get
        Set(value As String)
            FText = value
        End Set
    End Property

End Class
