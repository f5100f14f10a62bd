' Describes the label settings a property grid shows, beyond those ControlPropertyBase supplies.
' Each property carries ComponentModel attributes for its Chinese display name and category. Text
' and BindingField also name a custom UITypeEditor to use when editing. MergableProperty(True)
' keeps each property listed when several objects are selected together.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Design

Friend Class LabelProperty
    Inherits ControlPropertyBase

#Region "字段"
    Private Label As Windows.Forms.Label
    Private _labelText As String = ""                                 '标题
#End Region

#Region "外观属性"
    <System.ComponentModel.DisplayName("文本"), System.ComponentModel.MergableProperty(True), System.ComponentModel.Category("基本"), System.ComponentModel.Editor(GetType(TextEditor), GetType(UITypeEditor)), PropertyOrder(2)> _
    Public Overridable Property Text() As String

    <PropertyOrder(2.1), System.ComponentModel.MergableProperty(True), System.ComponentModel.Category("基本"), System.ComponentModel.DisplayName("绑定到"), System.ComponentModel.Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor)), System.ComponentModel.DefaultValue("")> _
    Public Property BindingField As String

    ''' <summary>
    ''' DefaultValue only tells the grid which value counts as unchanged, for plain display and
    ''' Reset; it does not set the property's starting value.
    ''' </summary>
    <System.ComponentModel.DisplayName("边框"), System.ComponentModel.MergableProperty(True), System.ComponentModel.Category("外观"), System.ComponentModel.DefaultValue(BorderStyle.None), PropertyOrder(3.1)> _
    Public Property BorderStyle As BorderStyle
    <System.ComponentModel.DisplayName("文本位置"), System.ComponentModel.MergableProperty(True), System.ComponentModel.Category("外观"), PropertyOrder(0.1), System.ComponentModel.DefaultValue(System.Drawing.ContentAlignment.TopLeft)> _
    Public Property TextAlign As Drawing.ContentAlignment

    <PropertyOrder(5.1), System.ComponentModel.MergableProperty(True), System.ComponentModel.DefaultValue(True), System.ComponentModel.DisplayName("自动大小"), System.ComponentModel.Category("位置")> _
    Public Property AutoSize As Boolean

#End Region

End Class
