' Event data carrying the ribbon tab an event concerns. The tab is fixed by the Friend constructor
' and can only be read afterwards.
Option Compare Text
''' <summary>
''' 包含Ribbon菜单事件数据的类。
''' </summary>
Public Class RibbonTabEventArgs
  ''' <summary>
  ''' 获取有关事件的菜单选项卡。
  ''' </summary>
  Public ReadOnly Property Tab() As RibbonMenu.Tab
    Get
      Return Me.TabStore
    End Get
  End Property
  Private TabStore As RibbonMenu.Tab
  Friend Sub New(ByVal Tab As RibbonMenu.Tab)
    Me.TabStore = Tab
  End Sub
End Class
