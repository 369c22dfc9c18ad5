' Builds short random keys by picking hexadecimal characters out of freshly generated GUID
' strings, mixing upper and lower case, and reshuffling with RNGCryptoServiceProvider bytes.
' RandomSequence supplies non-repeating character positions 0 to 31 within a key. The two long-key
' methods check each key against the shared recentKeys queue, retry on a repeat among the last 64,
' then pack the eight ASCII characters into an Int64.
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Text
Imports System.Guid
Imports System.Numerics

Public Class MyUniqueKeyGenerator
    ''' <summary>
    ''' Shared by GenerateRandomLongKey and GenerateQuickRandomLongKey, so a repeat from either
    ''' forces a retry.
    ''' </summary>
    Public Shared recentKeys As New cRecentKeys
    Public Class cRecentKeys

        Public RecentKeys As Queue(Of String)
        Public Sub New()
            RecentKeys = New Queue(Of String)
        End Sub

        ''' <summary>
        ''' Returns False and leaves the queue unchanged when key is already held; otherwise
        ''' enqueues it and trims to the 64 newest keys, oldest dropped first.
        ''' </summary>
        Public Function Add(key As String) As Boolean
            If RecentKeys.Contains(key) = False Then
                RecentKeys.Enqueue(key)
                Me.Reindex()
            Else
                Return False
            End If

            Return True
        End Function

        Public Sub Reindex()
            While RecentKeys.Count > 64
                RecentKeys.Dequeue()
            End While
        End Sub
    End Class
    ''' <summary>
    ''' Yields each value from 0 to maxValue - 1 once, in random order, before starting a new round.
    ''' </summary>
    Public Class RandomSequence

        Private _holder As Int32()
        Private _maxValue As Int32, _lastIndex As Int32
        Private _rand As System.Random = New System.Random()

        Public Sub New(ByVal maxValue As Int32)
            If maxValue < 0 Then
                Throw New ArgumentOutOfRangeException("maxValue")
            End If

            ' VB arrays take an upper bound, so this holds maxValue + 1 flags; Next(maxValue)
            ' never reaches the last one.
            _holder = New Int32(maxValue) {}
            Array.Clear(_holder, 0, maxValue)
            _maxValue = maxValue
            _lastIndex = 0
        End Sub

        Public Function NextValue() As Int32
            ' After maxValue draws every flag is set, so a fresh array starts the next round
            ' instead of the loop below never ending.
            If _lastIndex = _maxValue Then
                _holder = New Int32(_maxValue) {}
                Array.Clear(_holder, 0, _maxValue)
                _lastIndex = 0
            End If

            Dim result As Int32

            Do
                result = _rand.[Next](_maxValue)
            Loop While _holder(result) <> 0

            _holder(result) = 1
            _lastIndex += 1

            Return result
        End Function

        Public Sub Reset()
            _lastIndex = 0
            Array.Clear(_holder, 0, _maxValue)
        End Sub
    End Class


    ''' <summary>
    ''' Randomize reseeds Rnd on each call; with (-100, 100) the result runs from -100 to 99, so the
    ''' &lt; 0 tests below pick roughly half the time.
    ''' </summary>
    Public Shared Function Random(Lowerbound As Long, Upperbound As Long)
        Randomize()
        Return Int((Upperbound - Lowerbound) * Rnd() + Lowerbound)
    End Function
    Public Shared Function GenerateRandomKey(Optional len As Integer = 8, Optional ByRef outputLong As Long = Nothing) As String
        Dim holdReturn As String = ""
        Dim ncrypto As New RNGCryptoServiceProvider

        ' One 32-character lowercase hex string per possible byte value, so key1 always indexes a
        ' valid entry.
        Dim guidResults(255) As String
        For i = 0 To 255
            guidResults(i) = Guid.NewGuid().ToString().Replace("-", "")
        Next

        Dim rndObj As RandomSequence

        ' Positions 0 to 31 match the GUID string length; past 32 characters a new round starts
        ' and positions can repeat.
        rndObj = New RandomSequence(32)

        For i = 0 To len - 1
            Dim ndx = New RNGCryptoServiceProvider
            Dim extractIxChars = New Byte(1) {}
            ndx.GetBytes(extractIxChars)
            ndx.Dispose()

            Dim key1 As Integer = extractIxChars(0)
            Dim key2 As Integer = rndObj.NextValue
            ' The query is deferred, so each ToArray below reruns the sort with fresh keys over
            ' the string taken when the query was built; the last result is stored.
            Dim values1 = (From c In guidResults(key1) Order By GetNextInt32(ncrypto))
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            Dim upperString = guidResults(key1).ToUpper
            ' GUID text is lowercase, so this chooses lowercase or uppercase for the character at
            ' key2.
            If MyUniqueKeyGenerator.Random(-100, +100) < 0 Then
                holdReturn += guidResults(key1).Chars(key2)
            Else
                holdReturn += upperString.Chars(key2)
            End If
        Next

        Dim values = (From c In holdReturn Order By GetNextInt32(ncrypto))
        holdReturn = New String(values.ToArray())

        Return holdReturn

    End Function

    Public Shared Function GenerateRandomLongKey(Optional ByRef outputKey As String = Nothing) As Long
        Dim holdReturn As String
tryagain:
        Dim guidResults(255) As String
        holdReturn = ""
        Dim ncrypto As New RNGCryptoServiceProvider
        For i = 0 To 255
            guidResults(i) = Guid.NewGuid().ToString().Replace("-", "")
        Next

        Dim rndObj As RandomSequence

        rndObj = New RandomSequence(32)

        ' Inside the function its name is the Long return variable, and Len of a Long gives 8, so
        ' the key has eight characters.
        For i = 0 To Len(GenerateRandomLongKey) - 1
            Dim ndx = New RNGCryptoServiceProvider
            Dim extractIxChars = New Byte(1) {}
            ndx.GetBytes(extractIxChars)
            ndx.Dispose()

            Dim key1 As Integer = extractIxChars(0)
            Dim key2 As Integer = rndObj.NextValue
            Dim values1 = (From c In guidResults(key1) Order By GetNextInt32(ncrypto))
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            guidResults(key1) = New String(values1.ToArray()) ''preshuffle
            Dim upperString = guidResults(key1).ToUpper
            If MyUniqueKeyGenerator.Random(-100, +100) < 0 Then
                holdReturn += guidResults(key1).Chars(key2)
            Else
                holdReturn += upperString.Chars(key2)
            End If
        Next

        Dim values = (From c In holdReturn Order By GetNextInt32(ncrypto))
        holdReturn = New String(values.ToArray())

        ' A repeat among the last 64 keys sends control back to rebuild the GUID table and start
        ' over.
        If recentKeys.Add(holdReturn) = False Then
            GoTo tryagain
        End If

        outputKey = holdReturn

        ' Each hex character is one UTF-8 byte, so eight characters give exactly the eight bytes
        ' ToInt64 reads, in the machine's byte order.
        Return BitConverter.ToInt64(Encoding.UTF8.GetBytes(holdReturn), 0)

    End Function

    Public Shared Function GenerateQuickRandomLongKey(Optional ByRef outputKey As String = Nothing) As Long
        Dim holdReturn As String
tryagain:
        ' One GUID supplies all eight characters, from distinct positions and with no final
        ' shuffle.
        Dim guidString As String = Guid.NewGuid().ToString().Replace("-", "")
        holdReturn = ""
        Dim rndObj As RandomSequence
        rndObj = New RandomSequence(32)
        For i = 0 To Len(GenerateQuickRandomLongKey) - 1
            Dim key2 As Integer = rndObj.NextValue
            Dim upperString = guidString.ToUpper
            If MyUniqueKeyGenerator.Random(-100, +100) < 0 Then
                holdReturn += guidString.Chars(key2)
            Else
                holdReturn += upperString.Chars(key2)
            End If
        Next

        If recentKeys.Add(holdReturn) = False Then
            GoTo tryagain
        End If

        outputKey = holdReturn

        Return BitConverter.ToInt64(Encoding.UTF8.GetBytes(holdReturn), 0)

    End Function


    ''' <summary>
    ''' Only the first byte is used, giving 0 to 255; equal sort keys keep their earlier order
    ''' because OrderBy is stable.
    ''' </summary>
    Public Shared Function GetNextInt32(ByRef rnd As RNGCryptoServiceProvider) As Integer
        Dim randomBytes = New Byte(3) {}

        rnd.GetBytes(randomBytes)
        Return Convert.ToInt32(randomBytes(0))
    End Function

    ''' <summary>
    ''' The 16 GUID bytes are read as little-endian two's complement, so the result can be negative.
    ''' </summary>
    Public Shared Function GenerateUniqueInt128Number() As BigInteger
        Dim uniqueGuid As System.Guid = System.Guid.NewGuid()
        Return New BigInteger(uniqueGuid.ToByteArray())
    End Function

    Public Shared Function GenerateUniqueByteLimitNumber() As Integer
        Dim value As Byte = Guid.NewGuid().ToByteArray()(0)
        Return value
    End Function
End Class
