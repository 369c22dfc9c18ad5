''' <summary>
''' The trig panel on the calculator: each button inserts its function into the expression; inv
''' turns sin, cos, tan and ln into asin, acos, atan and exp for one insertion.
''' </summary>
Public Class trigfn
    Public calculator As calculator = Nothing

    Private Sub inv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inv.CheckedChanged
        fsin.Text = If(inv.Checked, "asin", "sin")
        fcos.Text = If(inv.Checked, "acos", "cos")
        ftan.Text = If(inv.Checked, "atan", "tan")
        fln.Text = If(inv.Checked, "exp", "ln")
    End Sub

    Private Sub fn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fsin.Click, fcos.Click, ftan.Click, fln.Click, fsqrt.Click
        calculator.insert(sender.Text & "(")
        inv.Checked = False
    End Sub
End Class
