Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The user's settings, kept as plain XML in GetGlobalConfigurationPathFile()
''' ([application data]\DaltaRex\config.xml).
''' </summary>
Public Class ProductConfiguration
    Public BloggerUserID As String = ""
    ''' <summary>The Blogger password as EncryptStringWithPassword gives it.</summary>
    Public BloggerUserPwd As String = ""
    Public strLicensedClientName As String = ""

    ''' <summary>Keeps the Blogger login and writes the configuration at once.</summary>
    Public Sub setBloggerLogin(ByVal strUserID As String, ByVal strEncryptedPwd As String)
        BloggerUserID = strUserID
        BloggerUserPwd = strEncryptedPwd
        dumpToFile(Me, GetGlobalConfigurationPathFile())
    End Sub

    Public Shared Function dumpToFile(ByVal config As ProductConfiguration, ByVal strPathFile As String) As Boolean
        Try
            Using fs As New FileStream(strPathFile, FileMode.Create, FileAccess.Write)
                Dim serializer As New XmlSerializer(GetType(ProductConfiguration))
                serializer.Serialize(fs, config)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The configuration stored in the file, or a new default one when the file is missing or unreadable.</summary>
    Public Shared Function loadFromFile(ByVal strPathFile As String) As ProductConfiguration
        Try
            Using fs As New FileStream(strPathFile, FileMode.Open, FileAccess.Read)
                Dim serializer As New XmlSerializer(GetType(ProductConfiguration))
                Return CType(serializer.Deserialize(fs), ProductConfiguration)
            End Using
        Catch ex As Exception
            Return New ProductConfiguration()
        End Try
    End Function
End Class
