Imports System.Text
''' <summary>
''' Protects an entry with a password, or removes the protection after its password is given.
''' A protected entry is read-only (DBEntry.isEntryProtected).
''' </summary>
Public Class FrmSetEntryPassword
    Public session As TeldeliaDiarySession = Nothing
    Public myEntryID As String = ""
    ''' <summary>
    ''' Set by configure from the loaded record; while it stays Nothing (an unknown ID), CmdOK_Click
    ''' does nothing.
    ''' </summary>
    Public myEntry As DBJournalEntry = Nothing
    ''' <summary>
    ''' Becomes True only after InsertUpdate succeeds; showForm reads it after ShowDialog returns,
    ''' which still works on the disposed form because it is a plain field.
    ''' </summary>
    Public boolSuccess As Boolean = False

    ''' <summary>
    ''' Returns True only when the protection was set or removed and saved. An empty ID (an
    ''' unsaved entry) is refused with a message.
    ''' </summary>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, ByVal inputID As String) As Boolean
        If IsNothing(inputSession) Then Return False
        If inputID.Length <= 0 Then
            MessageBox.Show("Error: Please save the journal entry first! then return to this feature.", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Dim frmPassword As New FrmSetEntryPassword
        frmPassword.session = inputSession
        frmPassword.myEntryID = inputID
        ' ShowDialog blocks until the form closes; FormClosing runs CloseForm, which disposes the
        ' form.
        frmPassword.ShowDialog()
        Return frmPassword.boolSuccess
    End Function

    Public Sub ReleaseAllControls()
    End Sub

    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every close passes here and disposes the form, including the close configure makes for an
    ''' unknown ID.
    ''' </summary>
    Private Sub FrmSetEntryPassword_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmSetEntryPassword_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        configure()
    End Sub

    ''' <summary>
    ''' Loads the entry; a protected entry asks only for its password, an unprotected one for a new
    ''' password and its confirmation.
    ''' </summary>
    Public Sub configure()
        Dim arrEntries As ArrayList = Nothing
        ' OrElse keeps Count from being read when the gather fails and arrEntries may still be
        ' Nothing; an ID with no record closes the dialog before any field is shown.
        If Not cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", arrEntries, myEntryID, False) OrElse arrEntries.Count <= 0 Then
            MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        myEntry = arrEntries.Item(0)
        ' In unprotect mode the confirmation box is hidden, so the protected branch of CmdOK_Click
        ' reads only TxtPass1.
        If myEntry.boolProtectedEntry Then
            LabelStatus.Text = "This entry is protected. Enter its password to remove the protection."
            Label1.Text = "Password:"
            Label2.Visible = False
            TxtPass2.Visible = False
            CmdOK.Text = "Unprotect"
        Else
            LabelStatus.Text = "This entry is not protected. A protected entry is read-only."
        End If
    End Sub

    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles CmdOK.Click
        If IsNothing(myEntry) Then Exit Sub
        If myEntry.boolProtectedEntry Then
            ' The password is kept encrypted with the factory password, as DBUsers keeps a user's.
            Dim strStoredPwd As String = ""
            ' The random salt makes each encryption of the same password differ, so the check
            ' decrypts the stored text rather than encrypting the typed one and comparing; any
            ' exception leaves the stored value empty.
            Try
                cCommonFunctions1.DecryptStringWithPassword(myEntry.ProtectionPassword, Encoding.UTF8.GetString(cMyMELVONOR.factoryPassword), strStoredPwd)
            Catch ex As Exception
                strStoredPwd = ""
            End Try
            ' String.Equals compares ordinally, so case matters: "Secret" does not unlock an entry
            ' protected with "secret".
            If Not TxtPass1.Text.Equals(strStoredPwd) Then
                MessageBox.Show("Error:- Incorrect password for this entry! Please try again", "Password incorrect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Both fields are cleared so an unprotected entry carries no old encrypted password.
            myEntry.boolProtectedEntry = False
            myEntry.ProtectionPassword = ""
        Else
            If TxtPass1.TextLength <= 0 Then
                MessageBox.Show("Error:- Please enter a password!", "Password missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The confirmation must match exactly before anything is encrypted; on a mismatch the
            ' entry is left untouched.
            If Not TxtPass1.Text.Equals(TxtPass2.Text) Then
                MessageBox.Show("Error:- Password and its confirm password fields do not match each other! Please try again", "Passwords mismatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim strEncrypted As String = ""
            cCommonFunctions1.EncryptStringWithPassword(TxtPass1.Text, Encoding.UTF8.GetString(cMyMELVONOR.factoryPassword), strEncrypted)
            myEntry.boolProtectedEntry = True
            myEntry.ProtectionPassword = strEncrypted
        End If

        ' InsertUpdate works on a list, so the single changed entry is wrapped in one.
        Dim arrEntries As New ArrayList
        arrEntries.Add(myEntry)
        If DBJournalEntry.InsertUpdate(session, arrEntries, False, False, False, myEntry.CreationDateTime) Then
            boolSuccess = True
            ' Updates the protected counts of the entry's parents.
            DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
            MessageBox.Show(My.Resources.STR_ENTRYSAVESUCCESS, My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            ' On a failed save the dialog stays open and boolSuccess stays False, so showForm
            ' reports no change.
            MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
