' Shows a modal list of the attached-document entries that belong to one saved journal entry, and
' lets the user add, edit, export and delete them. showForm stores the session and parent entry in
' the form's fields before ShowDialog. Once the form is shown, configure calls doReindexFiles,
' which rebuilds the list view from the database. Each row keeps its attachment's ID in Tag, and
' that ID is what edit, export and delete act on. Adding and editing reload the list when the
' attachment dialog returns True, and deletion always reloads it.
#Region "Option directives and References"
Imports DaltaRex.cCommonFunctions1
Imports DaltaRex.cMyMELVONOR
#End Region
Public Class FrmEntryAttachments
    Public parentRootForm As Form = Nothing
    Public session As TeldeliaDiarySession = Nothing
    Public myEntry As DBJournalEntry = Nothing
  

#Region "Initiators and Logic about Entry Selection"
    ''' <summary>
    ''' Returns without any message when the entry is Nothing, so callers get no feedback in that
    ''' case.
    ''' </summary>
    Public Shared Sub showForm(ByRef inputSession As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry)
        If IsNothing(inputEntry) = True Then Exit Sub
        Dim myForm As New FrmEntryAttachments
     
        ' An entry with an empty ID is refused with a message asking the user to save it first.
        ' The form object created above is then never shown.
        If inputEntry.ID.Length <= 0 Then
            MessageBox.Show("Error: Please save the journal entry first! then return to this feature.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        myForm.myEntry = inputEntry
        myForm.session = inputSession

        myForm.ShowDialog()
    End Sub

    Public Sub ReleaseAllControls()

    End Sub
    ''' <summary>
    ''' Runs from FormClosing as well, so closing the window by any means disposes the form.
    ''' </summary>
    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub
    Private Sub FrmEntryAttachments_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmEntryAttachments_Load(sender As Object, e As EventArgs) Handles Me.Load
       
    End Sub

    Private Sub FrmEntryAttachments_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        configure()
    End Sub

    Public Sub configure()
        doReindexFiles()
    End Sub

    Private Sub CmdNew_Click(sender As Object, e As EventArgs) Handles CmdNew.Click
        ' Passes an empty string as the ID, where editing passes the selected row's ID. The list
        ' is reloaded only when the dialog returns True.
        If FrmAttachedFile.showForm(session, myEntry, "") = True Then doReindexFiles()

    End Sub

    Public Sub doReindexFiles()
        Dim myEntries As LinkedList(Of DBJournalEntry) = Nothing

        LVFiles.Items.Clear()
        ' Asks Gather for attached-document entries, passing the parent entry's ID. If Gather
        ' returns False, the list stays cleared and the count label keeps its previous text.
        If DBJournalEntry.Gather(session, myEntries, False, DBEntry.EnumEntryType.Attached_document, True, DateTime.MinValue, False, False, False, myEntry.ID, True, Nothing, False, 0, False, False, DBEntry.EnumCategoryType.Notebook, False, DBEntry.EnumCollectionType.Notebook, False, False) = False Then Exit Sub
        ' BeginUpdate and EndUpdate stop the list view from redrawing after every added row.
        LVFiles.BeginUpdate()
        Dim eachEntry As DBJournalEntry

        For Each eachEntry In myEntries
            AddLVFilesEntry(eachEntry)
        Next
        LVFiles.EndUpdate()
        ' For example, three gathered entries give the label "3 files stored in DB."
        LabelCount.Text = myEntries.LongCount & " files stored in DB."
    End Sub

    Public Sub AddLVFilesEntry(ByRef inputEntry As DBJournalEntry)
        Dim newItem As New ListViewItem(inputEntry.NameTitle)
        newItem.SubItems.Add(inputEntry.StoredFilename)
        newItem.SubItems.Add(FormatBytes(inputEntry.StoredFileLength))
        newItem.SubItems.Add(inputEntry.CreationDateTime.ToLongDateString & "; " & inputEntry.CreationDateTime.ToLongTimeString)
        newItem.SubItems.Add(inputEntry.LastModificationDateTime.ToLongDateString & "; " & inputEntry.LastModificationDateTime.ToLongTimeString)
        ' The ID stored in Tag is what doEditEntry, doExportSelectedFile and doDelete read back.
        ' Storing it in Name as well makes the row findable by key.
        newItem.Tag = inputEntry.ID
        newItem.Name = inputEntry.ID
        LVFiles.Items.Add(newItem)
    End Sub


#End Region

#Region "Edit data"
    Private Sub CmdRefresh_Click(sender As Object, e As EventArgs) Handles CmdRefresh.Click
        doReindexFiles()
    End Sub

    Private Sub CmdEdit_Click(sender As Object, e As EventArgs) Handles CmdEdit.Click
        doEditEntry()
    End Sub
    Public Sub doEditEntry()
        ' When several rows are selected, only the first one is used.
        If LVFiles.SelectedItems.Count <= 0 Then Exit Sub
        If FrmAttachedFile.showForm(session, myEntry, LVFiles.SelectedItems(0).Tag) = True Then doReindexFiles()
    End Sub
    Private Sub LVFiles_DoubleClick(sender As Object, e As EventArgs) Handles LVFiles.DoubleClick
        doEditEntry()
    End Sub
#End Region

    Private Sub CmdExport_Click(sender As Object, e As EventArgs) Handles CmdExport.Click
        doExportSelectedFile()
    End Sub
    Public Sub doExportSelectedFile()
        If LVFiles.SelectedItems.Count <= 0 Then Exit Sub
        Dim myEntries As LinkedList(Of DBJournalEntry) = Nothing
        ' Passes the selected row's ID in the slot where doReindexFiles passes the parent ID, with
        ' the following flag False instead of True.
        If DBJournalEntry.Gather(session, myEntries, False, DBEntry.EnumEntryType.Attached_document, True, DateTime.MinValue, False, False, False, LVFiles.SelectedItems(0).Tag, False, Nothing, False, 0, False, False, DBEntry.EnumCategoryType.Notebook, False, DBEntry.EnumCollectionType.Notebook, False, False) = False Then
            MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
        ' An empty result means there is no attachment to export.
        If myEntries.Count <= 0 Then Exit Sub
        Dim fileEntry As DBJournalEntry = myEntries(0)

        Dim dlgSaveFile As New SaveFileDialog
        dlgSaveFile.FileName = fileEntry.StoredFilename
        dlgSaveFile.Filter = "All files *.*|*.*"
        dlgSaveFile.Title = "Save media/attachment as"
        If dlgSaveFile.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The chosen path is formatted into both the success message and the failure message.
        If DBJournalEntry.ExportFile(session, fileEntry, dlgSaveFile.FileName) = True Then
            MessageBox.Show(String.Format(My.Resources.STR_FILESAVED, dlgSaveFile.FileName), My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(String.Format(My.Resources.STR_FILENOTSAVED, dlgSaveFile.FileName), My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub CmdDelete_Click(sender As Object, e As EventArgs) Handles CmdDelete.Click
        doDelete()
    End Sub
    Public Sub doDelete()
        ' Deletion acts on checked rows, whereas editing and export act on the selected row.
        If LVFiles.CheckedItems.Count <= 0 Then Exit Sub
        If MessageBox.Show(My.Resources.STR_QUESTION_ENTRY_DELETION, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        For Each eachItem As ListViewItem In LVFiles.CheckedItems
            Dim eachEntryID As String = eachItem.Tag
            Dim myEntries As ArrayList = Nothing
            ' Each ID is looked up again through the generic table query. IDs that are not found
            ' are skipped silently.
            If GatherEntriesFromDBExt(session, "DBJournalEntry", myEntries, eachEntryID, False) = False Then Continue For
            If myEntries.Count <= 0 Then Continue For
            DeleteEntriesInDB(session, "DBJournalEntry", myEntries)
        Next

        ' After the loop, the parent entry's child status is updated and the list is reloaded,
        ' once per batch rather than once per row.
        DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
        doReindexFiles()
    End Sub


End Class
