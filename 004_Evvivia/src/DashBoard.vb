' Provides navigation-bar and panel controls that number their tab order through
' InterfaceTabindexHandler, plus a simple property holder for a nav-bar panel. ImageNavBarPanel
' and TabIndexPanel each keep a running index and a maximum. StartSetTabOrder resets the index and
' StopSetTabOrder records it as the maximum, so the two calls must bracket each numbering pass.
' ImageNavBarPanel also keeps at most one of its two image file names set.
Imports System.Windows.Forms
Imports System.Windows.Forms.Layout
Imports C1.Win.C1Command
Imports System.Drawing.Design
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Partial Friend Class PaneOperator
    Inherits UserControl


End Class

Partial Class ImageNavBarPanel
    Inherits C1NavBarPanel
    Implements InterfaceTabindexHandler

    Dim imageFileValue As String
    Dim smallImageFileValue As String
    Dim currentTabIndex As Integer
    Dim maxTabOrder As Integer
    Public Sub set_MaxTabOrder(ByVal value As Integer) '保存最大的TabOrder
        maxTabOrder = value
    End Sub

    ' Setting the tab order numbers the controls from the start again; when it stops, the
    ' number reached is kept as the highest tab order.
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        currentTabIndex = 0
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        maxTabOrder = currentTabIndex
    End Sub

    Public Property ImageFile As String
        Get
            Return imageFileValue
        End Get
        Set(ByVal value As String)
            imageFileValue = value
            ' Clearing the other name passes Nothing, which fails the IsNullOrEmpty test in
            ' SmallImageFile's setter, so the two setters do not call each other endlessly. For
            ' example, setting ImageFile to "a.png" leaves SmallImageFile as Nothing.
            If (String.IsNullOrEmpty(value) = False) Then
                SmallImageFile = Nothing
            End If
        End Set
    End Property

    Public Property SmallImageFile As String
        Get
            Return smallImageFileValue
        End Get
        Set(ByVal value As String)
            smallImageFileValue = value
            If (String.IsNullOrEmpty(value) = False) Then
                ImageFile = Nothing
            End If
        End Set
    End Property


End Class

Class DualPanelSplitContainer
    Inherits System.Windows.Forms.SplitContainer

    Dim panel1Value As TabIndexPanel
    Dim panel2Value As TabIndexPanel

    ''' <summary>
    ''' Shadows hides SplitContainer.Panel1 only when the control is referenced as
    ''' DualPanelSplitContainer; through a SplitContainer reference, the base panel is returned.
    ''' </summary>
    Public Shadows ReadOnly Property Panel1 As TabIndexPanel
        Get
            Return panel1Value
        End Get
    End Property

    Public Shadows ReadOnly Property Panel2 As TabIndexPanel
        Get
            Return panel2Value
        End Get
    End Property
End Class


Partial Class TabIndexPanel
    Inherits Panel
    Implements InterfaceTabindexHandler

    Dim currentTabIndex As Integer
    Dim maxTabOrder As Integer
    Private WriteOnly Property InterfaceTabindexHandler_MaxTabOrder() As Integer '保存最大的TabOrder
        Set(ByVal Value As Integer)
            maxTabOrder = Value
        End Set
    End Property

    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        currentTabIndex = 0
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        ' Until this runs, maxTabOrder keeps the value from the previous pass.
        maxTabOrder = currentTabIndex
    End Sub

End Class

Public Class CustomNavBarPanelProperty
    
    Private navBarPanel As ImageNavBarPanel
    ''' <summary>
    ''' DefaultValue only tells the designer and serializer which value counts as the default; it
    ''' does not initialize the property, which starts as Nothing.
    ''' </summary>
    <DefaultValue("")> _
    Public Property Name As String
        
    <DefaultValue("")> _
    Public Property HeaderText As String

    Public Property ButtonText As String

    Public Property ButtonImageFile As String

    Public Property ButtonSmallImageFile As String

    
End Class
