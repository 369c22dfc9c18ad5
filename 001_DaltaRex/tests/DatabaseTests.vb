Imports System.Text

''' <summary>Database jobs (cMyMELVONOR, DBUsers, DBJournalEntry) on diary files in a temp folder.</summary>
Public Class DatabaseTests
    Implements IDisposable

    Private Const Password As String = "Secret-pass1"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder under the
    ''' system temp path.
    ''' </summary>
    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), "diarydata-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Each session opened is recorded so that Dispose closes them all before it deletes the folder
    ''' the diary files are in.
    ''' </summary>
    Private ReadOnly sessions As New List(Of TeldeliaDiarySession)

    Public Sub New()
        Directory.CreateDirectory(tempDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each s As TeldeliaDiarySession In sessions
            ' Sessions a test has already closed are closed again here, so CloseSession is called
            ' on every recorded session regardless of its state.
            If s IsNot Nothing Then s.CloseSession()
        Next
        Directory.Delete(tempDir, True)
    End Sub

    Private Function PathOf(name As String) As String
        ' The default extension is added to the name, so "diary", "copy" and "picked" become
        ' separate files in tempDir.
        Return Path.Combine(tempDir, name & cMyMELVONOR.myDefaultFileExtensionWithDot)
    End Function

    Private Function NewDiary(Optional name As String = "diary") As TeldeliaDiarySession
        Dim session As TeldeliaDiarySession = Nothing
        ' Creates the file for the root user with Password; the session comes back through the
        ' ByRef argument, and a failed creation fails the test at once.
        Assert.True(cMyMELVONOR.OpenOrCreateDB(PathOf(name), cMyMELVONOR.GlobalDBRootUserID, Password, True, False, False, session, Nothing, True))
        sessions.Add(session)
        Return session
    End Function

    Private Function OpenDiary(name As String, pwd As String) As TeldeliaDiarySession
        Dim session As TeldeliaDiarySession = Nothing
        ' Opens an existing file with the password given, which lets the same helper open files
        ' made with Password or with GlobalDBPasswd.
        Assert.True(cMyMELVONOR.OpenOrCreateDB(PathOf(name), cMyMELVONOR.GlobalDBRootUserID, pwd, False, False, True, session, Nothing))
        sessions.Add(session)
        Return session
    End Function

    ''' <summary>
    ''' locator names the table to read, with the journal table as the default; the list is filled
    ''' through the ByRef argument.
    ''' </summary>
    Private Shared Function AllEntries(session As TeldeliaDiarySession, Optional locator As String = "DBJournalEntry") As List(Of Object)
        Dim list As ArrayList = Nothing
        Assert.True(cMyMELVONOR.GatherEntriesFromDB(session, locator, list, False, False))
        Return list.Cast(Of Object).ToList()
    End Function

    Private Shared Function ByID(session As TeldeliaDiarySession, id As String) As DBJournalEntry
        Dim list As ArrayList = Nothing
        ' The call's result is not checked: the tests use a Nothing result to show that an ID has
        ' no row.
        cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", list, id, False)
        Return list.Cast(Of DBJournalEntry).FirstOrDefault()
    End Function

    Private Shared Function Named(session As TeldeliaDiarySession, title As String, kind As DBEntry.EnumEntryType) As DBJournalEntry
        ' Single fails when no entry of that kind has the title, or more than one does.
        Return AllEntries(session).Cast(Of DBJournalEntry).Single(Function(e) e.NameTitle = title AndAlso e.EntryType = kind)
    End Function

    Private Shared Function Save(session As TeldeliaDiarySession, entry As DBJournalEntry, Optional text As String = Nothing) As DBJournalEntry
        ' With no text, no document source is set and the document flag passed to InsertUpdate is
        ' False, so only the entry row is written.
        If text IsNot Nothing Then entry.setDocumentBlobSource(New MemoryStream(Encoding.UTF8.GetBytes(text)))
        Assert.True(DBJournalEntry.InsertUpdate(session, New ArrayList From {entry}, text IsNot Nothing, False, False, Now))
        Return entry
    End Function

    Private Shared Function NewEntry(kind As DBEntry.EnumEntryType, title As String, parentID As String, Optional id As String = "") As DBJournalEntry
        ' An empty ID is the default; the tests read entry.ID after saving, so the save fills it
        ' in, while a test that needs a known row key passes one.
        Dim entry As New DBJournalEntry With {.ID = id}
        entry.setEntryType(kind)
        entry.setCommonTexts(title, "")
        entry.setParentID(parentID)
        Return entry
    End Function

    Private Shared Function ReadText(session As TeldeliaDiarySession, entry As DBJournalEntry) As String
        Dim ms As MemoryStream = Nothing
        Assert.True(DBJournalEntry.GetDocumentBlob(session, entry, ms))
        Return Encoding.UTF8.GetString(ms.ToArray())
    End Function

    <Fact>
    Public Sub CreateNewDiaryFileMakesTablesEssentialsAndEncryptedPassword()
        Dim session = NewDiary()

        Assert.NotEmpty(AllEntries(session, "DBUsers"))
        Dim props As ArrayList = Nothing
        Assert.True(cMyMELVONOR.GatherEntriesFromDB(session, "DBProperties", props, False, False))

        Dim entries = AllEntries(session).Cast(Of DBJournalEntry).ToList()
        Dim categories = entries.Where(Function(e) e.EntryType = DBEntry.EnumEntryType.Category).Select(Function(e) e.NameTitle).OrderBy(Function(n) n)
        ' The four default categories, both sides sorted, so the order they are stored in does not
        ' matter.
        Assert.Equal({"My contacts", "My notebook 1", "My passwords", "My Pictures Gallery"}.OrderBy(Function(n) n), categories)
        Dim contactsID = Named(session, "My contacts", DBEntry.EnumEntryType.Category).ID
        Dim contactCollections = entries.Where(Function(e) e.ParentID = contactsID AndAlso e.EntryType = DBEntry.EnumEntryType.Collection AndAlso e.CollectionType = DBEntry.EnumCollectionType.Contact)
        Assert.Equal(TeldeliaDiaryDBSessionConfiguration.EssentialContactsCollections.OrderBy(Function(n) n), contactCollections.Select(Function(e) e.NameTitle).OrderBy(Function(n) n))
        ' The contacts category gets 27 contact collections, the same names as the essential list.
        Assert.Equal(27, contactCollections.Count())

        Dim user As DBUsers = AllEntries(session, "DBUsers").Cast(Of DBUsers).Single()
        Assert.Equal(cMyMELVONOR.GlobalDBRootUserID, user.DBUserName)
        ' The stored password differs from the one given; decrypting it with factoryPassword, read
        ' as UTF-8 text, gives it back.
        Assert.NotEqual(Password, user.DBUserPassword)
        Dim plain As String = ""
        Assert.True(cCommonFunctions1.DecryptStringWithPassword(user.DBUserPassword, Encoding.UTF8.GetString(cMyMELVONOR.factoryPassword), plain))
        Assert.Equal(Password, plain)
    End Sub

    <Fact>
    Public Sub OpenExistingFileAndSignIn()
        ' The new file is closed so that the next step opens it from disk.
        NewDiary().CloseSession()
        Dim session = OpenDiary("diary", Password)
        Dim user As DBUsers = Nothing
        Assert.True(cMyMELVONOR.AuthenticateUser(session.myDB.dbObject, cMyMELVONOR.GlobalDBRootUserID, Password, user))
        Assert.Equal(cMyMELVONOR.GlobalDBRootUserID, user.DBUserName)
        ' The overload without the user argument only reports the outcome; a wrong password gives
        ' False.
        Assert.False(cMyMELVONOR.AuthenticateUser(session.myDB.dbObject, cMyMELVONOR.GlobalDBRootUserID, "Wrong-pass1"))
    End Sub

    <Fact>
    Public Sub NoteTextSurvivesReopenAndExports()
        Dim session = NewDiary()
        ' Non-ASCII letters and 5000 more characters make the text multi-byte and long, so
        ' truncation or a change of encoding would show in the comparison.
        Dim text As String = "Dear diary, ünïcode " & New String("x"c, 5000)
        Dim note = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "Day 1", Named(session, "personal", DBEntry.EnumEntryType.Collection).ID), text)
        session.CloseSession()

        session = OpenDiary("diary", Password)
        Dim stored = ByID(session, note.ID)
        Assert.Equal("Day 1", stored.NameTitle)
        Assert.Equal(text, ReadText(session, stored))
        Dim target = Path.Combine(tempDir, "export.txt")
        Assert.True(DBJournalEntry.ExportFile(session, stored, target))
        ' Export writes exactly the stored UTF-8 bytes, with nothing added or converted.
        Assert.Equal(Encoding.UTF8.GetBytes(text), File.ReadAllBytes(target))
        ' The "missing" folder does not exist; export reports False.
        Assert.False(DBJournalEntry.ExportFile(session, stored, Path.Combine(tempDir, "missing", "export.txt")))
        ' A document save with no source fails and leaves the stored text as it was.
        stored.NameTitle = "Day 2"
        ' The document flag is True but this entry has no document source set, so the save is
        ' refused and neither the title nor the text may change.
        Assert.False(DBJournalEntry.InsertUpdate(session, New ArrayList From {stored}, True, False, False, Now))
        Assert.Equal("Day 1", ByID(session, note.ID).NameTitle)
        Assert.Equal(text, ReadText(session, ByID(session, note.ID)))
    End Sub

    <Fact>
    Public Sub ContactAndPasswordRecordsRoundTrip()
        Dim session = NewDiary()
        Dim card As New DBJournalContact With {.myFirstName = "Ada", .myLastName = "Lovelace", .myHomeEmail = "ada@example.org"}
        ' Phone numbers are kept in a dictionary under their own keys; "k1" must come back with
        ' its number.
        card.myPhoneNumbers.Add("k1", "+44 1234")
        Dim cardStream As New MemoryStream
        Assert.True(DBJournalContact.serializeToStream(card, cardStream))
        Dim contact = NewEntry(DBEntry.EnumEntryType.Contact, "Ada", Named(session, "A", DBEntry.EnumEntryType.Collection).ID)
        contact.setContactBlobSource(cardStream)
        ' The flags after the list say which blob is written: document, contact or password,
        ' matching the source set on the entry.
        Assert.True(DBJournalEntry.InsertUpdate(session, New ArrayList From {contact}, False, True, False, Now))

        Dim secret As New DBPasswordEntry With {.myUserName = "ada", .myPassword = "p@ss-w0rd"}
        Dim secretStream As New MemoryStream
        Assert.True(DBPasswordEntry.serializeToStream(secret, secretStream))
        Dim vault = NewEntry(DBEntry.EnumEntryType.Password, "Mail", Named(session, "Blogs", DBEntry.EnumEntryType.Collection).ID)
        vault.setPasswordBlobSource(secretStream)
        Assert.True(DBJournalEntry.InsertUpdate(session, New ArrayList From {vault}, False, False, True, Now))

        Dim readCard As DBJournalContact = Nothing
        Assert.True(DBJournalEntry.GetContact(session, ByID(session, contact.ID), readCard))
        Assert.Equal("Lovelace", readCard.myLastName)
        Assert.Equal("ada@example.org", readCard.myHomeEmail)
        Assert.Equal("+44 1234", readCard.myPhoneNumbers("k1"))
        Dim readSecret As DBPasswordEntry = Nothing
        Assert.True(DBJournalEntry.GetPassword(session, ByID(session, vault.ID), readSecret))
        Assert.Equal("ada", readSecret.myUserName)
        Assert.Equal("p@ss-w0rd", readSecret.myPassword)
    End Sub

    <Fact>
    Public Sub TrashRestoreAndDeleteSpareProtectedEntries()
        Dim session = NewDiary()
        Dim collectionID = Named(session, "personal", DBEntry.EnumEntryType.Collection).ID
        Dim parent = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "parent", collectionID), "p")
        Dim child1 = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "child1", parent.ID), "c1")
        Dim child2 = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "child2", parent.ID), "c2")
        Dim grandchild = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "grandchild", child1.ID), "g")
        Dim locked = NewEntry(DBEntry.EnumEntryType.Note, "locked", collectionID)
        locked.boolProtectedEntry = True
        Save(session, locked, "l")
        ' Updates the child counts up from the grandchild before anything is trashed.
        Assert.True(DBJournalEntry.UpdateChildEntriesStatus(session, grandchild, 0))
        Dim both As New ArrayList From {parent.ID, locked.ID}
        Dim boxes As Integer = 0
        ' Each modal window raised during the three calls is counted and closed; the final total
        ' of 3 means one window per call.
        Dim answer = Sub(f As Form)
                         boxes += 1
                         f.Close()
                     End Sub

        ' Trashing parent and locked: the parent is flagged, its child keeps its own flag, and the
        ' protected entry stays out of the trash.
        Modal.Answer(Sub() Assert.True(DBJournalEntry.TrashRestoreEntriesByIDs(session, both, True, False)), answer)
        Assert.True(ByID(session, parent.ID).boolInTrash)
        Assert.False(ByID(session, child1.ID).boolInTrash)
        Assert.False(ByID(session, locked.ID).boolInTrash)

        Modal.Answer(Sub() Assert.True(DBJournalEntry.TrashRestoreEntriesByIDs(session, both, False, False)), answer)
        Assert.False(ByID(session, parent.ID).boolInTrash)

        ' Deleting removes the parent with its whole subtree down to the grandchild, and spares
        ' the protected entry.
        Modal.Answer(Sub() Assert.True(DBJournalEntry.TrashRestoreEntriesByIDs(session, both, False, True)), answer)
        Assert.Null(ByID(session, parent.ID))
        Assert.Null(ByID(session, child1.ID))
        Assert.Null(ByID(session, child2.ID))
        Assert.Null(ByID(session, grandchild.ID))
        Assert.NotNull(ByID(session, locked.ID))
        Assert.Equal(3, boxes)
    End Sub

    <Fact>
    Public Sub AttachmentCountersGoUpTheParentChain()
        Dim session = NewDiary()
        Dim category = Named(session, "My notebook 1", DBEntry.EnumEntryType.Category)
        Dim collection = Named(session, "personal", DBEntry.EnumEntryType.Collection)
        Dim note = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "Day 1", collection.ID), "text")
        For Each name As String In {"a.pdf", "b.pdf"}
            Dim file = NewEntry(DBEntry.EnumEntryType.AttachedFile, name, note.ID)
            file.setMediaType(DBEntry.EnumMediaType.File)
            Save(session, file, "file bytes")
        Next
        Dim recording = NewEntry(DBEntry.EnumEntryType.AttachedMedia, "memo", note.ID)
        recording.setMediaType(DBEntry.EnumMediaType.Audio)
        Save(session, recording, "RIFF")

        ' Counts are refreshed from the note up its parent chain.
        Assert.True(DBJournalEntry.UpdateChildEntriesStatus(session, note, 0))

        Dim stored = ByID(session, note.ID)
        ' Two AttachedFile entries and one AttachedMedia entry: 2 files, 1 media, 3 children in
        ' all.
        Assert.Equal(2, stored.lTotalAttachedFiles)
        Assert.Equal(1, stored.lTotalAttachedMedia)
        Assert.Equal(3, stored.lTotalChildEntries)
        ' The collection counts its one note, and the category counts one child per essential
        ' notebook collection.
        Assert.Equal(1, ByID(session, collection.ID).lTotalChildEntries)
        Assert.Equal(TeldeliaDiaryDBSessionConfiguration.EssentialNotebookCollections.Length, ByID(session, category.ID).lTotalChildEntries)
    End Sub

    <Fact>
    Public Sub CollectionsDialogTreeHoldsEveryCollectionOfTheCategory()
        Dim session = NewDiary()
        Dim category = Named(session, "My contacts", DBEntry.EnumEntryType.Category)
        ' Row keys come from the IDs, so the grandchild ("AAAAAAAA") is stored before its parent ("zzzzzzzz").
        Dim subZ = NewEntry(DBEntry.EnumEntryType.Collection, "Z-sub", Named(session, "Z", DBEntry.EnumEntryType.Collection).ID, "zzzzzzzz")
        subZ.setCollectionType(DBEntry.EnumCollectionType.Contact)
        Save(session, subZ)
        Dim subSub = NewEntry(DBEntry.EnumEntryType.Collection, "Z-sub-sub", subZ.ID, "AAAAAAAA")
        subSub.setCollectionType(DBEntry.EnumCollectionType.Contact)
        Save(session, subSub)

        Dim tree As TreeView = Nothing
        Dim top As New List(Of String)
        Modal.Answer(Sub() FrmCollections.showForm(session, category.ID, DBEntry.EnumCollectionType.Contact),
                     Sub(f As Form)
                         CType(f, FrmCollections).CmdRefresh.PerformClick()
                         tree = CType(f, FrmCollections).TV
                         top.AddRange(tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                         Dim nodes = tree.Nodes.Find("AAAAAAAA", True)
                         ' The path string is added only when the node sits two levels deep, so a
                         ' misplaced or repeated node leaves the final assertion failing.
                         If nodes.Length = 1 AndAlso nodes(0).Parent IsNot Nothing AndAlso nodes(0).Parent.Parent IsNot Nothing Then top.Add(nodes(0).Parent.Parent.Text & "/" & nodes(0).Parent.Text & "/" & nodes(0).Text)
                         f.Close()
                     End Sub)

        ' The tree's top level has to hold every essential contact collection, with the new pair
        ' nested under Z.
        Assert.Equal(TeldeliaDiaryDBSessionConfiguration.EssentialContactsCollections.Concat({"Z/Z-sub/Z-sub-sub"}).OrderBy(Function(n) n), top.OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub CompactKeepsNotesReadable()
        ' A unique name, because the finally block deletes a file of this name from the system
        ' temp folder, and other tests must not share it.
        Dim session = NewDiary("compact-" & Guid.NewGuid().ToString("N"))
        Dim dbFile = session.myDB.strDBPathFile
        Dim note = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "Day 1", Named(session, "personal", DBEntry.EnumEntryType.Collection).ID), "kept text")
        Dim rows = AllEntries(session).Count
        Try
            Assert.True(cMyMELVONOR.compactDB(session))
            sessions.Add(session)
            ' After compacting, the same session object has to point at the original file and
            ' still hold every row, the note's text and the root login.
            Assert.Equal(dbFile, session.myDB.strDBPathFile)
            Assert.Equal(rows, AllEntries(session).Count)
            Assert.Equal("kept text", ReadText(session, ByID(session, note.ID)))
            Assert.True(cMyMELVONOR.AuthenticateUser(session.myDB.dbObject, cMyMELVONOR.GlobalDBRootUserID, Password))
        Finally
            ' Compaction's copy is expected in the system temp folder under the diary's file name;
            ' it is deleted even when an assertion fails.
            File.Delete(Path.Combine(Path.GetTempPath(), Path.GetFileName(dbFile)))
        End Try
    End Sub

    <Fact>
    Public Sub CopyTableAndInsertEntriesWriteNewFilesForTheRootUser()
        Dim session = NewDiary()
        Dim note = Save(session, NewEntry(DBEntry.EnumEntryType.Note, "Day 1", Named(session, "personal", DBEntry.EnumEntryType.Collection).ID), "copied text")

        Assert.True(cMyMELVONOR.CopyXTableToNewDB(session, PathOf("copy"), "DBJournalEntry"))
        Dim copy = OpenDiary("copy", Password)
        Assert.True(cMyMELVONOR.AuthenticateUser(copy.myDB.dbObject, cMyMELVONOR.GlobalDBRootUserID, Password))
        ' Entries are compared by type, title and parent, sorted, so storage order makes no
        ' difference.
        Dim kinds = Function(db As TeldeliaDiarySession) AllEntries(db).Cast(Of DBJournalEntry).Select(Function(e) e.EntryType & " " & e.NameTitle & " " & e.ParentID).OrderBy(Function(x) x).ToList()
        Assert.Equal(kinds(session), kinds(copy))
        Assert.Equal("copied text", ReadText(copy, ByID(copy, note.ID)))

        Dim picked As New ArrayList From {ByID(session, note.ID)}
        ' InsertEntriesInNewDB takes no password: the new file opens for the root user with
        ' GlobalDBPasswd.
        Assert.True(cMyMELVONOR.InsertEntriesInNewDB(PathOf("picked"), "DBJournalEntry", picked))
        Dim pickedDB = OpenDiary("picked", cMyMELVONOR.GlobalDBPasswd)
        Assert.True(cMyMELVONOR.AuthenticateUser(pickedDB.myDB.dbObject, cMyMELVONOR.GlobalDBRootUserID, cMyMELVONOR.GlobalDBPasswd))
        Assert.Equal("Day 1", ByID(pickedDB, note.ID).NameTitle)
    End Sub

    <Fact>
    Public Sub CountGatherAndDeleteGiveTheRowsTheyName()
        Dim session = NewDiary()
        Dim collectionID = Named(session, "personal", DBEntry.EnumEntryType.Collection).ID
        ' Three notes, n1 to n3, all under the collection "personal".
        Dim notes = Enumerable.Range(1, 3).Select(Function(i) Save(session, NewEntry(DBEntry.EnumEntryType.Note, "n" & i, collectionID), "t" & i)).ToList()
        Dim total = AllEntries(session).Count
        Dim count As Long = 0
        Assert.True(cMyMELVONOR.CountEntries(session, "DBJournalEntry", count))
        Assert.Equal(total, count)
        ' With a parent ID, only that collection's direct entries are counted: the three new
        ' notes.
        Assert.True(cMyMELVONOR.CountEntries(session, "DBJournalEntry", count, collectionID))
        Assert.Equal(3, count)

        Assert.True(DBJournalEntry.TrashRestoreEntriesByIDs(session, New ArrayList From {notes(0).ID}, True, False))
        Dim list As ArrayList = Nothing
        ' With the first flag True the trashed note is left out, giving total - 1; with the second
        ' flag True only the trashed note is returned.
        Assert.True(cMyMELVONOR.GatherEntriesFromDB(session, "DBJournalEntry", list, True, False))
        Assert.Equal(total - 1, list.Count)
        Assert.True(cMyMELVONOR.GatherEntriesFromDB(session, "DBJournalEntry", list, False, True))
        Assert.Equal(notes(0).ID, list.Cast(Of DBJournalEntry).Single().ID)

        ' Delete removes one row by its ID, DeleteEntriesInDB removes the rows of the entries in
        ' the list; the count then drops by 2.
        Assert.True(cMyMELVONOR.Delete(session, "DBJournalEntry", notes(1).ID, False))
        Assert.True(cMyMELVONOR.DeleteEntriesInDB(session, "DBJournalEntry", New ArrayList From {ByID(session, notes(2).ID)}))
        Assert.Null(ByID(session, notes(1).ID))
        Assert.Null(ByID(session, notes(2).ID))
        Assert.Equal(total - 2, AllEntries(session).Count)
    End Sub

End Class
