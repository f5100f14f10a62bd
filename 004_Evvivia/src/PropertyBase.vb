' Gives the property objects of controls a common base. It provides a Name shown first in the
' grid's 基本 category and keeps the owning ControlPanel in _Holder. Its Size and Location always
' report the designer grid's values from DesignerOptions, and their setters discard what they are
' given.
Imports System.ComponentModel

'基类
#If Not STDEX Then
Public Class PropertyBase


#Region "基本"

  ''' <summary>
  ''' Assigned directly by code in the assembly; Holder only reads it and is hidden from the
  ''' property grid.
  ''' </summary>
  Friend _Holder As ControlPanel 'MyControlBuilder

#End Region

#Region "实现接口的成员(管理类型信息库)"
  Friend ReadOnly Property Type As ControlTypeEnum

  ''' <summary>
  ''' 获取或设置控件的名称
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  <System.ComponentModel.MergableProperty(False), System.ComponentModel.Category("基本"), _
  System.ComponentModel.DisplayName("名称"), _
  PropertyOrder(1)> Public Overridable Property Name As String


#End Region

#Region "FOR SharedControlBuilder内部使用"

  <System.ComponentModel.Browsable(False)> Friend ReadOnly Property Holder() As ControlPanel
    Get
      Return Me._Holder
    End Get
  End Property
#End Region

#Region "第5版兼容属性"
  <Evvivia.OnlyForDesigner(True), System.ComponentModel.Browsable(False)> Public Property Size() As System.Drawing.Size
    Get
      ' Recomputed on every read, so it follows later changes to DesignerOptions.
      Return New System.Drawing.Size(DesignerOptions.DesignGridWidth, DesignerOptions.DesignGridHeight)
    End Get
    Set(ByVal value As System.Drawing.Size)

    End Set
  End Property
  <Evvivia.OnlyForDesigner(True), System.ComponentModel.Browsable(False)> Public Property Location() As System.Drawing.Point
    Get
      Return New System.Drawing.Point(DesignerOptions.DesignGridLeft, DesignerOptions.DesignGridTop)
    End Get
    Set(ByVal value As System.Drawing.Point)

    End Set
  End Property
#End Region


End Class
#End If
