Imports System.Text

''' <summary>Jobs that run on cCommonFunctions1's helpers: encryption, keys, the account-info file and input checks.</summary>
Public Class HelpersTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own GUID-named folder under the temp path, so parallel runs
    ''' share no files. Dispose deletes it recursively.
    ''' </summary>
    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), "helpers-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(tempDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(tempDir, True)
    End Sub

    <Fact>
    Public Sub TextEncryptionRoundTripsAndWrongPasswordFails()
        Dim cipher As String = ""
        ' Non-ASCII characters check that the round trip keeps Unicode. The regex then requires
        ' the cipher to be made only of Base64 characters.
        Assert.True(cCommonFunctions1.EncryptStringWithPassword("Dear diary, ünïcode", "87654321", cipher))
        Assert.Matches("^[A-Za-z0-9+/=]+$", cipher)

        Dim plain As String = Nothing
        Assert.True(cCommonFunctions1.DecryptStringWithPassword(cipher, "87654321", plain))
        Assert.Equal("Dear diary, ünïcode", plain)

        ' A failed decryption returns False and sets plain to "", overwriting the earlier good
        ' result. The same holds for input that is not Base64 at all.
        Assert.False(cCommonFunctions1.DecryptStringWithPassword(cipher, "12345678", plain))
        Assert.Equal("", plain)
        Assert.False(cCommonFunctions1.DecryptStringWithPassword("not base64!", "87654321", plain))
        Assert.Equal("", plain)
    End Sub

    <Fact>
    Public Sub BytesEncryptionRoundTripsAndWrongPasswordFails()
        ' 1000 bytes cycling 0 to 255 cover every byte value several times.
        Dim data As Byte() = Enumerable.Range(0, 1000).Select(Function(i) CByte(i Mod 256)).ToArray()
        Dim cipher As Byte() = Nothing
        Assert.True(cCommonFunctions1.EncryptBytesWithPassword(data, "Secret-pass", cipher))
        Assert.NotEqual(data, cipher)

        Dim plain As Byte() = Nothing
        Assert.True(cCommonFunctions1.DecryptBytesWithPassword(cipher, "Secret-pass", plain))
        Assert.Equal(data, plain)

        ' A wrong password returns False and leaves plain as an empty array rather than Nothing,
        ' because Assert.Empty needs a collection.
        Assert.False(cCommonFunctions1.DecryptBytesWithPassword(cipher, "Wrong-pass", plain))
        Assert.Empty(plain)
    End Sub

    <Fact>
    Public Sub AesFileEncryptionRoundTripsAndWrongPasswordDoesNotRestore()
        ' Joining the numbers 0 to 1999 with CRLF gives an input of several kilobytes, so the file
        ' path handles more than a trivial amount of data.
        Dim original As Byte() = Encoding.UTF8.GetBytes(String.Join(vbCrLf, Enumerable.Range(0, 2000)))
        Dim src = Path.Combine(tempDir, "in.txt"), enc = Path.Combine(tempDir, "in.enc"), dec = Path.Combine(tempDir, "out.txt")
        File.WriteAllBytes(src, original)

        Assert.True(cAESEncrypt.EncryptOrDecryptFile(src, enc, "password1", cAESEncrypt.CryptoAction.ActionEncrypt))
        Assert.NotEqual(original, File.ReadAllBytes(enc))
        Assert.True(cAESEncrypt.EncryptOrDecryptFile(enc, dec, "password1", cAESEncrypt.CryptoAction.ActionDecrypt))
        Assert.Equal(original, File.ReadAllBytes(dec))

        ' dec was written by the previous successful decrypt, yet after a wrong-password run it
        ' must not exist, so a failed decryption leaves no output file behind.
        Assert.False(cAESEncrypt.EncryptOrDecryptFile(enc, dec, "password2", cAESEncrypt.CryptoAction.ActionDecrypt))
        Assert.False(File.Exists(dec))
    End Sub

    <Fact>
    Public Sub QuickRandomLongKeyIsItsEightCharacterString()
        Dim key As String = Nothing
        Dim value As Long = MyUniqueKeyGenerator.GenerateQuickRandomLongKey(key)
        ' The returned Long must equal BitConverter.ToInt64 applied to the first eight UTF-8 bytes
        ' of key.
        Assert.Equal(8, key.Length)
        Assert.Equal(value, BitConverter.ToInt64(Encoding.UTF8.GetBytes(key), 0))
    End Sub

    <Fact>
    Public Sub AccountInformationFileHasProductHeaderAndEmptyPathIsRefused()
        Dim outFile = Path.Combine(tempDir, "account.txt")
        ' The account file must start with the product-info constant and give each label on its
        ' own line followed by its value. It must end with ***EOF***, and an empty output path is
        ' refused with False.
        Assert.True(CMyDB.StoreDBAccountInformationToTextFile(outFile, "MyDiary", "TeldeliaDBRootUser", "Pa55word", "/data/my.Teldelia"))

        Dim text = File.ReadAllText(outFile)
        Assert.StartsWith(cGlobals.STRPRODUCTINFO1, text)
        Assert.Contains("Password for this User ID:" & vbCrLf & "Pa55word", text)
        Assert.Contains("Database Path and Filename:" & vbCrLf & "/data/my.Teldelia", text)
        Assert.EndsWith("***EOF***", text)

        Assert.False(CMyDB.StoreDBAccountInformationToTextFile("", "MyDiary", "TeldeliaDBRootUser", "Pa55word", "/data/my.Teldelia"))
    End Sub

    <Fact>
    Public Sub UserIdBoxIsAcceptedOrRefusedWithAMessage()
        Dim messages As New List(Of String)
        Dim ok1 As Boolean, ok2 As Boolean, ok3 As Boolean
        ' Validation failures open modal message boxes. The second lambda records each box's text
        ' and closes it so the blocked validation call can return.
        Modal.Answer(Sub()
                         ok1 = cFormsInput.validateUserIDTextBox(New TextBox With {.Text = "diary_user1"}, New TextBox With {.Text = "diary_user1"})
                         ' A single-box call with "_abc" is refused. "Bob1" against "bob1" is
                         ' refused too, so the two boxes are compared case-sensitively.
                         ok2 = cFormsInput.validateUserIDTextBox(New TextBox With {.Text = "_abc"})
                         ok3 = cFormsInput.validateUserIDTextBox(New TextBox With {.Text = "Bob1"}, New TextBox With {.Text = "bob1"})
                     End Sub,
                     Sub(f)
                         messages.Add(Modal.TextOf(f))
                         f.Close()
                     End Sub)
        Assert.True(ok1)
        Assert.False(ok2)
        Assert.False(ok3)
        ' Each refusal shows one message box (under Mono its text is painted, not a control).
        Assert.Equal(2, messages.Count)
    End Sub

    <Fact>
    Public Sub KeyboardTextChecksTestEveryCharacter()
        ' The memo check accepts CRLF, quotes and angle brackets but refuses the ï in "naïve", so
        ' a single non-ASCII character makes the whole string invalid.
        Assert.True(cFormsInput.IsValidAsciiMemoTextString("Dear diary," & vbCrLf & "a ""quote"" <b>"))
        Assert.False(cFormsInput.IsValidAsciiMemoTextString("naïve note"))
        Assert.True(cFormsInput.IsValidAsciiTextString("say ""hi"" <b> & go"))
    End Sub

    <Fact>
    Public Sub PasswordBoxesAreAcceptedOrRefusedWithAMessage()
        Dim messages As New List(Of String)
        Dim ok1 As Boolean, ok2 As Boolean, ok3 As Boolean
        Modal.Answer(Sub()
                         ok1 = cFormsInput.validatePasswordTextBoxes(New TextBox With {.Text = "Ab_1xyz"}, New TextBox With {.Text = "Ab_1xyz"})
                         ' The second pair differs only in the case of its last letter. The third
                         ' pair matches, yet "1abcd" is still refused.
                         ok2 = cFormsInput.validatePasswordTextBoxes(New TextBox With {.Text = "Ab_1xyz"}, New TextBox With {.Text = "Ab_1xyZ"})
                         ok3 = cFormsInput.validatePasswordTextBoxes(New TextBox With {.Text = "1abcd"}, New TextBox With {.Text = "1abcd"})
                     End Sub,
                     Sub(f)
                         messages.Add(Modal.TextOf(f))
                         f.Close()
                     End Sub)
        Assert.True(ok1)
        Assert.False(ok2)
        Assert.False(ok3)
        ' Each refusal shows one message box (under Mono its text is painted, not a control).
        Assert.Equal(2, messages.Count)
    End Sub
End Class
