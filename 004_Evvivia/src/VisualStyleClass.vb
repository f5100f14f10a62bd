' Holds one C1Ribbon visual style and turns it into the matching C1Command, C1FlexGrid and C1Input
' styles, so every control family can share one look. Controls keep it in WithEvents fields to
' hear StyleChanged.
Option Compare Text
Imports System.Windows.Forms.Docking
Imports C1.Win.C1Ribbon
Imports Evvivia.Command
Public Class VisualStyleClass
    Dim _ribbonStyle As C1.Win.C1Ribbon.VisualStyle
    ''' <summary>
    ''' 在样式改变时发生。
    ''' </summary>
    ''' <remarks></remarks>
    Public Event StyleChanged()
    Friend Property RibbonStyle() As C1.Win.C1Ribbon.VisualStyle
        Get
            Return _ribbonStyle
        End Get
        Set(ByVal value As C1.Win.C1Ribbon.VisualStyle)
            _ribbonStyle = value
        End Set
    End Property
    Public ReadOnly Property CommandStyle() As C1.Win.C1Command.VisualStyle
        Get
            ' Finds the C1Command member with the ribbon style's name; Enum.Parse throws when no
            ' such name exists.
            Return CType([Enum].Parse(GetType(C1.Win.C1Command.VisualStyle), [Enum].GetName(GetType(C1.Win.C1Ribbon.VisualStyle), Me.RibbonStyle)), C1.Win.C1Command.VisualStyle)
        End Get
    End Property
    Public ReadOnly Property GridStyle() As C1.Win.C1FlexGrid.VisualStyle
        Get
            ' For the three Office 2010 ribbon styles the grid takes the Office 2007 style of the
            ' same colour; any other style maps by name as CommandStyle does.
            Select Case Me.RibbonStyle
                Case C1.Win.C1Ribbon.VisualStyle.Office2010Black
                    Return C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                Case C1.Win.C1Ribbon.VisualStyle.Office2010Silver
                    Return C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                Case C1.Win.C1Ribbon.VisualStyle.Office2010Blue
                    Return C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Case Else
                    Return CType([Enum].Parse(GetType(C1.Win.C1FlexGrid.VisualStyle), [Enum].GetName(GetType(C1.Win.C1Ribbon.VisualStyle), Me.RibbonStyle)), C1.Win.C1FlexGrid.VisualStyle)
            End Select
        End Get
    End Property
    Public ReadOnly Property InputStyle() As C1.Win.C1Input.VisualStyle
        Get
            Return CType([Enum].Parse(GetType(C1.Win.C1Input.VisualStyle), [Enum].GetName(GetType(C1.Win.C1Ribbon.VisualStyle), Me.RibbonStyle)), C1.Win.C1Input.VisualStyle)
        End Get
    End Property
End Class
