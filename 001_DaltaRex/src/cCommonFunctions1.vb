Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Drawing.Imaging

''' <summary>
''' Shared helpers: files and streams, temp paths, password-based encryption (through cAESEncrypt),
''' texts for sizes and times, and the paths of the configuration and licence files.
''' </summary>
Public Module cCommonFunctions1

    Private Const SALT_SIZE As Integer = 16
    Private ReadOnly rnd As New Random()

#Region "Files and streams"
    Public Function CreateNewTextFile(ByVal strPathFile As String, ByVal strContent As String) As Boolean
        Try
            File.WriteAllText(strPathFile, strContent)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ReadTextFile(ByVal strPathFile As String) As String
        Try
            Return File.ReadAllText(strPathFile)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function FileExists(ByVal strPathFile As String) As Boolean
        Return File.Exists(strPathFile)
    End Function

    ''' <summary>A missing or locked file gives False, never an exception.</summary>
    Public Function DeleteFile(ByVal strPathFile As String) As Boolean
        Try
            If File.Exists(strPathFile) Then File.Delete(strPathFile)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CopyFileToFile(ByVal strSrcFile As String, ByVal strDestFile As String) As Boolean
        Try
            File.Copy(strSrcFile, strDestFile, True)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CopyFileToFolder(ByVal strSrcFile As String, ByVal strFolder As String) As Boolean
        Return CopyFileToFile(strSrcFile, Path.Combine(strFolder, Path.GetFileName(strSrcFile)))
    End Function

    ''' <summary>An existing destination file is replaced.</summary>
    Public Function MoveFileToFile(ByVal strSrcFile As String, ByVal strDestFile As String) As Boolean
        Try
            If File.Exists(strDestFile) Then File.Delete(strDestFile)
            File.Move(strSrcFile, strDestFile)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>-1 when the file cannot be read.</summary>
    Public Function GetFileSize(ByVal strPathFile As String) As Long
        Try
            Return New FileInfo(strPathFile).Length
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>True for a plain file name: not empty, no path separator and no character Windows refuses.</summary>
    Public Function isValidFilename(ByVal strName As String) As Boolean
        If String.IsNullOrEmpty(strName) Then Return False
        If strName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then Return False
        For Each c As Char In strName
            If AscW(c) < 32 OrElse "\/:*?""<>|".IndexOf(c) >= 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>Copies the whole source (from its start when it can seek) to the destination.</summary>
    Public Function CopyStream(ByVal srcStream As Stream, ByVal destStream As Stream) As Boolean
        Try
            If srcStream.CanSeek Then srcStream.Position = 0
            srcStream.CopyTo(destStream)
            destStream.Flush()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CopyStreamToFile(ByVal srcStream As Stream, ByVal strPathFile As String) As Boolean
        Try
            Using fs As New FileStream(strPathFile, FileMode.Create, FileAccess.Write)
                Return CopyStream(srcStream, fs)
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Temp files and names"
    ''' <summary>The temp folder, ending in a directory separator.</summary>
    Public Function GetWindowsTempFolderPath() As String
        Dim strPath As String = Path.GetTempPath()
        If Not strPath.EndsWith(Path.DirectorySeparatorChar) Then strPath &= Path.DirectorySeparatorChar
        Return strPath
    End Function

    ''' <summary>A new unique file path in the temp folder; the file is created empty when boolCreateFile is True.</summary>
    Public Function GenerateWindowsTempPathFilename(ByVal boolCreateFile As Boolean) As String
        Dim strPathFile As String = GetWindowsTempFolderPath() & Guid.NewGuid().ToString("N") & ".tmp"
        If boolCreateFile Then
            Try
                File.Create(strPathFile).Close()
            Catch ex As Exception
            End Try
        End If
        Return strPathFile
    End Function

    ''' <summary>A default file name from the current date and time, without extension.</summary>
    Public Function GenerateNewFilename() As String
        Return My.Application.Info.ProductName & "_" & Now.ToString("yyyyMMdd_HHmmss")
    End Function
#End Region

#Region "Encryption with a password"
    ''' <summary>
    ''' Output: a random salt followed by cAESEncrypt's cipher text. False (output empty) on any
    ''' error, e.g. a password under 8 characters.
    ''' </summary>
    Public Function EncryptBytesWithPassword(ByVal plainBytes As Byte(), ByVal strPassword As String, ByRef outputBytes As Byte()) As Boolean
        outputBytes = New Byte() {}
        Try
            Dim salt As Byte() = New Byte(SALT_SIZE - 1) {}
            Using rng As New RNGCryptoServiceProvider()
                rng.GetBytes(salt)
            End Using
            Dim cipher As Byte() = cAESEncrypt.Encrypt(strPassword, salt, plainBytes)
            Dim result As Byte() = New Byte(salt.Length + cipher.Length - 1) {}
            Buffer.BlockCopy(salt, 0, result, 0, salt.Length)
            Buffer.BlockCopy(cipher, 0, result, salt.Length, cipher.Length)
            outputBytes = result
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>False (output empty) on a wrong password or bad input; never throws.</summary>
    Public Function DecryptBytesWithPassword(ByVal cipherBytes As Byte(), ByVal strPassword As String, ByRef outputBytes As Byte()) As Boolean
        outputBytes = New Byte() {}
        Try
            Dim salt As Byte() = New Byte(SALT_SIZE - 1) {}
            Buffer.BlockCopy(cipherBytes, 0, salt, 0, SALT_SIZE)
            Dim cipher As Byte() = New Byte(cipherBytes.Length - SALT_SIZE - 1) {}
            Buffer.BlockCopy(cipherBytes, SALT_SIZE, cipher, 0, cipher.Length)
            outputBytes = cAESEncrypt.Decrypt(strPassword, salt, cipher)
            Return True
        Catch ex As Exception
            outputBytes = New Byte() {}
            Return False
        End Try
    End Function

    ''' <summary>The UTF-8 text encrypted as by EncryptBytesWithPassword, given as Base64.</summary>
    Public Function EncryptStringWithPassword(ByVal strPlain As String, ByVal strPassword As String, ByRef strOutput As String) As Boolean
        strOutput = ""
        Dim cipher As Byte() = Nothing
        Try
            If Not EncryptBytesWithPassword(Encoding.UTF8.GetBytes(strPlain), strPassword, cipher) Then Return False
            strOutput = Convert.ToBase64String(cipher)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function DecryptStringWithPassword(ByVal strCipher As String, ByVal strPassword As String, ByRef strOutput As String) As Boolean
        strOutput = ""
        Dim plain As Byte() = Nothing
        Try
            If Not DecryptBytesWithPassword(Convert.FromBase64String(strCipher), strPassword, plain) Then Return False
            strOutput = Encoding.UTF8.GetString(plain)
            Return True
        Catch ex As Exception
            strOutput = ""
            Return False
        End Try
    End Function

    ''' <summary>The MD5 of the UTF-8 text as lower-case hexadecimal; "" on error.</summary>
    Public Function GetMD5HashDataFromCommonString(ByVal strText As String) As String
        Try
            Using md5Hash As MD5 = MD5.Create()
                Dim sb As New StringBuilder()
                For Each b As Byte In md5Hash.ComputeHash(Encoding.UTF8.GetBytes(strText))
                    sb.Append(b.ToString("x2"))
                Next
                Return sb.ToString()
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#Region "Product, configuration and licence"
    Public Function GetProductInfo() As String
        Return cGlobals.STRPRODUCTINFO1
    End Function

    ''' <summary>The folder [application data]\DaltaRex, computed on each call and created when missing.</summary>
    Private Function GetProductDataFolder() As String
        Dim strFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DaltaRex")
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    Public Function GetGlobalConfigurationPathFile() As String
        Return Path.Combine(GetProductDataFolder(), "config.xml")
    End Function

    Public Function GetProductLicenseFile() As String
        Return Path.Combine(GetProductDataFolder(), cProductLicense.DefaultLicenseFilename)
    End Function
