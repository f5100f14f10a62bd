Imports System.ComponentModel

''' <summary>
''' The TypeConverter attribute is inherited, so TopicPageProperty uses PropertySorter too.
''' </summary>
<TypeConverter(GetType(PropertySorter))> _
Public Class TopicLinkProperty
    Inherits Object

    Private m_Name As String
    Private m_Text As String
    Private m_ToolTip As String
    Private m_Image As String

#Region "属性"
    ''' <summary>
    ''' Attribute order within each block has no effect; the PropertyOrder values 1 to 4 alone set
    ''' the sequence Name, Text, ToolTip, Image.
    ''' </summary>
    <PropertyOrder(1), _
     Category("属性"), _
     DisplayName("名称")> _
    Public Property Name() As String

    <DisplayName("标题"), _
     PropertyOrder(2), _
     Category("属性")> _
    Public Property Text() As String

    <Category("属性"), _
     DisplayName("提示"), _
     PropertyOrder(3)> _
    Public Property ToolTip() As String

    ''' <summary>
    ''' Image has no getter, so its value goes only into m_Image, and the UITypeEditor used to pick
    ''' it is ImageSelector.
    ''' </summary>
    <Category("属性"), _
     DisplayName("图标"), _
     PropertyOrder(4), _
     Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    WriteOnly Property Image() As String
        Set(ByVal value As String)
            ' The value is stored unchecked, so Nothing or an empty string is kept as given.
            m_Image = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Inherits the four link properties with their orders 1 to 4 and adds Collapsed.
''' </summary>
Public Class TopicPageProperty
    Inherits TopicLinkProperty

    Private m_Collapsed As Boolean

#Region "属性"

    ''' <summary>
    ''' Order 5 follows the inherited Image (4), so Collapsed comes after the link entries.
    ''' </summary>
    <Category("属性"), _
     DisplayName("折叠"), _
     PropertyOrder(5), _
     DefaultValue(False)> _
    WriteOnly Property Collapsed() As Boolean
        Set(ByVal value As Boolean)
            ' DefaultValue(False) matches the field's initial Boolean value.
            m_Collapsed = value
        End Set
    End Property

#End Region

End Class
