' Base for ribbon items. It holds a designer-editable Name and a DataRow that is read-only and
' hidden from the property grid.
Option Compare Text

Imports System.ComponentModel

''' <summary>
''' Ribbon对象基类。
''' </summary>
''' <remarks></remarks>
Friend Class RibbonItem2

    Private _dataRow As System.Data.DataRow
    Private _name As String 'Name属性值

    ''' <summary>
    ''' Browsable(False) keeps the row out of the property grid; there is no setter.
    ''' </summary>
    <Browsable(False)>
    Friend ReadOnly Property DataRow() As System.Data.DataRow
        Get
            Return _dataRow
        End Get
    End Property

#Region "单独保留Name属性"
    ''' <summary>
    ''' 名称。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DisplayName("名称")>
    <PropertyOrder(1)>
    <OnlyForDesigner(True)>
    <Category("属性")>
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

#End Region

End Class
