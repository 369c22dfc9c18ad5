''' <summary>
''' Date and time picker for a single value, e.g. a contact's birthday.
''' </summary>
Public Class FrmDateTimeSelect
    Public initialDateTime As Date = Now
    Public selectedDateTime As Date = Nothing
    Public boolSuccess As Boolean = False

    ''' <summary>
    ''' Returns True with selected set when OK is clicked; False, with selected untouched, on
    ''' Cancel.
    ''' </summary>
    Public Shared Function showForm(owner As Form, initial As Date, ByRef selected As Date) As Boolean
        Dim frmSelect As New FrmDateTimeSelect
        frmSelect.initialDateTime = initial
        frmSelect.ShowDialog(owner)
        If frmSelect.boolSuccess Then
            selected = frmSelect.selectedDateTime
        End If
        Return frmSelect.boolSuccess
    End Function

    Public Sub ReleaseAllControls()
    End Sub

    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    Private Sub FrmDateTimeSelect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmDateTimeSelect_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        configure()
    End Sub

    Public Sub configure()
        DTPDateTime.Value = initialDateTime
    End Sub

    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles CmdOK.Click
        selectedDateTime = DTPDateTime.Value
        boolSuccess = True
        Me.Close()
    End Sub
End Class
