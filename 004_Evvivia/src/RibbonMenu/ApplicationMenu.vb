' Wraps a C1 ribbon application menu. DropdownWidth reads and writes the wrapped
' RibbonApplicationMenu directly, RecentFiles writes a project-wide global, and the left, right
' and bottom item collections are exposed read-only.
Option Compare Text
Namespace RibbonMenu
''' <summary>
''' 应用程序按钮菜单
''' </summary>
Public Class ApplicationMenu
  Inherits RibbonItem
  Private Ribbon As C1.Win.C1Ribbon.RibbonApplicationMenu
  ''' <summary>
  '''  下拉面板宽度
  ''' </summary>
  Public Property DropdownWidth() As Integer
    Get
      Return Ribbon.DropDownWidth
    End Get
    Set(ByVal Value As Integer)
      Ribbon.DropDownWidth = Value
    End Set
  End Property
  ''' <summary>
  ''' 设置显示最近文件数量
  ''' </summary>
  Public WriteOnly Property RecentFiles() As Integer
    Set(ByVal Value As Integer)
      ' Write-only, because the count is stored in ProjectGlobals rather than on the menu, so
      ' there is nothing here to read back.
      ProjectGlobals.RecentFileCount = Value
    End Set
  End Property
  Private LeftItemCollection As RibbonItemCollection
  Public ReadOnly Property LeftItems() As RibbonItemCollection
    Get
      Return Me.LeftItemCollection
    End Get
  End Property
  Private RightItemCollection As RibbonItemCollection
  Public ReadOnly Property RightItems() As RibbonItemCollection
    Get
      Return Me.RightItemCollection
    End Get
  End Property
  Private BottomItemCollection As RibbonItemCollection
  ''' <summary>
  ''' 底部菜单项集合
  ''' </summary>
  Public ReadOnly Property BottomItems() As RibbonItemCollection
    Get
      Return Me.BottomItemCollection
    End Get
  End Property
End Class
End Namespace
