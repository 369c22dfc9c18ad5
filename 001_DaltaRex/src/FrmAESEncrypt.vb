''' <summary>
''' A password dialog that encrypts or decrypts text and files, and can load a journal entry's
''' document text for transformation and save the result back. The parameterised showForm sets the
''' session, entry ID and parent ID, then shows the form modally; the Shown handler calls configure,
''' which loads the entry and fills the source box. The encrypt and decrypt handlers fill the result
''' box and record the change in boolMediaReplaced and on myEntry. CmdSaveAndExit then writes
''' myEntry, sets boolSuccess, and closes the form, and showForm returns boolSuccess to its caller.
''' </summary>
Public Class FrmAESEncrypt
    ''' <summary>
    ''' Set by the parameterised showForm before the dialog opens, and used by configure and the
    ''' save handler; it stays Nothing when the form is opened through the parameterless overload.
    ''' </summary>
    Public session As TeldeliaDiarySession = Nothing
    ''' <summary>
    ''' Starts as a fresh entry and is replaced by configure with the loaded row; the text handlers
    ''' change its encrypted flag, and the save handler writes it.
    ''' </summary>
    Public myEntry As New DBJournalEntry
    ''' <summary>
    ''' When empty, configure skips the database lookup, and the save button is not made visible.
    ''' </summary>
    Public myEntryID As String = ""
    Public myParentID As String = ""
    ''' <summary>
    ''' Set to True only after a successful save, and returned by showForm once the modal dialog
    ''' closes.
    ''' </summary>
    Public boolSuccess As Boolean = False
    Public boolReplaced As Boolean = False
    ''' <summary>
    ''' Set after a successful text encrypt, text decrypt or file decrypt; the save handler uses it
    ''' to decide whether to replace the document blob, and passes it to InsertUpdate.
    ''' </summary>
    Public boolMediaReplaced As Boolean = False

    ''' <summary>
    ''' A Nothing session returns False with no message, and an empty ID returns False with a
    ''' message, so the dialog only opens for an entry that is already saved.
    ''' </summary>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, Optional ByVal inputID As String = "", Optional ByVal parentID As String = "") As Boolean
        If (IsNothing(inputSession)) Then
            Return False
        Else
            If (inputID.Length <= 0) Then
                MessageBox.Show("Error: Please save the journal entry first! then return to this feature.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim newForm As New FrmAESEncrypt
            If (inputID.Length > 0) Then
                newForm.myEntryID = inputID
            End If
            If (parentID.Length > 0) Then
                newForm.myParentID = parentID
            End If
            newForm.session = inputSession
            ' Blocks until the form closes; the Shown handler, and so configure, runs during this
            ' call.
            newForm.ShowDialog()
            Return newForm.boolSuccess
        End If
        
    End Function


    ''' <summary>
    ''' Opens the form modelessly with no session and no IDs, so configure loads nothing and only
    ''' the text and file tools apply.
    ''' </summary>
    Public Shared Sub showForm()
        Dim newForm As New FrmAESEncrypt
        newForm.Show()
    End Sub

    Public Sub ReleaseAllControls()
        '' Nothing to be released here!
    End Sub

    ''' <summary>
    ''' Reached from the Cancel button and also from the FormClosing handler.
    ''' </summary>
    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' On success the result box holds the ciphertext, and the entry is flagged as encrypted, so a
    ''' later save stores the ciphertext together with that flag; on failure no flag changes.
    ''' </summary>
    Private Sub CmdEncrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEncrypt.Click
        If (isValidPassword() = False) Then
            Return
        End If
        If ((cCommonFunctions1.EncryptStringWithPassword(Me.RTBSource.Text, Me.TxtPassword.Text, Me.RTBTransformed.Text)) = True) Then
            MessageBox.Show("Successfully encrypted the text!", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.boolMediaReplaced = True
            Me.myEntry.boolDocumentBlobEncrypted = True
        Else
            MessageBox.Show("Error occured while trying to encrypt the source text!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The password length is the single gate shared by all four crypto handlers: seven characters
    ''' shows the message and returns False, and eight returns True.
    ''' </summary>
    Public Function isValidPassword() As Boolean
        If (Me.TxtPassword.TextLength <= 7) Then
            MessageBox.Show("Please enter a proper password (minimum 8 characters password) for encryption/decryption", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    Private Sub FrmAESEncrypt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmAESEncrypt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '' Nothing here
    End Sub

    ''' <summary>
    ''' Runs once the form is visible, so a failed lookup below closes an already shown dialog.
    ''' </summary>
    Private Sub FrmAESEncrypt_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        configure()
    End Sub

    ''' <summary>
    ''' Selecting the whole password on click means typing replaces it instead of inserting into it.
    ''' </summary>
    Private Sub TextBoxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPassword.Click
        Dim tempTxtBox As TextBox = DirectCast(sender, TextBox)
        tempTxtBox.SelectAll()
    End Sub

    ''' <summary>
    ''' With an entry ID, the entry is looked up, its document blob is read, and the blob is decoded
    ''' as UTF-8 into the source box. The parent ID is applied afterwards in any case, so with no
    ''' entry ID it goes onto the fresh entry.
    ''' </summary>
    Public Sub configure()
        If (myEntryID.Length > 0) Then
            Dim entries2Modify As ArrayList = Nothing
            ' When the lookup fails or returns no rows, the form is closed and nothing else is
            ' loaded.
            If (cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", entries2Modify, myEntryID, False) = False) Then
                MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Return
            End If
            ' A lookup can succeed but return no rows; the form then closes without a message.
            If (entries2Modify.Count <= 0) Then
                Me.Close()
                Return
            End If
            ' Only the first returned row is used.
            myEntry = entries2Modify.Item(0)
            Dim tempMemStream As System.IO.MemoryStream = Nothing
            If (DBJournalEntry.GetDocumentBlob(session, myEntry, tempMemStream) = True) Then
                ' A blob of two bytes or fewer leaves the source box unchanged.
                If (tempMemStream.Length > 2) Then
                    tempMemStream.Seek(0, IO.SeekOrigin.Begin)
                    RTBSource.Text = (System.Text.Encoding.UTF8.GetString(tempMemStream.ToArray()))
                End If
            End If
            ' Saving is offered only once an entry has been loaded.
            CmdSaveAndExit.Visible = True
        End If
        If (myParentID.Length > 0) Then
            myEntry.ParentID = myParentID
        End If
    End Sub

    Private Sub CmdDecrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDecrypt.Click
        If (isValidPassword() = False) Then
            Return
        End If
        ' Mirrors the encrypt handler, but clears the entry's encrypted flag on success.
        If ((cCommonFunctions1.DecryptStringWithPassword(Me.RTBSource.Text, Me.TxtPassword.Text, Me.RTBTransformed.Text)) = True) Then
            MessageBox.Show("Successfully decrypted the text!", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.boolMediaReplaced = True
            Me.myEntry.boolDocumentBlobEncrypted = False
        Else
            MessageBox.Show("Error occured while trying to decrypt the source encryption!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Either file dialog being cancelled aborts with no message. Success does not touch the entry
    ''' or boolMediaReplaced.
    ''' </summary>
    Private Sub CmdEncryptFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEncryptFile.Click
        If (isValidPassword() = False) Then
            Return
        End If
        Dim inputFileDialog As New OpenFileDialog
        inputFileDialog.Filter = "All files *.*|*.*"
        inputFileDialog.Title = "Select a source file"
        If (inputFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
            Return
        End If
        Dim outputFileDialog As New SaveFileDialog
        ' The output name defaults to the input file's name with a suffix, so notes.txt becomes
        ' notes.txt.encrypted.
        outputFileDialog.FileName = (New System.IO.FileInfo(inputFileDialog.FileName)).Name & ".encrypted"
        outputFileDialog.Filter = "All files *.*|*.*"
        outputFileDialog.Title = "Select the destination target file for storing tranformed bytes"
        If (outputFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
            Return
        End If
        If (cAESEncrypt.EncryptOrDecryptFile(inputFileDialog.FileName, outputFileDialog.FileName, Me.TxtPassword.Text, cAESEncrypt.CryptoAction.ActionEncrypt)) Then
            MessageBox.Show("Successfully encrypted the source file!", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Error occured while trying to encrypt the source file!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' No output name is suggested here. Success sets boolMediaReplaced even though the result box
    ''' is unchanged, and a save still needs that box to hold text.
    ''' </summary>
    Private Sub CmdDecryptFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDecryptFile.Click
        If (isValidPassword() = False) Then
            Return
        End If
        Dim inputFileDialog As New OpenFileDialog
        inputFileDialog.Filter = "All files *.*|*.*"
        inputFileDialog.Title = "Select a source file"
        If (inputFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
            Return
        End If
        Dim outputFileDialog As New SaveFileDialog
        outputFileDialog.Filter = "All files *.*|*.*"
        outputFileDialog.Title = "Select the destination target file for storing tranformed bytes"
        If (outputFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
            Return
        End If
        If (cAESEncrypt.EncryptOrDecryptFile(inputFileDialog.FileName, outputFileDialog.FileName, Me.TxtPassword.Text, cAESEncrypt.CryptoAction.ActionDecrypt)) Then
            MessageBox.Show("Successfully decrypted the source file!", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.boolMediaReplaced = True
        Else
            MessageBox.Show("Error occured while trying to decrypt the source file!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub CmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCopy.Click
        Me.RTBTransformed.SelectAll()
        Me.RTBTransformed.Copy()
    End Sub

    Private Sub ChkHide_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkHide.CheckedChanged
        If (Me.ChkHide.Checked = True) Then
            Me.TxtPassword.PasswordChar = "*"c
        Else
            ' A PasswordChar of Chr(0) shows the password as plain text.
            Me.TxtPassword.PasswordChar = Chr(0)
        End If
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        CloseForm()
    End Sub

    ''' <summary>
    ''' Returns silently when the result box is empty or the entry is protected. Otherwise the
    ''' result text, encoded as UTF-8, becomes the new blob source only if a transform succeeded,
    ''' and the entry is saved as a one-item list.
    ''' </summary>
    Private Sub CmdSaveAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSaveAndExit.Click
        If (RTBTransformed.TextLength <= 0) Then
            Return
        End If
        If (DBEntry.isEntryProtected(myEntry) = True) Then
            Return
        End If
        If (Me.boolMediaReplaced = True) Then
            Dim setSource As System.IO.MemoryStream = New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(Me.RTBTransformed.Text))
            myEntry.setDocumentBlobSource(setSource)
        End If
        Dim tempArray As New ArrayList
        tempArray.Add(myEntry)
        Dim boolSaved As Boolean = DBJournalEntry.InsertUpdate(session, tempArray, Me.boolMediaReplaced, False, False, DateTime.MinValue)
        If (boolSaved = True) Then
            MessageBox.Show(My.Resources.STR_ENTRYSAVESUCCESS, My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.boolSuccess = True
            ' Child entry status is updated only after a successful save, before the form is
            ' closed.
            DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
            ' Closing fires FormClosing, and so CloseForm; boolSuccess is already set, so showForm
            ' returns True.
            Me.Close()
        Else
            ' The form stays open, so the user can try saving again.
            MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub CmdGeneratePwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGeneratePwd.Click
        ' Twelve characters passes the eight-character minimum in isValidPassword.
        Me.TxtPassword.Text = RandomPassword.Generate(12)
    End Sub

    Private Sub CmdCopyPwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCopyPwd.Click
        Me.TxtPassword.SelectAll()
        Me.TxtPassword.Copy()
    End Sub

    ''' <summary>
    ''' The Clear, Copy, Paste and Select All menu items act on the source box only.
    ''' </summary>
    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        Me.RTBSource.Clear()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Me.RTBSource.Copy()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Me.RTBSource.Paste()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Me.RTBSource.SelectAll()
    End Sub

    ''' <summary>
    ''' Does the same as the copy button, copying the whole result box.
    ''' </summary>
    Private Sub CopyAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyAllToolStripMenuItem.Click
        Me.RTBTransformed.SelectAll()
        Me.RTBTransformed.Copy()
    End Sub

End Class
