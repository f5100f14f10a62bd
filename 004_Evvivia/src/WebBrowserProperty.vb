' Declares the WebBrowser setting shown in the property grid, an address that can only be written.
Imports System.ComponentModel

Friend Class WebBrowserProperty
    Inherits ControlPropertyBase

    '当控件是WebBrowser时，显示此属性
    Private WebBrowser1 As WebBrowserHost
    Private AddressValue As String

    <PropertyOrderAttribute(2.1)> _
         <Category("基本")> _
         <MergableProperty(True)> _
           <DisplayName("地址")> _
         <DefaultValue(2)> _
    Public WriteOnly Property Address() As String
        Set(ByVal value As String)
            ' With no getter, this field is the only place in the class where the assigned address
            ' is kept.
            AddressValue = value
        End Set
    End Property

End Class
