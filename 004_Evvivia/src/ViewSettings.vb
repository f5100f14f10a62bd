' Holds one table view's settings as plain properties, grouped by area: grid layout, cross and
' group tables, tree list, merging, printing, docking, filter tree and paged loading. No member
' checks or combines another's value, so settings can be assigned in any order. Several settings
' are write-only and are kept in private fields that this class never returns. The DefaultValue
' attributes only describe defaults to designers and serializers; they assign nothing.
Option Compare Text
Imports System.ComponentModel
Imports FlxGrd = C1.Win.C1FlexGrid
Imports Evvivia.Util.FileTools
Imports Evvivia.Util
Imports Evvivia.Util.MergeInfo

Public Class ViewSettings

    Private m_Table As Table

    Private m_Listmode As Boolean

    Private m_ColumnString As String

    Private m_Text1 As String

    Private m_Text2 As String
    Private m_Text3 As String
    Private m_Number1 As Integer

    Private m_SubtotalGroups As String

    Private m_PrintInfo As String

    ''' <summary>
    ''' The attribute gives a font as a string, but m_Font starts as Nothing, so reading Font before
    ''' it is set yields Nothing rather than that font.
    ''' </summary>
    <DefaultValue("新宋体,9")> _
    Public Property Font As System.Drawing.Font
        Get
            Return m_Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            m_Font = value
        End Set
    End Property

    Private m_Font As System.Drawing.Font

    Private m_GroupTableGroups As String
    Private m_GroupTableTotals As String
    Private m_Text4 As String

    Private m_Text5 As String
    Private m_CrossTableHGroups As String
    Private m_CrossTableVGroups As String
    Private m_CrossTableTotals As String

    Private m_Text6 As String

    Private m_Text7 As String

#Region "窗口设置"

    Public Property Listmode As Boolean
        Get
            Return m_Listmode
        End Get
        Set(ByVal value As Boolean)
            m_Listmode = value
        End Set
    End Property


    ''' <summary>
    ''' Write-only: the value goes into m_ColumnString, and only this setter touches that field in
    ''' the class.
    ''' </summary>
    Public WriteOnly Property ColumnString As String
        Set(ByVal value As String)
            m_ColumnString = value
        End Set
    End Property


    Public Property ColumnWidth As String


    Public Property ColumnVisible As String


    Public Property FixedRowHeight As String

    ''' <summary>
    ''' Integer auto-properties start at 0, so here the attribute and the real starting value agree.
    ''' </summary>
    <DefaultValue(0)> _
    Public Property FrozenCols As Integer


    Public Property DefaultRowHeight As Integer


#End Region


#Region "交叉表设置"

    <DefaultValue("")> _
    Public Property CrossTableName As String


    <DefaultValue("")> _
    Public Property CrossTableCaption As String

    <DefaultValue("")> _
    Public WriteOnly Property CrossTableHGroups As String
        Set(ByVal value As String)
            m_CrossTableHGroups = value
        End Set
    End Property

    <DefaultValue("")> _
    Public WriteOnly Property CrossTableVGroups As String
        Set(ByVal value As String)
            m_CrossTableVGroups = value
        End Set
    End Property

    <DefaultValue("")> _
    Public WriteOnly Property CrossTableTotals As String
        Set(ByVal value As String)
            m_CrossTableTotals = value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property GroupTableName As String


    <DefaultValue("")> _
    Public Property GroupTableCaption As String

    <DefaultValue("")> _
    Public WriteOnly Property GroupTableGroups As String
        Set(ByVal value As String)
            m_GroupTableGroups = value
        End Set
    End Property

    <DefaultValue("")> _
    Public WriteOnly Property GroupTableTotals As String
        Set(ByVal value As String)
            m_GroupTableTotals = value
        End Set
    End Property

    <DefaultValue("")> _
    Public WriteOnly Property SubtotalGroups As String
        Set(ByVal value As String)
            m_SubtotalGroups = value
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property GroupAboveData As Boolean

#End Region

#Region "树形列表设置"

    <DefaultValue(False)> _
    Public Property TreeVisible As Boolean

    ''' <summary>
    ''' A Boolean auto-property starts False even though the attribute says True; AutoOpen,
    ''' AllowClose and ShowCaption below behave the same way until something assigns them.
    ''' </summary>
    <DefaultValue(True)> _
    Public Property SpillNode As Boolean


#End Region

#Region "合并设置"

    <DefaultValue("")> _
    Public Property MergeCols As String


    Public Property MergeSort As String


    ''' <summary>
    ''' The attribute does not initialise MergeMode: the property starts at the enum's value 0 until
    ''' it is assigned.
    ''' </summary>
    <DefaultValue(MergeModeEnum.All)> _
    Public Property MergeMode As MergeModeEnum

#End Region

#Region "打印设置"

    <DefaultValue("")> _
    Public WriteOnly Property PrintInfo As String
        Set(ByVal value As String)
            m_PrintInfo = value
        End Set
    End Property


#End Region

#Region "浮动窗口停靠设置"

    ''' <summary>
    ''' As with MergeMode, DockArea starts at the enum's value 0, whatever member the attribute
    ''' names.
    ''' </summary>
    <DefaultValue(DockAreaEnum.Right)> _
    Public Property DockArea As DockAreaEnum

    <DefaultValue(False)> _
    Public Property DockTitle As Boolean

    <DefaultValue(True)> _
    Public Property AutoOpen As Boolean

    <DefaultValue(False)> _
    Public Property AutoHide As Boolean

    <DefaultValue(True)> _
    Public Property AllowClose As Boolean

    <DefaultValue(True)> _
    Public Property ShowCaption As Boolean

#End Region

#Region "筛选树相关设置"


    Public Property FilterTreeColumns As String


#End Region

#Region "数据装载分页设置"

    Public Property loadTreeColumns As String

    ''' <summary>
    ''' Starts at 0, not 10000, because the attribute only records the default; code that relies on
    ''' 10000 must set it explicitly.
    ''' </summary>
    <DefaultValue(10000)> _
    Public Property LoadTreePageRows As Integer

    Public Property LoadTreePageOver As String

    Public Property AutoOpenLoadTree As Boolean

#End Region

#Region "筛选树自动打开设置"

    Public Property AutoOpenFilterTree As Boolean

    Public Property LoadReverse As Boolean

#End Region

End Class
