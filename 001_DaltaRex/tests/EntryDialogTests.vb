''' <summary>
''' Drives the date-time picker and entry-password dialogs through Drive. The first lambda calls a
''' form's showForm and captures its result, and the second sets named controls through Ctl and
''' clicks a button. The picker tests check the OK and Cancel paths against the ByRef date. The
''' password tests use a DialogDiary session to protect a saved note, refuse a wrong password, and
''' remove protection with the right one. They also refuse an empty entry ID before any form opens.
''' </summary>
<Collection("Forms")>
Public Class EntryDialogTests
    <Fact>
    Public Sub DateTimeSelect_OK_GivesThePickedDateAndTime()
        Dim picked As New Date(1990, 5, 17, 8, 30, 0)
        ' Nothing for a Date is Date.MinValue, which lets the Cancel test show that the ByRef
        ' argument was left untouched.
        Dim selected As Date = Nothing
        Dim ok As Boolean = False
        Drive(Sub() ok = FrmDateTimeSelect.showForm(Nothing, New Date(1985, 1, 2), selected),
            Sub(f)
                Ctl(Of DateTimePicker)(f, "DTPDateTime").Value = picked
                Ctl(Of Button)(f, "CmdOK").PerformClick()
            End Sub)
        Assert.True(ok)
        Assert.Equal(picked, selected)
    End Sub

    <Fact>
    Public Sub DateTimeSelect_Cancel_ChangesNothing()
        Dim selected As Date = Nothing
        Dim shown As Date
        ' ok starts True, so the later Assert.False proves that showForm itself returned False on
        ' Cancel.
        Dim ok As Boolean = True
        Drive(Sub() ok = FrmDateTimeSelect.showForm(Nothing, New Date(1985, 1, 2, 10, 0, 0), selected),
            Sub(f)
                ' Reading the picker before overwriting it checks that the dialog opens on the
                ' date passed in, 1985-01-02 10:00.
                shown = Ctl(Of DateTimePicker)(f, "DTPDateTime").Value
                Ctl(Of DateTimePicker)(f, "DTPDateTime").Value = New Date(2000, 1, 1)
                Ctl(Of Button)(f, "CmdCancel").PerformClick()
            End Sub)
        Assert.False(ok)
        Assert.Equal(New Date(1985, 1, 2, 10, 0, 0), shown)
        Assert.Equal(Date.MinValue, selected)
    End Sub

    ''' <summary>Opens the protection dialog for the entry, types the password(s) and clicks OK.</summary>
    Private Function SetPassword(session As TeldeliaDiarySession, id As String, pwd As String, Optional confirm As String = Nothing, Optional messages As List(Of String) = Nothing) As Boolean
        Dim result As Boolean = False
        Dim texts = Drive(Sub() result = FrmSetEntryPassword.showForm(session, id),
            Sub(f)
                Ctl(Of TextBox)(f, "TxtPass1").Text = pwd
                ' Tests on an already protected entry pass no confirm, so only the first box is
                ' filled.
                If confirm IsNot Nothing Then Ctl(Of TextBox)(f, "TxtPass2").Text = confirm
                Ctl(Of Button)(f, "CmdOK").PerformClick()
            End Sub)
        ' The texts Drive returns are passed back through messages so callers can look for refusal
        ' text.
        If messages IsNot Nothing Then messages.AddRange(texts)
        Return result
    End Function

    <Fact>
    Public Sub EntryPassword_Protects_AndOnlyTheRightPasswordRemovesIt()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim entry = d.SaveNote("Secret plans")

            Assert.True(SetPassword(session, entry.ID, "s3cret pass", "s3cret pass"))
            Dim stored = d.Entry(entry.ID)
            Assert.True(stored.boolProtectedEntry)
            ' The stored password is non-empty but does not contain the plain text, so it is kept
            ' in a transformed form.
            Assert.NotEqual("", stored.ProtectionPassword)
            Assert.DoesNotContain("s3cret pass", stored.ProtectionPassword)

            Dim messages As New List(Of String)
            Assert.False(SetPassword(session, entry.ID, "wrong pass", messages:=messages))
            Assert.Contains(messages, Function(m) m.Contains("Password incorrect"))
            Assert.True(d.Entry(entry.ID).boolProtectedEntry)

            ' Giving the right password to a protected entry, with no confirmation, removes
            ' protection and clears the stored password to "".
            Assert.True(SetPassword(session, entry.ID, "s3cret pass"))
            stored = d.Entry(entry.ID)
            Assert.False(stored.boolProtectedEntry)
            Assert.Equal("", stored.ProtectionPassword)
        End Using
    End Sub

    <Fact>
    Public Sub EntryPassword_UnsavedEntry_IsRefused()
        Using d As New DialogDiary()
            Dim session = d.Session
            Dim opened As Boolean = False
            Dim result As Boolean = True
            ' The second lambda only marks the form as opened. With an empty ID, showForm must
            ' return False before the form appears, and Drive reports exactly one message.
            Dim messages = Drive(Sub() result = FrmSetEntryPassword.showForm(session, ""), Sub(f) opened = True)
            Assert.False(result)
            Assert.False(opened)
            Assert.Single(messages)
        End Using
    End Sub
End Class
