Public Class FrmAttachedFile
    'input session from the instantiating parent form.
    Public session As TeldeliaDiarySession = Nothing
    'input: the journal entry the file is attached to (its parent).
    Public myEntry As DBJournalEntry = Nothing
    'out the complete updated file record object
    Public myFile As New DBJournalEntry
    'in case of update: the ID of the attached-file record to load and update.
    Public myFileID As String = ""
    'returns true if the call returns successful
    Public boolSuccess As Boolean = False
    'used to note if the media box has been changed to replace the blob in the database.
    Public boolMediaReplaced As Boolean = False

    ''' <summary>
    ''' Returns False without showing the dialog when no entry is given; otherwise returns
    ''' boolSuccess, which only turns True after a successful save.
    ''' </summary>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, Optional ByVal inputFileID As String = "") As Boolean
        If IsNothing(inputEntry) Then Return False
        Dim frmEmbeddedAddEdit As New FrmAttachedFile
        frmEmbeddedAddEdit.myEntry = inputEntry
        frmEmbeddedAddEdit.session = inputSession
        frmEmbeddedAddEdit.myFileID = inputFileID
        frmEmbeddedAddEdit.ShowDialog()
        Return frmEmbeddedAddEdit.boolSuccess
    End Function


    Public Sub ReleaseAllControls()

    End Sub
    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every way of closing, including Cancel through its DialogResult, ends here, so CloseForm
    ''' always runs.
    ''' </summary>
    Private Sub FrmAttachedFile_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmAttachedFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Loading happens once the form is on screen, so any error box appears over the dialog.
    ''' </summary>
    Private Sub FrmAttachedFile_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        configure()
    End Sub
    Public Sub configure()

        ' An empty myFileID means a new attachment, and myFile stays the blank record made with
        ' the form.
        If myFileID.Length > 0 Then
            'means update old item:
            Dim allEntriesList As ArrayList = Nothing
            If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", allEntriesList, myFileID, False) Then
                MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            If allEntriesList.Count <= 0 Then
                Me.Close()
                Exit Sub
            End If
            ' Only the first record returned is used.
            myFile = CType(allEntriesList.Item(0), DBJournalEntry)
            'let's put them in:
            TxtTitle.Text = myFile.NameTitle
            TxtDescription.Text = myFile.Description
            TxtPath.Text = myFile.StoredFilename
            LabelFileSize.Text = cCommonFunctions1.FormatBytes(myFile.StoredFileLength)
        End If
    End Sub

    Private Sub CmdLocate_Click(sender As Object, e As EventArgs) Handles CmdLocate.Click

        ' Cancelling the picker keeps the previous path, size and replace flag.
        If ofnFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        TxtPath.Text = ofnFile.FileName
        LabelFileSize.Text = cCommonFunctions1.FormatBytes(cCommonFunctions1.GetFileSize(ofnFile.FileName))
        'replace the source stream in the source object
        boolMediaReplaced = True

        myFile.StoredFilePath = ofnFile.FileName
        myFile.StoredFileLength = cCommonFunctions1.GetFileSize(ofnFile.FileName)
        ' Only the name is stored here, e.g. "C:\docs\a.pdf" gives "a.pdf"; the full path stays in
        ' StoredFilePath for opening the stream.
        myFile.StoredFilename = New IO.FileInfo(ofnFile.FileName).Name
    End Sub


    Private Sub TextBoxes_Click(sender As Object, e As EventArgs) Handles TxtTitle.Click, TxtPath.Click, TxtDescription.Click
        Dim localBox As TextBox = CType(sender, TextBox)
        localBox.SelectAll()
    End Sub


    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles CmdOK.Click
        ' OK does nothing until a file has been loaded or picked.
        If TxtPath.TextLength <= 0 Then Exit Sub
        'prepare entry:
        If IsNothing(myEntry) Then
            Exit Sub
        End If
        ' A protected entry is refused silently and the dialog stays open.
        If DBEntry.isEntryProtected(myEntry) Then Exit Sub


        'first let's test if the journal entry exists
        Dim preCheckList As ArrayList = Nothing
        If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", preCheckList, myEntry.ID, False) OrElse preCheckList.Count <= 0 Then
            MessageBox.Show("Error: Entry does not exists!", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Else
            myFile.setCommonTexts(TxtTitle.Text, TxtDescription.Text)
            myFile.setMediaType(DBEntry.EnumMediaType.File)
            myFile.setParentID(myEntry.ID)
            myFile.setEntryType(DBEntry.EnumEntryType.AttachedFile)
            Dim tmpList As New ArrayList
            tmpList.Add(myFile)

            'Expecting the caller has set the relevant operational fields (name, path and length), it is now onward to stream the actual data directly from source to blob source:
            If boolMediaReplaced Then
                ' The stream is opened only for a newly picked file; otherwise the stored blob is
                ' left as it is.
                Try
                    myFile.documentBlobSource = New IO.FileStream(myFile.StoredFilePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                Catch ex As Exception
                    MessageBox.Show("Error occured, or access denied while trying to open the source file for storage! Check and try again.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If
            ' Now is passed in as the save time.
            If DBJournalEntry.InsertUpdate(session, tmpList, boolMediaReplaced, False, False, Now) Then
                MessageBox.Show(String.Format(My.Resources.STR_FILESAVED, myFile.StoredFilename), My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
                boolSuccess = True

                'updates the attachment counts of the entry and its parents if update is successful.
                DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
                Me.Close()
            Else
                MessageBox.Show(String.Format(My.Resources.STR_FILENOTSAVED, myFile.StoredFilename), My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub
End Class
