Option Compare Text

Imports Evvivia.Syscmd

Namespace Syscmd

    Public Module Edit

        ''' <summary>
        ''' 插入附件: the files chosen (the current column's FileFilter, from its SourceFolder) are
        ''' attached to the current row's cell of the current column (DataCol.AttachFiles).
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub InsertFile()
            Dim T As Evvivia.Table = GlobalProperties.CurrentTable
            If T Is Nothing OrElse T.Current Is Nothing OrElse T.Grid.CurrentCell.Col < T.Grid.Cols.Fixed Then Return
            Dim grid As DataGridView = T.Grid
            Dim dc As DataCol = T.DataTable.DataCols(grid.Columns(grid.CurrentCell.ColumnIndex).DataPropertyName)
            Using d As New OpenFileDialog With {.Multiselect = True, .Filter = If(dc.FileFilter, ""), .InitialDirectory = If(dc.SourceFolder, "")}
                If d.ShowDialog() <> DialogResult.OK Then Return
                dc.AttachFiles(T.Current.DataRow, d.FileNames)
            End Using
        End Sub

        ''' <summary>
        ''' 查找替换: finds and replaces in the current table (FindReplaceForm).
        ''' </summary>
        Public Sub FindReplace()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Using f As New FindReplaceForm(t)
                f.IsReplaceWindow = True
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' The changes Undo took back in each table, last one last, for Redo; the table's undo list
        ''' (Table._undoList) holds the changes that can be undone.
        ''' </summary>
        Private ReadOnly _redoLists As New Runtime.CompilerServices.ConditionalWeakTable(Of Evvivia.Table, List(Of UndoBase))

        ''' <summary>
        ''' 撤销：takes back the last change of the current table's undo list and keeps it for Redo.
        ''' </summary>
        Public Sub Undo()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing OrElse t._undoList Is Nothing OrElse t._undoList.Count = 0 Then Return
            Dim u As UndoBase = t._undoList(t._undoList.Count - 1)
            t._undoList.RemoveAt(t._undoList.Count - 1)
            u.Undo()
            _redoLists.GetOrCreateValue(t).Add(u)
        End Sub

        ''' <summary>
        ''' 重做：makes again the change Undo took back last, which goes back on the undo list.
        ''' </summary>
        Public Sub Redo()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            Dim redo As List(Of UndoBase) = Nothing
            If t Is Nothing OrElse Not _redoLists.TryGetValue(t, redo) OrElse redo.Count = 0 Then Return
            Dim u As UndoBase = redo(redo.Count - 1)
            redo.RemoveAt(redo.Count - 1)
            u.Redo()
            If t._undoList Is Nothing Then t._undoList = New List(Of UndoBase)
            t._undoList.Add(u)
        End Sub

    

        ''' <summary>
        ''' 锁定表: locks the current table against edits in its grid, or unlocks it when it is locked
        ''' (Table.AllowEdit, LockTableUndo).
        ''' </summary>
        Public Sub LockTable()
            Dim t As Evvivia.Table = GlobalProperties.CurrentTable
            If t Is Nothing Then Return
            Dim undo As New LockTableUndo(t)
            t.AllowEdit = Not t.AllowEdit
            t.AddUndo(undo)
        End Sub

        ''' <summary>
        ''' FTP管理: the files on the FTP server of the current column (a remote file or picture
        ''' column) in frmFTPDialog, beside the attachment folder.
        ''' </summary>
        Public Sub FTPManager()
            Dim T As Evvivia.Table = GlobalProperties.CurrentTable
            If T Is Nothing OrElse T.Grid.CurrentCell.Col < T.Grid.Cols.Fixed Then Return
            Dim grid As DataGridView = T.Grid
            Dim dc As DataCol = T.DataTable.DataCols(grid.Columns(grid.CurrentCell.ColumnIndex).DataPropertyName)
            If Not dc.Remote Then
                MessageBox.Show("当前列不是远程文件列。", "FTP管理", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Using f As New frmFTPDialog
                f.ShowDialog(dc.GetFTPClient(), GlobalProperties.AttachPath)
            End Using
        End Sub

        ''' <summary>
        ''' 插入远程文件: files already on the current remote column's server, chosen in
        ''' frmFTPSelectFile, are added to the current row's cell.
        ''' </summary>
        Public Sub InsertFtpFile()
            Dim T As Evvivia.Table = GlobalProperties.CurrentTable
            If T Is Nothing OrElse T.Current Is Nothing OrElse T.Grid.CurrentCell.Col < T.Grid.Cols.Fixed Then Return
            Dim grid As DataGridView = T.Grid
            Dim dc As DataCol = T.DataTable.DataCols(grid.Columns(grid.CurrentCell.ColumnIndex).DataPropertyName)
            If Not dc.Remote Then
                MessageBox.Show("当前列不是远程文件列。", "插入远程文件", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Using f As New frmFTPSelectFile With {.MultiSelect = True}
                If f.ShowDialog(dc.GetFTPClient()) = DialogResult.OK Then dc.AddFileNames(T.Current.DataRow, f.Filenames)
            End Using
        End Sub
End Module

End Namespace
