''' <summary>
''' A keypad for the expressions of calculator #1; = evaluates them with calculator.evaluate on a
''' calculator that is never shown (so angles are in radians and there are no memory letters).
''' </summary>
Public Class FormCalculator
    Private calc As New calculator
    ' True after a result, so the next key starts a new expression.
    Private done As Boolean = False

    Public Shared Sub showForm()
        Dim newForm As New FormCalculator
        newForm.Show()
    End Sub

    Private Sub key_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles k0.Click, k1.Click, k2.Click, k3.Click, k4.Click, k5.Click, k6.Click, k7.Click, k8.Click, k9.Click, kdot.Click, kadd.Click, ksub.Click, kmul.Click, kdiv.Click, kpow.Click, kopen.Click, kclose.Click, ki.Click
        If done Then display.Clear()
        done = False
        display.AppendText(sender.Text)
    End Sub

    Private Sub clr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clr.Click
        display.Clear()
        done = False
    End Sub

    Private Sub eqls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eqls.Click
        Try
            display.Text = calc.evaluate(display.Text).toString(calc)
        Catch ex As Exception
            display.Text = ex.Message
        End Try
        done = True
    End Sub

    Private Sub FormCalculator_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        calc.Dispose()
    End Sub
End Class
