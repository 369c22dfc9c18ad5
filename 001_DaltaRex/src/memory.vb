''' <summary>
''' A memory panel for the calculator form, with nine Number slots, one per letter button. A slot
''' button's Click does one of two things. With a mode checkbox (memsto, memadd, memsub) checked, it
''' evaluates the calculator's expression through the equals button and stores, adds or subtracts
''' the result into that slot through performop. With no mode checked, it types the letter into the
''' expression. The panel sits against the calculator's right edge, reads and writes the
''' calculator's comment, expression, resultShown, invalid and prvAns, and needs calculator set
''' before Load, since Load and Paint read its bounds.
''' </summary>
Public Class memory
    ''' <summary>
    ''' Must be assigned before the form is shown; nearly every handler dereferences it without a
    ''' null check.
    ''' </summary>
    Public calculator As calculator = Nothing
    Public parentMDI As Form = Nothing
    ''' <summary>
    ''' The three actions a slot click can apply; memorybut_Click picks one from the checked mode
    ''' box.
    ''' </summary>
    Enum operation
        opstore
        opadd
        opsub
    End Enum
    ''' <summary>
    ''' Every slot starts at zero, and Clear_Click puts every slot back to zero; memorybut_Click
    ''' matches each field to the button of the same letter.
    ''' </summary>
    Public vala As Number = New Number(0)
    Public valb As Number = New Number(0)
    Public valc As Number = New Number(0)
    Public vald As Number = New Number(0)
    Public vale As Number = New Number(0)
    Public valf As Number = New Number(0)
    Public valm As Number = New Number(0)
    Public valx As Number = New Number(0)
    Public valy As Number = New Number(0)
    ''' <summary>
    ''' slot is ByRef, so passing a slot field here replaces that field itself. letter is only used
    ''' in the message shown to the user.
    ''' </summary>
    Sub performop(ByRef slot As Number, ByVal op As memory.operation, ByVal letter As Char)
        Select Case op
            Case memory.operation.opstore
                ' prvAns is read right after memorybut_Click has clicked the equals button.
                slot = calculator.prvAns
                calculator.comment.Text = "Value stored in " & letter & "."
            Case memory.operation.opadd
                ' Uses Number's + operator; with slot 5 and prvAns 3 the slot becomes 8 and the
                ' comment ends "Now,A=8."
                slot = slot + calculator.prvAns
                calculator.comment.Text = "Value added to " & letter & "." + Environment.NewLine + "Now," + letter + "=" + slot.toString(calculator) + "."
            Case memory.operation.opsub
                slot = slot - calculator.prvAns
                calculator.comment.Text = "Value subtracted from " & letter & "." + Environment.NewLine + "Now," + letter + "=" + slot.toString(calculator) + "."
        End Select
    End Sub

    Private Sub memory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' A click on the panel background also clears the calculator's inverse trig toggle.
        calculator.trigfn.inv.Checked = False
        calculator.Select()
    End Sub

    Public Sub memory_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Puts the panel just right of the calculator with the bottom edges aligned; Right 400,
        ' Bottom 300 and Height 120 give Location (400, 180).
        Location = New Point(calculator.Right, calculator.Bottom - Height)
        ' With the calculator as Owner, the panel stays in front of it and minimizes along with
        ' it.
        Me.Owner = calculator
        Me.BackColor = calculator.BackColor
    End Sub

    Private Sub memory_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Setting the position on every paint keeps the panel attached after the calculator moves.
        Location = New Point(calculator.Right, calculator.Bottom - Height)
    End Sub

    Private Sub memory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        calculator.Select()
    End Sub

    ''' <summary>
    ''' This shares the slot buttons' Click with memorybut_Click. Focus goes back to the expression
    ''' only when calculator.resultShown is 0.
    ''' </summary>
    Private Sub sel(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, E.Click, Y.Click, B.Click, D.Click, C.Click, F.Click, M.Click, X.Click, A.Click, viewall.Click, Clear.Click
        If calculator.resultShown = 0 Then
            calculator.expression.Select()
        End If
    End Sub

    Private Sub memorybut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M.Click, X.Click, Y.Click, E.Click, D.Click, C.Click, B.Click, A.Click, F.Click
        calculator.Select()
        calculator.comment.Text = ""
        Dim op As memory.operation
        If memsto.Checked Or memsub.Checked Or memadd.Checked Then
            ' In any mode an empty expression leaves every slot and the comment unchanged.
            If calculator.expression.TextLength = 0 Then
                Exit Sub
            End If
            ' PerformClick runs the evaluation before the next line, so invalid and prvAns reflect
            ' the current expression.
            calculator.eqls.PerformClick()
            ' The slot changes only when calculator.invalid is 0 after evaluation; otherwise the click
            ' does nothing further.
            If calculator.invalid = 0 Then
                If memsto.Checked Then
                    op = memory.operation.opstore
                Else
                    If memadd.Checked Then
                        op = memory.operation.opadd
                    Else
                        op = memory.operation.opsub
                    End If
                End If
                ' Each branch passes its own field ByRef, so performop rewrites that slot; CChar
                ' keeps only the first character of the button's caption.
                If Object.Equals(sender, A) Then
                    performop(vala, op, CChar(sender.text))
                Else
                    If Object.Equals(sender, B) Then
                        performop(valb, op, CChar(sender.text))
                    Else
                        If Object.Equals(sender, C) Then
                            performop(valc, op, CChar(sender.text))
                        Else
                            If Object.Equals(sender, D) Then
                                performop(vald, op, CChar(sender.text))
                            Else
                                ' Me.E is needed because the parameter e hides the button E, as
                                ' Visual Basic names are case-insensitive.
                                If Object.Equals(sender, Me.E) Then
                                    performop(vale, op, CChar(sender.text))
                                Else
                                    If Object.Equals(sender, F) Then
                                        performop(valf, op, CChar(sender.text))
                                    Else
                                        If Object.Equals(sender, M) Then
                                            performop(valm, op, CChar(sender.text))
                                        Else
                                            If Object.Equals(sender, X) Then
                                                performop(valx, op, CChar(sender.text))
                                            Else
                                                If Object.Equals(sender, Y) Then
                                                    performop(valy, op, CChar(sender.text))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Else
            ' When calculator.resultShown is not 0, the old expression is dropped, so the letter starts a
            ' new expression instead of being appended to it.
            If Not calculator.resultShown = 0 Then
                calculator.resultShown = 0
                calculator.expression.Clear()
                calculator.expression.Select()
            End If
            ' Paste inserts the letter at the caret and replaces any selected text.
            calculator.expression.Paste(sender.text)
            If calculator.trigfn.inv.Checked = True Then
                calculator.trigfn.inv.Checked = False
            End If
        End If
    End Sub

    Private Sub memsub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memsub.Click
        calculator.comment.Text = ""
        ' Clearing the other two boxes leaves at most one mode checked; the same rule holds in
        ' memadd_Click and memsto_Click.
        memadd.Checked = False
        memsto.Checked = False
        calculator.Select()
    End Sub

    Private Sub memadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memadd.Click
        calculator.comment.Text = ""
        memsub.Checked = False
        memsto.Checked = False
        calculator.Select()
    End Sub

    Private Sub memsto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memsto.Click
        calculator.comment.Text = ""
        memadd.Checked = False
        memsub.Checked = False
        calculator.Select()
    End Sub

    Private Sub viewall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles viewall.Click
        calculator.comment.Text = ""
        ' Lists every slot under its button caption, formatted by Number.toString with the
        ' calculator.
        MsgBox(A.Text & "=" & vala.toString(calculator) + Environment.NewLine + B.Text & "=" & valb.toString(calculator) + Environment.NewLine + C.Text & "=" & valc.toString(calculator) + Environment.NewLine + D.Text & "=" & vald.toString(calculator) + Environment.NewLine + Me.E.Text & "=" & vale.toString(calculator) + Environment.NewLine + F.Text & "=" & valf.toString(calculator) + Environment.NewLine + M.Text & "=" & valm.toString(calculator) + Environment.NewLine + X.Text & "=" & valx.toString(calculator) + Environment.NewLine + Y.Text & "=" & valy.toString(calculator) + Environment.NewLine)
    End Sub

    Private Sub Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear.Click
        calculator.comment.Text = ""
        ' The Integer 0 is converted to Number on assignment, which brings each slot back to its
        ' starting value.
        vala = 0
        valb = 0
        valc = 0
        vald = 0
        vale = 0
        valf = 0
        valm = 0
        valx = 0
        valy = 0
    End Sub

End Class
