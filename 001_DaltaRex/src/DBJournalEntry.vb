' Stores journal entries in a single table keyed by Long row keys, and moves their document,
' contact and password payloads between memory, disk and the table's raw file. The methods that
' read or write rows follow one pattern: check the session, open the table by its Locator, do the
' work, then close the table again, so no handle is kept between calls. InsertUpdate is the path
' for adding or replacing entries, and both table setup with essential seeding and the child-count
' refresh go through it. Blobs are read by pointing the entry's blob stream at the RawFile of the
' table just opened, then copying or deserializing. TrashRestoreEntriesByIDs either changes the
' trash state of rows or deletes them together with their children.
Imports MelvoNor.Data
Imports System.IO
Imports MelvoNor.Files
Imports System.Text

Partial Public Class DBJournalEntry
    Inherits DBEntry

    ''' <summary>
    ''' UpdateChildEntriesStatus fills these status counters. TrashRestoreEntriesByIDs reads the
    ''' child and protected-child counts to decide whether an entry may be trashed, restored or
    ''' deleted.
    ''' </summary>
    Public Property lTotalAttachedFiles As Long = 0
    Public Property lTotalAttachedMedia As Long = 0
    Public Property lTotalChildEntries As Long = 0
    Public Property lTotalProtectedChildEntries As Long = 0

    ''' <summary>
    ''' A negative argument, including the -1 default, keeps the current value, so callers can
    ''' update only the counters they pass. For example, setStatusValues(3) sets lTotalAttachedFiles
    ''' to 3 and leaves the other three unchanged, while 0 is a real value that clears a counter.
    ''' </summary>
    Public Sub setStatusValues(Optional inputAttachedFilesCount As Long = -1, Optional inputAttachedMediaCount As Long = -1, Optional inputChildEntriesCount As Long = -1, Optional inputProtectedChildEntriesCount As Long = -1)
        If inputAttachedFilesCount >= 0 Then lTotalAttachedFiles = inputAttachedFilesCount
        If inputAttachedMediaCount >= 0 Then lTotalAttachedMedia = inputAttachedMediaCount
        If inputChildEntriesCount >= 0 Then lTotalChildEntries = inputChildEntriesCount
        If inputProtectedChildEntriesCount >= 0 Then lTotalProtectedChildEntries = inputProtectedChildEntriesCount
    End Sub

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' File details for document-file entries. StoredFileLength -1 means the length was never set,
    ''' and StoredFilename holds only the name part of StoredFilePath.
    ''' </summary>
    Public Property StoredFilename As String = ""
    Public Property StoredFilePath As String = ""
    Public Property StoredFileLength As Long = -1

    ''' <summary>
    ''' An empty title, description or path leaves the existing value in place, and a negative
    ''' length keeps StoredFileLength, so a path ending in \a.txt stores that path with a.txt as the
    ''' name. Passing Nothing for any string throws, because Length is read before the check.
    ''' </summary>
    Public Sub setFileValues(strtitle As String, strdesc As String, filepath As String, Optional filelength As Long = -1)
        If strtitle.Length > 0 Then NameTitle = strtitle
        If strdesc.Length > 0 Then Description = strdesc
        If filepath.Length > 0 Then
            StoredFilePath = filepath
            StoredFilename = (New FileInfo(filepath)).Name
        End If
        If filelength >= 0 Then StoredFileLength = filelength
    End Sub

    ''' <summary>
    ''' Unlike the other overload, this one overwrites all three values without checking for empty
    ''' input, and the ULong size is converted to Long on assignment.
    ''' </summary>
    Public Sub setFileValues(filepath As String, filesize As ULong)
        StoredFilePath = filepath
        StoredFileLength = filesize
        StoredFilename = (New FileInfo(filepath)).Name
    End Sub

    ''' <summary>
    ''' This is the child-to-parent link that createEssentialCollections sets and that
    ''' UpdateChildEntriesStatus follows upward.
    ''' </summary>
    Public Sub setParentID(parentID As String)
        Me.ParentID = parentID
    End Sub

    ''' <summary>
    ''' Returns False without creating anything when the session check fails or the scheme returns
    ''' no table. Passing boolCreateEssentials False skips the seeding step.
    ''' </summary>
    Public Shared Function CreateTableInDB(ByRef session As TeldeliaDiarySession, Optional boolCreateEssentials As Boolean = True) As Boolean
        Dim boolReturnValue As Boolean = False

        If CheckDBSession(session) = False Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.CreateXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
            If IsNothing(table) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        ' Capacities are set before the first commit: 65536 * 16 = 1,048,576 for blocks and 65536
        ' * 160 = 10,485,760 for the cache.
        table.BlockCapacity = 65536 * 16
        table.CacheCapacity = 65536 * 160

        Try
            ' Both commits happen before seeding, because the seeding writes go through
            ' InsertUpdate, which reopens the table by its Locator instead of using this handle.
            table.Commit()
            session.myDB.dbObject.Scheme.Commit()
            If boolCreateEssentials Then
                If createEssentialEntries(session, table) Then
                    boolReturnValue = True
                End If
            Else
                boolReturnValue = True
            End If
        Catch ex As Exception
            boolReturnValue = False
        End Try

        ' The handle from CreateXTable is closed whether or not seeding succeeded, since seeding
        ' opens and closes its own handles.
        If Not IsNothing(table) Then table.Close()
        Return boolReturnValue
    End Function

    ''' <summary>
    ''' Seeds four groups in a fixed order (notebooks, contacts, pictures, passwords), each from its
    ''' own pair of category and collection name lists. Failures inside a group are skipped rather
    ''' than reported, so the method returns True whenever the session check passes.
    ''' </summary>
    Public Shared Function createEssentialEntries(ByRef session As TeldeliaDiarySession, ByRef srcTable As XTable(Of Long, DBJournalEntry)) As Boolean
        If CheckDBSession(session) = False Then
            Return False
        End If
        createEssentialCollections(session, srcTable, EnumCategoryType.Notebook, EnumCollectionType.Notebook, TeldeliaDiaryDBSessionConfiguration.EssentialNotebookCategories, TeldeliaDiaryDBSessionConfiguration.EssentialNotebookCollections)
        createEssentialCollections(session, srcTable, EnumCategoryType.Contact, EnumCollectionType.Contact, TeldeliaDiaryDBSessionConfiguration.EssentialContactsCategories, TeldeliaDiaryDBSessionConfiguration.EssentialContactsCollections)
        createEssentialCollections(session, srcTable, EnumCategoryType.PictureGallery, EnumCollectionType.PictureGallery, TeldeliaDiaryDBSessionConfiguration.EssentialPicturesCategories, TeldeliaDiaryDBSessionConfiguration.EssentialPicturesCollections)
        createEssentialCollections(session, srcTable, EnumCategoryType.Password, EnumCollectionType.Password, TeldeliaDiaryDBSessionConfiguration.EssentialPasswordsCategories, TeldeliaDiaryDBSessionConfiguration.EssentialPasswordsCollections)

        Return True
    End Function

    Public Shared Sub createEssentialCollections(ByRef session As TeldeliaDiarySession, ByRef srcTable As XTable(Of Long, DBJournalEntry), categoryType As EnumCategoryType, collectionType As EnumCollectionType, ByRef inputCategories As String(), ByRef inputCollections As String())
        If CheckDBSession(session) = False Then
            Exit Sub
        End If

        ' Every collection name is created under every category. With 2 categories and 3
        ' collections this writes 2 category rows and 6 collection rows, each through its own
        ' InsertUpdate call and transaction.
        For Each category As String In inputCategories
            Dim tmpEntry As New DBJournalEntry
            tmpEntry.setCommonTexts(category, "essentials")
            tmpEntry.setEntryType(EnumEntryType.Category)
            tmpEntry.setCategoryType(categoryType)

            Dim arrayCategoryEntry As New ArrayList
            arrayCategoryEntry.Add(tmpEntry)
            ' If a category cannot be saved, none of its collections are written.
            If Not InsertUpdate(session, arrayCategoryEntry, False, False, False, Now) Then
                Continue For
            End If

            For Each collection As String In inputCollections
                Dim tmpCollectionEntry As New DBJournalEntry
                tmpCollectionEntry.setCommonTexts(collection, "essentials")
                tmpCollectionEntry.setEntryType(EnumEntryType.Collection)
                tmpCollectionEntry.setCollectionType(collectionType)
                ' tmpEntry.ID is read only after InsertUpdate has replaced it with the ID that was
                ' stored, so the collection points at the saved category.
                tmpCollectionEntry.setParentID(tmpEntry.ID)

                Dim arrayCollectionEntry As New ArrayList
                arrayCollectionEntry.Add(tmpCollectionEntry)
                If Not InsertUpdate(session, arrayCollectionEntry, False, False, False, Now) Then
                    Continue For
                End If
            Next
        Next
    End Sub

    'class statics
    Public Shared Function ReturnPropertiesStrings(ByRef inputEntry As DBJournalEntry) As String
        ' Returns "P" for a protected entry and "NP" otherwise.
        Dim functionReturnValue As String = "NP"
        If inputEntry.boolProtectedEntry Then functionReturnValue = "P"
        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Copies the entry's document blob into targetFile. The entry must already carry a
    ''' DocumentBlob; its File is set to the RawFile of the table opened here before
    ''' CopyStreamToFile reads it.
    ''' </summary>
    Public Shared Function WriteDocumentBlobToFile(ByRef session As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, targetFile As String) As Boolean
        Dim bool_returnValue As Boolean = False
        If CheckDBSession(session) = False Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False
        Try
            inputEntry.DocumentBlob.File = table.RawFile

            If CopyStreamToFile(inputEntry.DocumentBlob, targetFile) = False Then
                bool_returnValue = False
                GoTo jumpFinish
            Else
                table.Close()
                bool_returnValue = True
            End If
        Catch ex As Exception
            bool_returnValue = False
        End Try
' Failures after the table is opened come here so the handle is still closed.
JumpFinish:
        If Not IsNothing(table) Then table.Close()
        Return bool_returnValue
    End Function

    ''' <summary>
    ''' On success, outputStream is replaced by a new MemoryStream rewound to position 0, so the
    ''' caller reads from the first byte. On failure it keeps whatever was passed in.
    ''' </summary>
    Public Shared Function GetDocumentBlob(ByRef session As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, ByRef outputStream As MemoryStream) As Boolean
        Dim bool_returnValue As Boolean = False
        If CheckDBSession(session) = False Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False
        Try
            inputEntry.DocumentBlob.File = table.RawFile

            Dim targetStream As New MemoryStream
            If CopyStream(inputEntry.DocumentBlob, targetStream) = False Then
                bool_returnValue = False
                GoTo jumpFinish
            Else


                targetStream.Seek(0, SeekOrigin.Begin)
                outputStream = targetStream

                table.Close()
                bool_returnValue = True
            End If
        Catch ex As Exception
            bool_returnValue = False
        End Try
JumpFinish:
        If Not IsNothing(table) Then table.Close()
        Return bool_returnValue
    End Function

    ''' <summary>
    ''' Deserializes the entry's contact blob through DBJournalContact.restoreFromStream.
    ''' outputContact is assigned only when that call succeeds.
    ''' </summary>
    Public Shared Function GetContact(ByRef session As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, ByRef outputContact As DBJournalContact) As Boolean
        Dim bool_returnValue As Boolean = False
        If CheckDBSession(session) = False Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False
        Try
            inputEntry.ContactBlob.File = table.RawFile

            Dim tmpContact As DBJournalContact = Nothing
            If DBJournalContact.restoreFromStream(inputEntry.ContactBlob, tmpContact) = False Then
                bool_returnValue = False
                GoTo jumpFinish
            Else


                outputContact = tmpContact

                table.Close()
                bool_returnValue = True
            End If
        Catch ex As Exception
            bool_returnValue = False
        End Try
JumpFinish:
        If Not IsNothing(table) Then table.Close()
        Return bool_returnValue
    End Function

    ''' <summary>
    ''' Follows the same flow as GetContact, but for the password blob, using
    ''' DBPasswordEntry.restoreFromStream.
    ''' </summary>
    Public Shared Function GetPassword(ByRef session As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, ByRef output As DBPasswordEntry) As Boolean
        Dim bool_returnValue As Boolean = False
        If CheckDBSession(session) = False Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False
        Try
            inputEntry.PasswordBlob.File = table.RawFile

            Dim tmpPassword As DBPasswordEntry = Nothing
            If DBPasswordEntry.restoreFromStream(inputEntry.PasswordBlob, tmpPassword) = False Then
                bool_returnValue = False
                GoTo jumpFinish
            Else


                output = tmpPassword

                table.Close()
                bool_returnValue = True
            End If
        Catch ex As Exception
            bool_returnValue = False
        End Try
JumpFinish:
        If Not IsNothing(table) Then table.Close()
        Return bool_returnValue
    End Function

    ''' <summary>
    ''' All entries are written under one transaction that is committed after the loop. Any failure
    ''' before that point skips the commit, closes the table and returns False, while an empty list
    ''' still commits and returns True. Each blob flag selects a *Source stream to copy into the raw
    ''' file; that source must be set, and it is disposed and cleared once copied.
    ''' </summary>
    Public Shared Function InsertUpdate(ByRef session As TeldeliaDiarySession, ByRef arrayEntries As ArrayList, boolDocumentBlobs As Boolean, boolContactBlobs As Boolean, boolPasswordBlobs As Boolean, Optional CreationDateTime As Date = Nothing) As Boolean
        Dim boolReturnValue As Boolean = False

        If CheckDBSession(session) = False Then
            Return False
        End If

        If IsNothing(arrayEntries) Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False

        Dim rowKey As Long
        Try
            ' Every item must be a DBJournalEntry; any other type makes the loop cast throw, and
            ' the call returns False.
            For Each journalEntry As DBJournalEntry In arrayEntries

                Dim newID As String = ""
                ' GetNewValidXTableKey receives the entry's current ID, returns the row key and
                ' fills newID, which then replaces the entry's ID. Callers such as
                ' createEssentialCollections read that new ID afterwards.
                rowKey = cMyMELVONOR.GetNewValidXTableKey(newID, journalEntry.ID)
                journalEntry.ID = newID

                journalEntry.myRowKey = rowKey

                ' An omitted CreationDateTime arrives as Nothing, the default Date value; the
                ' modification time is set to now on every write.
                journalEntry.setCreationModifyDateTime(CreationDateTime, Now)

                If boolDocumentBlobs Then
                    Dim targetFile As RawFile = Nothing

                    targetFile = table.RawFile

                    If Not IsNothing(journalEntry.DocumentBlob) Then
                        journalEntry.DocumentBlob.File = targetFile
                        journalEntry.DocumentBlob.Dispose()
                    End If
                    Try
                        ' The new BlobStream is built from the raw file's current length and the
                        ' source's length, for example 4096 and 1000 for a 1000-byte source when
                        ' the raw file holds 4096 bytes.
                        journalEntry.DocumentBlob = New BlobStream(targetFile, targetFile.Length, journalEntry.documentBlobSource.Length)
                        If Not CopyStream(journalEntry.documentBlobSource, journalEntry.DocumentBlob) Then GoTo jumpFinish

                        ' The source is disposed and set to Nothing after a successful copy. A
                        ' second call with boolDocumentBlobs True on the same entry therefore
                        ' fails unless a new source has been assigned.
                        journalEntry.documentBlobSource.Dispose()
                        journalEntry.documentBlobSource = Nothing
                    Catch ex As Exception
                        GoTo jumpFinish
                    End Try
                End If

                If boolContactBlobs Then
                    Dim targetFile As RawFile = Nothing
                    targetFile = table.RawFile
                    If Not IsNothing(journalEntry.ContactBlob) Then
                        journalEntry.ContactBlob.File = targetFile
                        journalEntry.ContactBlob.Dispose()
                    End If
                    Dim fs As MemoryStream = journalEntry.ContactBlobSource
                    ' ToArray copies the whole buffer regardless of Position, so fs2 starts at
                    ' byte 0 even if ContactBlobSource was left at its end after being written.
                    Dim fs2 As New MemoryStream(fs.ToArray)
                    Try
                        journalEntry.ContactBlob = New BlobStream(targetFile, targetFile.Length, fs2.Length)
                        If Not CopyStream(fs2, journalEntry.ContactBlob) Then GoTo jumpFinish

                        fs2.Dispose()
                        journalEntry.ContactBlobSource.Dispose()
                        journalEntry.ContactBlobSource = Nothing
                    Catch ex As Exception
                        GoTo jumpFinish
                    End Try
                End If

                If boolPasswordBlobs Then
                    Dim targetFile As RawFile = Nothing
                    targetFile = table.RawFile
                    If Not IsNothing(journalEntry.PasswordBlob) Then
                        journalEntry.PasswordBlob.File = targetFile
                        journalEntry.PasswordBlob.Dispose()
                    End If
                    Dim fs As MemoryStream = journalEntry.PasswordBlobSource
                    ' Uses the same copy-from-start step as for contacts. PasswordBlobSource must
                    ' not be Nothing, otherwise ToArray throws and the outer Catch returns False.
                    Dim fs2 As New MemoryStream(fs.ToArray)
                    Try
                        journalEntry.PasswordBlob = New BlobStream(targetFile, targetFile.Length, fs2.Length)
                        If Not CopyStream(fs2, journalEntry.PasswordBlob) Then GoTo jumpFinish

                        fs2.Dispose()
                        journalEntry.PasswordBlobSource.Dispose()
                        journalEntry.PasswordBlobSource = Nothing
                    Catch ex As Exception
                        GoTo jumpFinish
                    End Try
                End If

                ' The indexer assignment adds the row, or replaces the row already stored at
                ' rowKey.
                table(rowKey) = journalEntry
            Next
            ' A single transaction covers every row written in the loop; Flush follows the commit.
            Dim tran As New Transaction(session.myDB.dbObject, New ITransaction() {table})
            tran.Commit()
            table.Flush()
        Catch ex As Exception
            GoTo jumpFinish
        End Try
        boolReturnValue = True
        GoTo jumpFinish2
' jumpFinish marks failure and falls through to jumpFinish2, the shared close-and-return path. The
' success path jumps past the False assignment.
jumpFinish:
        boolReturnValue = False
jumpFinish2:
        If Not IsNothing(table) Then table.Close()
        Return boolReturnValue
    End Function

    ''' <summary>
    ''' Works like WriteDocumentBlobToFile, except that the copy's result is returned directly and
    ''' the table is closed once at the end.
    ''' </summary>
    Public Shared Function ExportFile(ByRef session As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, targetPathFile As String) As Boolean
        Dim bool_returnValue As Boolean = False
        If CheckDBSession(session) = False Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
            If IsNothing(table) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Try
            Dim file As RawFile = table.RawFile
            inputEntry.DocumentBlob.File = file

            bool_returnValue = CopyStreamToFile(inputEntry.DocumentBlob, targetPathFile)


        Catch ex As Exception
            bool_returnValue = False
        End Try
        If Not IsNothing(table) Then table.Close()
        Return bool_returnValue
    End Function

    ''' <summary>
    ''' use this....
    ''' </summary>
    ''' <param name="boolTrash">true means this function will take users input as to be sent to trash
    ''' false means that this function will take input for removing from trash</param>
    ''' <param name="boolDelete">true means delete items specified in arrayEntryIDs</param>
    Public Shared Function TrashRestoreEntriesByIDs(ByRef session As TeldeliaDiarySession, ByRef arrayEntryIDs As ArrayList, boolTrash As Boolean, boolDelete As Boolean) As Boolean
        ' When boolDelete is True, boolTrash is ignored. Skipped IDs do not change the result, so
        ' True means only that the final commit succeeded.
        Dim bool_returnValue As Boolean = False
        Dim rowKey As Long = 0

        If CheckDBSession(session) = False Then
            Return False
        End If

        If IsNothing(arrayEntryIDs) Then
            Return False
        End If

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False
        Try
            Dim tmpEntry As DBJournalEntry = Nothing

            For Each sitem As String In arrayEntryIDs
                If sitem.Length <= 0 Then Continue For
                ' The row key is the first eight UTF-8 bytes of the ID read as a Long. On a
                ' little-endian machine "12345678" gives bytes 0x31 to 0x38 and the key
                ' 0x3837363534333231. An ID shorter than eight bytes makes ToInt64 throw; the
                ' outer Catch then returns False and the commit is skipped.
                rowKey = BitConverter.ToInt64(Encoding.UTF8.GetBytes(sitem), 0)
                tmpEntry = table(rowKey)

                If IsNothing(tmpEntry) Then Continue For
                ' Protected entries, and entries with any protected child (a nonzero
                ' lTotalProtectedChildEntries), are skipped without notice.
                If DBEntry.isEntryProtected(tmpEntry) Then Continue For

                If tmpEntry.lTotalProtectedChildEntries <> 0 Then Continue For

                If boolDelete Then
                    ' Children are deleted first through DeleteAllByParentID, which relies on
                    ' lTotalChildEntries having been refreshed. If that delete fails, the parent
                    ' row is kept.
                    If tmpEntry.lTotalChildEntries > 0 Then
                        If Not DeleteAllByParentID(session, tmpEntry.ID) Then
                            Continue For
                        End If
                    End If
                    Try
                        ' A failed delete is ignored.
                        table.Delete(rowKey)
                    Catch ex As Exception

                    End Try
                Else
                    ' Trashing stamps the deletion time with Now, and restoring resets it to the
                    ' default Date value. Either way the entry is written back under the same row
                    ' key.
                    If boolTrash Then
                        tmpEntry.boolInTrash = True
                        tmpEntry.setDeletionDateTime(Now)
                    Else
                        tmpEntry.boolInTrash = False
                        tmpEntry.setDeletionDateTime(New Date)
                    End If
                    table(rowKey) = tmpEntry
                End If
            Next

            Dim tran As New Transaction(session.myDB.dbObject, New ITransaction() {table})
            tran.Commit()
            table.Flush()
        Catch ex As Exception
            GoTo jumpFinish
        End Try
        bool_returnValue = True
        GoTo jumpFinish2
jumpFinish:
        bool_returnValue = False
jumpFinish2:
        If Not IsNothing(table) Then table.Close()
        Return bool_returnValue
    End Function

    ''' <summary>
    ''' Declared without As, so it returns an Object holding True or False. Recounts the attached
    ''' files, media, child entries and protected children of inputEntry and saves the entry. It
    ''' then climbs through ParentID, passing along the running protected count so that each
    ''' ancestor includes its descendants' protected entries.
    ''' </summary>
    Public Shared Function UpdateChildEntriesStatus(ByRef session As TeldeliaDiarySession, ByRef inputEntry As DBJournalEntry, Optional lTotalProtectedEntriesFound As Long = 0)
        Dim tmpArray As New ArrayList

        Dim lAttachedMediaCount As Long = 0
        Dim lAttachedFilesCount As Long = 0
        Dim lChildEntriesCount As Long = 0

        ' total files count...
        Gather(session, Nothing, False,
               DBEntry.EnumEntryType.DocumentFile,
               True, Nothing,
               False, False, False,
               inputEntry.ID, True,
               0, False, lAttachedFilesCount, True, False,
               DBEntry.EnumCategoryType.Notebook,
               False, DBEntry.EnumCollectionType.Notebook, False, False)
        ' total multimedia count
        Gather(session, Nothing, False, DBEntry.EnumEntryType.Multimedia,
               True, Nothing, False, False, False,
               inputEntry.ID, True, 0, False, lAttachedMediaCount, True, False, DBEntry.EnumCategoryType.Notebook,
               False, DBEntry.EnumCollectionType.Notebook, False, False)

        ' total count
        Gather(session, Nothing, True, DBEntry.EnumEntryType.Document,
               True, Nothing,
               False, False, False,
               inputEntry.ID, True, 0, False, lChildEntriesCount, True, False, DBEntry.EnumCategoryType.Notebook,
               False, DBEntry.EnumCollectionType.Notebook, False, False)

        ' protected entries count
        Dim lProtectedEntriesCount As Long = 0
        ' The four Gather calls differ in the third argument, the entry type and the last
        ' argument. This call repeats the total-count call with a final True, and its counter
        ' feeds the protected total.
        Gather(session, Nothing, True, DBEntry.EnumEntryType.Document,
               True, Nothing, False, False, False,
        inputEntry.ID, True, 0, False, lProtectedEntriesCount, True, False, DBEntry.EnumCategoryType.Notebook,
               False, DBEntry.EnumCollectionType.Notebook, False, True)

        ' Example: a child with 2 protected entries, reached with lTotalProtectedEntriesFound 0,
        ' stores 0 + 2 = 2 and passes 2 upward. A parent whose own count is 1 then stores 2 + 1 =
        ' 3.
        inputEntry.setStatusValues(lAttachedFilesCount, lAttachedMediaCount, lChildEntriesCount, lTotalProtectedEntriesFound + lProtectedEntriesCount)
        tmpArray.Add(inputEntry)
        ' No blob flags are set, so only the row itself is rewritten.
        If InsertUpdate(session, tmpArray, False, False, False, Nothing) Then
            If inputEntry.ParentID.Length > 0 Then
                Dim tmpArray2 As ArrayList = Nothing

                ' Only the first gathered row is used as the parent. If the lookup fails, the
                ' climb stops and True is still returned, and the recursive call's result is not
                ' checked.
                If cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", tmpArray2, inputEntry.ParentID, False) Then
                    UpdateChildEntriesStatus(session, tmpArray2(0), lTotalProtectedEntriesFound + lProtectedEntriesCount)
                End If
            End If
        Else
            Return False
        End If
        Return True
    End Function




End Class
