Imports MelvoNor.Data

Partial Public Class DBJournalEntry

    ''' <summary>
    ''' The entry query of the lists and counters. outputList is always set (empty when nothing
    ''' matches or the query fails) and holds parents before their children; outCount is the number
    ''' of matching rows. Returns False only when the table cannot be read.
    ''' </summary>
    ''' <param name="boolAllEntryTypes">True: every kind of entry matches, entryType is not used (the "total count").</param>
    ''' <param name="entryType">Stored kind, or a query-only kind of DBEntry.EnumEntryType mapped in isOfQueryKind.</param>
    ''' <param name="boolIgnoreTrashEntries">True: entries in the trash are left out.</param>
    ''' <param name="ID">"" for all entries, else the ID (or the parent ID) to match.</param>
    ''' <param name="boolSearchParentID">True: the children of ID; False: the entry with that ID.</param>
    ''' <param name="mediaType">With boolMediaTypeOnly, only entries of this media type (Undefined/None: any).</param>
    ''' <param name="boolCountOnly">True: only outCount is set, outputList stays empty.</param>
    ''' <param name="collectionType">For Collection queries, the collection kind to match.</param>
    ''' <param name="boolProtectedOnly">True: only password-protected entries (the "protected entries count").</param>
    Public Shared Function Gather(ByRef session As TeldeliaDiarySession, ByRef outputList As LinkedList(Of DBJournalEntry),
                                  boolAllEntryTypes As Boolean, entryType As EnumEntryType, boolIgnoreTrashEntries As Boolean,
                                  dtUnused6 As Date, boolUnused7 As Boolean, boolUnused8 As Boolean, boolUnused9 As Boolean,
                                  ID As String, boolSearchParentID As Boolean,
                                  mediaType As EnumMediaType, boolMediaTypeOnly As Boolean,
                                  ByRef outCount As Long, boolCountOnly As Boolean, boolUnused16 As Boolean,
                                  categoryTypeUnused As EnumCategoryType, boolUnused18 As Boolean,
                                  collectionType As EnumCollectionType,
                                  Optional boolUnused20 As Boolean = False, Optional boolProtectedOnly As Boolean = False,
                                  Optional show_notes_from_parent_stash As Boolean = False,
                                  Optional return_collections_stash_only As Boolean = False) As Boolean
        ' No caller gives a meaning to parameters 6-9, 16-18, 20, show_notes_from_parent_stash or
        ' return_collections_stash_only (constant in every call, or named for notes where only
        ' collections are wanted), so they have none.
        outputList = New LinkedList(Of DBJournalEntry)
        outCount = 0
        If CheckDBSession(session) = False Then Return False

        Dim table As XTable(Of Long, DBJournalEntry) = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(Of Long, DBJournalEntry)(New Locator("DBJournalEntry"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False

        Dim found As New List(Of DBJournalEntry)
        Try
            For Each r As Row(Of Long, DBJournalEntry) In table
                Dim e As DBJournalEntry = r.Record
                If boolIgnoreTrashEntries AndAlso e.boolInTrash Then Continue For
                If ID.Length > 0 AndAlso If(boolSearchParentID, e.ParentID, e.ID) <> ID Then Continue For
                If Not boolAllEntryTypes AndAlso Not isOfQueryKind(e, entryType, collectionType) Then Continue For
                If boolMediaTypeOnly AndAlso mediaType <> EnumMediaType.Undefined AndAlso e.MediaType <> mediaType Then Continue For
                If boolProtectedOnly AndAlso Not e.boolProtectedEntry Then Continue For
                found.Add(e)
            Next
        Catch ex As Exception
            table.Close()
            Return False
        End Try
        table.Close()

        outCount = found.Count
        If boolCountOnly Then Return True
        ' Parents first: each entry is ordered by the number of its ancestors found with it.
        Dim byID As New Dictionary(Of String, DBJournalEntry)
        For Each e As DBJournalEntry In found
            byID(e.ID) = e
        Next
        Dim depth = Function(e As DBJournalEntry) As Integer
                        Dim d As Integer = 0
                        Dim p As String = e.ParentID
                        While byID.ContainsKey(p) AndAlso d < byID.Count
                            d += 1
                            p = byID(p).ParentID
                        End While
                        Return d
                    End Function
        For Each e As DBJournalEntry In found.OrderBy(depth)
            outputList.AddLast(e)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Maps a query kind onto the stored kinds: attached files are saved as AttachedFile, voice
    ''' recordings as AttachedMedia with MediaType Audio.
    ''' </summary>
    Private Shared Function isOfQueryKind(e As DBJournalEntry, entryType As EnumEntryType, collectionType As EnumCollectionType) As Boolean
        Select Case entryType
            Case EnumEntryType.DocumentFile, EnumEntryType.Attached_document
                Return e.EntryType = EnumEntryType.AttachedFile
            Case EnumEntryType.Multimedia
                Return e.EntryType = EnumEntryType.AttachedMedia
            Case EnumEntryType.MediaAudio
                Return e.EntryType = EnumEntryType.AttachedMedia AndAlso e.MediaType = EnumMediaType.Audio
            Case EnumEntryType.Document
                Return True
            Case EnumEntryType.Collection
                Return e.EntryType = EnumEntryType.Collection AndAlso e.CollectionType = collectionType
            Case Else
                Return e.EntryType = entryType
        End Select
    End Function

    ''' <summary>
    ''' Deletes every entry under parentID, the children of each one first. False when a read or
    ''' a delete fails.
    ''' </summary>
    Public Shared Function DeleteAllByParentID(ByRef session As TeldeliaDiarySession, parentID As String) As Boolean
        If parentID.Length <= 0 Then Return False
        Dim children As ArrayList = Nothing
        If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", children, parentID, True) Then Return False
        For Each child As DBJournalEntry In children
            If Not DeleteAllByParentID(session, child.ID) Then Return False
        Next
        If children.Count = 0 Then Return True
        Return cMyMELVONOR.Delete(session, "DBJournalEntry", parentID, True)
    End Function

End Class
