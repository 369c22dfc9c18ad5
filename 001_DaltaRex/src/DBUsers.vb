' Creates the users XTable and stores one initial user in it. CreateTableInDB validates the
' session and creates a Long-keyed table with fixed capacities. It encrypts the given password and
' gives the user a fresh key and ID. After stamping the creation and modification times, it
' commits the table and then the schema.
Imports System.Text
Public Class DBUsers
    Inherits DBEntry

    Property DBUserName As String = ""

    Property DBUserPassword As String = ""

    Public Sub New()

    End Sub

    Public Sub New(UserName As String, Passwd As String)
        DBUserName = UserName
        DBUserPassword = Passwd
    End Sub

    Public Shared Function CreateTableInDB(ByRef session As TeldeliaDiarySession, ByVal strUserID As String, ByVal strPwd As String) As Boolean
        Dim result As Boolean = False

        If Not cMyMELVONOR.CheckDBSession(session) Then
            ' Nothing converts to False here, as at every early exit of this function.
            Return Nothing
        End If

        Dim xTable As MelvoNor.Data.XTable(Of Long, DBUsers) = Nothing

        Try
            xTable = session.myDB.dbObject.Scheme.CreateXTable(Of Long, DBUsers)(New MelvoNor.Data.Locator("DBUsers"))
        Catch ex As Exception
            Return Nothing
        End Try

        If IsNothing(xTable) Then
            Return Nothing
        End If

        xTable.BlockCapacity = 1048576
        xTable.CacheCapacity = 10485760

        'create user tabel with password protection

        Try
            Dim encStr As String = ""

            ' An empty password is stored as an empty string without encryption; otherwise the key
            ' is the factoryPassword bytes decoded as UTF-8.
            If strPwd.Length > 0 Then
                cCommonFunctions1.EncryptStringWithPassword(strPwd, Encoding.UTF8.GetString(cMyMELVONOR.factoryPassword), encStr)
            End If

            Dim usr As New DBUsers(strUserID, encStr)

            Dim newID As String = ""

            ' The returned Long becomes the row key, and newID replaces the ID the entry was
            ' constructed with.
            Dim intKey As Long = cMyMELVONOR.GetNewValidXTableKey(newID, usr.ID)

            usr.ID = newID

            usr.setCreationModifyDateTime(Now, Now)

            xTable(intKey) = usr

            xTable.Commit()

            xTable.Close()

            session.myDB.dbObject.Scheme.Commit()

            result = True
        Catch ex As Exception
            ' Any failure, including a Nothing strPwd, ends here and reports False.
            result = False
        End Try

        ' This runs after both success and failure, so the table is closed even when an exception
        ' skipped the earlier Close.
        If Not IsNothing(xTable) Then
            xTable.Close()
        End If

        Return result
    End Function


End Class
