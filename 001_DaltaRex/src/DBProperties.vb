' Describes a database-properties record holding an ID, a version string and a type, and creates
' its XTable. CreateTableInDB validates the session and creates an Int64-keyed table. It then sets
' the table's block and cache capacities and commits the table before the schema. Once the commits
' have been attempted, it closes the table.
Imports MelvoNor.Data

Public Class DBProperties
    Inherits DBEntry

    Public Sub New()
    End Sub

    Public Sub New(id As String)
        Me.ID = id
    End Sub


    Public Sub New(id As String, dbversion As String)
        Me.ID = id
        Me.DBVersion = dbversion

    End Sub

    Public Sub New(id As String, dbversion As String, dbtype As DatabaseType)
        Me.ID = id
        Me.DBVersion = dbversion
        Me.DBType = dbtype
    End Sub

    Public Sub New(id As String, dbtype As DatabaseType)
        Me.ID = id
        Me.DBType = dbtype
    End Sub

    Enum DatabaseType As Long
        AllPurpose = 0
    End Enum

    ''' <summary>
    ''' Defaults to the running application's version string, so a record built with the
    ''' parameterless or ID-only constructor carries that version.
    ''' </summary>
    Property DBVersion As String = My.Application.Info.Version.ToString
    Property DBType As DatabaseType = DatabaseType.AllPurpose


    Public Shared Function CreateTableInDB(ByRef session As TeldeliaDiarySession) As Boolean
        Dim result As Boolean = False

        ' Returning Nothing from a Boolean function yields False, so an invalid session and a
        ' failed or null table creation all report False.
        If Not cMyMELVONOR.CheckDBSession(session) Then
            Return Nothing
        End If

        Dim xTable As XTable(Of Int64, DBProperties) = Nothing

        Try
            xTable = session.myDB.dbObject.Scheme.CreateXTable(Of Int64, DBProperties)(New Locator("DBProperties"))
            If IsNothing(xTable) Then
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try

        xTable.BlockCapacity = 1048576
        xTable.CacheCapacity = 10485760

        Try
            xTable.Commit()

            session.myDB.dbObject.Scheme.Commit()
            result = True
        Catch ex As Exception
            result = False
        End Try

        If Not IsNothing(xTable) Then
            xTable.Close()
        End If

        Return result
    End Function

    ''' <summary>
    ''' An empty dbversion keeps the current version, but dbtype is always written, so
    ''' setValues("2.0") on a record of another type also resets DBType to AllPurpose.
    ''' </summary>
    Sub setValues(Optional dbversion As String = "", Optional dbtype As DatabaseType = DatabaseType.AllPurpose)
        If dbversion.Length > 0 Then
            Me.DBVersion = dbversion
        End If
        Me.DBType = dbtype
    End Sub

End Class