#End Region

#Region "Texts and user interface"
    ''' <summary>A readable size, e.g. "1.5 MB"; "" for a negative (unknown) size.</summary>
    Public Function FormatBytes(ByVal lBytes As Long) As String
        If lBytes < 0 Then Return ""
        Dim units As String() = {"bytes", "KB", "MB", "GB", "TB"}
        Dim value As Double = lBytes
        Dim i As Integer = 0
        While value >= 1024 AndAlso i < units.Length - 1
            value /= 1024
            i += 1
        End While
        If i = 0 Then Return lBytes & " bytes"
        Return value.ToString("0.##") & " " & units(i)
    End Function

    ''' <summary>Seconds as hh:mm:ss.</summary>
    Public Function CalculateSecondsToTime(ByVal lSeconds As Long) As String
        Return String.Format("{0:00}:{1:00}:{2:00}", lSeconds \ 3600, (lSeconds \ 60) Mod 60, lSeconds Mod 60)
    End Function

    Public Function ConvertBitmapToJpegByteArray(ByVal img As Image) As Byte()
        Using ms As New MemoryStream()
            img.Save(ms, ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>Opens a URL or a document with the desktop's default program (xdg-open on Unix); errors are ignored.</summary>
    Public Function OpenInternetUrlOrFile(ByVal strTarget As String) As Boolean
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start("xdg-open", """" & strTarget & """")
            Else
                Process.Start(strTarget)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Places the form by cWaitWindow.WaitWindowPosition text; CENTER for any other text.</summary>
    Public Sub PositionFormInScreen(ByRef frm As Form, ByVal strPosition As String)
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim x As Integer = area.Left + (area.Width - frm.Width) \ 2
        Dim y As Integer = area.Top + (area.Height - frm.Height) \ 2
        Select Case strPosition.ToUpper()
            Case "TOPLEFT"
                x = area.Left : y = area.Top
            Case "TOPRIGHT"
                x = area.Right - frm.Width : y = area.Top
            Case "BOTTOMLEFT"
                x = area.Left : y = area.Bottom - frm.Height
            Case "BOTTOMRIGHT"
                x = area.Right - frm.Width : y = area.Bottom - frm.Height
            Case "CENTERRANDOM"
                Dim dx As Integer = Math.Max(0, (area.Width - frm.Width) \ 4)
                Dim dy As Integer = Math.Max(0, (area.Height - frm.Height) \ 4)
                SyncLock rnd
                    x += rnd.Next(-dx, dx + 1)
                    y += rnd.Next(-dy, dy + 1)
                End SyncLock
        End Select
        frm.StartPosition = FormStartPosition.Manual
        frm.Location = New Point(x, y)
    End Sub
#End Region

End Module
