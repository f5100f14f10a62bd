' Provides undo records that each implement IUndoBase; each record's Undo reverses one kind of
' change, using fields that are filled outside the code shown here. Additions are reversed by
' removing a docking-tab page, a nav-bar panel, an item or a tree node. Moves and removals are
' reversed by re-adding a page or panel, or reinserting a tree node, at a stored index. Other
' records put back a selected index, an item's location, or an old property value set through
' CallByName, after which the related page or node is selected. ItemControlPair only pairs an item
' with a control.
Option Compare Text

Partial Friend Class DockingTabUndo
    Implements IUndoBase

    Private tabControl As C1.Win.C1Command.C1DockingTab
    Private tabPage As C1.Win.C1Command.C1DockingTabPage

    Public Sub Undo() Implements IUndoBase.Undo
        ' The page was added: take it out again.
        tabControl.Controls.Remove(tabPage)
    End Sub

End Class

Partial Friend Class DockingTabPageIndexUndo
    Implements IUndoBase

    Private tabControl As C1.Win.C1Command.C1DockingTab
    Private tabPage As C1.Win.C1Command.C1DockingTabPage
    Private pageIndex As Integer
    Friend _pageState As PageState

    Public Sub Undo() Implements IUndoBase.Undo
        ' Puts the page back at its stored position (this also brings back a removed page).
        tabControl.Controls.Add(tabPage)
        ' SetChildIndex reorders only a control that is already in the collection, so it must
        ' follow Add.
        tabControl.Controls.SetChildIndex(tabPage, pageIndex)
    End Sub

End Class

Partial Friend Class DockingTabSelectionUndo
    Implements IUndoBase

    Private tabControl As C1.Win.C1Command.C1DockingTab
    Private tabPage As C1.Win.C1Command.C1DockingTabPage
    Private selectedIndex As Integer

    Public Sub Undo() Implements IUndoBase.Undo
        ' The selection is restored by index, so this assumes the pages are in the same order as
        ' when the index was stored.
        tabControl.SelectedTabIndex = selectedIndex
    End Sub

End Class

Partial Friend Class NavBarUndo
    Implements IUndoBase

    Private navBar As C1.Win.C1Command.C1NavBar
    Private panel As C1.Win.C1Command.C1NavBarPanel

    Public Sub Undo() Implements IUndoBase.Undo
        ' The panel was added: take it out again.
        navBar.Controls.Remove(panel)
    End Sub

End Class

Partial Friend Class NavBarPanelIndexUndo
    Implements IUndoBase

    Private navBar As C1.Win.C1Command.C1NavBar
    Private panel As C1.Win.C1Command.C1NavBarPanel
    Private panelIndex As Integer
    Friend _pageState As PageState

    Public Sub Undo() Implements IUndoBase.Undo
        ' Re-adds the panel, then moves it to its stored position, in the same order as
        ' DockingTabPageIndexUndo.Undo and for the same reason.
        navBar.Controls.Add(panel)
        navBar.Controls.SetChildIndex(panel, panelIndex)
    End Sub

End Class

Partial Friend Class NavBarSelectionUndo
    Implements IUndoBase

    Private navBar As C1.Win.C1Command.C1NavBar
    Private panel As C1.Win.C1Command.C1NavBarPanel
    Private selectedIndex As Integer

    Public Sub Undo() Implements IUndoBase.Undo
        ' As with the docking tab, the panels must still be in their stored order for this index
        ' to pick the same panel.
        navBar.SelectedIndex = selectedIndex
    End Sub

End Class

Partial Friend Class FormPropertyValueUndo
    Implements IUndoBase

    Private propertyName As String
    Private formProperty As FormProperty
    Private oldValue As Object

    Public Sub Undo() Implements IUndoBase.Undo
        ' CallByName looks up the property named by propertyName at run time, so the name must
        ' match a settable property of formProperty, or the call throws.
        CallByName(formProperty, propertyName, CallType.Set, oldValue)
    End Sub

End Class

Partial Friend Class ItemUndo
    Implements IUndoBase

    Private item As ControlPanel

    Friend Sub New(ByVal item As ControlPanel)
        Me.item = item
    End Sub

    Public Sub Undo() Implements IUndoBase.Undo
        ' The item was added: take it off its container again.
        item.Parent.Controls.Remove(item)
    End Sub

