Imports System.IO
Imports System.Text
Imports System.Security
Imports System.Security.Cryptography

Public Class cAESEncrypt

    'should be 256 bits to match AES key size
    Private Const HASH_SIZE As Integer = 32

    Public Shared Function Encrypt(ByVal password As String, ByVal passwordSalt As Byte(), ByVal plainText As Byte()) As Byte()
        ' prepend the data with the SHA-256 hash
        Dim hash As Byte() = computeHash(plainText, 0, plainText.Length)
        Dim data As Byte() = New Byte(HASH_SIZE + plainText.Length - 1) {}
        Buffer.BlockCopy(hash, 0, data, 0, HASH_SIZE)
        Buffer.BlockCopy(plainText, 0, data, HASH_SIZE, plainText.Length)
        Using aesAlg As Aes = createAes(password, passwordSalt)
            aesAlg.GenerateIV()
            Using encryptor As ICryptoTransform = aesAlg.CreateEncryptor()
                Dim encryptedData As Byte() = encryptor.TransformFinalBlock(data, 0, data.Length)
                ' for the final output, prepend the IV so the recipient can decrypt
                ' (note: the IV is not a secret; only the password and password salt)
                Dim cipherText As Byte() = New Byte(aesAlg.IV.Length + encryptedData.Length - 1) {}
                Buffer.BlockCopy(aesAlg.IV, 0, cipherText, 0, aesAlg.IV.Length)
                Buffer.BlockCopy(encryptedData, 0, cipherText, aesAlg.IV.Length, encryptedData.Length)
                Return cipherText
            End Using
        End Using
    End Function

    Public Shared Function Decrypt(ByVal password As String, ByVal passwordSalt As Byte(), ByVal cipherText As Byte()) As Byte()
        Using aesAlg As Aes = createAes(password, passwordSalt)
            Dim IV As Byte() = New Byte(aesAlg.IV.Length - 1) {}
            Buffer.BlockCopy(cipherText, 0, IV, 0, IV.Length)
            aesAlg.IV = IV
            Using decryptor As ICryptoTransform = aesAlg.CreateDecryptor()
                Dim data As Byte() = decryptor.TransformFinalBlock(cipherText, IV.Length, cipherText.Length - IV.Length)
                ' the SHA-256 hash was prepended to the data
                Dim hash As Byte() = computeHash(data, HASH_SIZE, data.Length - HASH_SIZE)
                Dim hashGiven As Byte() = New Byte(HASH_SIZE - 1) {}
                Buffer.BlockCopy(data, 0, hashGiven, 0, HASH_SIZE)
                ' check the hashes are equal before we return... 
                If Not compareBytes(hashGiven, hash) Then
                    Throw New CryptographicException("Message hash incorrect.")
                End If
                Dim plainText As Byte() = New Byte(data.Length - HASH_SIZE - 1) {}
                Buffer.BlockCopy(data, HASH_SIZE, plainText, 0, plainText.Length)
                Return plainText
            End Using  'decryptor
        End Using  'aes
    End Function

    ' compare the bytes individually
    Private Shared Function compareBytes(ByVal a1 As Byte(), ByVal a2 As Byte()) As Boolean
        If a1.Length <> a2.Length Then
            Return False
        End If
        For i As Integer = 0 To a1.Length - 1
            If a1(i) <> a2(i) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Shared Function createAes(ByVal password As String, ByVal salt As Byte()) As Aes
        ' create an AES object and initialize from the given password and salt
        If password.Length < 8 Then
            Throw New ArgumentException("Password must be at least 8 characters.", "password")
        End If
        If salt.Length < 8 Then
            Throw New ArgumentException("Salt must be at least 8 bytes.", "salt")
        End If
        ' initialize from the password using PKCS5 (note: PBKDF1 not applicable for AES)
        Dim keyDerivation As New Rfc2898DeriveBytes(password, salt, 129)

        ' the derived IV bytes are not used; a separate IV is generated for each message
        Dim ivBytes As Byte() = keyDerivation.GetBytes(16)
        Dim newAes As Aes = Aes.Create()
        newAes.Mode = CipherMode.CBC
        newAes.Key = keyDerivation.GetBytes(newAes.KeySize \ 8)
        Return newAes
    End Function

    Private Shared Function computeHash(ByVal data As Byte(), ByVal offset As Integer, ByVal count As Integer) As Byte()
        Dim hash As Byte()
        Using sha As SHA256 = SHA256.Create()
            hash = sha.ComputeHash(data, offset, count)
        End Using
        Return hash
    End Function

