Imports NAudio.Wave
''' <summary>
''' Plays a voice recording: a stored record's blob, or a recording not saved yet, is written to a temp wave file and played.
''' </summary>
Public Class FrmPlaySound
    Public session As TeldeliaDiarySession = Nothing
    Public myMediaID As String = ""
    Public strTempFile As String = cCommonFunctions1.GenerateWindowsTempPathFilename(False)
    Public player As IWavePlayer = Nothing
    Public reader As WaveFileReader = Nothing

    ''' <summary>
    ''' An empty ID (a recording not saved yet) is refused with a message and nothing is played.
    ''' </summary>
    Public Shared Sub showForm(ByRef inputSession As TeldeliaDiarySession, ByVal inputMediaID As String)
        If IsNothing(inputSession) Then Exit Sub
        If inputMediaID.Length <= 0 Then
            MessageBox.Show("Error: Please save the recording first! then return to this feature.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim frmPlayer As New FrmPlaySound
        frmPlayer.session = inputSession
        frmPlayer.myMediaID = inputMediaID
        frmPlayer.ShowDialog()
    End Sub

    ''' <summary>
    ''' The player and reader are released before the temp file is deleted, as an open file cannot
    ''' be deleted.
    ''' </summary>
    Public Sub ReleaseAllControls()
        If Not IsNothing(player) Then
            RemoveHandler player.PlaybackStopped, AddressOf player_PlaybackStopped
            player.Dispose()
            player = Nothing
        End If
        If Not IsNothing(reader) Then
            reader.Dispose()
            reader = Nothing
        End If
    End Sub

    Public Sub CloseForm()
        ReleaseAllControls()
        cCommonFunctions1.DeleteFile(strTempFile)
        Me.Dispose()
    End Sub

    Private Sub FrmPlaySound_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmPlaySound_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        configure()
    End Sub

    ''' <summary>
    ''' Loads the record by its ID, writes its blob to the temp file and starts playing it. An
    ''' unknown ID closes the dialog after a message.
    ''' </summary>
    Public Sub configure()
        ' Without an ID the temp file already holds the sound (a recording not saved yet).
        If myMediaID.Length <= 0 Then
            doPlay()
            Exit Sub
        End If
        Dim arrMediaRecords As ArrayList = Nothing
        If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", arrMediaRecords, myMediaID, False) OrElse arrMediaRecords.Count <= 0 Then
            MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        Dim myMedia As DBJournalEntry = arrMediaRecords.Item(0)
        LabelTitle.Text = myMedia.NameTitle
        ' A blob that cannot be written or read as a wave file ends in doPlay's error message.
        DBJournalEntry.WriteDocumentBlobToFile(session, myMedia, strTempFile)
        doPlay()
    End Sub

    Public Sub doPlay()
        If Not IsNothing(player) Then Exit Sub
        Try
            reader = New WaveFileReader(strTempFile)
            player = New WaveOut()
            AddHandler player.PlaybackStopped, AddressOf player_PlaybackStopped
            player.Init(reader)
            player.Play()
            CmdPlay.Enabled = False
            CmdStop.Enabled = True
            LabelStatus.Text = "Playing..."
        Catch ex As Exception
            ReleaseAllControls()
            MessageBox.Show(My.Resources.STR_SOUNDDEVICEERROR, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Comes at the end of the sound or after Stop; Play may start it again from the beginning.
    ''' </summary>
    Private Sub player_PlaybackStopped(sender As Object, e As StoppedEventArgs)
        If InvokeRequired Then
            BeginInvoke(New EventHandler(Of StoppedEventArgs)(AddressOf player_PlaybackStopped), sender, e)
        Else
            ReleaseAllControls()
            CmdPlay.Enabled = True
            CmdStop.Enabled = False
            LabelStatus.Text = "Playback complete."
        End If
    End Sub

    Private Sub CmdPlay_Click(sender As Object, e As EventArgs) Handles CmdPlay.Click
        doPlay()
    End Sub

    Private Sub CmdStop_Click(sender As Object, e As EventArgs) Handles CmdStop.Click
        If Not IsNothing(player) Then player.Stop()
    End Sub
End Class
