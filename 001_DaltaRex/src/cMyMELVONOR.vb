Imports MelvoNor.Data
Imports MelvoNor.Files

Public Class cMyMELVONOR
    Public Shared myDefaultFileExtension As String = "Teldelia"
    Public Shared myDefaultFileExtensionWithDot As String = "." + myDefaultFileExtension
    Public Shared myDefaultFileExtensionWithDotPattern As String = "*" + myDefaultFileExtensionWithDot
    Public Shared myOpenFileDialogFilter As String = "Database Files " + myDefaultFileExtensionWithDotPattern + "|" + myDefaultFileExtensionWithDotPattern
    Public Shared GlobalDBPasswd As String = "DB_PASSWORD_PLACEHOLDER"
    Public Shared GlobalDBRootUserID As String = "TeldeliaDBRootUser"
    Public Shared factoryPassword As Byte() = System.Text.Encoding.UTF8.GetBytes("FACTORY_PASSWORD_PLACEHOLDER")

    ''' <summary>
    ''' *************************************************************
    ''' *************************************************************
    ''' *****   THIS IS THE "ANCHOR" PART OF THE APPLICATION    *****
    ''' *************************************************************
    ''' ************************************************************* 
    ''' Opens a DB in a file path
    ''' Sets parameters to StorageEngine and CMyDB class 
    ''' Creates new tables if necessary
    ''' Auto closes DB if directed
    ''' Returns a DBSession object as reference if not directed to auto close DB
    ''' Creates essential tables if directed
    ''' ************************************************************* 
    ''' ************************************************************* 
    ''' ************************************************************* 
    ''' *************************************************************
    ''' </summary>
    ''' <param name="strDBPathFile"></param>
    ''' <param name="strUserID"></param>
    ''' <param name="strPwd"></param>
    ''' <param name="boolReplaceFile">Replace old file if it exists, or simply open it if it exists</param>
    ''' <param name="boolAutoCloseDB">auto close DB after opening by boolReplaceFile.
    ''' Also avoids returning outputSession object</param>
    ''' <param name="outputSession">(if boolAutoCloseDB==null or false):
    ''' output: Stores a VERY NEW instance of the session class  
    ''' outputs and sets boolSessionIsOpened=true
    ''' (if boolAutoCloseDB== true) does nothing                   </param>
    ''' <returns>
    ''' T: on success in opening 
    ''' F: on failure</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function OpenOrCreateDB(strDBPathFile As String, strUserID As String, strPwd As String, Optional boolReplaceFile As Boolean = False, Optional boolAutoCloseDB As Boolean = False, Optional boolFileMustExist As Boolean = False, Optional ByRef outputSession As TeldeliaDiarySession = Nothing, Optional ByRef outDBObject As StorageEngine = Nothing, Optional boolCreateEssentials As Boolean = True) As Boolean
        If strDBPathFile.Length <= 0 Then Return False
        If boolFileMustExist Then If Not cCommonFunctions1.FileExists(strDBPathFile) Then Return False
        If boolReplaceFile Then If cCommonFunctions1.FileExists(strDBPathFile) Then cCommonFunctions1.DeleteFile(strDBPathFile)
        Dim DBObj As MelvoNor.Data.StorageEngine = Nothing
        Try
            DBObj = StorageEngine.FromFile(strDBPathFile)
            DBObj.Scheme.BlockCapacity = 1024 * 1024 'no global settings are applicable to MelvoNor 4.0 Developer as of Apr 25, 2014
            DBObj.Scheme.CacheCapacity = 10 * 1024 * 1024 'no global settings are applicable to MelvoNor 4.0 Developer as of Apr 25, 2014
        Catch ex As Exception
            Return False
        End Try
        Dim myDB As CMyDB = New CMyDB(strDBPathFile, DBObj, strUserID, strPwd)
        myDB.isDBFileOpened = True
        Dim mySession As TeldeliaDiarySession = New TeldeliaDiarySession(myDB)
        mySession.boolSessionIsOpened = True
        If boolReplaceFile Then If Not CreateNewTables(mySession, strUserID, strPwd, boolCreateEssentials) Then DBObj.Dispose() : Return False
        If boolAutoCloseDB Then
            DBObj.Dispose()
            Return True
        Else
            mySession.boolSessionIsOpened = True
            mySession.myDB.dbUserID = strUserID
            mySession.myDB.dbPassword = strPwd
            ''''''' Assigning Output Parameters
            outputSession = mySession
            outDBObject = DBObj
            ''''''' 
            Return True
        End If
    End Function
    ''' <summary>
    ''' Closes the session database, if it is open
    ''' and sets to nothing
    ''' </summary>
    ''' <param name="session"></param>
    ''' <remarks></remarks>
    Public Shared Sub CloseDB(ByRef session As TeldeliaDiarySession)
        If IsNothing(session) Then Exit Sub
        If IsNothing(session.myDB) Then Exit Sub
        Try
            If Not IsNothing(session.myDB.dbObject) Then session.myDB.dbObject.Dispose()
        Catch ex As Exception
        End Try
        session.myDB.dbObject = Nothing
    End Sub
    ''' <summary>
    ''' Closes the database object, if it is open
    ''' and sets to nothing
    ''' </summary>
    ''' <param name="dbObj"></param>
    ''' <remarks></remarks>
    Public Shared Sub CloseDB(ByRef dbObj As StorageEngine)
        If IsNothing(dbObj) Then Exit Sub
        Try
            If Not IsNothing(dbObj) Then dbObj.Dispose()
        Catch ex As Exception
        End Try
        dbObj = Nothing
    End Sub
    ''' <summary>
    ''' Checks whether the user id and password fields exist in db
    ''' </summary>
    ''' <param name="strUserID"></param>
    ''' <param name="strPwd"></param>
    ''' <param name="output"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AuthenticateUser(ByRef dbObj As StorageEngine, strUserID As String, strPwd As String, Optional ByRef output As DBUsers = Nothing) As Boolean
        If IsNothing(dbObj) Then Return False
        Dim boolUserFound As Boolean = False
        Dim table As XTable(Of Long, DBUsers) = Nothing
        Try
            table = dbObj.Scheme.OpenXTable(Of Long, DBUsers)(New Locator("DBUsers"))
        Catch ex As Exception
            Return False
        End Try
        If IsNothing(table) Then Return False
        If table.Count <= 0 Then Return False
        Dim matchedRows As IEnumerable(Of Row(Of Long, DBUsers)) =
            table.Where(Function(d As Row(Of Long, DBUsers)) d.Record.DBUserName.Equals(strUserID)).ToList
        For Each r As MelvoNor.Data.Row(Of Long, DBUsers) In matchedRows.ToList
            Dim decryptedOutputString As String = ""
            Try
                cCommonFunctions1.DecryptStringWithPassword(r.Record.DBUserPassword, System.Text.Encoding.UTF8.GetString(cMyMELVONOR.factoryPassword),
                                                            decryptedOutputString)
            Catch ex As Exception
                decryptedOutputString = ""
            End Try
            Dim boolPasswordMatches As Boolean
            If Not String.IsNullOrEmpty(decryptedOutputString) Then
                boolPasswordMatches = (decryptedOutputString = strPwd)
            Else
                boolPasswordMatches = (strPwd = r.Record.DBUserPassword)
            End If
            If boolPasswordMatches Then
                output = r.Record
                boolUserFound = True
                Exit For
            End If
        Next
        If Not IsNothing(table) Then table.Close()

        Return boolUserFound
    End Function
    ''' <summary>
    ''' Creates the tables of a newly created database
    ''' </summary>
    ''' <param name="session"></param>
    ''' <param name="strUserID"></param>
    ''' <param name="strPwd"></param>
    ''' <param name="boolCreateEssentials"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateNewTables(ByRef session As TeldeliaDiarySession, strUserID As String, strPwd As String, boolCreateEssentials As Boolean) As Boolean

        'Create tables proper in the newly formatted database
        If Not cMyMELVONOR.CheckDBSession(session) Then Return False
        If Not DBProperties.CreateTableInDB(session) Then Return False
        If Not DBUsers.CreateTableInDB(session, strUserID, strPwd) Then Return False

        If Not DBJournalEntry.CreateTableInDB(session, boolCreateEssentials) Then Return False

        Return True

    End Function
    ''' <summary>
    ''' Checks whether DB session is open 
    ''' and all data objects are not null
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function CheckDBSession(ByRef session As TeldeliaDiarySession) As Boolean
        If IsNothing(session) Then Return False
        If IsNothing(session.myDB) Then Return False
        If IsNothing(session.myDB.dbObject) Then Return False
        If Not session.boolSessionIsOpened Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Workaround for DB compaction as MelvoNor 4.0 Developer 
    ''' retains the original 2GB size (unless Pro is purchased) even after deletion of items
    ''' </summary>
    ''' <param name="srcSession"></param>
    ''' <remarks></remarks>
    Public Shared Function compactDB(ByRef srcSession As TeldeliaDiarySession) As Boolean
        Dim strDestDBPathFile As String = cCommonFunctions1.GenerateWindowsTempPathFilename(False)
        Dim strSrcDBPathFile As String = srcSession.myDB.strDBPathFile
        Dim newDestDB As CMyDB = New CMyDB(strDestDBPathFile, srcSession.myDB.dbPassword)
        Dim destSession As TeldeliaDiarySession = Nothing
        If Not OpenOrCreateDB(newDestDB.strDBPathFile, newDestDB.dbUserID, newDestDB.dbPassword, True, False, False, destSession, Nothing, False) Then Return False
        '''''    - create new tables
        '''''    - copy properties table
        If Not CopyXTable(srcSession, destSession, "DBProperties") Then destSession.CloseSession() : Return False
        '''''    - copy journal entries table
        If Not CopyXTable(srcSession, destSession, "DBJournalEntry") Then destSession.CloseSession() : Return False
        '''''    - close newDestDBFile
        srcSession.CloseSession()
        destSession.CloseSession()
        destSession = Nothing

        '''''    - copy source db, which acts as a backup for the newDestDBFile, to the temp folder
        If Not cCommonFunctions1.CopyFileToFolder(strSrcDBPathFile, cCommonFunctions1.GetWindowsTempFolderPath()) Then Return False
        If Not cCommonFunctions1.MoveFileToFile(strDestDBPathFile, strSrcDBPathFile) Then
            cCommonFunctions1.MoveFileToFile(cCommonFunctions1.GetWindowsTempFolderPath() + New IO.FileInfo(strSrcDBPathFile).Name, strSrcDBPathFile)
            Return False
        End If
        newDestDB = New CMyDB(strSrcDBPathFile, srcSession.myDB.dbPassword)
        If Not OpenOrCreateDB(newDestDB.strDBPathFile, newDestDB.dbUserID, newDestDB.dbPassword, False, False, True, destSession, Nothing, True) Then Return False
        srcSession = destSession
        Return True
    End Function
    ''' <summary>
    ''' Returns a row key for an XTable: a new random key if no existing key string is given,
    ''' else the key derived from the existing key string.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetNewValidXTableKey(Optional ByRef outKeyString As String = Nothing, Optional ByVal existingKey As String = "") As Long
        If existingKey.Length <= 0 Then
            Return MyUniqueKeyGenerator.GenerateQuickRandomLongKey(outKeyString)
        Else
            outKeyString = existingKey
            Return BitConverter.ToInt64(System.Text.Encoding.UTF8.GetBytes(existingKey), 0)
        End If
    End Function
    ''' <summary>
    ''' DON'T INCLUDE THE ORIGINAL DESTINATION DB FILE INTO AN XTABLE 
    ''' WITHIN THE ORIGINAL DB FILE FROM A THIRD DB FILE DUE TO CONTINUOUS 
    ''' GROWTH OF SIZE DUE TO NO DELETION 
    ''' EVEN IF THEY ARE DELETED (UNLESS MelvoNor PRO LICENSE IS OBTAINED)!!!
    ''' 
    ''' COPY XTABLE TO NEW DB 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CopyXTableToNewDB(ByRef session As TeldeliaDiarySession, path As String, inputLocatorName As String,
                                         Optional ByVal dbType As DBProperties.DatabaseType = DBProperties.DatabaseType.AllPurpose,
                                         Optional boolReturnSession As Boolean = False,
                                        Optional ByRef outputSession As TeldeliaDiarySession = Nothing) As Boolean
        If Not cMyMELVONOR.CheckDBSession(session) Then Return False
        Dim flag As Boolean = False

        Dim newSession As TeldeliaDiarySession = Nothing
        If Not cMyMELVONOR.OpenOrCreateDB(path, GlobalDBRootUserID, session.myDB.dbPassword, True, False, False, newSession, Nothing, False) Then Return False

        Dim propertiesEntry As New DBProperties
        propertiesEntry.setValues("", dbType)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'COPY DBTYPE PROPERTY OF THE ORIGINAL DB BEING CONVERTED
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim arrEntries As New ArrayList()
        arrEntries.Add(propertiesEntry)

        If Not cMyMELVONOR.InsertEntriesInDB(newSession, "DBProperties", arrEntries, Nothing) Then
            flag = False
        ElseIf Not cMyMELVONOR.CopyXTable(session, newSession, inputLocatorName) Then
            flag = False
        Else
            If boolReturnSession Then
                outputSession = newSession
                Return True
            End If
            flag = True
        End If
        CloseDB(newSession)
        Return flag
    End Function
    ''' <summary>
    ''' Inserts new entries to a newly created database 
    ''' at a given path and locator. 
    ''' This is called as a complete operation, 
    ''' unlike the method otherwise returning a session object.
    ''' A DBtype property of the same as that would be created for the new DB. 
    ''' It indicates whether the new  DB would be of (AllPurpose/Biography) type. 
    ''' Currently set to an object of default value.
    ''' Returns true or false appropriately.
    ''' Creates a new passed db object and stores 
    ''' passed entries into inputLocatorName. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function InsertEntriesInNewDB(path As String, inputLocatorName As String, ByRef arrayEntries As ArrayList,
                                         Optional ByVal dbType As DBProperties.DatabaseType = DBProperties.DatabaseType.AllPurpose,
                                         Optional boolReturnSession As Boolean = False,
                                        Optional ByRef outputSession As TeldeliaDiarySession = Nothing) As Boolean
        Dim flag As Boolean = False
        If IsNothing(arrayEntries) Then Return False

        Dim newSession As TeldeliaDiarySession = Nothing
        If Not cMyMELVONOR.OpenOrCreateDB(path, GlobalDBRootUserID, GlobalDBPasswd, True, False, False, newSession, Nothing, True) Then Return False

        Dim propertiesEntry As New DBProperties
        propertiesEntry.setValues("", DBProperties.DatabaseType.AllPurpose)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'COPY DBTYPE PROPERTY OF THE ORIGINAL DB BEING CONVERTED
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim arrEntries As New ArrayList()
        arrEntries.Add(propertiesEntry)

        If Not cMyMELVONOR.InsertEntriesInDB(newSession, "DBProperties", arrEntries, Nothing) Then
            flag = False
        ElseIf Not cMyMELVONOR.InsertEntriesInDB(newSession, inputLocatorName, arrayEntries, Nothing) Then
            flag = False
        Else
            If boolReturnSession Then
                outputSession = newSession
                Return True
            End If
            flag = True
        End If
        CloseDB(newSession)
        Return flag
    End Function
    ''' <summary>
    ''' Inserts entries 
    ''' with the session info as basis.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function InsertEntriesInDB(ByRef session As TeldeliaDiarySession, inputLocatorName As String, ByRef arrayEntries As ArrayList, Optional ByRef CreationDateTime As Date = Nothing) As Boolean
        Dim flag As Boolean = False
        If Not cMyMELVONOR.CheckDBSession(session) Then Return Nothing
        If IsNothing(arrayEntries) Then Return Nothing

        Dim Table As XTable = Nothing
        Try
            Table = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
        Catch ex As Exception
            Return Nothing
        End Try
        If IsNothing(Table) Then Return False
        Try
            For Each objEntry As Object In arrayEntries ' PUT THE CORRECT OBJECT BASED ON ARRAYLIST OR OTHER 
                Dim newID As String = ""
                Dim convertedKey As Long = cMyMELVONOR.GetNewValidXTableKey(newID, objEntry.ID)
                objEntry.ID = newID
                objEntry.setCreationModifyDateTime(CreationDateTime, Date.Now)
                objEntry.myRowKey = convertedKey
                Table.Item(convertedKey) = objEntry
            Next
            Table.Commit()
            flag = True
        Catch ex As Exception
            flag = False
        Finally
        End Try
        If Not IsNothing(Table) Then Table.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Updates entries 
    ''' with the session info as basis.
    ''' </summary>
    ''' <param name="session"></param>
    ''' <param name="inputLocatorName"></param>
    ''' <param name="arrayEntries"></param>
    ''' <param name="CreationDateTime"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function UpdateEntriesInDB(ByRef session As TeldeliaDiarySession, inputLocatorName As String, ByRef arrayEntries As ArrayList, Optional ByRef CreationDateTime As Date = Nothing) As Boolean
        Dim flag As Boolean = False
        If Not cMyMELVONOR.CheckDBSession(session) Then Return Nothing
        If IsNothing(arrayEntries) Then Return Nothing

        Dim Table As XTable = Nothing
        Try
            Table = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
        Catch ex As Exception
            Return Nothing
        End Try
        If IsNothing(Table) Then Return False
        Try
            For Each objEntry As Object In arrayEntries ' PUT THE CORRECT OBJECT BASED ON ARRAYLIST OR OTHER 
                If objEntry.ID.Length <= 0 Then Continue For
                objEntry.setCreationModifyDateTime(CreationDateTime, Date.Now)
                If Not Table.Item(objEntry.myRowKey).ID = objEntry.ID Then Continue For
                Table.Item(objEntry.myRowKey) = objEntry
            Next
            Table.Commit()
            flag = True
        Catch ex As Exception
            flag = False
        Finally
        End Try
        If Not IsNothing(Table) Then Table.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Inserts or updates passed entries into a session DB
    ''' with the session info as basis.
    ''' ID string is used as the row Key (as done in ZEDEntries) 
    ''' will not need updating/deleting option(as done in Audio/Video/Image entries). 
    ''' Currently not set with a default value of today's date. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function InsertUpdateEntriesInDB(ByRef session As TeldeliaDiarySession, inputLocatorName As String, ByRef arrayEntries As ArrayList, Optional ByVal CreationDateTime As Date = Nothing) As Boolean
        Dim flag As Boolean = False
        If Not cMyMELVONOR.CheckDBSession(session) Then Return Nothing
        If IsNothing(arrayEntries) Then Return Nothing

        Dim Table As XTable = Nothing
        Try
            Table = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
        Catch ex As Exception
            Return Nothing
        End Try
        If IsNothing(Table) Then Return False
        Try
            For Each objEntry As Object In arrayEntries ' PUT THE CORRECT OBJECT BASED ON ARRAYLIST OR OTHER 
                Dim newID As String = ""
                Dim convertedKey As Long = cMyMELVONOR.GetNewValidXTableKey(newID, objEntry.ID)
                objEntry.ID = newID
                objEntry.myRowKey = convertedKey
                objEntry.setCreationModifyDateTime(CreationDateTime, Date.Now)
                Table.Item(objEntry.myRowKey) = objEntry
            Next
            Table.Commit()
            flag = True
        Catch ex As Exception
            flag = False
        Finally
        End Try
        If Not IsNothing(Table) Then Table.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Copies the 'inputLocatorName' table/locator from 'srcSession' 
    ''' into  destSession as passed params. 
    ''' </summary>
    ''' <param name="srcSession"></param>
    ''' <param name="destSession"></param>
    ''' <param name="inputLocatorName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CopyXTable(ByRef srcSession As TeldeliaDiarySession, ByRef destSession As TeldeliaDiarySession, inputLocatorName As String) As Boolean
        Dim flag As Boolean = False
        If Not cMyMELVONOR.CheckDBSession(srcSession) Then Return Nothing
        If Not cMyMELVONOR.CheckDBSession(destSession) Then Return Nothing

        Dim srcTable As XTable = Nothing
        Dim destTable As XTable = Nothing
        Try
            srcTable = srcSession.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
        Catch ex As Exception
            Return Nothing
        End Try
        If IsNothing(srcTable) Then Return False
        Try
            destTable = destSession.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
        Catch ex As Exception
            srcTable.Close()
            Return Nothing
        End Try
        If IsNothing(destTable) Then srcTable.Close() : Return False

        Dim trans As Transaction = Nothing
        Try
            For Each srcRow As Row(Of Object, Object) In srcTable
                Dim blobStream As BlobStream = srcRow.Record.DocumentBlob
                blobStream.File = srcTable.RawFile
                If blobStream.Length > 0 Then
                    srcRow.Record.DocumentBlob = New BlobStream(destTable.RawFile, destTable.RawFile.Length, blobStream.Length)
                    cCommonFunctions1.CopyStream(blobStream, srcRow.Record.DocumentBlob)
                End If
                blobStream = srcRow.Record.ContactBlob
                blobStream.File = srcTable.RawFile
                If blobStream.Length > 0 Then
                    srcRow.Record.ContactBlob = New BlobStream(destTable.RawFile, destTable.RawFile.Length, blobStream.Length)
                    cCommonFunctions1.CopyStream(blobStream, srcRow.Record.ContactBlob)
                End If
                blobStream = srcRow.Record.PasswordBlob
                blobStream.File = srcTable.RawFile
                If blobStream.Length > 0 Then
                    srcRow.Record.PasswordBlob = New BlobStream(destTable.RawFile, destTable.RawFile.Length, blobStream.Length)
                    cCommonFunctions1.CopyStream(blobStream, srcRow.Record.PasswordBlob)
                End If
                destTable.Item(srcRow.Record.myRowKey) = srcRow.Record
            Next

            trans = New Transaction(destSession.myDB.dbObject, New ITransaction() {destTable})
            trans.Commit()
            flag = True
        Catch ex As Exception
            flag = False
        Finally
        End Try
        If Not IsNothing(srcTable) Then srcTable.Close()
        If Not IsNothing(destTable) Then destTable.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Delete a row object with a matching parent or child ID string
    ''' Returns False if error or if required table does not exist
    ''' Returns True on success
    ''' </summary>
    ''' <param name="session">Current DB session if any. This is the anchor for
    ''' the whole DB</param>
    ''' <param name="inputLocatorName">locator name to look up for rows to be deleted</param>
    ''' <param name="ID">Parent ID (or ID) to be searched</param>
    ''' <returns>True on successful deletion, False on error
    ''' or if session doesn't exist</returns>
    ''' <remarks></remarks>
    Public Shared Function Delete(ByRef session As TeldeliaDiarySession, inputLocatorName As String,
                                  Optional ByVal ID As String = "",
                                  Optional boolSearchParentID As Boolean = True) As Boolean
        Dim flag As Boolean
        If Not cMyMELVONOR.CheckDBSession(session) Then Return Nothing

        flag = False
        Dim table As XTable = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
        Catch ex As Exception
            Return Nothing
        End Try
        If IsNothing(table) Then Return Nothing
        Try
            Dim allRows As Row(Of Object, Object)() = table.ToArray()
            For i As Integer = 0 To allRows.Length - 1
                Dim r As Row(Of Object, Object) = allRows(i)
                If ID.Length > 0 Then
                    If boolSearchParentID Then
                        If Not table.Item(r.Record.myRowKey).parentID = ID Then Continue For
                    Else
                        If Not table.Item(r.Record.myRowKey).ID = ID Then Continue For
                    End If
                End If
                Try
                    table.Delete(r.Record.myRowKey)
                Catch ex As Exception

                End Try
            Next
            table.Commit()
            flag = True
        Catch ex As Exception
            flag = False
        Finally
        End Try
        If Not IsNothing(table) Then table.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Deletes passed entries in the DB
    ''' with the session info as basis.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeleteEntriesInDB(ByRef session As TeldeliaDiarySession, inputLocatorName As String, ByRef arrayEntries As ArrayList) As Boolean
        Dim flag As Boolean = False
        If Not cMyMELVONOR.CheckDBSession(session) Then Return Nothing
        If IsNothing(arrayEntries) Then Return Nothing
        Dim Table As XTable = Nothing
        Try
            Table = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
        Catch ex As Exception
            Return Nothing
        End Try
        If IsNothing(Table) Then Return False
        Try
            For Each objEntry As Object In arrayEntries ' PUT THE CORRECT OBJECT BASED ON ARRAYLIST OR OTHER 
                If objEntry.ID.Length <= 0 Then Continue For
                If Not Table.Item(objEntry.myRowKey).ID = objEntry.ID Then Continue For
                Try
                    Table.Delete(objEntry.myRowKey)
                Catch ex As Exception

                End Try
            Next
            Table.Commit()
            flag = True
        Catch ex As Exception
            flag = False
        Finally
        End Try
        If Not IsNothing(Table) Then Table.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Stores a count of all rows found in a table 
    ''' queried under the given session and inputLocator.
    ''' If parentID is empty, sets a count of all rows found in a table 
    ''' under the given session and inputLocator, else
    ''' sets a count of all rows found in a table 
    ''' under the given session and inputLocator matching the parentID given
    ''' Returns False if error or if required table does not exist
    ''' Returns True on success code 
    ''' </summary>
    ''' <param name="session"></param>
    ''' <param name="inputLocatorName"></param>
    ''' <param name="outCount">empty variable to store output</param>
    ''' <param name="parentID">relation ID to be matched. 
    ''' If omitted, counts all elements in given locator</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CountEntries(ByRef session As TeldeliaDiarySession, inputLocatorName As String, ByRef outCount As Long, Optional ByVal parentID As String = "") As Boolean
        Dim flag As Boolean = False
        If Not cMyMELVONOR.CheckDBSession(session) Then Return Nothing
        Dim table As XTable = Nothing
        Try
            table = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
            If IsNothing(table) Then Return False
        Catch ex As Exception
            Return Nothing
        End Try
        Try
            Dim matchedRows As IEnumerable(Of Row(Of Object, Object)) = Nothing
            Try
                If parentID.Length > 0 Then
                    matchedRows = table.Where(Function(foundRow As Row(Of Object, Object)) foundRow.Record.ParentID = parentID)
                    If matchedRows.Count <= 0 Then
                        GoTo Label_Table_Close
                    End If
                Else
                    matchedRows = table.ToList
                    If matchedRows.Count <= 0 Then
                        GoTo Label_Table_Close
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
            outCount = matchedRows.LongCount
