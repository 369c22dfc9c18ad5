''' <summary>
''' Collection manager form
''' </summary>
''' <remarks></remarks>
Public Class FrmCollections

    ''' <summary>
    ''' Parent dialogue form
    ''' </summary>
    ''' <remarks></remarks>
    Public parentRootForm As System.Windows.Forms.Form = Nothing
    Public session As TeldeliaDiarySession = Nothing
    Public myCollectionType As DBEntry.EnumCollectionType = DBEntry.EnumCollectionType.Notebook
    Public myParentCategoryID As String = ""
    ''' <summary>
    ''' Set to True by any successful insert, rename or delete. showForm returns it once the dialog
    ''' closes.
    ''' </summary>
    Public boolSuccess As Boolean = False
    ''' <summary>
    ''' Show this dialog after initializing the value inside it
    ''' </summary>
    ''' <param name="inputSession">Working session</param>
    ''' <param name="inputID">If specified, it is the value for parent category ID, to be used in retrieving the child categories</param>
    ''' <returns>Returns true to indicate successful transaction in this form</returns>
    ''' <remarks>Call this to display this dialog</remarks>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, ByVal inputID As String, Optional ByRef collectionType As DBEntry.EnumCollectionType = DBEntry.EnumCollectionType.Notebook) As Boolean
        ' Without a session the dialog is never shown and the caller gets False.
        If (IsNothing(inputSession)) Then Return False

        Dim frm As New FrmCollections
        frm.myCollectionType = collectionType
        frm.session = inputSession
        frm.myParentCategoryID = inputID
        ' ShowDialog blocks until the form closes. boolSuccess is read afterwards, and as a plain
        ' field it stays readable even though FormClosing disposes the form.
        frm.ShowDialog()
        Return frm.boolSuccess
    End Function

    Public Sub ReleaseAllControls()

    End Sub

    ''' <summary>
    ''' Used to release all the resources from this form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Handles form closing event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmCollections_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    ''' <summary>
    ''' Handles form loading event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmCollections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Handles textbox's click event to select all the characters
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBoxes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCollectionName.Click
        ' The cast assumes the sender is a TextBox. Only TxtCollectionName is wired to this
        ' handler.
        Dim clickedBox As TextBox = CType(sender, TextBox)
        clickedBox.SelectAll()
    End Sub

    ''' <summary>
    ''' A "root" collection is parented to myParentCategoryID, so it is top level only relative to
    ''' the ID this dialog was opened with.
    ''' </summary>
    Public Sub newRootNode(ByVal strName As String)
        Dim entry As New DBJournalEntry
        entry.setCommonTexts(strName, "")
        entry.ParentID = myParentCategoryID
        entry.setEntryType(DBEntry.EnumEntryType.Collection)
        entry.setCollectionType(myCollectionType)
        Dim entryList As New ArrayList
        entryList.Add(entry)
        ' The tree node is added only after the save succeeds. On failure the tree is left
        ' unchanged.
        If (DBJournalEntry.InsertUpdate(Me.session, entryList, False, False, False, DateTime.MinValue) = True) Then
            MessageBox.Show(My.Resources.STR_ENTRYSAVESUCCESS, _
            My.Resources.STR_CAPTION_SUCCESS, _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            DBJournalEntry.UpdateChildEntriesStatus(Me.session, entry, 0)
            Me.boolSuccess = True
        Else
            MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, _
           My.Resources.STR_CAPTION_FAILED, _
           MessageBoxButtons.OK, _
           MessageBoxIcon.Error)
            Exit Sub
        End If


        Dim newNode As New TreeNode(strName)
        newNode.Tag = myParentCategoryID
        ' Name holds the entry ID and Tag holds the parent ID, the same scheme doRefresh uses, so
        ' TV.Nodes.Find can locate this node by ID.
        newNode.Name = entry.ID
        TV.Nodes.Add(newNode)
    End Sub

    ''' <summary>
    ''' Handles insertion and display to tree view and shows in UI
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub newCollection()
        If (cMyMELVONOR.CheckDBSession(Me.session) = False) Then
            Return
        End If

        ' An empty name aborts without a message. The text is not trimmed, so a name of only
        ' spaces is accepted.
        If (CmbNewCollectionName.Text.Length <= 0) Then
            Exit Sub
        End If

        If (Me.RadioRootCollection.Checked) Then
            newRootNode(CmbNewCollectionName.Text)
            Exit Sub
        End If
        ' One separate database entry with the same name is created under every node returned
        ' here. If the list is empty, nothing is inserted and no message is shown.
        Dim allNodes As ArrayList = TreeViewMethods.GetTreeViewAllNodes(Me.TV, True)
        If (IsNothing(allNodes)) Then Exit Sub

        'now we have the node, add this as a child to this node
        For Each node As TreeNode In allNodes
            Dim entry As New DBJournalEntry
            entry.setCommonTexts(CmbNewCollectionName.Text, "")
            entry.ParentID = node.Name
            entry.setEntryType(DBEntry.EnumEntryType.Collection)
            entry.setCollectionType(myCollectionType)
            Dim entryList As New ArrayList
            entryList.Add(entry)
            ' Unlike the root path, a failed save here shows no message. That node is skipped and
            ' the loop continues with the rest.
            If (DBJournalEntry.InsertUpdate(Me.session, entryList, False, False, False, DateTime.MinValue) = False) Then
                Continue For
            End If
            DBJournalEntry.UpdateChildEntriesStatus(Me.session, entry, 0)
            Me.boolSuccess = True
            Dim newNode As New TreeNode(CmbNewCollectionName.Text)
            newNode.Tag = node.Name
            newNode.Name = entry.ID
            node.Nodes.Add(newNode)
        Next
        TV.ExpandAll()
    End Sub

    ''' <summary>
    ''' Cancel event button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        CloseForm()
    End Sub


    ''' <summary>
    ''' OK button 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        newCollection()
    End Sub

    ''' <summary>
    ''' Handles initialization of the tree view that is displayed in UI
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmCollections_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Add order fixes the indexes. 0 is the closed book used for unselected nodes, and 1 is
        ' the open book used for the selected node.
        Dim imageCollection As New ImageList
        imageCollection.Images.Add(My.Resources.book_closed)
        imageCollection.Images.Add(My.Resources.black_book_open)
        TV.ImageList = imageCollection
        TV.ImageIndex = 0
        TV.SelectedImageIndex = 1

        ' The tree is rebuilt from the database every time the form is shown.
        doRefresh()
    End Sub

    ''' <summary>
    ''' Refresh button click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRefresh.Click
        doRefresh()
    End Sub

    ''' <summary>
    ''' Do refreshing of the list
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub doRefresh()
        ' The tree is cleared before the query, so it stays empty if Gather fails or returns no
        ' entries.
        TV.Nodes.Clear()
        CmbNewCollectionName.Focus()
        Dim collectionList As LinkedList(Of DBJournalEntry) = Nothing
        ' This local boolSuccess shadows the field, so a failed read never changes what showForm
        ' returns.
        Dim boolSuccess As Boolean = DBJournalEntry.Gather(Me.session, collectionList, False, DBEntry.EnumEntryType.Collection, True, Nothing, False, False, False, "", False, DBEntry.EnumMediaType.Undefined, False, 0, False, False, DBEntry.EnumCategoryType.Notebook, False, myCollectionType, show_notes_from_parent_stash:=True, return_collections_stash_only:=False)
        If (boolSuccess = False) Then Exit Sub

        ' The early exits come before BeginUpdate, so every BeginUpdate is paired with EndUpdate.
        If (collectionList.LongCount <= 0) Then Exit Sub
        TV.BeginUpdate()
        For Each item As DBJournalEntry In collectionList
            Dim newNode As New TreeNode(item.NameTitle)
            newNode.Tag = item.ParentID
            newNode.Name = item.ID

            ' Entries whose parent is the dialog's parent ID become top-level nodes. All others
            ' are attached under the first node, at any depth, whose Name equals their ParentID.
            If item.ParentID = myParentCategoryID Then
                TV.Nodes.Add(newNode)
            Else
                Dim nodes() As TreeNode = TV.Nodes.Find(item.ParentID, True)
                ' An entry whose parent node is not in the tree yet is dropped. The result
                ' therefore depends on Gather returning parents before their children.
                If nodes.Count <= 0 Then Continue For
                nodes(0).Nodes.Add(newNode)
            End If
        Next
        TV.EndUpdate()
        TV.ExpandAll()
    End Sub

    ''' <summary>
    ''' Delete button click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDelete.Click
        doDelete()
    End Sub

    Public Sub doDelete()
        If (TV.Nodes.Count <= 0) Then Exit Sub
        ' Nothing is sent to the database unless the user answers Yes.
        If (MessageBox.Show(My.Resources.STR_QUESTION_ENTRY_DELETION, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes) Then Exit Sub

        Dim allNodes As ArrayList = TreeViewMethods.GetTreeViewAllNodes(Me.TV, True)
        If (IsNothing(allNodes)) Then Exit Sub
        Dim IDList As New ArrayList
        For Each node As TreeNode In allNodes
            ' Node Name carries the entry ID, so IDList holds database IDs rather than display
            ' names.
            IDList.Add(node.Name)
        Next
        If (DBJournalEntry.TrashRestoreEntriesByIDs(Me.session, IDList, True, False) = True) Then
            Me.boolSuccess = True
            ' The tree is reloaded only when the call succeeds.
            doRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Check all button click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCheckAll.Click
        TreeViewMethods.CheckUnCheckTreeViewNodes(TV, True)
    End Sub

    ''' <summary>
    ''' Uncheck all click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdUncheckAll.Click
        TreeViewMethods.CheckUnCheckTreeViewNodes(TV, False)
    End Sub

    ''' <summary>
    ''' Menu click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        TreeViewMethods.CheckUnCheckTreeViewNodes(TV, True)
    End Sub

    ''' <summary>
    ''' Menu click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        TreeViewMethods.CheckUnCheckTreeViewNodes(TV, False)
    End Sub

    ''' <summary>
    ''' Menu click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        TreeViewMethods.CheckUnCheckTreeViewChildrenNodes(TV, True)
    End Sub

    ''' <summary>
    ''' Menu click event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UncheckChildCollectionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckChildCollectionsToolStripMenuItem.Click
        TreeViewMethods.CheckUnCheckTreeViewChildrenNodes(TV, False)
    End Sub

    Private Sub DeleteCollectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteCollectionToolStripMenuItem.Click
        doDelete()
        ' This runs even when the deletion was declined or failed, so the tree is always reloaded
        ' from the database.
        doRefresh()
    End Sub

    Private Sub TV_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TV.AfterLabelEdit
        ' A cancelled or unchanged edit carries no label and keeps the name.
        If (IsNothing(e.Node)) OrElse IsNothing(e.Label) Then Exit Sub
        doEdit(e.Node, e.Node.Name, e.Label)
    End Sub

    Private Sub TV_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV.AfterSelect
        ' Copying the selected label here lets the Update button rename the selected node.
        TxtCollectionName.Text = e.Node.Text
    End Sub

    Private Sub CmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdUpdate.Click
        Dim currentNode As TreeNode = TV.SelectedNode
        If (IsNothing(currentNode)) Then Exit Sub
        doEdit(currentNode, currentNode.Name, TxtCollectionName.Text)

    End Sub

    Public Sub doEdit(ByRef inputNode As TreeNode, ByVal entryID As String, ByVal strTitle As String)
        Dim collectionList As Collections.Generic.LinkedList(Of DBJournalEntry) = Nothing
        ' entryID is passed as the filter, so the entry is re-read from the database before
        ' renaming. This local boolSuccess shadows the field.
        Dim boolSuccess As Boolean = DBJournalEntry.Gather(Me.session, collectionList, False, DBEntry.EnumEntryType.Collection, True, Nothing, False, False, False, entryID, False, DBEntry.EnumMediaType.Undefined, False, 0, False, False, DBEntry.EnumCategoryType.Notebook, False, myCollectionType, show_notes_from_parent_stash:=True, return_collections_stash_only:=False)
        If (boolSuccess = False) Then Exit Sub


        If (collectionList.LongCount <= 0) Then Exit Sub
        ' The list was checked to be non-empty just above, so this yields the first matching
        ' entry.
        Dim item As DBJournalEntry = collectionList.ElementAtOrDefault(0)
        item.NameTitle = strTitle


        Dim entryList As New ArrayList
        entryList.Add(item)
        If (DBJournalEntry.InsertUpdate(Me.session, entryList, False, False, False, DateTime.MinValue) = True) Then
            MessageBox.Show(My.Resources.STR_ENTRYSAVESUCCESS, _
            My.Resources.STR_CAPTION_SUCCESS, _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            DBJournalEntry.UpdateChildEntriesStatus(Me.session, item, 0)
            Me.boolSuccess = True
        Else
            MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, _
           My.Resources.STR_CAPTION_FAILED, _
           MessageBoxButtons.OK, _
           MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The label changes only after a successful save, so the tree never shows an unsaved name.
        If (IsNothing(inputNode) = False) Then inputNode.Text = strTitle
    End Sub


    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        TV.CollapseAll()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        TV.ExpandAll()
    End Sub
End Class
