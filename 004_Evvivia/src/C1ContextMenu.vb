Option Compare Text
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Docking
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports Evvivia.Command
Public Class C1ContextMenu
    Inherits C1.Win.C1Command.C1ContextMenu
    ''' <summary>
    ''' Held WithEvents so that this menu can handle StyleChanged from the shared style object.
    ''' </summary>
    Private WithEvents US As VisualStyleClass

    ''' <summary>
    ''' Puts the menu's links into a shown menu: a line before a link that begins a group, a
    ''' command menu as a submenu (its opening and closing raise its Popup and Closed); a click runs
    ''' the command's Click.
    ''' </summary>
    Friend Shared Sub Fill(ByVal items As ToolStripItemCollection, ByVal links As C1CommandLinks)
        items.Clear()
        For Each link As C1CommandLink In links
            Dim command As C1Command = link.Command
            If link.BeginGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator())
            Dim item As New ToolStripMenuItem(command.Text, command.Image) With {.Name = command.Name, .ToolTipText = command.TooltipText,
                .Enabled = command.Enabled, .Visible = command.Visible, .Checked = command.Checked}
            Dim menu As C1CommandMenu = TryCast(command, C1CommandMenu)
            If menu IsNot Nothing Then
                Fill(item.DropDownItems, menu.CommandLinks)
                AddHandler item.DropDownOpening, Sub() menu.PerformPopup()
                AddHandler item.DropDownClosed, Sub() menu.PerformClosed()
            Else
                AddHandler item.Click, Sub()
                                           If command.CheckAutoToggle Then command.Checked = Not command.Checked
                                           command.PerformClick()
                                       End Sub
            End If
            items.Add(item)
        Next
    End Sub
End Class
