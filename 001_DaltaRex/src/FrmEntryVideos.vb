''' <summary>
''' Video list dialog; its Close button returns DialogResult.Cancel, never OK.
''' </summary>
Public Class FrmEntryVideos
    Public parentRootForm As Form = Nothing
    Public session As TeldeliaDiarySession = Nothing
    Public myEntry As DBJournalEntry = Nothing
    ''' <summary>
    ''' Set to True only by AttachVideo, EditVideo and doDelete, and never reset, so one successful
    ''' change during the dialog makes showForm return True even if later actions fail.
    ''' </summary>
    Public boolSuccess As Boolean = False

    ''' <summary>
    ''' Videos are files attached to a saved entry (AttachedMedia, MediaType Video). Returns True
    ''' when a video was attached, edited or deleted.
    ''' </summary>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry) As Boolean
        ' A missing entry returns False with no message. An entry with an empty ID has not been
        ' saved, so it has no ID that new videos could use as their parent.
        If IsNothing(inputEntry) Then Return False
        If inputEntry.ID.Length <= 0 Then
            MessageBox.Show("Error: Please save the journal entry first! then return to this feature.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Dim frmViewer As New FrmEntryVideos
        frmViewer.myEntry = inputEntry
        frmViewer.session = inputSession
        ' ShowDialog blocks until the form closes. The result is read from boolSuccess afterwards,
        ' not from the dialog result, which the Close button leaves as Cancel.
        frmViewer.ShowDialog()
        Return frmViewer.boolSuccess
    End Function

    Public Sub ReleaseAllControls()

    End Sub

    Public Sub CloseForm()
        ReleaseAllControls()
        Dispose()
    End Sub

    Private Sub FrmEntryVideos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    ''' <summary>
    ''' Loading waits for Shown. By then showForm has set session and myEntry, which doReindexVideos
    ''' needs for its query.
    ''' </summary>
    Private Sub FrmEntryVideos_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        configure()
    End Sub

    Public Sub configure()
        doReindexVideos()
    End Sub

    Public Sub doReindexVideos()
        ' The list is cleared before the query. If Gather fails, the list stays empty and
        ' LabelCount keeps its previous text.
        LVVideos.Items.Clear()
        Dim Entries As LinkedList(Of DBJournalEntry) = Nothing
        ' The entry's media of type Video, as FrmEntryVox lists its recordings.
        If Not DBJournalEntry.Gather(session, Entries, False, DBEntry.EnumEntryType.Multimedia, True, Nothing, False, False, False, myEntry.ID, True, DBEntry.EnumMediaType.Video, True, 0, False, False, DBEntry.EnumCategoryType.Notebook, False, DBEntry.EnumCollectionType.Notebook, False, False) Then Exit Sub
        ' BeginUpdate and EndUpdate suspend repainting, so many rows are added without a redraw
        ' for each one.
        LVVideos.BeginUpdate()
        For Each a As DBJournalEntry In Entries
            AddLVVideoEntry(a)
        Next
        LVVideos.EndUpdate()
        ' The label counts the gathered records. For example, three matching videos give "3 videos
        ' stored in DB."
        LabelCount.Text = Entries.LongCount & " videos stored in DB."
    End Sub

    Public Sub AddLVVideoEntry(ByRef inputEntry As DBJournalEntry)
        ' The columns are, in order: title, description, formatted stored size, creation time and
        ' last modification time. Each time shows as a long date and a long time joined by "; ".
        Dim lvItem As New ListViewItem(inputEntry.NameTitle)
        lvItem.SubItems.Add(inputEntry.Description)
        lvItem.SubItems.Add(cCommonFunctions1.FormatBytes(inputEntry.StoredFileLength))
        lvItem.SubItems.Add(inputEntry.CreationDateTime.ToLongDateString & "; " & inputEntry.CreationDateTime.ToLongTimeString)
        lvItem.SubItems.Add(inputEntry.LastModificationDateTime.ToLongDateString & "; " & inputEntry.LastModificationDateTime.ToLongTimeString)
        ' The ID in Tag is what edit, delete, export and play use to re-read the record.
        lvItem.Tag = inputEntry.ID
        ' The ID is also used as the item's Name, so a row can be found by key in LVVideos.Items.
        lvItem.Name = inputEntry.ID
        LVVideos.Items.Add(lvItem)
    End Sub

    Private Sub CmdRefresh_Click(sender As Object, e As EventArgs) Handles CmdRefresh.Click
        doReindexVideos()
    End Sub

    Private Sub CmdNew_Click(sender As Object, e As EventArgs) Handles CmdNew.Click
        ' There is no video capture: New attaches a video file the user picks.
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Video files|*.avi;*.mp4;*.mkv;*.mov;*.wmv;*.mpg;*.mpeg;*.webm|All files *.*|*.*"
        OpenFileDialog1.Title = "Attach a video"
        ' Cancelling the file picker ends here, before anything touches the database.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        AttachVideo(OpenFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' Stores the file as a video of this entry, titled with its file name.
    ''' </summary>
    Public Function AttachVideo(path As String) As Boolean
        ' When the parent entry is protected, the attach is refused silently with False and no
        ' message.
        If DBEntry.isEntryProtected(myEntry) Then Return False
        Dim myVideo As New DBJournalEntry
        ' setFileValues receives the path and the size from GetFileSize converted to ULong. The
        ' title is then copied from StoredFilename and the description is set to "n/a".
        myVideo.setFileValues(path, CULng(cCommonFunctions1.GetFileSize(path)))
        myVideo.setCommonTexts(myVideo.StoredFilename, "n/a")
        myVideo.setEntryType(DBEntry.EnumEntryType.AttachedMedia)
        myVideo.setMediaType(DBEntry.EnumMediaType.Video)
        ' The parent ID is myEntry.ID, the same ID that doReindexVideos passes to Gather.
        myVideo.setParentID(myEntry.ID)
        Try
            ' The file is opened read-only with FileShare.Read, so other programs can still read
            ' it. If the file is missing, locked or denied, the method stops here and nothing is
            ' written.
            myVideo.documentBlobSource = New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Catch ex As Exception
            MessageBox.Show("Error occured, or access denied while trying to open the source file for storage! Check and try again.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Dim arrNewRecords As New ArrayList
        arrNewRecords.Add(myVideo)
        ' A new record is stored with Now as the time argument. EditVideo passes the record's own
        ' CreationDateTime instead.
        If Not DBJournalEntry.InsertUpdate(session, arrNewRecords, True, False, False, Now) Then
            MessageBox.Show(String.Format(My.Resources.STR_FILENOTSAVED, path), My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        boolSuccess = True
        ' Child status is refreshed after attach and delete, the two actions that change which
        ' videos belong to myEntry. EditVideo does not call it.
        DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
        doReindexVideos()
        Return True
    End Function

    Private Sub CmdEdit_Click(sender As Object, e As EventArgs) Handles CmdEdit.Click
        doEditEntry()
    End Sub

    Private Sub LVVideos_DoubleClick(sender As Object, e As EventArgs) Handles LVVideos.DoubleClick
        doEditEntry()
    End Sub

    Public Sub doEditEntry()
        If LVVideos.SelectedItems.Count <= 0 Then
            Exit Sub
        End If
        ' Edit, export and play all act on the first selected row only. The record is re-read
        ' through the ID kept in Tag.
        Dim videoEntry As DBJournalEntry = getMediaEntry(LVVideos.SelectedItems.Item(0).Tag)
        If IsNothing(videoEntry) Then
            Exit Sub
        End If
        ' Cancel gives an empty text, which keeps the old value.
        Dim strTitle As String = InputBox("Title:", "Edit video", videoEntry.NameTitle)
        Dim strDescription As String = InputBox("Description:", "Edit video", videoEntry.Description)
        ' EditVideo does not reuse this record. It looks up the ID again and checks protection
        ' itself, so it can also be called without the list.
        EditVideo(videoEntry.ID, strTitle, strDescription)
    End Sub

    Public Function EditVideo(id As String, title As String, description As String) As Boolean
        ' Protection is checked on the parent entry, not on the video being edited.
        If DBEntry.isEntryProtected(myEntry) Then Return False
        Dim videoEntry As DBJournalEntry = getMediaEntry(id)
        If IsNothing(videoEntry) Then Return False
        ' Both texts from the InputBox calls are passed through unchanged.
        videoEntry.setCommonTexts(title, description)
        Dim arrRecords As New ArrayList
        arrRecords.Add(videoEntry)
        If Not DBJournalEntry.InsertUpdate(session, arrRecords, False, False, False, videoEntry.CreationDateTime) Then
            MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        boolSuccess = True
        doReindexVideos()
        Return True
    End Function

    Private Sub CmdDelete_Click(sender As Object, e As EventArgs) Handles CmdDelete.Click
        doDelete()
    End Sub

    ''' <summary>
    ''' Deletes the checked rows permanently after the user agrees.
    ''' </summary>
    Public Sub doDelete()
        ' Deletion uses the checked boxes, not the selection. So several videos can go at once,
        ' while edit and export work on one.
        If LVVideos.CheckedItems.Count <= 0 Then
            Exit Sub
        End If
        If MessageBox.Show(My.Resources.STR_QUESTION_ENTRY_DELETION, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
            Exit Sub
        End If
        For Each lvItem As ListViewItem In LVVideos.CheckedItems
            Dim aEntries As ArrayList = Nothing
            ' Each checked row is looked up again by the ID in its Tag. A row whose lookup fails
            ' or finds nothing is skipped, and the loop moves on to the next one.
            If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", aEntries, lvItem.Tag, False) Then Continue For
            If aEntries.Count <= 0 Then Continue For
            cMyMELVONOR.DeleteEntriesInDB(session, "DBJournalEntry", aEntries)
        Next
        ' These steps run once the user has confirmed, whatever happened to the individual rows.
        boolSuccess = True
        DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
        doReindexVideos()
    End Sub

    Private Sub CmdExport_Click(sender As Object, e As EventArgs) Handles CmdExport.Click
        If LVVideos.SelectedItems.Count <= 0 Then
            Exit Sub
        End If
        Dim videoEntry As DBJournalEntry = getMediaEntry(LVVideos.SelectedItems.Item(0).Tag)
        If IsNothing(videoEntry) Then
            Exit Sub
        End If
        Dim SaveFileDialog1 As New SaveFileDialog
        ' The save dialog suggests the name the file was stored under.
        SaveFileDialog1.FileName = videoEntry.StoredFilename
        SaveFileDialog1.Filter = "All files *.*|*.*"
        SaveFileDialog1.Title = "Save media/attachment as"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        ExportVideo(videoEntry.ID, SaveFileDialog1.FileName)
    End Sub

    Public Function ExportVideo(id As String, path As String) As Boolean
        Dim videoEntry As DBJournalEntry = getMediaEntry(id)
        ' AndAlso skips ExportFile when no record was found. A missing record and a failed export
        ' both end in the same "not saved" message. If the lookup itself failed, getMediaEntry's
        ' message appears first.
        If Not IsNothing(videoEntry) AndAlso DBJournalEntry.ExportFile(session, videoEntry, path) Then
            MessageBox.Show(String.Format(My.Resources.STR_FILESAVED, path), My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
        MessageBox.Show(String.Format(My.Resources.STR_FILENOTSAVED, path), My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>
    ''' Returns the first matching record or Nothing. A message appears only when the lookup itself
    ''' fails.
    ''' </summary>
    Public Function getMediaEntry(id As String) As DBJournalEntry
        Dim aEntries As ArrayList = Nothing
        ' A failed lookup shows an error and returns Nothing. A lookup that succeeds with no rows
        ' returns Nothing silently, so callers only need to check for Nothing.
        If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", aEntries, id, False) Then
            MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        If aEntries.Count <= 0 Then
            Return Nothing
        End If
        ' Only the first match is used. Any further records with the same ID are ignored.
        Return aEntries.Item(0)
    End Function

    Private Sub CmdPlay_Click(sender As Object, e As EventArgs) Handles CmdPlay.Click
        doPlay()
    End Sub

    ''' <summary>
    ''' Writes the video to a temp file with its own extension and opens it with the desktop's
    ''' default program.
    ''' </summary>
    Public Sub doPlay()
        If LVVideos.SelectedItems.Count <= 0 Then
            Exit Sub
        End If
        Dim videoEntry As DBJournalEntry = getMediaEntry(LVVideos.SelectedItems.Item(0).Tag)
        If IsNothing(videoEntry) Then
            Exit Sub
        End If
        ' The stored file's extension is added to the generated temporary name. For example, a
        ' video stored as "clip.mp4" gets a temporary name ending in ".mp4", which lets the
        ' default program for that type open it.
        Dim strTempFile As String = cCommonFunctions1.GenerateWindowsTempPathFilename(False) & IO.Path.GetExtension(videoEntry.StoredFilename)
        ' The file is opened only if writing the blob succeeded. A failed write ends the method
        ' here without a message.
        If DBJournalEntry.WriteDocumentBlobToFile(session, videoEntry, strTempFile) Then
            cCommonFunctions1.OpenInternetUrlOrFile(strTempFile)
        End If
    End Sub
End Class