End Class

Partial Friend Class PropertyPageUndo
    Implements IUndoBase

    Private propertyObject As PropertyBase
    Private tabPage As C1.Win.C1Command.C1DockingTabPage
    Private propertyName As String
    Private oldValue As Object

    Public Sub Undo() Implements IUndoBase.Undo
        CallByName(propertyObject, propertyName, CallType.Set, oldValue)
        ' The value is set first, so the page that is brought into view already shows the restored
        ' value; the cast requires the page's parent to be a C1DockingTab.
        CType(tabPage.Parent, C1.Win.C1Command.C1DockingTab).SelectedTab = tabPage
    End Sub

End Class

Partial Friend Class PropertyTreeNodeUndo
    Implements IUndoBase

    Private propertyName As String
    Private treeNode As System.Windows.Forms.TreeNode
    Private propertyObject As PropertyBase
    Private oldValue As Object

    Public Sub Undo() Implements IUndoBase.Undo
        CallByName(propertyObject, propertyName, CallType.Set, oldValue)
        ' The node must still belong to a tree, because TreeView is Nothing for a node outside any
        ' tree.
        treeNode.TreeView.SelectedNode = treeNode
    End Sub

End Class

Partial Friend Class TreeNodeItemUndo
    Implements IUndoBase

    Private treeNode As System.Windows.Forms.TreeNode
    Private item As ControlPanel

    Public Sub Undo() Implements IUndoBase.Undo
        ' The node and its item were added: remove both.
        treeNode.Remove()
        ' The node and the item sit in separate collections, so each is removed on its own.
        item.Parent.Controls.Remove(item)
    End Sub

End Class

Friend Class ItemLocation
    Implements IUndoBase

    Public Item As ControlPanel
    Public Location As System.Drawing.Point

    ''' <summary>
    ''' Puts the item back where it was before the move.
    ''' </summary>
    Public Sub Undo() Implements IUndoBase.Undo
        Item.Location = Location
    End Sub

End Class

''' <summary>
''' Holds an item next to a control and has no behaviour of its own.
''' </summary>
Friend Class ItemControlPair

    Public Item As ControlPanel
    Public Control As System.Windows.Forms.Control

End Class

Partial Friend Class TreeViewDragState
    Implements IUndoBase

    Private sourceNode As System.Windows.Forms.TreeNode
    Private targetNode As System.Windows.Forms.TreeNode
    Private tree As System.Windows.Forms.TreeView
    Private nodeIndex As Integer
    Private item As ControlPanel

    Public Sub Undo() Implements IUndoBase.Undo
        ' Moves the dragged node back under the target node (the tree root when there is none)
        ' at its stored position.
        sourceNode.Remove()
        ' The node was removed first because a TreeNode can't be inserted while it belongs to
        ' another collection; nodeIndex counts within the root list when targetNode is Nothing,
        ' and within the target's children otherwise.
        If targetNode Is Nothing Then
            tree.Nodes.Insert(nodeIndex, sourceNode)
        Else
            targetNode.Nodes.Insert(nodeIndex, sourceNode)
        End If
    End Sub

End Class

Partial Friend Class TreeNodeInsertUndo
    Implements IUndoBase

    Private node As System.Windows.Forms.TreeNode
    Private item As ControlPanel
    Private parentNodes As System.Windows.Forms.TreeNodeCollection
    Private nodeIndex As Integer

    Public Sub Undo() Implements IUndoBase.Undo
        ' Puts the removed node back into its former collection at its former position.
        parentNodes.Insert(nodeIndex, node)
    End Sub

End Class

Partial Friend Class TreeNodeMoveUndo
    Implements IUndoBase

    Private node As System.Windows.Forms.TreeNode
    Private item As ControlPanel
    Private nodeIndex As Integer

    Public Sub Undo() Implements IUndoBase.Undo
        ' Moves the node back to its stored position among its siblings.
        Dim siblings As System.Windows.Forms.TreeNodeCollection = If(node.Parent Is Nothing, node.TreeView.Nodes, node.Parent.Nodes)
        node.Remove()
        ' For example, a node that was moved to index 2 among three siblings, with nodeIndex 0, is
        ' removed and reinserted first.
        siblings.Insert(nodeIndex, node)
    End Sub

End Class