Label_Table_Close:
            table.Close()
            flag = True
        Catch ex As Exception
            flag = False
        End Try
        If Not IsNothing(table) Then table.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Gather all that would match the passed ID
    ''' from a table denoted by the passed locator string 
    ''' in the DB denoted by the pass session.
    ''' The session if passed, acts as the anchor to the actual DB. 
    ''' The inputLocatorName denotes the data table within the DB 
    ''' under which entries are searched by convention, 
    ''' or else empty entries will be recorded. 
    ''' Returns True if entries are found, else False
    ''' </summary>
    ''' <param name="session">Current DB session if any. This is the anchor for
    ''' the whole DB</param>
    ''' <param name="inputLocatorName">locator name to look up for matching or duplicate entries</param>
    ''' <param name="outputArray">Contain matched entry Objects from the inputLocatorName locator 
    ''' in the DB under the current session.</param>
    ''' <param name="boolSearchParentID">if TRUE, searches (and gathers) matching 
    ''' Parent IDs(in the case of database having both parent and child rows) and 
    ''' all (irrespective of parent/child) child IDs (in the case of database having 
    ''' only parent rows, so far not implemented). If FALSE, does the reverse.
    ''' Also, by default inputs TRUE</param>
    ''' <returns>True if entries are found, False if not or if session is 
    ''' not valid</returns>
    ''' <remarks></remarks>
    Public Shared Function GatherEntriesFromDBExt(ByRef session As TeldeliaDiarySession, inputLocatorName As String, ByRef outputArray As ArrayList, Optional ByVal ID As String = "", Optional boolSearchParentID As Boolean = True) As Boolean


        Dim arrayEntries As New ArrayList
        outputArray = arrayEntries

        If Not CheckDBSession(session) Then Return Nothing
        Dim flag As Boolean = False
        Dim entriesTable As XTable = Nothing
        Try
            entriesTable = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
            If IsNothing(entriesTable) Then Return False
        Catch ex As Exception
            Return False
        End Try
        Try
            Dim matchedRows As IEnumerable(Of Row(Of Object, Object)) = Nothing
            Try
                If ID.Length > 0 Then
                    If boolSearchParentID Then
                        matchedRows = entriesTable.Where(Function(foundRow As Row(Of Object, Object)) foundRow.Record.ParentID = ID)
                    Else
                        matchedRows = entriesTable.Where(Function(foundRow As Row(Of Object, Object)) foundRow.Record.ID = ID)
                    End If
                    If matchedRows.LongCount <= 0 Then
                        GoTo Label_Table_Close
                    End If
                Else
                    matchedRows = entriesTable.ToList
                    If matchedRows.LongCount <= 0 Then
                        GoTo Label_Table_Close
                    End If
                End If
            Catch ex As Exception

            End Try
            For Each foundRow As Row(Of Object, Object) In matchedRows

                arrayEntries.Add(foundRow.Record)

            Next
Label_Table_Close:
            flag = True
        Catch ex As Exception
            flag = False
        End Try
        If Not IsNothing(entriesTable) Then entriesTable.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Gathers entries from a table denoted by the passed locator string
    ''' in the DB denoted by the pass session.
    ''' The session, if passed, acts as the anchor to the actual DB. 
    ''' The inputLocatorName denotes the data table within the DB under which entries are searched by convention, 
    ''' or else empty entries will be recorded. 
    ''' Also passes correct session parameters depending on passed boolIgnoreTrashEntries vs boolOnlyTrashEntries.
    ''' Returns True if entries are found, else False
    ''' </summary>
    ''' <param name="session">Current DB session if any. This is the anchor for
    ''' the whole DB</param>
    ''' <param name="inputLocatorName">locator name to look up for entries</param>
    ''' <param name="outputArray">Contain matched entry Objects from the inputLocatorName locator 
    ''' in   DB under the current session.</param>
    ''' <param name="boolIgnoreTrashEntries">default set to false, 
    ''' just to offer a choice to ignore all entries with subscript boolInTrash property of entry </param>
    ''' <param name="boolOnlyTrashEntries">default set to false, 
    ''' just to offer a choice to store only entries 
    ''' with subscript boolInTrash property of entry </param>
    ''' <returns>True if entries are found, False if not or if session is 
    ''' not valid</returns>
    ''' <remarks></remarks>
    Public Shared Function GatherEntriesFromDB(ByRef session As TeldeliaDiarySession, inputLocatorName As String, ByRef outputArray As ArrayList, boolIgnoreTrashEntries As Boolean, boolOnlyTrashEntries As Boolean) As Boolean


        Dim arrayEntries As New ArrayList
        outputArray = arrayEntries

        If Not CheckDBSession(session) Then Return Nothing
        Dim flag As Boolean = False
        Dim entriesTable As XTable = Nothing
        Try
            entriesTable = session.myDB.dbObject.Scheme.OpenXTable(New Locator(inputLocatorName))
            If IsNothing(entriesTable) Then Return False
        Catch ex As Exception
            Return False
        End Try
        Try
            Dim matchedRows As IEnumerable(Of Row(Of Object, Object)) = Nothing
            Try
                If boolOnlyTrashEntries Then
                    matchedRows = entriesTable.Where(Function(foundRow As Row(Of Object, Object)) foundRow.Record.boolInTrash = True)
                ElseIf boolIgnoreTrashEntries Then
                    matchedRows = entriesTable.Where(Function(foundRow As Row(Of Object, Object)) foundRow.Record.boolInTrash = False)
                Else
                    matchedRows = entriesTable.ToList
                End If
                If matchedRows.LongCount <= 0 Then
                    GoTo Label_Table_Close
                End If
            Catch ex As Exception
            End Try
            For Each foundRow As Row(Of Object, Object) In matchedRows
                arrayEntries.Add(foundRow.Record)
            Next
Label_Table_Close:
            flag = True
        Catch ex As Exception
            flag = False
        End Try
        If Not IsNothing(entriesTable) Then entriesTable.Close()
        Return flag
    End Function
    Public Class BlobPointer
        Public Handle As UInt64
        Public Offset As UInt64
        Public Length As UInt64
        Public FileName As String = ""
        Public Property HandleValue As UInt64
            Get
                Return Handle
            End Get
            Set(value As UInt64)
                Handle = value
            End Set
        End Property
        Public Property OffsetValue As UInt64
            Get
                Return Offset
            End Get
            Set(value As UInt64)
                Offset = value
            End Set
        End Property
        Public Property LengthValue As UInt64
            Get
                Return Length
            End Get
            Set(value As UInt64)
                Length = value
            End Set
        End Property
        Public Property FileNameValue As String
            Get
                Return FileName
            End Get
            Set(value As String)
                FileName = value
            End Set
        End Property
    End Class
End Class
