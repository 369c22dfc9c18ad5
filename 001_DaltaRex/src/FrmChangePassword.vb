''' <summary>
''' A modal dialog that replaces the root user's password for an already opened database session.
''' showForm opens it only for a session object that exists and is marked open. On OK, the current
''' password is checked through AuthenticateUser and the two new-password fields are compared. The
''' root user record is then updated through InsertUpdateEntriesInDB, and the session's dbPassword
''' is changed only after that write succeeds. The user may then save the account details to a text
''' file before the form closes and disposes itself.
''' </summary>
Public Class FrmChangePassword
    Public session As TeldeliaDiarySession = Nothing

    ''' <summary>
    ''' Returns silently for a missing or unopened session, so no dialog appears in that case.
    ''' </summary>
    Public Shared Sub showForm(ByRef inputSession As TeldeliaDiarySession)
        If IsNothing(inputSession) Then Exit Sub
        If (inputSession.boolSessionIsOpened = False) Then
        Else
            Dim frm1 As New FrmChangePassword
            frm1.session = inputSession
            frm1.ShowDialog()
        End If
    End Sub

    Public Sub ReleaseAllControls()
    End Sub

    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    Private Sub FrmChangePassword_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        If (Me.session.boolSessionIsOpened = False) Then
        Else
            'First check if password is correct
            Dim mainDBRoot As DBUsers = Nothing
            ' On success this call supplies mainDBRoot, the root user record that is modified and
            ' written back below.
            If Not cMyMELVONOR.AuthenticateUser(Me.session.myDB.dbObject, cMyMELVONOR.GlobalDBRootUserID, Me.TxtPwd.Text, mainDBRoot) Then 'Incorrect password
                MessageBox.Show("Error:- Incorrect current password for the selected Database file! Please try again", "Password incorrect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf Not Me.TxtPass1.Text.Equals(Me.TxtPass2.Text) Then 'New password for both fields not same
                MessageBox.Show("Error:- New password and it's confirm password fields do not match each other! Please try again", "Passwords mismatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else ' correct password
                Dim arrUsers As New ArrayList
                Dim EncryptedData As String = ""
                ' An empty new password skips encryption, so an empty string is stored as the root
                ' password.
                If (Me.TxtPass1.TextLength > 0) Then cCommonFunctions1.EncryptStringWithPassword(Me.TxtPass1.Text, (System.Text.Encoding.UTF8).GetString(cMyMELVONOR.factoryPassword), EncryptedData)
                mainDBRoot.DBUserPassword = EncryptedData
                ' The update is sent as a one-element list holding only the root user record.
                arrUsers.Add(mainDBRoot)

                If Not cMyMELVONOR.InsertUpdateEntriesInDB(Me.session, "DBUsers", arrUsers, Date.MinValue) Then
                    MessageBox.Show("Error:-Failed to update DB!", "DB error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' compactDB rebuilds the root user from the session's password.
                    Me.session.myDB.dbPassword = Me.TxtPass1.Text
                    ' saveInfo reads TxtPass1 and the session, so it must run before the form closes.
                    If MessageBox.Show("Successfully changed password! Would you like to store DB A/c Information for this Database, in a Text File?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then saveInfo()
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub CmdGeneratePwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGeneratePwd.Click
        ' The generated password is copied into the confirm field too, so the match check on OK
        ' passes.
        Me.TxtPass1.Text = RandomPassword.Generate(12)
        Me.TxtPass2.Text = Me.TxtPass1.Text
    End Sub

    Private Sub ChkHide_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkHide.CheckedChanged
        If Me.ChkHide.Checked Then
            Me.TxtPass1.PasswordChar = "*"
            Me.TxtPass2.PasswordChar = "*"
        Else
            ' A null character turns off masking, so both fields show plain text.
            Me.TxtPass1.PasswordChar = Nothing
            Me.TxtPass2.PasswordChar = Nothing
        End If
    End Sub

    Private Sub CmdCopyPwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCopyPwd.Click
        Me.TxtPass1.SelectAll()
        Me.TxtPass1.Copy()
    End Sub

    Public Sub saveInfo()
        ' Nothing is offered for saving when the new password is empty.
        If Me.TxtPass1.Text.Length <= 0 Then Exit Sub
        Dim SaveFileDialog1 As New SaveFileDialog
        ' The suggested name is the full database path with a suffix added, so the dialog starts
        ' next to the database file.
        SaveFileDialog1.FileName = session.myDB.strDBPathFile & " - Account Information Text File.txt"
        SaveFileDialog1.Filter = "Text files *.txt|*.txt"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.Title = "Save Database A/c information text file as:"
        SaveFileDialog1.OverwritePrompt = True
        If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then
            ' The file receives the database file name, the root user ID, the plaintext new
            ' password and the full database path.
            If CMyDB.StoreDBAccountInformationToTextFile(SaveFileDialog1.FileName, New System.IO.FileInfo(Me.session.myDB.strDBPathFile).Name, cMyMELVONOR.GlobalDBRootUserID, Me.TxtPass1.Text, Me.session.myDB.strDBPathFile) Then
                MessageBox.Show(String.Format(My.Resources.STR_FILESAVED, SaveFileDialog1.FileName), My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cCommonFunctions1.OpenInternetUrlOrFile(SaveFileDialog1.FileName)
            Else
                MessageBox.Show(String.Format(My.Resources.STR_FILENOTSAVED, SaveFileDialog1.FileName), My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        ' The dialog is disposed whether or not the user saved.
        SaveFileDialog1.Dispose()
    End Sub

End Class
