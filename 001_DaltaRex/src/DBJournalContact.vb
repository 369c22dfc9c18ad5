Imports System.IO, System.Runtime.Serialization, System.Runtime.Serialization.Formatters.Binary, System.Reflection
''' <summary>
''' BinaryFormatter writes every property, including the four dictionaries. A property of a new
''' non-primitive type must also be listed in ContactBinder.AllowedTypes, or restoring fails.
''' </summary>
<Serializable()> Public Class DBJournalContact
    Public Property myFirstName As String = ""
    Public Property myLastName As String = ""
    ''' <summary>
    ''' Defaults to the moment the instance is created, not to an empty date.
    ''' </summary>
    Public Property myBirthday As Date = Now()
    Public Property myCategory As String = ""
    Public Property myCompanyTitle As String = ""
    Public Property myMobileNo As String = ""
    Public Property myHomeAddress As String = ""
    Public Property myHomeCity As String = ""
    Public Property myHomeState As String = ""
    Public Property myHomeCountry As String = ""
    Public Property myHomePinCode As String = ""
    Public Property myHomePhone1 As String = ""
    Public Property myHomePhone2 As String = ""
    Public Property myHomeCell1 As String = ""
    Public Property myHomeCell2 As String = ""
    Public Property myHomeEmail As String = ""
    Public Property myWorkAddress As String = ""
    Public Property myWorkCity As String = ""
    Public Property myWorkState As String = ""
    Public Property myWorkCountry As String = ""
    Public Property myWorkPinCode As String = ""
    Public Property myWorkPhone1 As String = ""
    Public Property myWorkPhone2 As String = ""
    Public Property myWorkCell1 As String = ""
    Public Property myWorkCell2 As String = ""
    Public Property myWorkEmail As String = ""
    Public Property myChildren As String = ""
    Public Property myPartner As String = ""
    Public Property myPersonalNotes As String = ""
    Public Property myBusinessWebsite As String = ""
    Public Property myPersonalWebsite As String = ""
    Public Property myBlog As String = ""
    Public Property myPhoneNumbers As New Dictionary(Of String, String)
    Public Property myPhoneNumbersTypes As New Dictionary(Of String, String)
    Public Property myWebsites As New Dictionary(Of String, String)
    Public Property myWebsiteTypes As New Dictionary(Of String, String)

    ''' <summary>
    ''' Returns True only when both Serialize and Flush finish. Any exception is swallowed and
    ''' reported as False, possibly after part of the object was already written. The stream is left
    ''' open.
    ''' </summary>
    Public Shared Function serializeToStream(ByRef classobj As DBJournalContact, ByRef destStream As Stream) As Boolean
        serializeToStream = False
        Try
            Dim formatter As BinaryFormatter = New BinaryFormatter()
            formatter.Serialize(destStream, classobj)
            destStream.Flush()
            serializeToStream = True
        Catch ex As Exception
            serializeToStream = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True with outInstance set, or False with outInstance cleared. Reading starts at the
    ''' stream's current position, so callers must position it first.
    ''' </summary>
    Public Shared Function restoreFromStream(ByRef srcStream As Stream, Optional ByRef outInstance As DBJournalContact = Nothing) As Boolean
        Dim temp As Object = Nothing
        Try
            Dim formatter As BinaryFormatter = New BinaryFormatter()
            formatter.Binder = New ContactBinder()
            temp = formatter.Deserialize(srcStream)
            If IsNothing(temp) Then
                GoTo CleanUp
            Else
                ' Implicit conversion from Object: if the root is an allowed type but not a
                ' contact, such as a String, the conversion throws and the catch sends control to
                ' CleanUp.
                outInstance = (temp)
            End If

        Catch ex As Exception
            GoTo CleanUp
        End Try

        ' Reached only when no exception occurred and a non-null object was assigned.
        GoTo Success
CleanUp:
        restoreFromStream = False
        temp = Nothing
        GoTo Finish
Success:
        restoreFromStream = True
Finish:
        ' Both paths end here. On failure temp is Nothing, so outInstance is cleared.
        outInstance = (temp)
    End Function

    Private NotInheritable Class ContactBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Lists the exact types the contact graph may contain. Dictionaries serialize their
        ''' entries as a KeyValuePair array plus their comparer, so those types must be listed too.
        ''' </summary>
        Private Shared ReadOnly AllowedTypes As Type() = {
            GetType(DBJournalContact),
            GetType(String),
            GetType(Date),
            GetType(Dictionary(Of String, String)),
            GetType(KeyValuePair(Of String, String)),
            GetType(KeyValuePair(Of String, String)()),
            EqualityComparer(Of String).Default.GetType()
        }

        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            Dim asmName As String = New AssemblyName(assemblyName).Name
            ' Rejects any assembly other than the core library holding String and the one holding
            ' this class, before any type is loaded.
            If asmName <> GetType(String).Assembly.GetName().Name AndAlso asmName <> GetType(DBJournalContact).Assembly.GetName().Name Then
                Throw New SerializationException("Type not allowed: " & typeName)
            End If
            ' With throwOnError True, an unknown name fails here, and restoreFromStream reports
            ' False.
            Dim resolved As Type = Type.GetType(typeName & ", " & assemblyName, True)
            ' Array.IndexOf compares with Equals, so only exact listed types pass.
            If Array.IndexOf(AllowedTypes, resolved) < 0 Then
                Throw New SerializationException("Type not allowed: " & typeName)
            End If
            Return resolved
        End Function
    End Class

End Class
