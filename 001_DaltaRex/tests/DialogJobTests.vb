Imports System.Drawing
Imports System.Text

''' <summary>
''' A new diary file in a temp folder, created and opened as the start does it, with small readers
''' for what the file holds and answers for the message boxes and file dialogs a dialog opens.
''' </summary>
Public Class DialogDiary
    Implements IDisposable

    Public Const Pwd As String = "Passw0rd"
    ''' <summary>
    ''' A new folder per instance, so tests on separate diaries share no files.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "diary-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' A fixed name inside Folder, so SignIn reopens and Dispose deletes the same file.
    ''' </summary>
    Public ReadOnly DiaryFile As String = Path.Combine(Folder, "diary.Teldelia")
    Public Session As TeldeliaDiarySession
    ''' <summary>
    ''' Kept so Dispose can close the main window that Main opened.
    ''' </summary>
    Private mainWindow As FrmMain
    ''' <summary>
    ''' Stays Nothing unless StandInOpener changed PATH, and Dispose restores PATH only in that
    ''' case.
    ''' </summary>
    Private oldPath As String = Nothing

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Dim engine As MelvoNor.Data.StorageEngine = Nothing
        ' Creates the diary with Pwd for the root user; Session is filled through the ByRef
        ' argument.
        Assert.True(cMyMELVONOR.OpenOrCreateDB(DiaryFile, cMyMELVONOR.GlobalDBRootUserID, Pwd, True, False, False, Session, engine, True))
    End Sub

    ''' <summary>Closes the file and opens it again with this password; True when the password signs in.</summary>
    Public Function SignIn(password As String) As Boolean
        ' The old session is closed before reopening, and Session is replaced, so later readers
        ' use the new one.
        Session.CloseSession()
        Dim engine As MelvoNor.Data.StorageEngine = Nothing
        Assert.True(cMyMELVONOR.OpenOrCreateDB(DiaryFile, cMyMELVONOR.GlobalDBRootUserID, password, False, False, True, Session, engine))
        ' Opening is asserted to succeed whatever the password; the sign-in itself is decided by
        ' AuthenticateUser, so a wrong password gives False rather than a failed test.
        Return cMyMELVONOR.AuthenticateUser(engine, cMyMELVONOR.GlobalDBRootUserID, password)
    End Function

    Public Function Entries(Optional withTrash As Boolean = False) As List(Of DBJournalEntry)
        Dim list As ArrayList = Nothing
        ' Not withTrash is passed on, so trashed entries are left out by default.
        Assert.True(cMyMELVONOR.GatherEntriesFromDB(Session, "DBJournalEntry", list, Not withTrash, False))
        Return list.Cast(Of DBJournalEntry)().ToList()
    End Function

    Public Function Entry(id As String) As DBJournalEntry
        ' Searches trashed entries too, so a trashed entry is still found; Single fails on an
        ' absent or repeated ID.
        Return Entries(True).Single(Function(e) e.ID = id)
    End Function

    Public Function Collection(type As DBEntry.EnumCollectionType, title As String) As DBJournalEntry
        ' First: when collections of one type share a title, the first found is taken.
        Return Entries().First(Function(e) e.EntryType = DBEntry.EnumEntryType.Collection AndAlso e.CollectionType = type AndAlso e.NameTitle = title)
    End Function

    Public Function Doc(id As String) As Byte()
        Dim ms As MemoryStream = Nothing
        Assert.True(DBJournalEntry.GetDocumentBlob(Session, Entry(id), ms))
        Return ms.ToArray()
    End Function

    Public Function DocText(id As String) As String
        Return Encoding.UTF8.GetString(Doc(id))
    End Function

    ''' <summary>A note saved under the notebook collection "personal", as a note editor would save it.</summary>
    Public Function SaveNote(text As String, Optional tags As String = "") As DBJournalEntry
        Dim note As New DBJournalEntry
        note.setEntryType(DBEntry.EnumEntryType.Note)
        note.setCommonTexts("Day one", "")
        note.myTags = tags
        ' The parent is set directly to the notebook collection "personal", so the note belongs
        ' under it in the tree.
        note.ParentID = Collection(DBEntry.EnumCollectionType.Notebook, "personal").ID
        note.setDocumentBlobSource(New MemoryStream(Encoding.UTF8.GetBytes(text)))
        Assert.True(DBJournalEntry.InsertUpdate(Session, New ArrayList From {note}, True, False, False, Now))
        Return note
    End Function

    ''' <summary>The main window on this diary, as behind the start's licence check, with the entry selected in its tree.</summary>
    Public Function Main(selectID As String) As FrmMain
        ' The session is set before Show, so the window loads this diary and LoadTree can select
        ' the entry.
        mainWindow = New FrmMain With {.session = Session}
        mainWindow.Show()
        mainWindow.LoadTree(selectID)
        Return mainWindow
    End Function

    ''' <summary>
    ''' Puts a stand-in for the desktop's opener (xdg-open) first on PATH; it writes each target it
    ''' is given as a line of the file whose path is returned.
    ''' </summary>
    Public Function StandInOpener() As String
        Dim opened = Path.Combine(Folder, "opened.txt"), script = Path.Combine(Folder, "xdg-open")
        ' A shell script that appends its first argument as one line of opened.txt.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf '%s\n' ""$1"" >> '" & opened & "'" & vbLf)
        ' Waits for chmod to finish so the script can be run before it is needed.
        Diagnostics.Process.Start("chmod", "+x " & script).WaitForExit()
        oldPath = Environment.GetEnvironmentVariable("PATH")
        ' Folder goes first on PATH, so the script is found before any system xdg-open.
        Environment.SetEnvironmentVariable("PATH", Folder & Path.PathSeparator & oldPath)
        Return opened
    End Function

    ''' <summary>Shows a dialog modeless, so the test can set its fields and click its buttons.</summary>
    Public Shared Function Open(Of T As Form)(f As T) As T
        f.Show()
        ' DoEvents lets the form's loading run before the test sets its fields.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Clicks a button, answering the modal windows it opens (closed when no answer is given).</summary>
    Public Shared Sub Press(button As Button, Optional answer As Action(Of Form) = Nothing)
        ' With no answer given, Modal.Answer closes the windows the click opens.
        Modal.Answer(Sub() button.PerformClick(), answer)
    End Sub

    Public Shared Function AllControls(c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            ' Depth first: each control is followed by all of its descendants.
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Answers Modal windows: a file dialog gets openPath or savePath and Open/Save; a message box
    ''' has its text noted in said and is answered Yes where it asks, else closed.
    ''' </summary>
    Public Shared Function Reply(Optional said As List(Of String) = Nothing, Optional openPath As String = "", Optional savePath As String = "") As Action(Of Form)
        Return Sub(f)
                   Dim all = AllControls(f)
                   ' Only visible buttons count, and the caption is compared with "&" taken out,
                   ' so "&Open" matches "Open".
                   Dim btn = Function(t As String) all.OfType(Of Button)().FirstOrDefault(Function(b) b.Visible AndAlso b.Text.Replace("&", "") = t)
                   ' GetType() Is matches the exact ComboBox type and not a subclass; the editable
                   ' DropDown box takes the typed file name.
                   Dim fileName = all.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   ' Open is tried before Save, which then picks openPath or savePath below.
                   Dim go = If(btn("Open"), btn("Save"))
                   If fileName IsNot Nothing AndAlso go IsNot Nothing Then
                       ' Mono's dialog checks the folder it shows (the last one used, maybe gone) before a
                       ' typed path, so its file view is first moved to the file's folder.
                       Dim pick = If(go Is btn("Open"), openPath, savePath)
                       Dim view = all.Single(Function(c) c.GetType().Name = "MWFFileView")
                       ' ChangeDirectory is found by its (Object, String) parameters and invoked
                       ' by reflection with the folder of the path to be used.
                       view.GetType().GetMethod("ChangeDirectory", {GetType(Object), GetType(String)}).Invoke(view, {Nothing, Path.GetDirectoryName(pick)})
                       fileName.Text = pick
                       ' Any modal window raised by Open or Save is taken as the dialog rejecting
                       ' the path, and its text becomes the exception message.
                       Modal.Answer(Sub() go.PerformClick(), Sub(m) Throw New InvalidOperationException("The file dialog says: " & TextOf(m)))
                       Return
                   End If
                   If said IsNot Nothing Then said.Add(TextOf(f))
                   ' Yes is pressed where there is one; any other message box is simply closed.
                   If btn("Yes") IsNot Nothing Then btn("Yes").PerformClick() Else f.Close()
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If mainWindow IsNot Nothing Then mainWindow.Close()
        If oldPath IsNot Nothing Then Environment.SetEnvironmentVariable("PATH", oldPath)
        Session.CloseSession()
        ' An IOException while deleting the folder is ignored, so leftover files do not fail a
        ' test that has already finished.
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

''' <summary>Each dialog's job on a real diary file, driven through the dialog's own controls.</summary>
<Collection("Forms")>
Public Class DialogJobTests

    <Fact>
    Public Sub Collections_AddRootAndChildRenameTrash_TreeAgreesWithFile()
        Using d As New DialogDiary()
            Dim cat = d.Entries().Single(Function(e) e.EntryType = DBEntry.EnumEntryType.Category AndAlso e.CategoryType = DBEntry.EnumCategoryType.Notebook)
            Dim f = DialogDiary.Open(New FrmCollections With {.session = d.Session, .myParentCategoryID = cat.ID, .myCollectionType = DBEntry.EnumCollectionType.Notebook})
            ' At first the tree has one root node per essential notebook collection.
            Assert.Equal(TeldeliaDiaryDBSessionConfiguration.EssentialNotebookCollections.Length, f.TV.Nodes.Count)

            ' The root radio, a name and OK add a top-level collection; a checked node then serves
            ' as the parent for a sub-collection.
            f.RadioRootCollection.Checked = True
            f.CmbNewCollectionName.Text = "Travel"
            DialogDiary.Press(f.CmdOK)
            Dim travel = f.TV.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Travel")
            travel.Checked = True
            f.RadioSubCollection.Checked = True
            f.CmbNewCollectionName.Text = "Rome"
            DialogDiary.Press(f.CmdOK)
            Dim rome = travel.Nodes.Cast(Of TreeNode)().Single()
            ' Renaming acts on the selected node through TxtCollectionName and Update.
            f.TV.SelectedNode = rome
            f.TxtCollectionName.Text = "Paris"
            DialogDiary.Press(f.CmdUpdate)
            ' Only the renamed node stays checked, so Delete trashes just that one.
            travel.Checked = False
            rome.Checked = True
            DialogDiary.Press(f.CmdDelete, DialogDiary.Reply())
            Assert.True(f.boolSuccess)

            ' Each node is written as "text<parent ID", using the category ID for roots and the
            ' parent node's Name, which holds its entry's ID, for the rest.
            Dim tree = TreeViewMethods.GetTreeViewAllNodes(f.TV).Cast(Of TreeNode)().Select(Function(n) n.Text & "<" & If(n.Parent Is Nothing, cat.ID, n.Parent.Name)).OrderBy(Function(s) s).ToList()
            f.Close()
            ' The diary is reopened so the tree is compared with what the file holds, not with the
            ' dialog's memory.
            Assert.True(d.SignIn(DialogDiary.Pwd))
            Dim inFile = d.Entries().Where(Function(e) e.EntryType = DBEntry.EnumEntryType.Collection AndAlso e.CollectionType = DBEntry.EnumCollectionType.Notebook).Select(Function(e) e.NameTitle & "<" & e.ParentID).OrderBy(Function(s) s).ToList()
            Assert.Equal(inFile, tree)
            ' The renamed collection stays in the file, trashed and still under Travel.
            Dim paris = d.Entries(True).Single(Function(e) e.NameTitle = "Paris")
            Assert.True(paris.boolInTrash)
            Assert.Equal(d.Entries().Single(Function(e) e.NameTitle = "Travel").ID, paris.ParentID)
        End Using
    End Sub

    <Fact>
    Public Sub Contact_SavedWithAllFields_ReopensWhole_ProtectedRefusesSave_PhotoShowsLarge()
        Using d As New DialogDiary()
            Dim photo = Path.Combine(d.Folder, "face.png")
            ' A 40 by 30 picture, so its size can be checked after the contact is reopened.
            Using bmp As New Bitmap(40, 30)
                bmp.Save(photo, Imaging.ImageFormat.Png)
            End Using
            Dim birthday As New Date(1815, 12, 10)
            ' The main tree has contacts collection "A" selected, so the new contact is created
            ' there.
            Dim main = d.Main(d.Collection(DBEntry.EnumCollectionType.Contact, "A").ID)
            Dim id As String = Nothing
            Dim saved As Boolean = False
            Drive(Sub() saved = main.NewContact(),
                  Sub(w)
                      ' The date picker opened by CmdDOB comes to the same handler, so it is
                      ' answered first and the handler returns.
                      If TypeOf w Is FrmDateTimeSelect Then
                          DirectCast(w, FrmDateTimeSelect).DTPDateTime.Value = birthday
                          DirectCast(w, FrmDateTimeSelect).CmdOK.PerformClick()
                          Return
                      End If
                      Dim f = DirectCast(w, FrmContact)
                      f.TxtFN.Text = "Ada" : f.TxtLN.Text = "Lovelace" : f.TxtMobile.Text = "0711" : f.TxtHomeEmail.Text = "ada@example.org"
                      ' Each doNewPhoneNo adds the number just typed to the phone list.
                      f.TxtPhoneNo.Text = "111" : f.doNewPhoneNo()
                      f.TxtPhoneNo.Text = "222" : f.doNewPhoneNo()
                      f.TxtWebsite.Text = "https://ada.example" : f.doNewWebsite()
                      f.CmdDOB.PerformClick()
                      Assert.True(f.Enabled, "the contact stays disabled after the date picker")
                      f.changePhoto()
                      f.CmdSave.PerformClick()
                      id = f.myEntry.ID
                  End Sub, DialogDiary.Reply(openPath:=photo))
            Assert.True(saved)
            Assert.True(main.Enabled, "the main window stays disabled after the contact's Save")

            Dim g = DialogDiary.Open(New FrmContact With {.session = d.Session, .myEntryID = id})
            Assert.Equal({"Ada", "Lovelace", "0711", "ada@example.org"}, {g.TxtFN.Text, g.TxtLN.Text, g.TxtMobile.Text, g.TxtHomeEmail.Text})
            ' Each phone item's text begins with the number followed by a space; the numbers are
            ' compared sorted.
            Assert.Equal({"111", "222"}, g.LVPhone.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Split(" "c)(0)).OrderBy(Function(s) s))
            Assert.StartsWith("https://ada.example ", g.LVWebsites.Items.Cast(Of ListViewItem)().Single().Text)
            Assert.StartsWith(birthday.ToLongDateString(), g.TxtDOB.Text)
            ' The photo comes back at its saved size of 40 by 30.
            Assert.Equal(New Size(40, 30), g.PicBoxPhotograph.Image.Size)

            g.TabControl1.SelectedTab = g.TabPagePhoto
            Dim large As Image = Nothing
            Modal.Answer(Sub() g.TSBPreviewPhoto.PerformClick(),
                         Sub(w)
                             Dim picture = DirectCast(w, FrmImageLargeView).PictureBox1
                             large = picture.Image
                             ' A click on the picture closes the view.
                             GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(picture, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                         End Sub)
            ' The large view shows the very same Image object as the contact's picture box.
            Assert.Same(g.PicBoxPhotograph.Image, large)
            Assert.True(g.Enabled)

            DialogDiary.Press(g.CmdProtect, AddressOf ProtectWith)
            Assert.True(g.Enabled)
            Dim said As New List(Of String)
            g.TxtFN.Text = "Bob"
            DialogDiary.Press(g.CmdSave, DialogDiary.Reply(said))
            ' Saving a protected contact gives one message mentioning protection; boolSuccess
            ' stays False and the stored title keeps the first and last names.
            Assert.Contains("protected", said.Single())
            Assert.False(g.boolSuccess)
            Assert.Equal("Ada Lovelace", d.Entry(id).NameTitle)
            Assert.True(d.Entry(id).boolProtectedEntry)
            g.Close()
        End Using
    End Sub

    ''' <summary>Answers FrmSetEntryPassword: sets a protection password and confirms it.</summary>
    Private Shared Sub ProtectWith(w As Form)
        Dim p = DirectCast(w, FrmSetEntryPassword)
        p.TxtPass1.Text = "Lock-it-1"
        p.TxtPass2.Text = "Lock-it-1"
        DialogDiary.Press(p.CmdOK)
    End Sub

    <Fact>
    Public Sub PasswordEntry_SavedAndReopened_CopyButtonsFillClipboard()
        Using d As New DialogDiary()
            Dim main = d.Main(d.Collection(DBEntry.EnumCollectionType.Password, "Websites").ID)
            Dim id As String = Nothing, category As String = Nothing
            Dim saved As Boolean = False
            Drive(Sub() saved = main.NewPasswordEntry(),
                  Sub(w)
                      Dim f = DirectCast(w, FrmPasswordEntry)
                      f.TxtTitle.Text = "Mail" : f.TxtUserName.Text = "ada" : f.TxtAcID.Text = "ID-42" : f.TxtPassword.Text = "s3cret!"
                      f.TxtLocation.Text = "https://mail.example" : f.TxtQuestion.Text = "Pet?" : f.TxtAnswer.Text = "Cat" : f.TxtComments.Text = "old box"
                      ' The second category is chosen, and its text is read back so the reopened
                      ' form can be compared with it.
                      f.CmbCategory.SelectedIndex = 1
                      category = f.CmbCategory.Text
                      f.CmdSave.PerformClick()
                      id = f.myEntry.ID
                  End Sub)
            Assert.True(saved)
            Assert.True(main.Enabled, "the main window stays disabled after the password entry's Save")

            Dim g = DialogDiary.Open(New FrmPasswordEntry With {.session = d.Session, .myEntryID = id})
            Assert.Equal({"Mail", "ada", "ID-42", "s3cret!", "https://mail.example", "Pet?", "Cat", "old box", category},
                         {g.TxtTitle.Text, g.TxtUserName.Text, g.TxtAcID.Text, g.TxtPassword.Text, g.TxtLocation.Text, g.TxtQuestion.Text, g.TxtAnswer.Text, g.TxtComments.Text, g.CmbCategory.Text})
            Clipboard.SetText("probe")
            ' The clipboard is probed first, and the copy buttons are checked only where setting
            ' and reading it back works.
            If Clipboard.GetText() = "probe" Then
                For Each pair In {Tuple.Create(g.CmdCopyPwd, "s3cret!"), Tuple.Create(g.CmdCopyUserName, "ada"), Tuple.Create(g.CmdCopyUserID, "ID-42")}
                    pair.Item1.PerformClick()
                    Assert.Equal(pair.Item2, Clipboard.GetText())
                Next
            End If
            g.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Attachments_AttachListExportDelete_NoteCounterFollows()
        Using d As New DialogDiary()
            Dim note = d.SaveNote("note with files")
            Dim sources As New List(Of String)
            Dim said As New List(Of String)
            Dim f = DialogDiary.Open(New FrmEntryAttachments With {.session = d.Session, .myEntry = note})
            For Each content In {"first file", "the second, longer file"}
                ' Each file is named by its content length: 10.txt and 23.txt.
                Dim src = Path.Combine(d.Folder, content.Length & ".txt")
                File.WriteAllText(src, content)
                sources.Add(src)
                DialogDiary.Press(f.CmdNew,
                             Sub(w)
                                 Dim a = DirectCast(w, FrmAttachedFile)
                                 a.TxtTitle.Text = content
                                 DialogDiary.Press(a.CmdLocate, DialogDiary.Reply(openPath:=src))
                                 DialogDiary.Press(a.CmdOK, DialogDiary.Reply(said))
                             End Sub)
                Assert.True(f.Enabled, "the attachments window stays disabled after the attached file's OK")
                ' The OK of the attached file ends with a success message naming the source file.
                Assert.Contains("File " & Path.GetFileName(src) & " saved successfully.", said.Last())
            Next
            ' The third column holds the sizes, "10 bytes" and "23 bytes", compared sorted as
            ' strings.
            Assert.Equal({"10 bytes", "23 bytes"}, f.LVFiles.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).OrderBy(Function(s) s))
            Assert.Equal(2, d.Entry(note.ID).lTotalAttachedFiles)

            Dim exported = Path.Combine(d.Folder, "out.bin")
            f.LVFiles.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "the second, longer file").Selected = True
            DialogDiary.Press(f.CmdExport, DialogDiary.Reply(said, savePath:=exported))
            Assert.Equal(File.ReadAllBytes(sources(1)), File.ReadAllBytes(exported))
            Assert.Contains("File " & exported & " saved successfully.", said.Last())

            ' Delete acts on checked items, while Export acted on the selected one.
            f.LVFiles.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "first file").Checked = True
            DialogDiary.Press(f.CmdDelete, DialogDiary.Reply())
            Assert.Equal("the second, longer file", f.LVFiles.Items.Cast(Of ListViewItem)().Single().Text)
            Assert.Equal(1, d.Entry(note.ID).lTotalAttachedFiles)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NoteEncryption_EncryptsAndDecryptsStoredText_WrongOrShortPasswordChangesNothing()
        Using d As New DialogDiary()
            Const text As String = "my secret note"
            Dim note = d.SaveNote(text)
            Dim f = DialogDiary.Open(New FrmNoteEncryption With {.session = d.Session, .myEntryID = note.ID})
            Dim said As New List(Of String)
            ' "short12" has 7 characters, under the minimum of 8, so encryption is refused and the
            ' text is unchanged.
            f.TxtPassword.Text = "short12"
            DialogDiary.Press(f.CmdEncrypt, DialogDiary.Reply(said))
            Assert.Contains("minimum 8", said.Single())
            Assert.Equal(text, d.DocText(note.ID))

            f.TxtPassword.Text = "right-pass"
            DialogDiary.Press(f.CmdEncrypt)
            ' The encrypted bytes are kept so the wrong-password decrypt can be shown to change
            ' nothing.
            Dim sealedBlob = d.Doc(note.ID)
            Assert.DoesNotContain(text, Encoding.UTF8.GetString(sealedBlob))
            Assert.True(d.Entry(note.ID).boolDocumentBlobEncrypted)
            Assert.Equal("This document is encrypted.", f.TxtStatus.Text)

            f.TxtPassword.Text = "wrong-pass"
            DialogDiary.Press(f.CmdDecrypt)
            ' A wrong password leaves the stored bytes exactly as they were.
            Assert.Equal(sealedBlob, d.Doc(note.ID))

            f.TxtPassword.Text = "right-pass"
            DialogDiary.Press(f.CmdDecrypt)
            Assert.Equal(text, d.DocText(note.ID))
            Assert.False(d.Entry(note.ID).boolDocumentBlobEncrypted)

            ' Hide masks the password (Mono keeps the mask it draws in the text's document).
            f.ChkHide.Checked = True
            ' The private field names "document" and "password_char" are looked up by reflection
            ' on the text box.
            Dim document = GetType(TextBoxBase).GetField("document", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.TxtPassword)
            Assert.Equal("*", document.GetType().GetField("password_char", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(document))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NoteEncryption_BlobCannotBeFetched_ChangesNothing()
        Using d As New DialogDiary()
            ' Two notes: the first is encrypted while the diary is open, the second waits in
            ' another dialog.
            Dim sealedNote = d.SaveNote("sealed"), plainNote = d.SaveNote("plain")
            Dim f = DialogDiary.Open(New FrmNoteEncryption With {.session = d.Session, .myEntryID = sealedNote.ID})
            f.TxtPassword.Text = "right-pass"
            DialogDiary.Press(f.CmdEncrypt)
            Dim g = DialogDiary.Open(New FrmNoteEncryption With {.session = d.Session, .myEntryID = plainNote.ID})
            g.TxtPassword.Text = "right-pass"
            ' With the diary closed the document cannot be fetched.
            d.Session.CloseSession()
            DialogDiary.Press(f.CmdDecrypt)
            DialogDiary.Press(g.CmdEncrypt)
            f.Close()
            g.Close()
            Assert.True(d.SignIn(DialogDiary.Pwd))
            ' After reopening, the first note is still flagged encrypted and the second still
            ' holds its plain text.
            Assert.True(d.Entry(sealedNote.ID).boolDocumentBlobEncrypted)
            Assert.Equal("plain", d.DocText(plainNote.ID))
        End Using
    End Sub

    <Fact>
    Public Sub AESTool_TextAndFileRoundTrip_SaveAndExitStoresTransformedText()
        Using d As New DialogDiary()
            Dim f = DialogDiary.Open(New FrmAESEncrypt())
            f.TxtPassword.Text = "tool-pass"
            f.RTBSource.Text = "plain words"
            DialogDiary.Press(f.CmdEncrypt)
            ' Encryption yields text that is not empty and differs from the source; decrypting
            ' that text gives the source back.
            Assert.NotEqual("", f.RTBTransformed.Text)
            Assert.NotEqual("plain words", f.RTBTransformed.Text)
            f.RTBSource.Text = f.RTBTransformed.Text
            DialogDiary.Press(f.CmdDecrypt)
            Assert.Equal("plain words", f.RTBTransformed.Text)

            Dim plainFile = Path.Combine(d.Folder, "in.bin"), sealedFile = Path.Combine(d.Folder, "in.enc"), backFile = Path.Combine(d.Folder, "back.bin")
            ' 3000 bytes cycling through 0 to 250.
            File.WriteAllBytes(plainFile, Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 251)).ToArray())
            ' Encrypting a file asks for the file to read and then for the file to write, answered
            ' with openPath and savePath.
            DialogDiary.Press(f.CmdEncryptFile, DialogDiary.Reply(openPath:=plainFile, savePath:=sealedFile))
            Assert.NotEqual(File.ReadAllBytes(plainFile), File.ReadAllBytes(sealedFile))
            DialogDiary.Press(f.CmdDecryptFile, DialogDiary.Reply(openPath:=sealedFile, savePath:=backFile))
            Assert.Equal(File.ReadAllBytes(plainFile), File.ReadAllBytes(backFile))
            f.Close()

            Dim note = d.SaveNote("note to seal")
            Dim main = d.Main(note.ID)
            Dim transformed As String = Nothing, source As String = Nothing
            Dim saved As Boolean = False
            ' The menu opens the tool on the selected note's text, which is read back as source.
            Drive(AddressOf main.MnuEncryptText.PerformClick,
                  Sub(w)
                      Dim g = DirectCast(w, FrmAESEncrypt)
                      source = g.RTBSource.Text
                      g.TxtPassword.Text = "tool-pass"
                      g.CmdEncrypt.PerformClick()
                      transformed = g.RTBTransformed.Text
                      g.CmdSaveAndExit.PerformClick()
                      saved = g.boolSuccess
                  End Sub)
            Assert.Equal("note to seal", source)
            Assert.True(saved)
            Assert.True(main.Enabled, "the main window stays disabled after the text tool's Save and exit")
            ' Save and exit replaces the stored document with the encrypted text and flags it as
            ' encrypted.
            Assert.Equal(transformed, d.DocText(note.ID))
            Assert.True(d.Entry(note.ID).boolDocumentBlobEncrypted)
        End Using
    End Sub

    <Fact>
    Public Sub ChangePassword_NewOneOpensOldOneNot_AccountInfoSaved()
        Using d As New DialogDiary()
            Dim info = Path.Combine(d.Folder, "account.txt")
            ' PATH is changed before the dialog, so the account file it saves goes to the script.
            Dim opened = d.StandInOpener()
            Dim said As New List(Of String)
            Dim f = DialogDiary.Open(New FrmChangePassword With {.session = d.Session})
            f.TxtPwd.Text = DialogDiary.Pwd
            f.TxtPass1.Text = "N3wSecret"
            f.TxtPass2.Text = "N3wSecret"
            ' OK changes the password and then asks where to save the account information, which
            ' goes to info.
            DialogDiary.Press(f.CmdOK, DialogDiary.Reply(said, savePath:=info))
            Dim text = File.ReadAllText(info)
            Assert.Contains("N3wSecret", text)
            Assert.Contains(d.DiaryFile, text)
            Assert.Contains("File " & info & " saved successfully.", said.Last())
            ' The opener is waited on for up to 5000 ms, and it must have received the saved
            ' file's path as its single line.
            Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(opened), 5000), "the account information did not reach the desktop's opener")
            Assert.Equal(info, File.ReadAllLines(opened).Single())
            ' Compacting rebuilds the user from the session's password, which must be the new one.
            Dim main = d.Main(Nothing)
            Assert.True(main.CompactDatabase())
            ' Compacting shows a wait window; the test waits up to 5000 ms for every wait window
            ' to close before checking the main window.
            Pump(5000, Function() Not Application.OpenForms.OfType(Of FrmPleaseWait)().Any())
            Assert.True(main.Enabled, "the main window stays disabled after compacting")
            main.Close()
            ' After compacting, the old password no longer signs in and the new one does.
            Assert.False(d.SignIn(DialogDiary.Pwd))
            Assert.True(d.SignIn("N3wSecret"))
        End Using
    End Sub

    <Fact>
    Public Sub WaitWindow_ShowsTakesStatusAndClosesWhenDisposed()
        ' The returned cookie holds the window and is passed to every later call.
        Dim cookie = cWaitWindow.DisplayFormPleaseWaitWindow()
        Dim w = DirectCast(cookie.myWaitWindow, FrmPleaseWait)
        ' The window may appear only after a moment, so its visibility is polled for up to 5000
        ' ms.
        Assert.True(Threading.SpinWait.SpinUntil(Function() w.Visible, 5000))
        cWaitWindow.UpdateWaitWindowStatus(cookie, 40, 40, "Copying rows")
        Assert.Contains("Copying rows", w.TextBoxStatus.Text)
        ' A status of 40 of 40 shows as "40 %", with the progress bar at 40.
        Assert.Equal("40 %", w.LabelPercent.Text)
        Assert.Equal(40, w.ProgressBarWork.Value)
        Assert.True(cWaitWindow.DisposeFormPleaseWaitWindow(cookie))
        ' Disposing through the cookie closes the window, polled for up to 5000 ms.
        Assert.True(Threading.SpinWait.SpinUntil(Function() w.IsDisposed, 5000))
    End Sub
End Class
