Imports NAudio.Wave

''' <summary>
''' Helpers for the dialog tests: driving a modal dialog from the message loop (on this toolkit
''' an answer that opens another modal window must not run inside the timer tick that handed it
''' the form).
''' </summary>
Friend Module DialogKit
    ''' <summary>
    ''' Searches all nested controls by name. Indexing (0) throws when no control has that name, and
    ''' CType throws when the control has another type, so a renamed control fails the test clearly.
    ''' </summary>
    Public Function Ctl(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Runs the message loop for up to ms milliseconds, or until the condition holds.</summary>
    Public Sub Pump(ms As Integer, Optional until As Func(Of Boolean) = Nothing)
        ' Without a condition the loop always waits the full ms. With a condition it returns as
        ' soon as the condition holds, or at the timeout even if it never does.
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms AndAlso (until Is Nothing OrElse Not until())
            ' DoEvents lets timers, recording callbacks and status updates of the open dialog run.
            ' The 10 ms sleep keeps the loop from spinning the processor.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Runs work; each of the program's own dialogs that opens is given to script from the message
    ''' loop and then closed if still open; each message box is answered Yes (or closed), or other
    ''' windows are given to other when it is set. Returns the texts of the message boxes.
    ''' </summary>
    Public Function Drive(work As Action, Optional script As Action(Of Form) = Nothing, Optional other As Action(Of Form) = Nothing) As List(Of String)
        ' Collects the texts of windows answered by the message-box branch, in the order they
        ' appeared.
        Dim messages As New List(Of String)
        Dim failure As Exception = Nothing
        Modal.Answer(work,
            Sub(f As Form)
                ' The program's own dialogs are recognised by living in the same assembly as
                ' DBEntry. Every other modal window is treated as a message box unless other is
                ' given.
                If f.GetType().Assembly Is GetType(DBEntry).Assembly Then
                    ' BeginInvoke defers the script to the message loop, outside the timer tick
                    ' that found the form. This lets the script open further modal windows, which
                    ' later ticks then hand back to Drive.
                    f.BeginInvoke(New MethodInvoker(
                        Sub()
                            Try
                                ' One DoEvents pass lets the dialog finish showing before the
                                ' script touches its controls.
                                Application.DoEvents()
                                If script IsNot Nothing Then script(f)
                            Catch ex As Exception
                                ' An exception inside the posted delegate would not reach the
                                ' test, so it is kept here and rethrown after Modal.Answer
                                ' returns.
                                failure = ex
                            End Try
                            ' The dialog is closed after its script unless the script already
                            ' disposed it. CloseWindow disposes the dialog instead when it was
                            ' left disabled.
                            If Not f.IsDisposed Then Modal.CloseWindow(f)
                        End Sub))
                ElseIf other IsNot Nothing Then
                    other(f)
                Else
                    messages.Add(Modal.TextOf(f))
                    ' Only direct child buttons are searched. "&" is removed so a mnemonic such as
                    ' "&Yes" still matches. Without a Yes button the box is simply closed.
                    Dim yes = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                    If yes IsNot Nothing Then yes.PerformClick() Else f.Close()
                End If
            End Sub)
        If failure IsNot Nothing Then Throw New Exception("The dialog script failed", failure)
        Return messages
    End Function
End Module

