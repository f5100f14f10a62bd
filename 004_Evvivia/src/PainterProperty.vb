' Declares the settings a property grid shows for a Painter control, each with a category, a
' display name and permission to be edited on several selected controls at once.
Imports System.ComponentModel

Friend Class PainterProperty
    Inherits ControlPropertyBase

    '当控件是Painter时，显示此属性
    Private Painter1 As PainterHost


    <Category("基本")> _
     <PropertyOrderAttribute(3.2)> _
   <DisplayName("自动滚动")> _
   <MergableProperty(True)> _
     <DefaultValue(False)> _
    Public Property AutoScroll() As Boolean

    ''' <summary>
    ''' ExtendSize has no DefaultValue attribute, so the grid has no declared default to compare it
    ''' with or reset it to.
    ''' </summary>
    <Category("基本")> _
<PropertyOrderAttribute(3.3)> _
<DisplayName("扩展尺寸")> _
<MergableProperty(True)> _
    Public Property ExtendSize() As Size


      <Category("外观")> _
       <PropertyOrderAttribute(3.1)> _
    <DisplayName("边框")> _
      <DefaultValue(System.Windows.Forms.BorderStyle.None)> _
        <MergableProperty(True)> _
    Public Property BorderStyle() As BorderStyle

End Class
