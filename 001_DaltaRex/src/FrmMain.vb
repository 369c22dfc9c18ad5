Imports System.IO
Imports System.Text

''' <summary>
''' The main window: one diary file at a time (always its root user GlobalDBRootUserID), a tree of
''' its categories, collections and entries, the journal entry editor, and the dialogs for the
''' selected item. Each menu item's work is a method taking plain arguments.
''' </summary>
Public Class FrmMain
    ''' <summary>
    ''' Nothing while no diary file is open; CloseDatabase and every failed open or create set it
    ''' back to Nothing, and actions that need a file test it through DatabaseIsOpen before using
    ''' it.
    ''' </summary>
    Public session As TeldeliaDiarySession = Nothing
    ''' <summary>The note or diary entry in the editor (a new one has an empty ID until saved).</summary>
    Public myEntry As DBJournalEntry = Nothing

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Empties and disables the editor, so nothing can be typed until a note or diary entry is
        ' selected.
        ShowEntry(Nothing)
    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window also closes the session of any open file.
        CloseDatabase()
    End Sub

#Region "Database"
    ''' <summary>Creates a new diary file with its essential categories and collections and opens it.</summary>
    Public Function CreateDatabase(path As String, pwd As String, confirm As String) As Boolean
        ' The two strings are wrapped in throwaway TextBoxes because the validator takes text
        ' boxes; when it refuses them, the method returns before the current file is closed.
        If Not cFormsInput.validatePasswordTextBoxes(New TextBox With {.Text = pwd}, New TextBox With {.Text = confirm}) Then Return False
        ' Any open file is closed first, so session never refers to two files.
        CloseDatabase()
        Dim engine As MelvoNor.Data.StorageEngine = Nothing
        ' session and engine are filled ByRef; only session is kept. On failure session is reset
        ' to Nothing, so DatabaseIsOpen keeps rejecting it.
        If Not cMyMELVONOR.OpenOrCreateDB(path, cMyMELVONOR.GlobalDBRootUserID, pwd, True, False, False, session, engine, True) Then
            session = Nothing
            MessageBox.Show("The diary file could not be created: " & path, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        DatabaseOpened(path)
        Return True
    End Function

    ''' <summary>Opens an existing diary file; a wrong password closes it again and says so.</summary>
    Public Function OpenDatabase(path As String, pwd As String) As Boolean
        CloseDatabase()
        Dim engine As MelvoNor.Data.StorageEngine = Nothing
        ' Opening and checking the password are separate steps: this call gives the session and
        ' engine, and the root user's password is then checked on the engine.
        If Not cMyMELVONOR.OpenOrCreateDB(path, cMyMELVONOR.GlobalDBRootUserID, pwd, False, False, True, session, engine) Then
            session = Nothing
            MessageBox.Show("The diary file could not be opened: " & path, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Not cMyMELVONOR.AuthenticateUser(engine, cMyMELVONOR.GlobalDBRootUserID, pwd) Then
            ' On a wrong password the session that was already opened is closed before it is
            ' dropped, so no open file is left behind.
            session.CloseSession()
            session = Nothing
            MessageBox.Show("Wrong password for this diary file.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        DatabaseOpened(path)
        Return True
    End Function

    Private Sub DatabaseOpened(path As String)
        Me.Text = "DaltaRex - " & path
        ' The tree was just cleared by CloseDatabase, so there is no selected node: selectID
        ' becomes "" and the editor stays empty.
        LoadTree()
    End Sub

    Public Sub CloseDatabase()
        ' Only an existing session is closed. The tree, editor and caption are reset even when no
        ' file was open, so this can be called repeatedly, as Create and Open do before opening.
        If Not IsNothing(session) Then session.CloseSession()
        session = Nothing
        TV.Nodes.Clear()
        ShowEntry(Nothing)
        Me.Text = "DaltaRex"
    End Sub

    Private Function DatabaseIsOpen() As Boolean
        ' Callers just return on False, since the user has already been told why.
        If cMyMELVONOR.CheckDBSession(session) Then Return True
        MessageBox.Show("Please open or create a diary file first.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return False
    End Function

    ''' <summary>Rebuilds the file inside the please-wait window and reopens it.</summary>
    Public Function CompactDatabase() As Boolean
        If Not DatabaseIsOpen() Then Return False
        ' The cookie returned here must be handed to DisposeFormPleaseWaitWindow, which runs
        ' whether or not compactDB succeeds.
        Dim cookie As MyWaitWindowCookie = cWaitWindow.DisplayFormPleaseWaitWindow()
        cWaitWindow.UpdateWaitWindowStatus(cookie, 0, 0, "Compacting the diary file...")
        Dim ok As Boolean = cMyMELVONOR.compactDB(session)
        cWaitWindow.DisposeFormPleaseWaitWindow(cookie)
        If Not ok Then MessageBox.Show("The diary file could not be compacted.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' The tree is reloaded on success and failure alike, and the previous selection is chosen
        ' again by its entry ID if it is still there.
        LoadTree()
        Return ok
    End Function

    ''' <summary>Copies the journal into a new diary file.</summary>
    Public Function ExportJournal(path As String) As Boolean
        ' There is no session check here, so callers check first, as MnuExport_Click does before
        ' it asks for a path.
        If cMyMELVONOR.CopyXTableToNewDB(session, path, "DBJournalEntry") Then
            MessageBox.Show("The journal was exported to " & path, My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
        MessageBox.Show("The journal could not be exported to " & path, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    Private Sub MnuNewDB_Click(sender As Object, e As EventArgs) Handles MnuNewDB.Click
        Dim dlg As New SaveFileDialog With {.Filter = cMyMELVONOR.myOpenFileDialogFilter, .Title = "New diary file"}
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim pwd As String = "", confirm As String = ""
        ' confirm is passed on only for validation. Cancelling either the file dialog or the
        ' prompt creates nothing.
        If AskPassword("Password of the new diary file", True, pwd, confirm) Then CreateDatabase(dlg.FileName, pwd, confirm)
    End Sub

    Private Sub MnuOpenDB_Click(sender As Object, e As EventArgs) Handles MnuOpenDB.Click
        Dim dlg As New OpenFileDialog With {.Filter = cMyMELVONOR.myOpenFileDialogFilter, .Title = "Open a diary file"}
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim pwd As String = "", confirm As String = ""
        ' Without confirmation the second box is hidden, so confirm comes back empty and
        ' OpenDatabase ignores it.
        If AskPassword("Password of " & IO.Path.GetFileName(dlg.FileName), False, pwd, confirm) Then OpenDatabase(dlg.FileName, pwd)
    End Sub

    Private Sub MnuCloseDB_Click(sender As Object, e As EventArgs) Handles MnuCloseDB.Click
        CloseDatabase()
    End Sub

    Private Sub MnuChangePassword_Click(sender As Object, e As EventArgs) Handles MnuChangePassword.Click
        If DatabaseIsOpen() Then FrmChangePassword.showForm(session)
    End Sub

    Private Sub MnuCompact_Click(sender As Object, e As EventArgs) Handles MnuCompact.Click
        CompactDatabase()
    End Sub

    Private Sub MnuExport_Click(sender As Object, e As EventArgs) Handles MnuExport.Click
        If Not DatabaseIsOpen() Then Exit Sub
        Dim dlg As New SaveFileDialog With {.Filter = cMyMELVONOR.myOpenFileDialogFilter, .Title = "Export the journal to a new diary file"}
        If dlg.ShowDialog(Me) = DialogResult.OK Then ExportJournal(dlg.FileName)
    End Sub

    Private Sub MnuExit_Click(sender As Object, e As EventArgs) Handles MnuExit.Click
        ' Close raises FormClosing, which closes the open file.
        Close()
    End Sub

    ''' <summary>A small modal prompt for the password (and its confirmation); False when cancelled.</summary>
    Private Function AskPassword(caption As String, withConfirm As Boolean, ByRef pwd As String, ByRef confirm As String) As Boolean
        ' Using disposes the form and its controls on every exit, including the early Return
        ' False. The height is 110 with the confirm row and 80 without, and the buttons sit 32 px
        ' above the bottom: y = 78 and y = 48.
        Using frm As New Form With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False,
                                    .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(320, If(withConfirm, 110, 80))}
            Dim txt1 As New TextBox With {.PasswordChar = "*"c, .Location = New Point(110, 12), .Width = 200}
            Dim txt2 As New TextBox With {.PasswordChar = "*"c, .Location = New Point(110, 40), .Width = 200, .Visible = withConfirm}
            Dim cmdOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(154, frm.ClientSize.Height - 32)}
            Dim cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(236, frm.ClientSize.Height - 32)}
            frm.Controls.AddRange(New Control() {New Label With {.Text = "Password:", .Location = New Point(10, 15), .AutoSize = True}, txt1,
                                                 New Label With {.Text = "Confirm:", .Location = New Point(10, 43), .AutoSize = True, .Visible = withConfirm}, txt2, cmdOK, cmdCancel})
            ' Enter clicks OK and Esc clicks Cancel. Each button's DialogResult closes the modal
            ' form with that result.
            frm.AcceptButton = cmdOK
            frm.CancelButton = cmdCancel
            ' On Cancel or on closing the window, pwd and confirm keep the values the caller
            ' passed in.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Return False
            pwd = txt1.Text
            confirm = txt2.Text
            Return True
        End Using
    End Function
