' Saves and loads a single password record with BinaryFormatter: serializeToStream writes one
' instance to a stream and flushes it, while restoreFromStream reads one back through a nested
' binder that admits only this class's type name. Both report success as a Boolean instead of
' throwing, so callers must check the result rather than catch exceptions.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization

<Serializable()>
Public Class DBPasswordEntry

    Property myUserName As String = ""
    Property myAccountID As String = ""
    Property myPassword As String = ""
    Property myPasswordEmail As String = ""
    Property myLocation As String = ""
    Property myPasswordQuestion As String = ""
    Property myPasswordAnswer As String = ""
    Property myPasswordCategory As String = ""


    ''' <summary>
    ''' Any exception from serializing or flushing is swallowed and reported as False, so the caller
    ''' gets no error detail.
    ''' </summary>
    Public Shared Function serializeToStream(ByRef classobj As DBPasswordEntry, ByRef destStream As Stream) As Boolean
        Dim result As Boolean = False

        Try
            Dim bf As New BinaryFormatter
            bf.Serialize(destStream, classobj)
            destStream.Flush()
            result = True
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    Public Shared Function restoreFromStream(ByRef srcStream As Stream, Optional ByRef outInstance As DBPasswordEntry = Nothing) As Boolean
        Dim result As Boolean = False

        Dim o As Object = Nothing

        Try
            Dim bf As New BinaryFormatter
            ' With this binder, a stream that names any other type raises SerializationException,
            ' which the Catch turns into a False result.
            bf.Binder = New PasswordEntryBinder()
            o = bf.Deserialize(srcStream)

            If IsNothing(o) Then
                GoTo fail
            End If
            outInstance = CType(o, DBPasswordEntry)
        Catch ex As Exception
            GoTo fail
        End Try
        GoTo success
' Both outcomes fall through to done; when Deserialize threw or returned Nothing, o is still
' Nothing, so the caller receives Nothing alongside False.
fail:
        result = False
        GoTo done
success:
        result = True
done:
        outInstance = CType(o, DBPasswordEntry)
        Return result

    End Function

    Private Class PasswordEntryBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Only the full type name is compared and assemblyName is never checked.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            If typeName = GetType(DBPasswordEntry).FullName Then
                Return GetType(DBPasswordEntry)
            End If
            Throw New SerializationException("Unexpected type in stream: " & typeName)
        End Function
    End Class


End Class
