Imports System.Security.Cryptography

Public Class RandomPassword
    Private Const LETTERS As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Private Const LETTERS_DIGITS As String = LETTERS & "0123456789"

    ''' <summary>A random password of intLength characters: a letter, then letters and digits.</summary>
    Public Shared Function Generate(ByVal intLength As Integer) As String
        ' Math.Max keeps the array at one byte or more, so a length of 0 or less still allocates;
        ' the loop then runs no times and returns an empty string.
        Dim bytes As Byte() = New Byte(Math.Max(intLength, 1) - 1) {}
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Dim sb As New System.Text.StringBuilder()
        For i As Integer = 0 To intLength - 1
            If i = 0 Then
                ' Each random byte picks a character by remainder: byte 200 gives 200 Mod 52 = 44,
                ' the letter S.
                sb.Append(LETTERS(bytes(i) Mod LETTERS.Length))
            Else
                sb.Append(LETTERS_DIGITS(bytes(i) Mod LETTERS_DIGITS.Length))
            End If
        Next
        Return sb.ToString()
    End Function
End Class
