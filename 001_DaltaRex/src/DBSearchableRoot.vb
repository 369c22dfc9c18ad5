''' <summary>
''' Holds the base fields shared by searchable entries: a row key, a comma-separated tag string with
''' helpers to split and search it, and creation, modification, deletion and calendar timestamps.
''' Most of their setters treat a zero-tick Date as "leave unchanged".
''' </summary>
Public Class DBSearchableRoot

    Property myRowKey As Long = 0

    Property myTags As String = ""
    Public Shared Function getTags(ByRef inputString As String) As System.Collections.ArrayList
        Dim retArrayList As New System.Collections.ArrayList

        ' Only spaces are trimmed and empty pieces are kept, so "a, ,b" yields "a", "" and "b"; a
        ' Nothing input throws.
        Dim strTags() As String = inputString.Split(",")
        Dim tag As String

        For Each tag In strTags.ToArray
            tag = tag.Trim(" ")

            retArrayList.Add(tag)
        Next

        Return retArrayList
    End Function

    'returns true if found
    Public Shared Function findTagInArrayList(ByRef arrayInput As System.Collections.ArrayList, ByVal searchTag As String) As Boolean
        If IsNothing(arrayInput) Then
            Return False
        End If

        For Each tag As String In arrayInput
            ' The comparison ignores case, so "Work" matches "work"; every list item must be a
            ' String, or the loop's cast fails.
            If String.Compare(tag, searchTag, True) = 0 Then
                Return True
            End If
        Next

        Return False

    End Function
    ''' <summary>
    ''' Now is read as each instance is constructed, so these defaults hold the object's creation
    ''' moment.
    ''' </summary>
    Property CreationDateTime As Date = Now
    Property LastModificationDateTime As Date = Now
    Property DeletionDateTime As Date = New Date(0)
    Property CalendarDateTimeStart As Date = Now
    Property CalendarDateTimeEnd As Date = Now

    Sub setCalendarDateTime(Optional ByRef startDate As Date = Nothing, Optional ByRef endDate As Date = Nothing)
        ' Zero ticks is also what an omitted argument (Nothing) gives, so skipping either
        ' parameter leaves that date unchanged.
        If startDate.Ticks <> 0 Then
            Me.CalendarDateTimeStart = startDate
        End If
        If endDate.Ticks <> 0 Then
            Me.CalendarDateTimeEnd = endDate
        End If

    End Sub

    Sub setCreationModifyDateTime(ByRef creationDateTime As Date, ByRef modifyDateTime As Date)
        If creationDateTime.Ticks <> 0 Then
            Me.CreationDateTime = creationDateTime
        End If

        If modifyDateTime.Ticks <> 0 Then
            Me.LastModificationDateTime = modifyDateTime
        End If
    End Sub

    Sub setDeletionDateTime(ByRef inputDateTime As Date)
        ' There is no zero check here, so passing a zero-tick Date puts the deletion time back to
        ' its default.
        Me.DeletionDateTime = inputDateTime
    End Sub

End Class