''' <summary>
''' Shares the "Forms" collection with MainWindowTests, so these window-opening tests are grouped
''' with the other window tests.
''' </summary>
<Collection("Forms")>
Public Class VoiceVideoTests
    ''' <summary>
    ''' Records about two seconds on the entry with the stand-in microphone, from New in its voice
    ''' list, and saves it.
    ''' </summary>
    Private Function RecordVoiceNote(session As TeldeliaDiarySession, entry As DBJournalEntry) As Long
        ' Stays -1 if the recorder script never reaches the length read below.
        Dim seconds As Long = -1
        Dim messages = Drive(Sub() FrmEntryVox.showForm(session, entry),
            Sub(f)
                ' The voice list clicks New, which opens the recorder. Drive hands the recorder to
                ' this same script, which reaches the lines below. Once the recorder has closed,
                ' the list must be enabled again.
                If TypeOf f Is FrmEntryVox Then
                    Ctl(Of Button)(f, "CmdNew").PerformClick()
                    Assert.True(f.Enabled, "the voice list stays disabled after the recorder's Save")
                    Return
                End If
                Ctl(Of RadioButton)(f, "radioButtonWaveIn").Checked = True
                Ctl(Of TextBox)(f, "TxtTitle").Text = "Morning thoughts"
                Ctl(Of Button)(f, "CmdRecord").PerformClick()
                ' Records for about 2.2 s.
                Pump(2200)
                Ctl(Of Button)(f, "CmdStop").PerformClick()
                ' Save may become enabled only some time after Stop, so the loop waits up to 3 s
                ' for it.
                Pump(3000, Function() Ctl(Of Button)(f, "CmdSave").Enabled)
                Assert.True(Ctl(Of Button)(f, "CmdSave").Enabled, "Save stays disabled after Stop")
                ' The recorder's time box is read as whole seconds and returned for the length
                ' checks. For example, 2.2 s of recording would normally show 2.
                seconds = CLng(Ctl(Of TextBox)(f, "TxtTime").Text)
                Ctl(Of Button)(f, "CmdSave").PerformClick()
            End Sub)
        ' Save's confirmation is answered by Drive's message-box branch, and its text must name
        ' the title.
        Assert.Contains(messages, Function(m) m.Contains("File Morning thoughts saved successfully."))
        Return seconds
    End Function

    ''' <summary>Opens the entry's voice list and gives it to script; a recorder it opens is closed with its Close button.</summary>
    Private Sub WithVoxList(session As TeldeliaDiarySession, entry As DBJournalEntry, script As Action(Of FrmEntryVox))
        Drive(Sub() FrmEntryVox.showForm(session, entry),
              Sub(f)
                  ' A recorder that the list opens is closed with its CmdOK button rather than by
                  ' Drive.
                  If TypeOf f Is FrmEntryVox Then script(f) Else Ctl(Of Button)(f, "CmdOK").PerformClick()
              End Sub)
    End Sub

    <Fact>
    Public Sub RecordedVoiceNote_IsListedWithItsLength()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim entry = d.SaveNote("Monday")
            Dim seconds = RecordVoiceNote(session, entry)
            ' The 1 to 3 s range allows for timing drift around the 2.2 s recording.
            Assert.InRange(seconds, 1L, 3L)
            Dim rows As New List(Of String())
            WithVoxList(session, entry,
                Sub(vox)
                    For Each item As ListViewItem In Ctl(Of ListView)(vox, "LVVox").Items
                        ' Each row is captured as its sub-item texts. Column 0 holds the title and
                        ' column 2 the length, formatted by CalculateSecondsToTime.
                        rows.Add(item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
                    Next
                    Ctl(Of ListView)(vox, "LVVox").Items(0).Selected = True
                    Ctl(Of Button)(vox, "CmdEdit").PerformClick()
                    ' Clicking Edit with the first row selected opens the recorder, which is
                    ' closed through CmdOK. The list must be enabled again afterwards.
                    Assert.True(vox.Enabled, "the voice list stays disabled after the recorder's Close")
                End Sub)
            Dim row = Assert.Single(rows)
            Assert.Equal("Morning thoughts", row(0))
            Assert.Equal(cCommonFunctions1.CalculateSecondsToTime(seconds), row(2))
            ' The entry is read again through d.Entry, so the media count is the stored one.
            Assert.Equal(1L, d.Entry(entry.ID).lTotalAttachedMedia)
        End Using
    End Sub

    <Fact>
    Public Sub ExportedVoiceNote_IsAWaveOfTheRecordedLength()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim folder = d.Folder
            Dim entry = d.SaveNote("Tuesday")
            Dim seconds = RecordVoiceNote(session, entry)
            Dim target = Path.Combine(folder, "note.wav")
            Dim exported As Boolean = False
            WithVoxList(session, entry,
                Sub(vox)
                    ' The list item's Tag is what getMediaEntry uses to find the recording to
                    ' export.
                    Dim media = vox.getMediaEntry(Ctl(Of ListView)(vox, "LVVox").Items(0).Tag)
                    exported = DBJournalEntry.ExportFile(session, media, target)
                End Sub)
            Assert.True(exported)
            Using reader As New WaveFileReader(target)
                ' The recording must come out at 8000 Hz.
                Assert.Equal(8000, reader.WaveFormat.SampleRate)
                Assert.True(reader.TotalTime.TotalSeconds > 1, "the wave file holds " & reader.TotalTime.ToString())
                ' The wave length rounded half-to-even must equal the seconds the recorder showed.
                ' For example, 2.2 s rounds to 2.
                Assert.Equal(seconds, CLng(Math.Round(reader.TotalTime.TotalSeconds, MidpointRounding.ToEven)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub VoiceNote_PlaysToItsEnd()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim entry = d.SaveNote("Wednesday")
            Dim seconds = RecordVoiceNote(session, entry)
            Dim status As String = ""
            Dim elapsed As TimeSpan
            Drive(Sub() FrmEntryVox.showForm(session, entry),
                Sub(f)
                    If TypeOf f Is FrmEntryVox Then
                        Ctl(Of ListView)(f, "LVVox").Items(0).Selected = True
                        Ctl(Of Button)(f, "CmdPlay").PerformClick()
                    Else
                        ' The stopwatch starts when the player window reaches the script, and the
                        ' loop waits up to 10 s for the final status.
                        Dim sw = Stopwatch.StartNew()
                        Pump(10000, Function() Ctl(Of Label)(f, "LabelStatus").Text = "Playback complete.")
                        elapsed = sw.Elapsed
                        status = Ctl(Of Label)(f, "LabelStatus").Text
                    End If
                End Sub)
            Assert.Equal("Playback complete.", status)
            ' Playback may take from 1 s less to 3 s more than the recorded length. For example,
            ' seconds = 2 allows 1 to 5 s.
            Assert.InRange(elapsed.TotalSeconds, seconds - 1.0, seconds + 3.0)
        End Using
    End Sub

    <Fact>
    Public Sub NewRecording_PlaysFromTheRecorderBeforeSaving()
        Using d As New DialogDiary()
            Dim entry = d.SaveNote("Friday")
            Dim status As String = ""
            Dim messages = Drive(Sub() FrmVoiceRecorder.showForm(d.Session, entry),
                Sub(f)
                    If TypeOf f Is FrmVoiceRecorder Then
                        Ctl(Of RadioButton)(f, "radioButtonWaveIn").Checked = True
                        Ctl(Of Button)(f, "CmdRecord").PerformClick()
                        Pump(1200)
                        Ctl(Of Button)(f, "CmdStop").PerformClick()
                        ' Play is clicked only once it becomes enabled after Stop, waiting up to 3
                        ' s.
                        Pump(3000, Function() Ctl(Of Button)(f, "CmdPlay").Enabled)
                        Ctl(Of Button)(f, "CmdPlay").PerformClick()
                    Else
                        Pump(10000, Function() Ctl(Of Label)(f, "LabelStatus").Text = "Playback complete.")
                        status = Ctl(Of Label)(f, "LabelStatus").Text
                    End If
                End Sub)
            ' Playing straight from the recorder must not raise any message box.
            Assert.Empty(messages)
            Assert.Equal("Playback complete.", status)
        End Using
    End Sub

    <Fact>
    Public Sub PlayingAnUnsavedRecording_TellsTheUser()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim opened As Boolean = False
            ' Playing with an empty path must show exactly one message box. Any program dialog
            ' reaching the script sets opened, so opened staying False proves no player window
            ' appeared.
            Dim messages = Drive(Sub() FrmPlaySound.showForm(session, ""), Sub(f) opened = True)
            Assert.False(opened)
            Assert.Single(messages)
        End Using
    End Sub

    <Fact>
    Public Sub DeletedVoiceNote_LeavesTheListAndTheMediaCount()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim entry = d.SaveNote("Thursday")
            RecordVoiceNote(session, entry)
            Assert.Equal(1L, d.Entry(entry.ID).lTotalAttachedMedia)
            Dim left As Integer = -1
            WithVoxList(session, entry,
                Sub(vox)
                    ' Delete acts on checked items, so the item is checked rather than selected.
                    Ctl(Of ListView)(vox, "LVVox").Items(0).Checked = True
                    Ctl(Of Button)(vox, "CmdDelete").PerformClick()
                    left = Ctl(Of ListView)(vox, "LVVox").Items.Count
                End Sub)
            Assert.Equal(0, left)
            Assert.Equal(0L, d.Entry(entry.ID).lTotalAttachedMedia)
        End Using
    End Sub

    <Fact>
    Public Sub VideoClip_IsAttachedExportedPlayedAndDeleted()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim folder = d.Folder
            Dim entry = d.SaveNote("Holiday")
            Dim clip = Path.Combine(folder, "beach.mp4")
            ' bytes(150000) holds 150001 bytes. The fixed seed 7 makes the content the same on
            ' every run.
            Dim bytes(150000) As Byte
            Dim rnd As New Random(7)
            rnd.NextBytes(bytes)
            File.WriteAllBytes(clip, bytes)
            Dim copy = Path.Combine(folder, "beach-copy.mp4"), nowhere = Path.Combine(folder, "missing", "beach.mp4")
            Dim opened = d.StandInOpener()
            Dim listed As New List(Of String)
            Dim countAfterDelete As Integer = -1
            Dim changed = False
            Dim messages = Drive(Sub() changed = FrmEntryVideos.showForm(session, entry),
                Sub(f)
                    ' The cast throws if any other program dialog reaches this script.
                    Dim videos = DirectCast(f, FrmEntryVideos)
                    Dim list = Ctl(Of ListView)(f, "LVVideos")
                    Assert.True(videos.AttachVideo(clip))
                    listed.AddRange(list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                    Assert.True(videos.ExportVideo(list.Items(0).Tag, copy))
                    ' Exporting into a folder that does not exist must fail, report through a
                    ' message box (checked below) and create no file.
                    Assert.False(videos.ExportVideo(list.Items(0).Tag, nowhere))
                    list.Items(0).Selected = True
                    Ctl(Of Button)(f, "CmdPlay").PerformClick()
                    list.Items(0).Checked = True
                    Ctl(Of Button)(f, "CmdDelete").PerformClick()
                    countAfterDelete = list.Items.Count
                End Sub)
            Assert.True(changed)
            Assert.Equal({"beach.mp4"}, listed)
            Assert.Equal(bytes, File.ReadAllBytes(copy))
            Assert.Contains(messages, Function(m) m.Contains("File " & copy & " saved successfully."))
            Assert.Contains(messages, Function(m) m.Contains("Failed to save file " & nowhere))
            Assert.False(File.Exists(nowhere))
            ' The opener may act after the dialog has closed, so the test waits up to 5 s for its
            ' output file.
            Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(opened), 5000), "Play did not reach the desktop's opener")
            ' The file handed to the opener must hold exactly the bytes that were attached.
            Assert.Equal(bytes, File.ReadAllBytes(File.ReadAllLines(opened).Single()))
            Assert.Equal(0, countAfterDelete)
        End Using
    End Sub
End Class