#End Region

#Region "Tree"
    ''' <summary>
    ''' Fills the tree: categories, their collections and the entries in each (attachments and
    ''' recordings are shown by their dialogs), or only the entries in the trash when Show trash is
    ''' checked. The node Name is the entry ID, the Tag the entry; selectID picks the node to select.
    ''' </summary>
    Public Sub LoadTree(Optional selectID As String = Nothing)
        ' When selectID is omitted, the selected node's Name, which is the entry ID, is reused, so
        ' a refresh keeps the selection; "" when nothing is selected.
        If IsNothing(selectID) Then selectID = If(IsNothing(TV.SelectedNode), "", TV.SelectedNode.Name)
        ' Redrawing is suspended until EndUpdate, so a large tree is rebuilt in one paint.
        TV.BeginUpdate()
        TV.Nodes.Clear()
        Dim entries As ArrayList = Nothing
        ' The Show trash state is passed to the query. If gathering fails, the tree stays empty
        ' and the editor is emptied below.
        If cMyMELVONOR.GatherEntriesFromDB(session, "DBJournalEntry", entries, True, MnuShowTrash.Checked) Then
            ' Siblings are shown in list order, so this sort fixes it: first by creation time,
            ' then by title. For two notes created at the same time titled "B" and "A", "A" comes
            ' first.
            Dim sorted As List(Of DBJournalEntry) = entries.Cast(Of DBJournalEntry).OrderBy(Function(x) x.CreationDateTime).ThenBy(Function(x) x.NameTitle).ToList
            If MnuShowTrash.Checked Then
                ' In the trash view the entries are listed flat, with no parent/child nesting.
                For Each entry As DBJournalEntry In sorted
                    AddNode(TV.Nodes, entry)
                Next
            Else
                ' The root level is every entry whose ParentID is "".
                AddChildNodes(TV.Nodes, "", sorted)
            End If
        End If
        TV.EndUpdate()
        ' Find searches every level, matching the node key, which AddNode sets to the entry ID.
        Dim found As TreeNode() = TV.Nodes.Find(selectID, True)
        ' An entry is shown only when a non-empty ID matched a node; otherwise the editor is
        ' emptied.
        If found.Length > 0 AndAlso selectID.Length > 0 Then
            TV.SelectedNode = found(0)
            ShowEntry(found(0).Tag)
        Else
            ShowEntry(Nothing)
        End If
    End Sub

    Private Sub AddChildNodes(nodes As TreeNodeCollection, parentID As String, entries As List(Of DBJournalEntry))
        For Each entry As DBJournalEntry In entries
            ' Each call scans the whole list for the children of parentID, so n entries cost about
            ' n×n comparisons. An entry whose ParentID is neither "" nor a listed entry's ID never
            ' appears.
            If entry.ParentID <> parentID Then Continue For
            ' Attachments and recordings are skipped, and the recursion never reaches anything
            ' below them. They are reached through their dialogs instead.
            If entry.EntryType = DBEntry.EnumEntryType.AttachedFile OrElse entry.EntryType = DBEntry.EnumEntryType.AttachedMedia Then Continue For
            ' Depth first: the node is added, then its own children are added under it, using its
            ' ID as the new parentID.
            AddChildNodes(AddNode(nodes, entry).Nodes, entry.ID, entries)
        Next
    End Sub

    Private Function AddNode(nodes As TreeNodeCollection, entry As DBJournalEntry) As TreeNode
        ' The key is the entry ID, which LoadTree's Find relies on. An empty title is shown as
        ' "(untitled)".
        Dim node As TreeNode = nodes.Add(entry.ID, If(entry.NameTitle.Length > 0, entry.NameTitle, "(untitled)"))
        node.Tag = entry
        Return node
    End Function

    Public Function SelectedEntry() As DBJournalEntry
        If IsNothing(TV.SelectedNode) Then Return Nothing
        ' The Tag holds the DBJournalEntry that AddNode stored.
        Return TV.SelectedNode.Tag
    End Function

    ''' <summary>The selected entry when it is of one of the given kinds, else Nothing after a message.</summary>
    Private Function SelectedEntryOf(ParamArray types() As DBEntry.EnumEntryType) As DBJournalEntry
        Dim entry As DBJournalEntry = SelectedEntry()
        ' Nothing is selected, or the selection is of another kind, when this check fails.
        If Not IsNothing(entry) AndAlso types.Contains(entry.EntryType) Then Return entry
        ' The kinds' texts are lowercased and joined with " or ", so asking for Note and Diary
        ' names both in one message.
        MessageBox.Show("Please select a " & String.Join(" or ", types.Select(Function(t) DBEntry.GetEntryTypeText(t).ToLower)) & " in the tree first.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return Nothing
    End Function

    ''' <summary>The selected collection when it holds the given kind, else Nothing after a message.</summary>
    Private Function SelectedCollectionOf(collectionType As DBEntry.EnumCollectionType) As DBJournalEntry
        Dim entry As DBJournalEntry = SelectedEntry()
        ' Both the Collection kind and the matching CollectionType are required, so NewContact
        ' refuses a password collection.
        If Not IsNothing(entry) AndAlso entry.EntryType = DBEntry.EnumEntryType.Collection AndAlso entry.CollectionType = collectionType Then Return entry
        MessageBox.Show("Please select a " & DBEntry.GetCollectionTypeText(collectionType).ToLower & " collection in the tree first.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return Nothing
    End Function

    Private Function RefreshIf(changed As Boolean) As Boolean
        ' The tree is reloaded only when the dialog reports a change; the flag is passed on to the
        ' caller.
        If changed Then LoadTree()
        Return changed
    End Function

    Private Sub TV_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TV.AfterSelect
        ' Any kind other than note or diary empties and disables the editor.
        ShowEntry(SelectedEntry())
    End Sub

    Private Sub TV_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TV.NodeMouseDoubleClick
        OpenEntry()
    End Sub

    Private Sub MnuShowTrash_CheckedChanged(sender As Object, e As EventArgs) Handles MnuShowTrash.CheckedChanged
        LoadTree()
    End Sub
#End Region

#Region "Journal entry editor"
    ''' <summary>Loads a note or diary entry into the editor (read-only when protected); anything else empties it.</summary>
    Public Sub ShowEntry(entry As DBJournalEntry)
        ' Every field is reset first, so a previous entry's title, tags or text never stay on
        ' screen for a non-text entry or an entry whose blob fails to load.
        myEntry = Nothing
        TxtTitle.Text = ""
        TxtTags.Text = ""
        RTB.Clear()
        DTPDate.Value = Now
        ' A Nothing entry also counts as not text.
        Dim isText As Boolean = Not IsNothing(entry) AndAlso (entry.EntryType = DBEntry.EnumEntryType.Note OrElse entry.EntryType = DBEntry.EnumEntryType.Diary)
        PanelEntry.Enabled = isText
        RTB.Enabled = isText
        If Not isText Then Exit Sub
        myEntry = entry
        TxtTitle.Text = entry.NameTitle
        TxtTags.Text = entry.myTags
        ' Assigning a date below the picker's minimum would throw, so older values, e.g. an unset
        ' Date, leave the picker at Now.
        If entry.CalendarDateTimeStart >= DateTimePicker.MinimumDateTime Then DTPDate.Value = entry.CalendarDateTimeStart
        Dim ms As MemoryStream = Nothing
        ' A new entry with an empty ID has no stored blob yet. The blob holds the UTF-8 RTF that
        ' SaveNote writes.
        If entry.ID.Length > 0 AndAlso DBJournalEntry.GetDocumentBlob(session, entry, ms) Then
            Dim strText As String = Encoding.UTF8.GetString(ms.ToArray)
            Try
                ' Text that is not valid RTF makes the Rtf setter throw, so it is shown as plain
                ' text instead.
                RTB.Rtf = strText
            Catch ex As Exception
                RTB.Text = strText
            End Try
        End If
        ' Protected or encrypted entries stay visible but cannot be edited; SaveNote refuses both
        ' cases too.
        Dim ro As Boolean = entry.boolProtectedEntry OrElse entry.boolDocumentBlobEncrypted
        TxtTitle.ReadOnly = ro
        TxtTags.ReadOnly = ro
        RTB.ReadOnly = ro
        DTPDate.Enabled = Not ro
    End Sub

    ''' <summary>Starts a new note under the selected collection.</summary>
    Public Function NewNote() As Boolean
        Dim collection As DBJournalEntry = SelectedEntryOf(DBEntry.EnumEntryType.Collection)
        If IsNothing(collection) Then Return False
        Dim note As New DBJournalEntry
        ' The note exists only in memory, with an empty ID and the collection as parent, until
        ' SaveNote stores it.
        note.setEntryType(DBEntry.EnumEntryType.Note)
        note.setParentID(collection.ID)
        ShowEntry(note)
        TxtTitle.Focus()
        Return True
    End Function

    ''' <summary>Saves the editor's entry: title, date, tags and the text as RTF in the document blob.</summary>
    Public Function SaveNote() As Boolean
        If IsNothing(myEntry) OrElse Not DatabaseIsOpen() Then Return False
        ' A protected entry is not saved.
        If DBEntry.isEntryProtected(myEntry) Then Return False
        If myEntry.boolDocumentBlobEncrypted Then
            MessageBox.Show("This note is encrypted: decrypt it first (Encrypt note...).", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        myEntry.NameTitle = TxtTitle.Text
        myEntry.myTags = TxtTags.Text
        myEntry.CalendarDateTimeStart = DTPDate.Value
        ' The text is encoded as UTF-8, the same encoding ShowEntry uses to decode the blob.
        myEntry.setDocumentBlobSource(New MemoryStream(Encoding.UTF8.GetBytes(RTB.Rtf)))
        Dim arrEntries As New ArrayList From {myEntry}
        ' The list holds just this entry. An entry that already has an ID keeps its
        ' CreationDateTime; a new one is given Now.
        If Not DBJournalEntry.InsertUpdate(session, arrEntries, True, False, False, If(myEntry.ID.Length > 0, myEntry.CreationDateTime, Now)) Then
            MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
        ' The tree is reloaded with the saved entry's ID selected, which loads it into the editor
        ' again.
        LoadTree(myEntry.ID)
        Return True
    End Function

    Private Sub MnuNewNote_Click(sender As Object, e As EventArgs) Handles MnuNewNote.Click
        NewNote()
    End Sub

    Private Sub MnuSave_Click(sender As Object, e As EventArgs) Handles MnuSave.Click
        SaveNote()
    End Sub
#End Region

#Region "Actions on the selected item"
    ''' <summary>The editor's entry for the note dialogs (they ask to save a new one first).</summary>
    Private Function NoteForDialog() As DBJournalEntry
        ' With no text entry in the editor, SelectedEntryOf is called only for its message; its
        ' result is discarded and Nothing is returned.
        If IsNothing(myEntry) Then SelectedEntryOf(DBEntry.EnumEntryType.Note, DBEntry.EnumEntryType.Diary)
        Return myEntry
    End Function

    Public Function OpenCollections() As Boolean
        Dim category As DBJournalEntry = SelectedEntryOf(DBEntry.EnumEntryType.Category)
        If IsNothing(category) Then Return False
        ' CType converts the category kind to a collection kind by its numeric value, so the two
        ' enums must keep matching values.
        Return RefreshIf(FrmCollections.showForm(session, category.ID, CType(category.CategoryType, DBEntry.EnumCollectionType)))
    End Function

    Public Function NewContact() As Boolean
        Dim collection As DBJournalEntry = SelectedCollectionOf(DBEntry.EnumCollectionType.Contact)
        If IsNothing(collection) Then Return False
        ' An empty ID makes the dialog create a new contact under this collection; OpenEntry
        ' passes an existing ID instead.
        Return RefreshIf(FrmContact.showForm(session, "", collection.ID))
    End Function

    Public Function NewPasswordEntry() As Boolean
        Dim collection As DBJournalEntry = SelectedCollectionOf(DBEntry.EnumCollectionType.Password)
        If IsNothing(collection) Then Return False
        Return RefreshIf(FrmPasswordEntry.showForm(session, "", collection.ID))
    End Function

    ''' <summary>Opens the selected contact or password entry in its dialog; a note is already in the editor.</summary>
    Public Function OpenEntry() As Boolean
        ' Notes and diary entries are accepted so that a double-click on them does not raise a
        ' message; it only moves focus to the editor.
        Dim entry As DBJournalEntry = SelectedEntryOf(DBEntry.EnumEntryType.Contact, DBEntry.EnumEntryType.Password, DBEntry.EnumEntryType.Note, DBEntry.EnumEntryType.Diary)
        If IsNothing(entry) Then Return False
        Select Case entry.EntryType
            Case DBEntry.EnumEntryType.Contact
                Return RefreshIf(FrmContact.showForm(session, entry.ID))
            Case DBEntry.EnumEntryType.Password
                Return RefreshIf(FrmPasswordEntry.showForm(session, entry.ID))
            Case Else
                RTB.Focus()
                Return True
        End Select
    End Function

    ''' <summary>Moves the selected item to the trash, restores it, or deletes it for good (after asking).</summary>
    Public Function TrashRestoreDelete(boolTrash As Boolean, boolDelete As Boolean) As Boolean
        Dim entry As DBJournalEntry = SelectedEntry()
        If IsNothing(entry) OrElse Not DatabaseIsOpen() Then Return False
        ' Only a permanent delete asks for confirmation; trash and restore act at once.
        If boolDelete AndAlso MessageBox.Show("""" & entry.NameTitle & """ and everything in it will be deleted permanently. Are you sure?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then Return False
        If Not DBJournalEntry.TrashRestoreEntriesByIDs(session, New ArrayList From {entry.ID}, boolTrash, boolDelete) Then Return False
        Dim parents As ArrayList = Nothing
        ' Root entries, whose ParentID is "", are skipped. Otherwise the parent's record is
        ' fetched by its ID, and its first match is updated after the change.
        If entry.ParentID.Length > 0 AndAlso cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", parents, entry.ParentID, False) AndAlso parents.Count > 0 Then
            DBJournalEntry.UpdateChildEntriesStatus(session, parents(0), 0)
        End If
        ' The previous selection is kept by its ID. A deleted entry, or one hidden by the current
        ' trash view, is not found, so the editor is emptied.
        LoadTree()
        Return True
    End Function

    Private Sub MnuCollections_Click(sender As Object, e As EventArgs) Handles MnuCollections.Click
        OpenCollections()
    End Sub

    Private Sub MnuNewContact_Click(sender As Object, e As EventArgs) Handles MnuNewContact.Click
        NewContact()
    End Sub

    Private Sub MnuNewPasswordEntry_Click(sender As Object, e As EventArgs) Handles MnuNewPasswordEntry.Click
        NewPasswordEntry()
    End Sub

    Private Sub MnuOpenEntry_Click(sender As Object, e As EventArgs) Handles MnuOpenEntry.Click
        OpenEntry()
    End Sub

    Private Sub MnuAttachments_Click(sender As Object, e As EventArgs) Handles MnuAttachments.Click
        ' The attachment and voice dialogs do not reload the tree, since those kinds are never
        ' shown in it.
        If Not IsNothing(NoteForDialog()) Then FrmEntryAttachments.showForm(session, myEntry)
    End Sub

    Private Sub MnuVoiceNotes_Click(sender As Object, e As EventArgs) Handles MnuVoiceNotes.Click
        If Not IsNothing(NoteForDialog()) Then FrmEntryVox.showForm(session, myEntry)
    End Sub

    Private Sub MnuVideos_Click(sender As Object, e As EventArgs) Handles MnuVideos.Click
        ' A changed video list reloads the tree.
        If Not IsNothing(NoteForDialog()) Then RefreshIf(FrmEntryVideos.showForm(session, myEntry))
    End Sub

    Private Sub MnuEncryptNote_Click(sender As Object, e As EventArgs) Handles MnuEncryptNote.Click
        If Not IsNothing(NoteForDialog()) Then RefreshIf(FrmNoteEncryption.showForm(session, myEntry.ID))
    End Sub

    Private Sub MnuEncryptText_Click(sender As Object, e As EventArgs) Handles MnuEncryptText.Click
        ' The dialog gets both the note's ID and its parent's ID.
        If Not IsNothing(NoteForDialog()) Then RefreshIf(FrmAESEncrypt.showForm(session, myEntry.ID, myEntry.ParentID))
    End Sub

    Private Sub MnuBlog_Click(sender As Object, e As EventArgs) Handles MnuBlog.Click
        If Not IsNothing(NoteForDialog()) Then FrmBlogger.showForm(session, myEntry.ID)
    End Sub

    Private Sub MnuTrash_Click(sender As Object, e As EventArgs) Handles MnuTrash.Click
        ' The flag pairs are (True, False) to trash, (False, False) to restore and (False, True)
        ' to delete.
        TrashRestoreDelete(True, False)
    End Sub

    Private Sub MnuRestore_Click(sender As Object, e As EventArgs) Handles MnuRestore.Click
        TrashRestoreDelete(False, False)
    End Sub

    Private Sub MnuDelete_Click(sender As Object, e As EventArgs) Handles MnuDelete.Click
        TrashRestoreDelete(False, True)
    End Sub

    Private Sub MnuCalculator_Click(sender As Object, e As EventArgs) Handles MnuCalculator.Click
        ' The calculator needs no open file.
        FrmSelectCalculatorUI.showForm()
    End Sub

    Private Sub MnuAESEncrypt_Click(sender As Object, e As EventArgs) Handles MnuAESEncrypt.Click
        ' This overload takes no session and works with no file open.
        FrmAESEncrypt.showForm()
    End Sub
#End Region

End Class
