''' <summary>
''' Dialog for creating or editing a password-type journal entry. showForm builds the form, passes
''' in the session and the optional entry and parent IDs, shows it modally and returns whether a
''' save succeeded. When the form is shown, configure fills the text boxes from the stored entry and
''' its password record if an entry ID was given. CmdSave copies the fields back into the entry and
''' a DBPasswordEntry, serializes the password record into a stream attached to the entry, and then
''' inserts or updates it. Closing the form by any route disposes it.
''' </summary>
Public Class FrmPasswordEntry
    Public session As TeldeliaDiarySession = Nothing
    Public myEntry As DBJournalEntry = New DBJournalEntry
    Public myEntryID As String = ""
    Public myParentID As String = ""
    Public boolSuccess As Boolean = False
    Public boolMediaReplaced As Boolean = False
    Public myPassword As DBPasswordEntry = New DBPasswordEntry

    ''' <summary>
    ''' Returns False without showing anything when the session is Nothing. An empty inputID leaves
    ''' myEntryID empty, so the form opens blank for a new entry. The result is True only after
    ''' CmdSave has stored the entry.
    ''' </summary>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, Optional ByVal inputID As String = "", Optional ByVal parentID As String = "") As Boolean
        If IsNothing(inputSession) Then
            Return False
        End If


        Dim configForm As FrmPasswordEntry = New FrmPasswordEntry
        If inputID.Length > 0 Then
            configForm.myEntryID = inputID
        End If
        If parentID.Length > 0 Then
            configForm.myParentID = parentID
        End If
        configForm.session = inputSession
        ' ShowDialog blocks until the form closes. boolSuccess is still read afterwards, even
        ' though FormClosing has already disposed the form, because it is a plain field.
        configForm.ShowDialog()
        Return (configForm.boolSuccess)
    End Function
    Sub ReleaseAllControls()
        'Nothing to be released here!

    End Sub
    Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every close ends here, including the Close calls in configure and after a successful save,
    ''' so the form is always disposed on close.
    ''' </summary>
    Private Sub FrmPasswordEntry_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmPasswordEntry_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load runs before Shown, so the category list is filled before configure may set
        ' CmbCategory.Text to the stored category. Index 0 gives a new entry the first category as
        ' its default.
        Me.CmbCategory.Items.AddRange(TeldeliaDiaryDBSessionConfiguration.myPasswordEntryCategories)
        Me.CmbCategory.SelectedIndex = 0
    End Sub

    Private Sub FrmPasswordEntry_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        configure()
    End Sub

    ''' <summary>
    ''' Runs on Shown and again after CmdProtect reports a change. When myEntryID is set, it
    ''' re-reads the entry from the database each time.
    ''' </summary>
    Sub configure()
        'select the whole text when a text box is clicked
        Dim allControls As List(Of System.Windows.Forms.Control) = UserInterface.GetAllControls(Me.Controls)
        If Not IsNothing(allControls) Then
            For Each Ctrl As System.Windows.Forms.Control In allControls
                ' The type check is exact, so only plain TextBox controls get the
                ' select-all-on-click handler.
                If Ctrl.GetType.Equals(GetType(System.Windows.Forms.TextBox)) Then
                    Dim tb As TextBox = Ctrl
                    AddHandler tb.Click, AddressOf TextBoxes_Click
                End If
            Next
        End If
        ' A new entry gets the password entry-type text as its tags. Editing replaces this with
        ' the stored tags.
        Me.TxtTags.Text = DBEntry.GetEntryTypeText(DBEntry.EnumEntryType.Password)
        If Me.myEntryID.Length > 0 Then
            Dim resultList As ArrayList = Nothing
            ' If the lookup fails, the user sees an error and the form closes. An empty result
            ' closes the form silently.
            If cMyMELVONOR.GatherEntriesFromDBExt(Me.session, GetType(DBJournalEntry).Name, resultList, Me.myEntryID, False) = False Then
                MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            If resultList.Count <= 0 Then
                Me.Close()
                Exit Sub
            End If
            Me.myEntry = resultList.Item(0)
            Me.TxtTitle.Text = myEntry.NameTitle
            Me.TxtDescription.Text = myEntry.Description
            Me.TxtTags.Text = myEntry.myTags
            Me.TxtComments.Text = myEntry.UserComment
            ' If the password record cannot be read, a fresh record is used instead, so a save
            ' writes the on-screen values into a new record.
            If DBJournalEntry.GetPassword(Me.session, Me.myEntry, Me.myPassword) Then
                Me.TxtUserName.Text = myPassword.myUserName
                Me.TxtAcID.Text = myPassword.myAccountID
                Me.TxtLocation.Text = myPassword.myLocation
                Me.TxtPwdEmail.Text = myPassword.myPasswordEmail
                Me.TxtPassword.Text = myPassword.myPassword
                Me.TxtQuestion.Text = myPassword.myPasswordQuestion
                Me.TxtAnswer.Text = myPassword.myPasswordAnswer
                Me.CmbCategory.Text = myPassword.myPasswordCategory
            Else
                myPassword = New DBPasswordEntry
            End If


        End If


        ' The parent ID is applied after loading, so it overrides the parent stored on the loaded
        ' entry.
        If Me.myParentID.Length > 0 Then
            Me.myEntry.ParentID = Me.myParentID
        End If
    End Sub

    Private Sub TextBoxes_Click(sender As Object, e As EventArgs)
        Dim textBox As TextBox = sender
        textBox.SelectAll()
    End Sub

    Private Sub ChkHide_CheckedChanged(sender As Object, e As EventArgs) Handles ChkHide.CheckedChanged
        ' Checking the box masks the password with asterisks. Unchecking it shows the password as
        ' plain text.
        If Me.ChkHide.Checked Then
            TxtPassword.PasswordChar = "*"
        Else
            TxtPassword.PasswordChar = ""
        End If
    End Sub

    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        If IsNothing(myEntry) Then
            'this should never occur
        Else
            ' A protected entry is not saved, and no message is shown.
            If DBEntry.isEntryProtected(myEntry) Then Exit Sub
            myEntry.setEntryType(DBEntry.EnumEntryType.Password)
            myEntry.setCommonTexts(Me.TxtTitle.Text, Me.TxtDescription.Text)
            myEntry.myTags = Me.TxtTags.Text
            If Me.myParentID.Length > 0 Then
                myEntry.ParentID = Me.myParentID
            End If
            myPassword.myUserName = Me.TxtUserName.Text
            myPassword.myAccountID = Me.TxtAcID.Text
            myPassword.myPassword = Me.TxtPassword.Text
            myPassword.myPasswordEmail = Me.TxtPwdEmail.Text
            myPassword.myLocation = Me.TxtLocation.Text
            myPassword.myPasswordQuestion = Me.TxtQuestion.Text
            myPassword.myPasswordAnswer = Me.TxtAnswer.Text
            myPassword.myPasswordCategory = Me.CmbCategory.Text
            myEntry.UserComment = Me.TxtComments.Text
            Dim passwordBlob As System.IO.MemoryStream = New System.IO.MemoryStream
            'this should normally never fail.. kindly consider this step as a no-failure
            DBPasswordEntry.serializeToStream(myPassword, passwordBlob)
            myEntry.setPasswordBlobSource(passwordBlob)
            'note as this is small in size or will have less impact - we can sync update of the parent-status
            Dim entryArrayList As ArrayList = New ArrayList
            entryArrayList.Add(myEntry)
            ' The entry is wrapped in a one-item ArrayList because InsertUpdate takes a list.
            ' boolSuccess is set before Close, so showForm returns True. On failure the form stays
            ' open and the user can retry.
            If DBJournalEntry.InsertUpdate(Me.session, entryArrayList, False, False, True, Date.MinValue) Then
                MessageBox.Show(My.Resources.STR_ENTRYSAVESUCCESS, My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.boolSuccess = True
                DBJournalEntry.UpdateChildEntriesStatus(Me.session, Me.myEntry, 0L)
                Me.Close()
            Else
                MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub


    Private Sub CmdCopyUserID_Click(sender As Object, e As EventArgs) Handles CmdCopyUserID.Click
        ' The copy buttons select the whole field and copy it to the clipboard, leaving the text
        ' selected.
        Me.TxtAcID.SelectAll()
        Me.TxtAcID.Copy()
    End Sub

    Private Sub CmdCopyPwd_Click(sender As Object, e As EventArgs) Handles CmdCopyPwd.Click
        Me.TxtPassword.SelectAll()
        Me.TxtPassword.Copy()
    End Sub

    Private Sub CmdCopyUserName_Click(sender As Object, e As EventArgs) Handles CmdCopyUserName.Click
        Me.TxtUserName.SelectAll()
        Me.TxtUserName.Copy()
    End Sub

    Private Sub CmdProtect_Click(sender As Object, e As EventArgs) Handles CmdProtect.Click
        ' When the protection dialog reports a change, configure reloads the fields from the
        ' database.
        If FrmSetEntryPassword.showForm(Me.session, Me.myEntry.ID) = True Then
            'if user updated password - reload the form!
            Me.configure()
        End If
    End Sub
End Class
