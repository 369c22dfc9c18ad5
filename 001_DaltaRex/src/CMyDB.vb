' Holds the settings for one database connection: a file path, a StorageEngine supplied by the
' caller, a password, a user ID and a flag for whether the file is open. Each constructor first
' fills the password and user ID from the shared defaults on cMyMELVONOR, then overwrites them
' with whatever arguments it takes. A shared helper writes account details to a text report headed
' by the product banner.
Imports MelvoNor
Imports MelvoNor.Data


Public Class CMyDB
    Public isDBFileOpened As Boolean = False
    Public strDBPathFile As String = ""
    Public dbObject As StorageEngine = Nothing
    Public dbPassword As String
    Public dbUserID As String

    Public Sub New()
        dbPassword = cMyMELVONOR.GlobalDBPasswd
        dbUserID = cMyMELVONOR.GlobalDBRootUserID
    End Sub
    ''' <summary>
    ''' The password argument replaces the global default set just above, while the user ID stays
    ''' the global root ID.
    ''' </summary>
    Public Sub New(ByVal dbPassword As String)
        Me.dbPassword = cMyMELVONOR.GlobalDBPasswd
        dbUserID = cMyMELVONOR.GlobalDBRootUserID

        Me.dbPassword = dbPassword
    End Sub
    Public Sub New(ByVal strFile As String, ByVal dbPassword As String)
        Me.dbPassword = cMyMELVONOR.GlobalDBPasswd
        dbUserID = cMyMELVONOR.GlobalDBRootUserID
        strDBPathFile = strFile
        Me.dbPassword = dbPassword

    End Sub

    ''' <summary>
    ''' Only the passed reference is stored, so this object works on the caller's engine rather than
    ''' creating its own.
    ''' </summary>
    Public Sub New(ByVal strFile As String, ByRef inputDB As StorageEngine, ByVal dbPassword As String)
        Me.dbPassword = cMyMELVONOR.GlobalDBPasswd
        dbUserID = cMyMELVONOR.GlobalDBRootUserID

        strDBPathFile = strFile
        dbObject = inputDB
        Me.dbPassword = dbPassword
    End Sub

    Public Sub New(ByVal strFile As String, ByRef inputDB As StorageEngine, ByVal dbUserID As String, ByVal dbPassword As String)
        Me.dbPassword = cMyMELVONOR.GlobalDBPasswd
        Me.dbUserID = cMyMELVONOR.GlobalDBRootUserID

        strDBPathFile = strFile
        dbObject = inputDB
        Me.dbPassword = dbPassword

        ' An empty string keeps the global root user ID, and any non-empty value replaces it.
        If (Not dbUserID.Length <= 0) Then
            Me.dbUserID = dbUserID
        End If

    End Sub

    Public Shared Function StoreDBAccountInformationToTextFile(ByVal outputPathFile As String, ByVal strDBName As String, _
                    ByVal strUserID As String, ByVal strPwd As String, ByVal strDBPathFile As String) As Boolean
        Dim strContent As String
        ' Only the output path is checked; the other arguments are written as given, even when
        ' empty.
        If (outputPathFile.Length <= 0) Then
            Return False
        End If

        strContent = cCommonFunctions1.GetProductInfo & vbCrLf & "******************************************" & vbCrLf & vbCrLf

        strContent = strContent & "Database Path and Filename:" & vbCrLf & _
                strDBPathFile & vbCrLf & vbCrLf

        strContent = strContent & "Database Name:" & vbCrLf & _
                (strDBName) & vbCrLf & vbCrLf

        strContent = strContent & "Database A/c User ID:" & vbCrLf & _
                strUserID & vbCrLf & vbCrLf

        strContent = strContent & "Password for this User ID:" & vbCrLf & _
                strPwd & vbCrLf & vbCrLf

        ' Both parts use local time in the current culture's long formats.
        strContent = strContent & "Date: " & Now.ToLongDateString & _
            " -- " & Now.ToLongTimeString & vbCrLf & vbCrLf

        strContent = strContent & "***EOF***"

        ' Returns True only when the file helper reports success.
        If (cCommonFunctions1.CreateNewTextFile(outputPathFile, strContent)) Then
            Return True
        End If

        Return False

    End Function

End Class
