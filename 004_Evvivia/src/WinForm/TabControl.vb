' WinForm.TabControl makes a C1DockingTab in its constructor, attaches it under the control's
' name, and forwards tab layout properties to it. At run time Pages appends one page per title,
' and TabPages gives a TabPageCollection over the docking tab's pages. SelectedIndex and
' SelectedPage read and change the page shown.
Option Compare Text

Imports C1.Win.C1Command
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Drawing.Printing
Imports C1.Win.C1TopicBar


Namespace WinForm
Partial Public Class TabControl
    Inherits Control


    Private _dockingTab As C1.Win.C1Command.C1DockingTab
    Friend Sub New(ByVal name As String)
        _dockingTab = New C1.Win.C1Command.C1DockingTab()
        Attach(name, _dockingTab)
    End Sub
    Friend Shadows ReadOnly Property BaseControl() As C1.Win.C1Command.C1DockingTab
        Get
            Return _dockingTab
        End Get
    End Property

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            '鬼才用这个。
        End Set
    End Property

    Public Property TabPosition() As TabAlignment
        Get
            Return BaseControl.TabPosition
        End Get
        Set(ByVal value As TabAlignment)
            BaseControl.TabPosition = value
        End Set
    End Property

    Public Property ShowTabs() As Boolean
        Get
            Return BaseControl.ShowTabs
        End Get
        Set(ByVal value As Boolean)
            BaseControl.ShowTabs = value

        End Set
    End Property

    Public Property TabAlign() As StringAlignment
        Get
            Return BaseControl.TabAlign
        End Get
        Set(ByVal value As StringAlignment)
            BaseControl.TabAlign = value
        End Set
    End Property
    Public Property MultiLine() As Boolean
        Get
            Return Me.BaseControl.MultiLine
        End Get
        Set(ByVal value As Boolean)
            Me.BaseControl.MultiLine = value
        End Set
    End Property

    Public Shadows Property TextDirection() As TabTextDirectionEnum
        Get
            Return BaseControl.TextDirection
        End Get
        Set(ByVal value As TabTextDirectionEnum)
            BaseControl.TextDirection = value
        End Set
    End Property
    Public Shadows Property TabLayout() As ButtonLayoutEnum
        Get
            Return BaseControl.TabLayout
        End Get
        Set(ByVal value As ButtonLayoutEnum)
            BaseControl.TabLayout = value
        End Set
    End Property

    Public Shadows Property SelectedTabBold() As Boolean
        Get
            Return BaseControl.SelectedTabBold
        End Get
        Set(ByVal value As Boolean)
            BaseControl.SelectedTabBold = value

        End Set
    End Property
    Public Shadows Property TabsSpacing() As Integer
        Get
            Return BaseControl.TabsSpacing
        End Get
        Set(ByVal value As Integer)
            BaseControl.TabsSpacing = value
        End Set
    End Property

    Public Property Indent() As Integer
        Get
            Return BaseControl.Indent
        End Get
        Set(ByVal value As Integer)
            BaseControl.Indent = value
        End Set
    End Property

#Region "运行时"
    ''' <summary>
    ''' 获取选项卡页集合 (zero-based)
    ''' </summary>
    Public ReadOnly Property TabPages() As TabPageCollection
        Get
            ' A new TabPageCollection is made on every read, over the same pages of the docking
            ' tab.
            Return New TabPageCollection(BaseControl.TabPages)
        End Get
    End Property

    ''' <summary>
    ''' Adds a page for each title of the text, split by "|" ("受理|结单").
    ''' </summary>
    Public Shadows WriteOnly Property Pages() As String
        Set(ByVal value As String)
            ' Pages are added after those already there and never cleared, unlike NavBar.Panels.
            ' Setting "受理|结单" twice leaves four pages, and "" adds one page with no title.
            For Each title As String In value.Split("|"c)
                _dockingTab.TabPages.Add(New C1DockingTabPage With {.Text = title})
            Next
        End Set
    End Property

    Public Shadows Property SelectedIndex() As Integer
        Get
            Return BaseControl.SelectedTabIndex
        End Get
        Set(ByVal value As Integer)
            ' Zero-based, the same numbering as TabPages.
            BaseControl.SelectedTabIndex = value
        End Set
    End Property

    Public Shadows Property SelectedPage() As TabPage
        Get
            Return BaseControl.SelectedTab
        End Get
        Set(ByVal value As TabPage)
            BaseControl.SelectedTab = value
        End Set
    End Property

#End Region

End Class

End Namespace
