Public Class FrmSelectCalculatorUI
    Private choice As Integer

    Public Shared Sub showForm()
        Dim newForm As New FrmSelectCalculatorUI
        ' Blocks until a choice or Cancel closes the dialog; the chosen calculator opens after it.
        newForm.ShowDialog()
        If newForm.choice = 1 Then Call calculator.showForm()
        If newForm.choice = 2 Then Call FormCalculator.showForm()
    End Sub

    Public Sub ReleaseAllControls()
    End Sub
    ''' <summary>
    ''' To close the form entirely. Same should be called before class disposal.
    ''' </summary>
    Public Sub CloseForm()
        ' A button click and the later FormClosing both reach here, so this check stops a second
        ' disposal.
        If Not Me.IsDisposed Then
            ReleaseAllControls()
            Me.Dispose()
        End If
    End Sub

    Private Sub CmdSelect1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSelect1.Click
        choice = 1
        Me.Close()
    End Sub

    Private Sub FrmSelectCalculatorUI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmSelectCalculatorUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub CmdSelect2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSelect2.Click
        choice = 2
        Me.Close()
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        CloseForm()
    End Sub
End Class
