' Records a voice clip from a microphone, plays it back and stores it as an audio attachment of a
' journal entry, or exports it as a WAV file. Every recording, playback, save and export works
' through one temporary file, strOutputFile, which is deleted when the form closes. Callers open
' the form through showForm, which sets the entry, the session and an optional existing media ID
' before the dialog is shown. Once the form is shown, configure loads any existing media into the
' temp file. The Record, DataAvailable and RecordingStopped handlers then fill that file, and Save
' writes the result to the database.
Imports System.IO
Imports System.Collections.ObjectModel
Imports NAudio.Wave
Imports NAudio.CoreAudioApi
''' <summary>
''' Form to record, play and save a voice recording attached to an entry
''' </summary>
''' <remarks></remarks>
Public Class FrmVoiceRecorder
    Public parentRootForm As System.Windows.Forms.Form = Nothing
    Public session As TeldeliaDiarySession = Nothing
    Public myEntry As DBJournalEntry = Nothing
    Public myMedia As DBJournalEntry = New DBJournalEntry()
    Public myMediaID As String = ""
    Public boolMediaReplaced As Boolean = False
    Public boolSuccess As Boolean = False
    ''' <summary>
    ''' The temp path is created when the form is built. Recording overwrites it, configure fills it
    ''' from a stored blob, and Save, Save As and Play read it.
    ''' </summary>
    Public strOutputFile As String = cCommonFunctions1.GenerateWindowsTempPathFilename(False)

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' With no entry set, Save leaves at its first check, so this overload can only record, play
    ''' and export.
    ''' </summary>
    Public Shared Sub showForm()
        Dim objVoiceRecorder As New FrmVoiceRecorder
        objVoiceRecorder.ShowDialog()  ' Show the dialog.
    End Sub
    ''' <summary>
    ''' Returns boolSuccess, which is True only after a successful database save. A Nothing entry
    ''' returns False without showing the form.
    ''' </summary>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, Optional ByVal inputVoiceID As String = "") As Boolean
        If IsNothing(inputEntry) Then
            Return False
        End If
        Dim objVoiceRecorder As New FrmVoiceRecorder
        objVoiceRecorder.myEntry = inputEntry
        objVoiceRecorder.session = inputSession
        objVoiceRecorder.myMediaID = inputVoiceID
        objVoiceRecorder.ShowDialog()  ' Show the dialog.
        Return objVoiceRecorder.boolSuccess
    End Function


    Sub ReleaseAllControls()
        ' Do anything here to release resources after you close the form.
    End Sub

    ''' <summary>
    ''' Runs from FormClosing, so an active capture is stopped before its output file is deleted.
    ''' </summary>
    Public Sub CloseForm()
        If Not IsNothing(waveIn) Then
            StopRecording()
        End If
        cCommonFunctions1.DeleteFile(strOutputFile)
        ReleaseAllControls()
        Me.Dispose()
    End Sub
    Private Sub FrmVoiceRecorder_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub
    ''' <summary>
    ''' Selects all text on click, for both the title and the description boxes.
    ''' </summary>
    Private Sub TextBoxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTitle.Click, TxtDescription.Click
        Dim theTextbox As TextBox = CType(sender, TextBox)
        theTextbox.SelectAll()
    End Sub
    Private Sub FrmVoiceRecorder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' WASAPI capture needs OS major version 6 or later. Below that, only the WaveIn option
        ' remains usable.
        If (Environment.OSVersion.Version.Major < 6) Then ' Not Vista or Win7
            radioButtonWasapi.Enabled = False
            comboDevices.Enabled = False
        Else
            LoadWasapiDevicesCombo()
        End If
    End Sub
    Private Sub FrmVoiceRecorder_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        configure()
    End Sub

    Public Sub configure()
        ' A non-empty ID means existing media is being edited. Its record is loaded and its stored
        ' audio is written to the temp file, so Play and Save As work on it. boolMediaReplaced
        ' stays False, so Save keeps the stored blob.
        If (myMediaID.Length > 0) Then
            Dim arrMediaRecords As ArrayList = Nothing
            If cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", arrMediaRecords, myMediaID, False) = False Then
                MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            ' If no record matches the ID, the form closes without a message.
            If arrMediaRecords.Count <= 0 Then
                Me.Close()
            Else
                myMedia = arrMediaRecords.Item(0)
                TxtTitle.Text = myMedia.NameTitle
                TxtDescription.Text = myMedia.Description
                TxtTime.Text = myMedia.mediaLength
                DBJournalEntry.WriteDocumentBlobToFile(session, myMedia, strOutputFile)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the combo with active capture endpoints, shown by FriendlyName. CmdRecord_Click casts
    ''' the selected item back to MMDevice.
    ''' </summary>
    Private Sub LoadWasapiDevicesCombo()

        Dim deviceEnum = New MMDeviceEnumerator
        Dim devices = deviceEnum.EnumerateAudioEndPoints(DataFlow.Capture, DeviceState.Active)

        Dim list = New Collection(Of MMDevice)()
        For Each device In devices
            list.Add(device)
        Next
        comboDevices.DataSource = list
        comboDevices.DisplayMember = "FriendlyName"
    End Sub

    Private Sub CmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStop.Click
        If Not IsNothing(waveIn) Then
            StopRecording()
        End If
    End Sub

    ''' <summary>
    ''' Only requests the stop and closes the writer. The device teardown and button updates happen
    ''' in waveIn_RecordingStopped when the device raises that event.
    ''' </summary>
    Private Sub StopRecording()
        Try
            waveIn.StopRecording()
        Catch ex As Exception

        End Try

        If Not IsNothing(writer) Then
            Try
                writer.Close()
                fOutput.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public writer As WaveFileWriter = Nothing
    Public waveIn As IWaveIn = Nothing
    Public fOutput As FileStream = Nothing

    Private Sub CmdRecord_Click(sender As System.Object, e As System.EventArgs) Handles CmdRecord.Click
        Try
            ' A Nothing waveIn marks the idle state, so clicks during a capture are ignored.
            ' RecordingStopped sets it back to Nothing.
            If IsNothing(waveIn) Then
                If (radioButtonWaveIn.Checked) Then
                    waveIn = New WaveIn()
                    ' The NAudio WaveFormat(rate, channels) constructor uses 16-bit samples,
                    ' giving 8000 Hz mono at 16000 bytes per second.
                    waveIn.WaveFormat = New WaveFormat(8000, 1)
                Else
                    waveIn = New WasapiCapture(CType(comboDevices.SelectedItem, MMDevice))
                End If
                fOutput = New FileStream(strOutputFile, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
                writer = New WaveFileWriter(fOutput, waveIn.WaveFormat)
                ' The handlers are attached before StartRecording, so the first buffer is not
                ' missed.
                AddHandler waveIn.DataAvailable, New EventHandler(Of WaveInEventArgs)(AddressOf waveIn_DataAvailable)
                AddHandler waveIn.RecordingStopped, New EventHandler(Of StoppedEventArgs)(AddressOf waveIn_RecordingStopped)
                waveIn.StartRecording()
                CmdRecord.Enabled = False
                CmdStop.Enabled = True
                LabelStatus.Text = "Recording Voice..."
                ' Marks the temp file as holding new audio. Play and Save use this flag to choose
                ' between the temp file and the stored blob.
                boolMediaReplaced = True
                CmdSave.Enabled = False
                CmdPlay.Enabled = False
            End If
        Catch ex As Exception
            ' Disposes the partly built capture and writer, so the next Record click starts again
            ' from the idle state.
            MessageBox.Show(My.Resources.STR_SOUNDDEVICEERROR, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Not IsNothing(waveIn) Then
                waveIn.Dispose()
            End If
            waveIn = Nothing
            If Not IsNothing(writer) Then
                writer.Close()
            End If
            writer = Nothing
        End Try

    End Sub

    Private Sub waveIn_DataAvailable(ByVal sender As Object, ByVal e As WaveInEventArgs)
        Try
            ' Capture events can arrive on another thread. BeginInvoke re-enters this method on
            ' the UI thread before the writer and text box are touched.
            If InvokeRequired Then
                BeginInvoke(New EventHandler(Of WaveInEventArgs)(AddressOf waveIn_DataAvailable), sender, e)
            Else
                writer.Write(e.Buffer, 0, e.BytesRecorded)
                ' The division gives a Double, which VB rounds on assignment. For example, 24000
                ' bytes at 16000 bytes per second is 1.5, which becomes 2 seconds.
                Dim secondsRecorded As Integer = writer.Length / writer.WaveFormat.AverageBytesPerSecond
                TxtTime.Text = secondsRecorded
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub waveIn_RecordingStopped(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If InvokeRequired Then
                BeginInvoke(New EventHandler(AddressOf waveIn_RecordingStopped), sender, e)
            Else
                ' Teardown happens here, after the device reports the stop. Closing the
                ' WaveFileWriter finalizes the WAV header, and only then are Save and Play
                ' enabled.
                waveIn.Dispose()
                waveIn = Nothing
                writer.Close()
                writer = Nothing
                fOutput.Close()
                fOutput.Dispose()
                CmdRecord.Enabled = True
                CmdStop.Enabled = False
                LabelStatus.Text = "Recording complete."
                CmdSave.Enabled = True
                CmdPlay.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CmdSaveAs_Click(sender As System.Object, e As System.EventArgs) Handles CmdSaveAs.Click
        Dim objSaveFileDialog As New SaveFileDialog()
        ' Exports whatever the temp file currently holds, whether a new recording or loaded stored
        ' audio.
        objSaveFileDialog.FileName = cCommonFunctions1.GenerateNewFilename()
        objSaveFileDialog.Filter = "wave files *.wav|*.wav"

        objSaveFileDialog.Title = "Save sound file as"

        ' Show the dialog so the user can select a file.
        If objSaveFileDialog.ShowDialog() = DialogResult.OK Then

            cCommonFunctions1.CopyFileToFile(strOutputFile, objSaveFileDialog.FileName)

        End If
    End Sub
    Private Sub CmdOK_Click(sender As System.Object, e As System.EventArgs) Handles CmdOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save the input                                  
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdSave_Click(sender As System.Object, e As System.EventArgs) Handles CmdSave.Click
        If IsNothing(myEntry) Then
            Exit Sub
        End If
        If IsNothing(myMedia) Then
            Exit Sub
        End If
        ' Protected parent entries are left unchanged, and no message is shown.
        If DBEntry.isEntryProtected(myEntry) Then
            Exit Sub
        End If
        Dim arrRecords As ArrayList = Nothing
        ' Confirms that the parent entry still exists in the database before the media is attached
        ' to it.
        If cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", arrRecords, myEntry.ID, False) = False Then
            MessageBox.Show("Error: Entry does not exists!", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        myMedia.EntryType = DBEntry.EnumEntryType.AttachedMedia
        myMedia.setMediaType(DBEntry.EnumMediaType.Audio)
        ' The media is linked to the parent through myEntry.ID. TxtTime supplies the length in
        ' seconds, either from the recording or from the stored record.
        myMedia.setMediaTexts(TxtTitle.Text, TxtDescription.Text, myEntry.ID, CLng(TxtTime.Text))
        If (boolMediaReplaced) Then
            ' A new blob stream is supplied only when new audio was recorded. Otherwise
            ' InsertUpdate receives False and the stored audio stays as it is.
            myMedia.documentBlobSource = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
        End If
        Dim arrNewRecords = New ArrayList()
        arrNewRecords.Add(myMedia)
        Dim dtmOldCreationDateTime As DateTime = Nothing
        ' Zero ticks mean the media was never stored. In that case the default DateTime is passed,
        ' and otherwise the original creation time is kept.
        If (myMedia.CreationDateTime.Ticks <> 0) Then
            dtmOldCreationDateTime = myMedia.CreationDateTime
        End If
        If DBJournalEntry.InsertUpdate(session, arrNewRecords, boolMediaReplaced, False, False, dtmOldCreationDateTime) Then
            MessageBox.Show(String.Format(My.Resources.STR_FILESAVED, TxtTitle.Text), My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
            boolSuccess = True
            ' Parent child-status refresh, run only after a successful save and before closing.
            DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
            Me.Close()
        Else
            MessageBox.Show(String.Format(My.Resources.STR_FILENOTSAVED, TxtTitle.Text), My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub CmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPlay.Click
        ' A recording not saved yet is played from (a copy of) the temp file, a stored one by its ID.
        If boolMediaReplaced Then
            ' The unsaved recording is copied into the player's own temp file path, and the player
            ' is opened with this session.
            Dim frmPlayer As New FrmPlaySound With {.session = session}
            cCommonFunctions1.CopyFileToFile(strOutputFile, frmPlayer.strTempFile)
            frmPlayer.ShowDialog()
        Else
            ' Reached only when nothing new was recorded, so the stored media is played by its ID.
            FrmPlaySound.showForm(session, myMedia.ID)
        End If
    End Sub
End Class