#Region "File encryption with a key and IV from the password"
    ''' <summary>
    ''' Creates a 256 bit unique key based on your password.
    ''' </summary>
    Private Shared Function CreateKey(ByVal strPassword As String) As Byte()
        Dim chrData As Char() = strPassword.ToCharArray()
        Dim intLength As Integer = chrData.GetUpperBound(0)
        Dim bytDataToHash As Byte() = New Byte(intLength) {}

        For i As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next

        Dim SHA512 As New System.Security.Cryptography.SHA512Managed()
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)
        Dim bytKey As Byte() = New Byte(31) {}

        For i As Integer = 0 To 31
            bytKey(i) = bytResult(i)
        Next

        Return bytKey   'Return your key!
    End Function

    ''' <summary>
    ''' Purpose : This function derives an Initialization Vector (IV) from a Passphrase.
    ''' Inputs  : strPassword is string to derive the IV from.
    '''           The Initialization vector must be 16 bytes
    ''' </summary>
    Private Shared Function CreateIV(ByVal strPassword As String) As Byte()
        Dim chrData As Char() = strPassword.ToCharArray()
        Dim intLength As Integer = chrData.GetUpperBound(0)
        Dim bytDataToHash As Byte() = New Byte(intLength) {}

        For i As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next

        Dim SHA512 As New System.Security.Cryptography.SHA512Managed()
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)
        Dim bytIV As Byte() = New Byte(15) {}

        For i As Integer = 32 To 47
            bytIV(i - 32) = bytResult(i)
        Next

        Return bytIV        'Return your IV! 
    End Function

    Public Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    ''' <summary>
    ''' Purpose : This function Encrypts or Decrypts a File.
    ''' Inputs  : The input must be done with strings for input and output file, 
    '''           A string to as the password and a cAESEncrypt.CryptoAction.
    '''           Just set Direction to either ActionEncrypt or ActionDecrypt.
    '''           EX: cAESEncrypt.EncryptOrDecryptFile("C:\temp\InputFile.txt", "C:\temp\output.enc", "Password",cAESEncrypt.CryptoAction.ActionEncrypt) 
    '''           -or- Encrypts C:\temp\InputFile.txt to C:\temp\output.enc Using the password Password.
    ''' </summary>
    Public Shared Function EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String, ByVal strPassword As String, ByVal Direction As CryptoAction) As Boolean
        If strPassword.Length = 0 Then
            Return False
        End If

        Dim bytKey As Byte() = CreateKey(strPassword)
        Dim bytIV As Byte() = CreateIV(strPassword)

        Return __EncryptOrDecryptFile(strInputFile, strOutputFile, bytKey, bytIV, Direction)
    End Function

    ''' <summary>
    ''' Purpose : This function Encrypts or Decrypts a File.
    ''' Inputs  : The input must be done with strings for input and output file, 
    '''           the key and IV bytes and a CryptoAction.
    '''           Just set Direction to either ActionEncrypt or ActionDecrypt.
    ''' </summary>
    Private Shared Function __EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String, ByVal bytKey As Byte(), ByVal bytIV As Byte(), ByVal Direction As CryptoAction) As Boolean

        Dim fsInput As FileStream = Nothing
        Dim fsOutput As FileStream = Nothing
        Dim Retval As Boolean = False

        Try
            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsOutput.SetLength(0)

            ' Hold a Block of Bytes for Processing.
            Dim bytBuffer As Byte() = New Byte(4096) {}
            ' Running Count of Bytes Processed.
            Dim lngBytesProcessed As Long = 0
            ' The Input Files Length.
            Dim lngFileLength As Long = fsInput.Length
            ' Current Bytes Being Processed.
            Dim intBytesInCurrentBlock As Integer
            Dim csCryptoStream As CryptoStream = Nothing

            Dim Cryptic As New RijndaelManaged()


            '***********************************************************************************************************************************************
            ' Pick Encrypt or Decrypt, And Create the CryptoStream Object to do the Work. This Requires Two Classes, 1) The CryptoStream Class and 
            '  2) And Encryption Class.  Both Found in the System.Security.Cryptography Namespace.

            Select Case Direction
                Case cAESEncrypt.CryptoAction.ActionEncrypt
                    csCryptoStream = New CryptoStream(fsOutput, Cryptic.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write)
                Case cAESEncrypt.CryptoAction.ActionDecrypt
                    csCryptoStream = New CryptoStream(fsOutput, Cryptic.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)
            End Select
            '***********************************************************************************************************************************************

            ' Read The FileStream Class in Blocks of 4096 bytes, Until the EOF.
            '   1) Read In Block(s) Of Data From The Source File.
            '   2) Feed It Into the CryptoStream For Processing ie. Encryption/Decryption.
            '   3) Write The Processed Data to the Destination File.
            Do While lngBytesProcessed < lngFileLength
                intBytesInCurrentBlock = fsInput.Read(bytBuffer, 0, 4096)
                csCryptoStream.Write(bytBuffer, 0, intBytesInCurrentBlock)
                lngBytesProcessed = lngBytesProcessed + intBytesInCurrentBlock
            Loop

            csCryptoStream.Close()
            fsInput.Close()
            fsOutput.Close()
            Retval = True
        Catch
            Retval = False
        End Try

        ' Make Sure We Clean Up After Ourselves. Check, And Close The FileStream.
        If Not IsNothing(fsInput) Then
            Try
                fsInput.Close()
            Catch ex As Exception
            End Try
        End If

        If Not IsNothing(fsOutput) Then
            Try
                fsOutput.Close()
                If Not Retval Then File.Delete(strOutputFile)
            Catch ex As Exception
            End Try
        End If

        Return Retval
    End Function

#End Region
End Class
