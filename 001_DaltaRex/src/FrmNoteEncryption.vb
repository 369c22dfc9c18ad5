' Encrypts or decrypts, with a user-supplied password, the document blob of one saved journal
' entry. showForm builds the form with a session and entry ID, shows it modally and returns
' boolSuccess once it closes. On Shown, configure looks the entry up by ID into myEntry and
' reports whether its blob is encrypted. Both button handlers read and change that shared myEntry:
' they check the password and the encrypted flag, transform the blob bytes, store the flag and new
' blob, save with InsertUpdate, then call configure to reload the entry and refresh the status.
Imports System.IO

Public Class FrmNoteEncryption

    Public session As TeldeliaDiarySession = Nothing
    Public myEntry As New DBJournalEntry
    Public myEntryID As String = ""
    ''' <summary>
    ''' Set to True after any successful save and returned by showForm; nothing resets it, so an
    ''' earlier success still reports True after a later failure.
    ''' </summary>
    Public boolSuccess As Boolean = False
    Public boolReplaced As Boolean = False

    ''' <summary>
    ''' Returns False without opening the form when inputSession is Nothing or inputID is empty,
    ''' since an unsaved entry has no ID to look up.
    ''' </summary>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, Optional ByVal inputID As String = "") As Boolean
        showForm = False
        If Not IsNothing(inputSession) Then
            If inputID.Length > 0 Then
            Else
                MessageBox.Show("Error: Please save the journal entry first! then return to this feature.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim frmNote As New FrmNoteEncryption
            If inputID.Length > 0 Then
                frmNote.myEntryID = inputID
            End If
            frmNote.session = inputSession
            frmNote.ShowDialog()

            showForm = frmNote.boolSuccess
        End If
    End Function

    Public Sub ReleaseAllControls()

    End Sub

    ''' <summary>
    ''' Cancel and FormClosing both end here, so closing the form in either way disposes it.
    ''' </summary>
    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
        Return
    End Sub

    Private Sub FrmNoteEncryption_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmNoteEncryption_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Running configure on Shown rather than Load means the lookup and any error box come after
    ''' the form is on screen.
    ''' </summary>
    Private Sub FrmNoteEncryption_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        configure()
    End Sub

    Public Sub configure()

        If myEntryID.Length > 0 Then
            Dim arrEntries As ArrayList = Nothing
            ' A failed lookup or an empty result closes the form; only the first returned entry is
            ' used.
            If Not cMyMELVONOR.GatherEntriesFromDBExt(Me.session, "DBJournalEntry", arrEntries, myEntryID, False) Then
                MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Return
            End If
            If arrEntries.Count <= 0 Then
                Me.Close()
                Return
            End If
            myEntry = arrEntries(0)

            If myEntry.boolDocumentBlobEncrypted = True Then
                TxtStatus.Text = "This document is encrypted."
            Else
                TxtStatus.Text = "This document is not encrypted."
            End If
        End If

    End Sub

    Private Sub ChkHide_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkHide.CheckedChanged
        ' A multiline box shows no password character, so the box is single-line while hidden.
        TxtPassword.Multiline = Not ChkHide.Checked
        If ChkHide.Checked Then
            TxtPassword.PasswordChar = "*"
        Else
            TxtPassword.PasswordChar = Nothing
        End If
    End Sub

    Private Sub CmdGeneratePwd_Click(sender As System.Object, e As System.EventArgs) Handles CmdGeneratePwd.Click
        TxtPassword.Text = RandomPassword.Generate(12)
        Return
    End Sub

    Private Sub CmdCopyPwd_Click(sender As System.Object, e As System.EventArgs) Handles CmdCopyPwd.Click
        ' Selecting everything first makes Copy place the whole password on the clipboard, not
        ' just whatever part was selected.
        TxtPassword.SelectAll()
        TxtPassword.Copy()
        Return
    End Sub

    ''' <summary>
    ''' Selecting the text on click lets a new password be typed straight over the old one.
    ''' </summary>
    Private Sub TextBoxes_Click(sender As System.Object, e As System.EventArgs) Handles TxtPassword.Click
        CType(sender, System.Windows.Forms.TextBox).SelectAll()
        Return
    End Sub

    ''' <summary>
    ''' Returns with no message when the entry is already encrypted or protected; only a short
    ''' password produces feedback.
    ''' </summary>
    Private Sub CmdEncrypt_Click(sender As System.Object, e As System.EventArgs) Handles CmdEncrypt.Click
        If Not isValidPassword() Then
            Return
        End If

        If myEntry.boolDocumentBlobEncrypted = True Then
            Return
        End If

        If DBEntry.isEntryProtected(myEntry) Then
            Return
        End If
        Dim memDocumentBlob As MemoryStream = Nothing
        If DBJournalEntry.GetDocumentBlob(Me.session, Me.myEntry, memDocumentBlob) Then
            ' A blob of 2 bytes or fewer counts as empty and nothing happens: a 2-byte stream
            ' returns here, a 3-byte one goes on to be encrypted.
            If memDocumentBlob.Length > 2 Then
                memDocumentBlob.Seek(0, SeekOrigin.Begin)

            Else
                Return
            End If
        Else
            Return
        End If

        Dim encryptedBytes() As Byte = Nothing
        ' ToArray copies the whole stream whatever its position, so the Seek above does not change
        ' what gets encrypted.
        If cCommonFunctions1.EncryptBytesWithPassword(memDocumentBlob.ToArray(), TxtPassword.Text, encryptedBytes) Then
            memDocumentBlob.Dispose()
            memDocumentBlob = Nothing
            Dim memNew As New MemoryStream(encryptedBytes)
            ' The flag and blob change myEntry in memory before the save; the configure call at
            ' the end replaces myEntry with a fresh lookup by ID, whether or not the save
            ' succeeded.
            Me.myEntry.boolDocumentBlobEncrypted = True
            Me.myEntry.setDocumentBlobSource(memNew)
            Dim arrEntries As New ArrayList
            arrEntries.Add(Me.myEntry)
            ' The entry is saved as a one-item list; on success boolSuccess is set and
            ' UpdateChildEntriesStatus is called with 0 for this entry.
            If DBJournalEntry.InsertUpdate(Me.session, arrEntries, True, False, False, DateTime.MinValue) Then
                MessageBox.Show("Successfully encrypted the document!", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.boolSuccess = True
                DBJournalEntry.UpdateChildEntriesStatus(Me.session, Me.myEntry, 0)
                Me.configure()
            Else
                'Error doing something here!
                MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Error occured while trying to encrypt the source document!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Me.configure()
        Return
    End Sub

    Public Function isValidPassword() As Boolean
        ' TextLength of 7 or less is rejected, so 8 characters is the minimum: "abcdefg" fails,
        ' "abcdefgh" passes, and spaces count.
        If Me.TxtPassword.TextLength <= 7 Then
            MessageBox.Show("Please enter a proper password (minimum 8 characters password) for encryption/decryption", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Mirrors CmdEncrypt_Click with the flag test reversed: it acts only when the blob is marked
    ''' encrypted.
    ''' </summary>
    Private Sub CmdDecrypt_Click(sender As System.Object, e As System.EventArgs) Handles CmdDecrypt.Click
        If Not isValidPassword() Then
            Return
        End If

        If myEntry.boolDocumentBlobEncrypted = False Then
            Return
        End If
        If DBEntry.isEntryProtected(myEntry) Then
            Return
        End If
        Dim memDocumentBlob As MemoryStream = Nothing
        If DBJournalEntry.GetDocumentBlob(Me.session, Me.myEntry, memDocumentBlob) Then
            If memDocumentBlob.Length > 2 Then
                memDocumentBlob.Seek(0, SeekOrigin.Begin)
            Else
                Return
            End If
        Else
            Return
        End If

        Dim decryptedBytes() As Byte = Nothing
        ' A False result from DecryptBytesWithPassword leaves the stored entry as it was and only
        ' shows an error.
        If cCommonFunctions1.DecryptBytesWithPassword(memDocumentBlob.ToArray(), TxtPassword.Text, decryptedBytes) Then
            memDocumentBlob.Dispose()
            memDocumentBlob = Nothing
            Dim memNew As New MemoryStream(decryptedBytes)
            ' Clearing the flag together with the new blob keeps the stored state consistent for
            ' the next encrypt.
            Me.myEntry.boolDocumentBlobEncrypted = False
            Me.myEntry.setDocumentBlobSource(memNew)
            Dim arrEntries As New ArrayList
            arrEntries.Add(Me.myEntry)
            If DBJournalEntry.InsertUpdate(Me.session, arrEntries, True, False, False, DateTime.MinValue) Then
                MessageBox.Show("Successfully decrypted the document!", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.boolSuccess = True
                DBJournalEntry.UpdateChildEntriesStatus(Me.session, Me.myEntry, 0)
            Else
                'Error doing something here!
                MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Error occured while trying to decrypt the source document!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Reloads myEntry so the status text and the flag the buttons test match what was stored.
        Me.configure()
        Return
    End Sub


    ''' <summary>
    ''' Disposing through CloseForm ends ShowDialog, after which showForm reads boolSuccess.
    ''' </summary>
    Private Sub CmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles CmdCancel.Click
        Me.CloseForm()
    End Sub
End Class
