' Holds one stored record, such as a diary entry, note, media item, attachment, contact or
' password, and converts its enum kinds to and from text names. The constructor gives every member
' it declares a neutral default, so a fresh entry can be filled in piece by piece through the set
' helpers. The text setters skip empty arguments, so they only overwrite what a caller actually
' supplies. Each of the three payloads pairs a BlobStream property, created new per entry, with a
' plain Stream field that starts as Nothing and is assigned later by the matching set*BlobSource
' method. Shared helpers parse and print enum names, filter which entry kinds count as features,
' guard against editing protected entries and find entries by ID in an ArrayList.
Imports System.Windows.Forms

Public Class DBEntry
    Inherits DBSearchableRoot

    ''' <summary>
    ''' A blank entry is a Diary with NotAssigned priority in the Notebook collection and category,
    ''' with Audio media type and zero length. Strings start empty rather than Nothing, so reading
    ''' them needs no null check.
    ''' </summary>
    Public Sub New()
        _NameTitle = ""
        _ID = ""
        _mediaLength = 0
        _mediaFilename = ""
        _MediaType = EnumMediaType.Audio
        _mediaLocation = ""
        _EntryType = EnumEntryType.Diary
        _UserComment = ""
        _Description = ""
        _ParentID = ""
        _boolInTrash = False
        _ProtectionPassword = ""
        _boolProtectedEntry = False
        _PriorityType = EnumPriorityType.NotAssigned
        _CollectionType = EnumCollectionType.Notebook
        _CategoryType = EnumCategoryType.Notebook
        ' Each entry gets its own BlobStream instances, so no two entries share a blob object
        ' after construction.
        _DocumentBlob = New MelvoNor.Files.BlobStream
        _boolDocumentBlobEncrypted = False
        ' The source streams start unset and are only filled by the set*BlobSource methods or by
        ' direct assignment to these public fields.
        Me.documentBlobSource = Nothing
        _ContactBlob = New MelvoNor.Files.BlobStream
        ContactBlobSource = Nothing
        _PasswordBlob = New MelvoNor.Files.BlobStream
        PasswordBlobSource = Nothing
    End Sub
    Public Property ID As String
    Public Property EntryType As EnumEntryType
    Public Property NameTitle As String
    Public Property Description As String

    Public Property UserComment As String
    Public Property ParentID As String

    Public Property boolInTrash As Boolean


    'Media Fields - Start
    Public Property mediaLength As ULong
    Public Property mediaLocation As String
    Public Property mediaFilename As String
    Public Property MediaType As EnumMediaType

    'Media Fields - End

    'Collection Fields - Start

    Public Property PriorityType As EnumPriorityType
    'Collection Fields - End
    'Collection Types

    Public Property CollectionType As EnumCollectionType

    'CollectionTypes - End

    'Categories - Start
    Public Property CategoryType As EnumCategoryType
    'Categories - End

    'Protection - Start 
    Public Property boolProtectedEntry As Boolean
    Public Property ProtectionPassword As String

    Public Property DocumentBlob As MelvoNor.Files.BlobStream
    Public Property boolDocumentBlobEncrypted As Boolean
    ''' <summary>
    ''' A public field rather than a property; setDocumentBlobSource does nothing more than assign
    ''' it.
    ''' </summary>
    Public documentBlobSource As System.IO.Stream

    Public Property ContactBlob As MelvoNor.Files.BlobStream
    Public ContactBlobSource As System.IO.Stream

    Public Property PasswordBlob As MelvoNor.Files.BlobStream
    Public PasswordBlobSource As System.IO.Stream

    ''' <summary>
    ''' The values mirror EnumCollectionType one for one, 0 to 5 with the same names, and the two
    ''' text helpers print identical text for matching values.
    ''' </summary>
    Public Enum EnumCategoryType As Long
        Notebook = 0
        Audio = 1
        Video = 2
        Contact = 3
        PictureGallery = 4
        Password = 5
    End Enum
    Public Enum EnumCollectionType As Long
        Notebook = 0
        Audio = 1
        Video = 2
        Contact = 3
        PictureGallery = 4
        Password = 5
    End Enum
    ''' <summary>
    ''' Stored kinds run from 0 to 14, and only these are parsed by GetEntryType and named by
    ''' GetEntryTypeText.
    ''' </summary>
    Public Enum EnumEntryType As Long
        Diary = 0
        Note = 1                      'Supports text, and text with attached audio,video,files and picture (all in the same entry)
        Picture = 2                   'Supports pictures and multiple pictures, without any text
        Audio = 3                     'Supports only audio, no text, no picture, just normal audio
        Video = 4                     'Supports only video, no text, no picture, just normal video
        File = 5                      'Supports only files, no text, no picture, just normal files
        Trash = 6
        Media = 7
        AttachedMedia = 8
        AttachedFile = 9
        Collection = 10
        Category = 11
        AllEntries = 12
        Contact = 13
        Password = 14
        ' Query-only kinds, never stored: Gather maps them onto the stored kinds above.
        DocumentFile = 101            'attached files (AttachedFile)
        Multimedia = 102              'attached media (AttachedMedia)
        Document = 103                'every kind
        Attached_document = 104       'attached files (AttachedFile)
        MediaAudio = 105              'voice recordings (AttachedMedia with MediaType Audio)
    End Enum
    Public Enum EnumMediaType As Long
        Audio = 0
        Video = 1
        File = 2
        ' Query-only, never stored: no particular media type.
        Undefined = -1
        ''' <summary>
        ''' An alias, so None and Undefined are the same value -1 and compare equal.
        ''' </summary>
        None = Undefined
    End Enum
    ''' <summary>
    ''' Lowest 1 to Highest 5 rank by number, but NotAssigned 0 sits below Lowest and AllEntries 6
    ''' above Highest, so a plain numeric range check would include them.
    ''' </summary>
    Public Enum EnumPriorityType As Long
        NotAssigned = 0
        Lowest = 1
        Low = 2
        Medium = 3
        High = 4
        Highest = 5
        AllEntries = 6
    End Enum

    ''' <summary>
    ''' Any number outside 0 to 5 returns "n/a". PictureGallery is the one name printed with a
    ''' space, so this is display text rather than the enum member name.
    ''' </summary>
    Public Shared Function GetCategoryTypeText(inputType As EnumCategoryType) As String
        Select Case inputType
            Case EnumCategoryType.Notebook
                Return "Notebook"
            Case EnumCategoryType.Audio
                Return "Audio"
            Case EnumCategoryType.Video
                Return "Video"
            Case EnumCategoryType.Contact
                Return "Contact"
            Case EnumCategoryType.PictureGallery
                Return "Picture Gallery"
            Case EnumCategoryType.Password
                Return "Password"
            Case Else
                Return "n/a"
        End Select
    End Function
    Public Shared Function GetCollectionTypeText(inputType As EnumCollectionType) As String
        Select Case inputType
            Case EnumCollectionType.Notebook
                Return "Notebook"
            Case EnumCollectionType.Audio
                Return "Audio"
            Case EnumCollectionType.Video
                Return "Video"
            Case EnumCollectionType.Contact
                Return "Contact"
            Case EnumCollectionType.PictureGallery
                Return "Picture Gallery"
            Case EnumCollectionType.Password
                Return "Password"
            Case Else
                Return "n/a"
        End Select
    End Function

    ''' <summary>
    ''' Matches exactly the names GetPriorityTypeText produces. Anything else, including "" or
    ''' "n/a", falls back to AllEntries, so an unknown string never raises an error but silently
    ''' widens to the AllEntries value.
    ''' </summary>
    Public Shared Function GetPriorityType(inputType As String) As EnumPriorityType
        Select Case inputType
            Case "NotAssigned"
                Return EnumPriorityType.NotAssigned
            Case "Lowest"
                Return EnumPriorityType.Lowest
            Case "Low"
                Return EnumPriorityType.Low
            Case "Medium"
                Return EnumPriorityType.Medium
            Case "High"
                Return EnumPriorityType.High
            Case "Highest"
                Return EnumPriorityType.Highest
            Case "AllEntries"
                Return EnumPriorityType.AllEntries
            Case Else
                Return EnumPriorityType.AllEntries
        End Select
    End Function
    ''' <summary>
    ''' This is the inverse of GetPriorityType for 0 to 6; for example, High (4) gives "High", which
    ''' parses back to 4. Any other number gives "n/a", which parses to AllEntries rather than back
    ''' to the original value.
    ''' </summary>
    Public Shared Function GetPriorityTypeText(inputType As EnumPriorityType) As String
        Select Case inputType
            Case EnumPriorityType.NotAssigned
                Return "NotAssigned"
            Case EnumPriorityType.Lowest
                Return "Lowest"
            Case EnumPriorityType.Low
                Return "Low"
            Case EnumPriorityType.Medium
                Return "Medium"
            Case EnumPriorityType.High
                Return "High"
            Case EnumPriorityType.Highest
                Return "Highest"
            Case EnumPriorityType.AllEntries
                Return "AllEntries"
            Case Else
                Return "n/a"
        End Select
    End Function
    ''' <summary>
    ''' Undefined and None (-1) take the Else branch and print "n/a", as does any other number
    ''' outside 0 to 2.
    ''' </summary>
    Public Shared Function GetMediaTypeText(inputType As EnumMediaType) As String
        Select Case inputType
            Case EnumMediaType.Audio
                Return "Audio"
            Case EnumMediaType.Video
                Return "Video"
            Case EnumMediaType.File
                Return "File"
            Case Else
                Return "n/a"
        End Select
    End Function
    Public Sub setMediaType(ByVal mediaType As EnumMediaType)
        Me.MediaType = mediaType
    End Sub
    ''' <summary>
    ''' Parses only the stored kinds 0 to 14 by exact name. Query-only names such as "Multimedia"
    ''' and any unknown text yield AllEntries. Round trip: GetEntryTypeText(EnumEntryType.Video)
    ''' gives "Video", and GetEntryType("Video") gives 4 again.
    ''' </summary>
    Public Shared Function GetEntryType(inputType As String) As EnumEntryType
        Select Case inputType
            Case "Diary"
                Return EnumEntryType.Diary
            Case "Note"
                Return EnumEntryType.Note
            Case "Picture"
                Return EnumEntryType.Picture
            Case "Audio"
                Return EnumEntryType.Audio
            Case "Video"
                Return EnumEntryType.Video
            Case "File"
                Return EnumEntryType.File
            Case "Trash"
                Return EnumEntryType.Trash
            Case "Media"
                Return EnumEntryType.Media
            Case "AttachedMedia"
                Return EnumEntryType.AttachedMedia
            Case "AttachedFile"
                Return EnumEntryType.AttachedFile
            Case "Collection"
                Return EnumEntryType.Collection
            Case "Category"
                Return EnumEntryType.Category
            Case "AllEntries"
                Return EnumEntryType.AllEntries
            Case "Contact"
                Return EnumEntryType.Contact
            Case "Password"
                Return EnumEntryType.Password
            Case Else
                Return EnumEntryType.AllEntries
        End Select
    End Function
    ''' <summary>
    ''' Rejects exactly five kinds and accepts every other value. That includes Trash, Media,
    ''' Contact, Password and the query-only values from 101 up, because the check lists exclusions
    ''' rather than allowed kinds.
    ''' </summary>
    Public Shared Function isValidFeatureEntry(inputType As EnumEntryType) As Boolean
        If inputType = EnumEntryType.AttachedFile Then
            Return False
        End If
        If inputType = EnumEntryType.AttachedMedia Then
            Return False
        End If
        If inputType = EnumEntryType.Category Then
            Return False
        End If
        If inputType = EnumEntryType.Collection Then
            Return False
        End If
        If inputType = EnumEntryType.AllEntries Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' These names match the cases in GetEntryType for 0 to 14. Query-only values and unknown
    ''' numbers return "n/a", which GetEntryType would turn into AllEntries.
    ''' </summary>
    Public Shared Function GetEntryTypeText(inputType As EnumEntryType) As String
        Select Case inputType
            Case EnumEntryType.Diary
                Return "Diary"
            Case EnumEntryType.Note
                Return "Note"
            Case EnumEntryType.Picture
                Return "Picture"
            Case EnumEntryType.Audio
                Return "Audio"
            Case EnumEntryType.Video
                Return "Video"
            Case EnumEntryType.File
                Return "File"
            Case EnumEntryType.Trash
                Return "Trash"
            Case EnumEntryType.Media
                Return "Media"
            Case EnumEntryType.AttachedMedia
                Return "AttachedMedia"
            Case EnumEntryType.AttachedFile
                Return "AttachedFile"
            Case EnumEntryType.Collection
                Return "Collection"
            Case EnumEntryType.Category
                Return "Category"
            Case EnumEntryType.AllEntries
                Return "AllEntries"
            Case EnumEntryType.Contact
                Return "Contact"
            Case EnumEntryType.Password
                Return "Password"
            Case Else
                Return "n/a"
        End Select
    End Function
    ''' <summary>
    ''' The caller's variable is never reassigned. The entry simply keeps a reference to the same
    ''' stream object, so later changes to that stream's position or state are seen through the
    ''' entry too.
    ''' </summary>
    Public Sub setPasswordBlobSource(ByRef src As System.IO.Stream)
        Me.PasswordBlobSource = src
    End Sub
    Public Sub setContactBlobSource(ByRef src As System.IO.Stream)
        Me.ContactBlobSource = src
    End Sub
    Public Sub setDocumentBlobSource(ByRef src As System.IO.Stream)
        Me.documentBlobSource = src
    End Sub

    Public Sub setCategoryType(Inputtype As EnumCategoryType)
        Me.CategoryType = Inputtype
    End Sub
    Public Sub setCollectionType(Inputtype As EnumCollectionType)
        Me.CollectionType = Inputtype
    End Sub
    Public Sub setEntryType(entryType As EnumEntryType)
        Me.EntryType = entryType
    End Sub
    ''' <summary>
    ''' Only non-empty strings overwrite, so passing "" keeps the current title, description or
    ''' parent. The length uses -1 as "leave unchanged" because the property is an unsigned ULong.
    ''' For example, setMediaTexts("Clip", "", "", 120) sets the title and a length of 120 and keeps
    ''' the rest, while leaving out the length keeps the old one. The string arguments are read
    ''' through Length, so none of them may be Nothing.
    ''' </summary>
    Public Sub setMediaTexts(strTitle As String, strDesc As String, parentID As String, Optional ByVal mediaLength As Long = -1)

        If strTitle.Length > 0 Then
            Me.NameTitle = strTitle
        End If
        If strDesc.Length > 0 Then
            Me.Description = strDesc
        End If
        If parentID.Length > 0 Then
            Me.ParentID = parentID
        End If
        If mediaLength >= 0 Then
            Me.mediaLength = CULng(mediaLength)
        End If
    End Sub
    ''' <summary>
    ''' This follows the same non-empty rule as setMediaTexts, so calling it with no arguments
    ''' changes nothing.
    ''' </summary>
    Public Sub setCommonTexts(Optional strTitle As String = "", Optional strDesc As String = "")

        If strTitle.Length > 0 Then
            Me.NameTitle = strTitle
        End If
        If strDesc.Length > 0 Then
            Me.Description = strDesc
        End If

    End Sub


    ''' <summary>
    ''' The message frames this as a guard before updates or deletes. For a protected entry it shows
    ''' a modal error box and returns True, so the caller only needs to stop. A Nothing entry counts
    ''' as unprotected and shows no dialog.
    ''' </summary>
    Public Shared Function isEntryProtected(ByRef myEntry As DBEntry) As Boolean
        If IsNothing(myEntry) Then Return False
        If myEntry.boolProtectedEntry = True Then
            MessageBox.Show("Error updating the entry because this entry is protected by a password, therefore is read-only, and cannot be deleted either! remove the protection and retry!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True

        End If
        Return False
    End Function
    ''' <summary>
    ''' A linear scan that returns the first element whose ID equals id, or Nothing when none
    ''' matches or the list itself is Nothing. Because entry.ID is late-bound on Object, each
    ''' element checked before a match must expose an ID member, or the lookup fails at run time.
    ''' </summary>
    Public Shared Function findEntryInArrayList(ByRef arrayInput As ArrayList, id As String) As Object
        If IsNothing(arrayInput) Then Return Nothing
        For Each entry As Object In arrayInput
            If entry.ID = id Then
                Return entry
            End If
        Next
        Return Nothing
    End Function


End Class
