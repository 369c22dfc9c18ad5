' Lists the voice recordings attached to one journal entry and lets the user record, edit, play,
' export and delete them. showForm sets myEntry and session before showing the form modally, and
' the Shown event fills the list through doReindexVoiceRecordings. Each list row keeps the
' recording's ID in its Tag. The action handlers read that ID, load the entry again from the
' database and reload the list after any change. Every query uses session and myEntry, so both
' must be set before the form is shown.
Imports Google.GData.Client
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Public Class FrmEntryVox
    Public parentRootForm As Form = Nothing
    Public session As TeldeliaDiarySession = Nothing
    Public myEntry As DBJournalEntry = Nothing

    ''' <summary>
    ''' Returns silently when no entry is given. An entry whose ID is empty has not been saved yet,
    ''' so the user gets an error message and the form is not shown.
    ''' </summary>
    Public Shared Sub showForm(ByRef inputSession As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry)
        If IsNothing(inputEntry) Then
            Exit Sub
        End If

        Dim frmViewer As New FrmEntryVox
        If inputEntry.ID.Length <= 0 Then
            MessageBox.Show("Error: Please save the journal entry first! then return to this feature.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        frmViewer.myEntry = inputEntry
        frmViewer.session = inputSession
        frmViewer.ShowDialog()
    End Sub

    Public Sub ReleaseAllControls()

    End Sub

    Public Sub CloseForm()
        ReleaseAllControls()
        Dispose()
    End Sub

    ''' <summary>
    ''' Disposing during FormClosing ends this instance, so a closed form cannot be shown again.
    ''' </summary>
    Private Sub FrmEntryVox_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmEntryVox_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Loading on Shown rather than Load means the form is already visible while the database query
    ''' runs.
    ''' </summary>
    Private Sub FrmEntryVox_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        configure()
    End Sub

    Public Sub configure()
        doReindexVoiceRecordings()
    End Sub

    Public Sub doReindexVoiceRecordings()
        ' clear listview items
        LVVox.Items.Clear()
        ' gather entries from DB
        Dim Entries As LinkedList(Of DBJournalEntry) = Nothing

        ' Asks for audio media entries whose parent is myEntry.ID. If the query fails, the cleared
        ' list stays empty and the count label keeps its earlier text.
        If Not DBJournalEntry.Gather(session, Entries, False, DBEntry.EnumEntryType.MediaAudio, True, Nothing, False, False, False, myEntry.ID, True, DBEntry.EnumMediaType.None, True, 0, False, False, DBEntry.EnumCategoryType.Notebook, False, DBEntry.EnumCollectionType.Notebook, False, False) Then

        Else
            ' over all elements and the listview items
            LVVox.BeginUpdate()
            For Each a As DBJournalEntry In Entries
                ' Insert a new item in the list with the following properties.
                AddLVVoxEntry(a)
            Next
            LVVox.EndUpdate()
            LabelCount.Text = Entries.LongCount & " voice recordings stored in DB."
        End If
    End Sub

    ''' <summary>
    ''' Builds one row with these columns: title, description, duration from mediaLength in seconds,
    ''' creation time and last modification time. Each time is shown as "long date; long time". The
    ''' ID goes into Tag, which edit, export, play and delete read, and into Name so rows can be
    ''' found by key.
    ''' </summary>
    Public Sub AddLVVoxEntry(ByRef inputEntry As DBJournalEntry)
        Dim lvItem As New ListViewItem(inputEntry.NameTitle)
        lvItem.SubItems.Add(inputEntry.Description)
        lvItem.SubItems.Add(cCommonFunctions1.CalculateSecondsToTime(inputEntry.mediaLength))
        lvItem.SubItems.Add(inputEntry.CreationDateTime.ToLongDateString & "; " & inputEntry.CreationDateTime.ToLongTimeString)
        lvItem.SubItems.Add(inputEntry.LastModificationDateTime.ToLongDateString & "; " & inputEntry.LastModificationDateTime.ToLongTimeString)
        lvItem.Tag = inputEntry.ID
        lvItem.Name = inputEntry.ID
        LVVox.Items.Add(lvItem)
    End Sub

    Private Sub CmdRefresh_Click(sender As Object, e As EventArgs) Handles CmdRefresh.Click
        doReindexVoiceRecordings()
    End Sub

    Private Sub CmdNew_Click(sender As Object, e As EventArgs) Handles CmdNew.Click
        ' The list is reloaded only when the recorder form returns True.
        If FrmVoiceRecorder.showForm(session, myEntry, "") Then
            doReindexVoiceRecordings()
        End If
    End Sub

    Private Sub CmdEdit_Click(sender As Object, e As EventArgs) Handles CmdEdit.Click
        doEditEntry()
    End Sub

    Public Sub doEditEntry()
        ' Only the first selected row is edited, even when several are selected.
        If LVVox.SelectedItems.Count <= 0 Then
            Exit Sub
        End If

        ' open existing entry for editing...
        If FrmVoiceRecorder.showForm(session, myEntry, LVVox.SelectedItems.Item(0).Tag) Then
            doReindexVoiceRecordings()
        End If
    End Sub

    Private Sub LVVox_DoubleClick(sender As Object, e As EventArgs) Handles LVVox.DoubleClick
        doEditEntry()
    End Sub

    Private Sub CmdDelete_Click(sender As Object, e As EventArgs) Handles CmdDelete.Click
        doDelete()
    End Sub

    Public Sub doDelete()
        ' Deletion uses checked rows, not selected ones. A row that is only highlighted is never
        ' deleted.
        If LVVox.CheckedItems.Count <= 0 Then
            Exit Sub
        End If

        ' get user permission
        Dim result As DialogResult = _
            MessageBox.Show(My.Resources.STR_QUESTION_ENTRY_DELETION, "Warning", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Warning)
        If Not result = DialogResult.Yes Then
            Exit Sub
        End If


        For Each lvItem As ListViewItem In LVVox.CheckedItems
            Dim entryID As String = lvItem.Tag

            ' verify entry
            Dim aEntries As ArrayList = Nothing
            ' Each ID is looked up again before deleting. A failed lookup or an empty result skips
            ' that row without a message, and the other checked rows are still processed.
            If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", aEntries, entryID, False) Then
                Continue For
            End If

            If aEntries.Count <= 0 Then
                Continue For
            End If

            cMyMELVONOR.DeleteEntriesInDB(session, "DBJournalEntry", aEntries)
        Next

        ' auto-update parent object (myEntry)
        DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)

        ' The parent's child status is updated first, then the list is reloaded so the deleted
        ' rows disappear.
        doReindexVoiceRecordings()
    End Sub

    Private Sub CmdExport_Click(sender As Object, e As EventArgs) Handles CmdExport.Click
        doExportSelectedRecording()
    End Sub

    Public Sub doExportSelectedRecording()
        If LVVox.SelectedItems.Count <= 0 Then
            Exit Sub
        End If

        ' getMediaEntry already shows an error when the lookup fails, so a Nothing result here
        ' just ends the export.
        Dim voiceEntry As DBJournalEntry = getMediaEntry(LVVox.SelectedItems.Item(0).Tag)
        If IsNothing(voiceEntry) Then
            Exit Sub
        End If

        Dim SaveFileDialog1 As New SaveFileDialog
        ' Offers a generated file name, and the filter limits the dialog to .wav files.
        SaveFileDialog1.FileName = cCommonFunctions1.GenerateNewFilename()
        SaveFileDialog1.Filter = "Wave files *.wav|*.wav"
        SaveFileDialog1.Title = "Save media/attachment as"

        If Not SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Exit Sub
        End If

        ' Reports success or failure in a message box that includes the chosen path.
        If DBJournalEntry.ExportFile(session, voiceEntry, SaveFileDialog1.FileName) Then
            MessageBox.Show(String.Format(My.Resources.STR_FILESAVED, SaveFileDialog1.FileName), My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(String.Format(My.Resources.STR_FILENOTSAVED, SaveFileDialog1.FileName), My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first matching entry. An error message appears only when the query itself fails.
    ''' A successful query with no match returns Nothing without a message.
    ''' </summary>
    Public Function getMediaEntry(id As String) As DBJournalEntry
        Dim aEntries As ArrayList = Nothing
        If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", aEntries, id, False) Then
            MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If

        If aEntries.Count <= 0 Then
            Return Nothing
        End If

        Return aEntries.Item(0)
    End Function

    Private Sub CmdPlay_Click(sender As Object, e As EventArgs) Handles CmdPlay.Click
        doPlay()
    End Sub

    Public Sub doPlay()
        ' get selected entry, gather from DB, save temporarily, then play.
        If LVVox.SelectedItems.Count <= 0 Then
            Exit Sub
        End If

        Dim voiceEntry As DBJournalEntry = getMediaEntry(LVVox.SelectedItems.Item(0).Tag)
        If IsNothing(voiceEntry) Then
            Exit Sub
        End If

        ' Passes only the ID to the player. The lookup above just confirms that the entry still
        ' exists.
        FrmPlaySound.showForm(session, voiceEntry.ID)
    End Sub


End Class
