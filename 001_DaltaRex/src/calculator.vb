Imports System.Globalization

''' <summary>
''' A hand-written recursive-descent parser: evaluate starts at polar, the loosest level, and each
''' level calls the next tighter one (sum, term, unary, atom), so precedence follows the call order.
''' </summary>
Public Class calculator
    ''' <summary>
    ''' Holds the last good result; a failed evaluation leaves it and the answer box unchanged.
    ''' </summary>
    Public prvAns As Number = New Number(0)
    ''' <summary>Not 0 after a result, so the next input starts a new expression.</summary>
    Public resultShown As Integer = 0
    ''' <summary>0 after a good evaluation, 1 after an error (the error is in comment).</summary>
    Public invalid As Integer = 0
    ''' <summary>
    ''' Created in the Shown handler, so until then atom skips the memory names.
    ''' </summary>
    Public mem As memory = Nothing
    ''' <summary>
    ''' src and pos are the parse cursor shared by every parsing method; evaluate resets both, so
    ''' one evaluation must finish before another starts.
    ''' </summary>
    Private src As String
    Private pos As Integer

    Public Shared Sub showForm()
        Dim newForm As New calculator
        newForm.Show()
    End Sub

    Private Sub calculator_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Angle.SelectedIndex = 0
        trigfn.calculator = Me
    End Sub

    Private Sub calculator_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The memory panel places itself against this form's right edge when it loads.
        mem = New memory
        mem.calculator = Me
        mem.Show()
    End Sub

    Private Sub calculator_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The memory panel is closed with this form so it does not outlive it.
        If Not IsNothing(mem) Then mem.Close()
    End Sub

    Private Sub eqls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eqls.Click
        comment.Text = ""
        Try
            ' Any parse or arithmetic exception lands in the catch below, and its message goes to
            ' the comment box.
            prvAns = evaluate(expression.Text)
            answer.Text = prvAns.toString(Me)
            invalid = 0
            resultShown = 1
        Catch ex As Exception
            invalid = 1
            comment.Text = ex.Message
        End Try
        expression.Select()
    End Sub

    Private Sub L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L.Click
        insert(L.Text)
    End Sub

    ''' <summary>Puts text at the caret, first dropping the expression of the last result.</summary>
    Public Sub insert(ByVal text As String)
        If Not resultShown = 0 Then
            resultShown = 0
            expression.Clear()
        End If
        ' Getting the focus selects all the text, so the caret and selection are put back first.
        Dim start As Integer = expression.SelectionStart
        Dim length As Integer = expression.SelectionLength
        expression.Select()
        expression.Select(start, length)
        expression.Paste(text)
    End Sub

    Private Sub expression_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles expression.KeyPress
        If Not resultShown = 0 Then
            resultShown = 0
            expression.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Evaluates an expression over Number's operators: numbers, i, + - * / (or − × ÷), Mod, ^,
    ''' the polar separator L, parentheses, the memory letters and the trig panel's functions.
    ''' Throws with a message on a malformed expression or an unknown name.
    ''' </summary>
    Public Function evaluate(ByVal text As String) As Number
        src = text
        pos = 0
        Dim n As Number = polar()
        skip()
        ' Text left after a complete parse is an error: "2 3" parses 2, stops at 3 and throws
        ' "Unexpected 3."
        If pos < src.Length Then Throw New Exception("Unexpected " & src(pos) & ".")
        Return n
    End Function

    Private Sub skip()
        While pos < src.Length AndAlso Char.IsWhiteSpace(src(pos))
            pos += 1
        End While
    End Sub

    Private Function take(ByVal t As String) As Boolean
        skip()
        ' Matching skips leading whitespace and ignores case, so "mod" and "MOD" both match; an
        ' empty token never matches, so an empty L button text never triggers the polar branch.
        If t.Length = 0 OrElse Not src.Substring(pos).StartsWith(t, StringComparison.OrdinalIgnoreCase) Then Return False
        pos += t.Length
        Return True
    End Function

    Private Function polar() As Number
        Dim a As Number = sum()
        ' The separator is whatever text the L button shows; both sides are full sums, so it binds
        ' looser than + and -.
        If take(L.Text) Then
            a.calculator = Me
            a = a.polarise(sum())
        End If
        Return a
    End Function

    Private Function sum() As Number
        Dim a As Number = term()
        Do
            If take("+") Then
                a = a + term()
            ElseIf take("-") OrElse take("−") Then
                a = a - term()
            Else
                Return a
            End If
        Loop
    End Function

    Private Function term() As Number
        Dim a As Number = unary()
        Do
            If take("*") OrElse take("×") Then
                a = a * unary()
            ElseIf take("/") OrElse take("÷") Then
                a = a / unary()
            ElseIf take("Mod") Then
                a = a Mod unary()
            Else
                Return a
            End If
        Loop
    End Function

    Private Function unary() As Number
        ' Minus applies after the power is taken: -2^2 takes "-", then unary parses 2^2 = 4,
        ' giving -4.
        If take("-") OrElse take("−") Then Return -unary()
        If take("+") Then Return unary()
        Dim a As Number = atom()
        ' The exponent is parsed by unary, so powers group to the right: 2^3^2 is 2^(3^2) = 512.
        If take("^") Then a = a ^ unary()
        Return a
    End Function

    Private Function atom() As Number
        Dim a As Number
        If take("(") Then
            a = polar()
            If Not take(")") Then Throw New Exception("Missing "")"".")
            Return a
        End If
        Dim start As Integer = pos
        ' A number is a run of digits and dots; a run such as 1.2.3 makes Double.Parse throw, and
        ' that message reaches the comment box.
        While pos < src.Length AndAlso (Char.IsDigit(src(pos)) OrElse src(pos) = ".")
            pos += 1
        End While
        If pos > start Then
            a = New Number(Double.Parse(src.Substring(start, pos - start), CultureInfo.InvariantCulture))
            ' A number may carry i, as results show it: 3i.
            If take("i") Then a = a * Number.i()
            Return a
        End If
        ' Names are runs of letters; memory labels are compared case-sensitively, while i and the
        ' function names ignore case.
        While pos < src.Length AndAlso Char.IsLetter(src(pos))
            pos += 1
        End While
        Dim name As String = src.Substring(start, pos - start)
        If name = "" Then
            If pos < src.Length Then Throw New Exception("Unexpected " & src(pos) & ".")
            Throw New Exception("Incomplete expression.")
        End If
        ' i is checked before the memory labels, so it always means the imaginary unit.
        If name.ToLower() = "i" Then Return Number.i()
        If Not IsNothing(mem) Then
            If name = mem.A.Text Then Return mem.vala
            If name = mem.B.Text Then Return mem.valb
            If name = mem.C.Text Then Return mem.valc
            If name = mem.D.Text Then Return mem.vald
            If name = mem.E.Text Then Return mem.vale
            If name = mem.F.Text Then Return mem.valf
            If name = mem.M.Text Then Return mem.valm
            If name = mem.X.Text Then Return mem.valx
            If name = mem.Y.Text Then Return mem.valy
        End If
        Select Case name.ToLower()
            ' Known function names fall through the empty case to the argument parsing below.
            Case "sin", "cos", "tan", "asin", "acos", "atan", "ln", "exp", "sqrt"
            Case Else
                Throw New Exception("Unknown name " & name & ".")
        End Select
        If Not take("(") Then Throw New Exception("""("" expected after " & name & ".")
        a = polar()
        If Not take(")") Then Throw New Exception("Missing "")"".")
        Return fn(name.ToLower(), a)
    End Function

    Private Function fn(ByVal name As String, ByVal x As Number) As Number
        Select Case name
            Case "ln"
                ' ln works on any Number: the log of the modulus plus the amplitude times i.
                Return New Number(Math.Log(x.modulus)) + New Number(x.amplitude) * Number.i()
            Case "exp"
                Return New Number(Math.E) ^ x
            Case "sqrt"
                Return x ^ New Number(0.5)
        End Select
        ' Only the trigonometric functions get this far, and they need a real argument.
        If Not x.real Then Throw New Exception(name & " needs a real value.")
        ' Radians per unit of the selected angle unit.
        Dim unit As Double = 1
        ' Forward functions scale the argument into radians, and inverse ones divide the radian
        ' result back: in degrees sin(90) uses 90·π/180 = π/2 and gives 1, and asin(1) gives
        ' (π/2)/(π/180) = 90.
        If Angle.SelectedItem = "degree" Then
            unit = Math.PI / 180
        ElseIf Angle.SelectedItem = "grade" Then
            unit = Math.PI / 200
        End If
        Dim v As Double
        Select Case name
            Case "sin" : v = Math.Sin(x.rval * unit)
            Case "cos" : v = Math.Cos(x.rval * unit)
            Case "tan" : v = Math.Tan(x.rval * unit)
            Case "asin" : v = Math.Asin(x.rval) / unit
            Case "acos" : v = Math.Acos(x.rval) / unit
            Case Else : v = Math.Atan(x.rval) / unit
        End Select
        ' Rounding to 12 places turns tiny errors into exact values, e.g. sin(180) in degrees
        ' gives 0 rather than about 1.2E-16.
        Return New Number(Math.Round(v, 12))
    End Function
End Class
