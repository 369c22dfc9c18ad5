''' <summary>
''' Represents a complex number in two forms at once: rectangular (rval, ival) and polar (modulus,
''' amplitude). Each arithmetic operator fills both forms of its result. Addition and subtraction
''' work in rectangular form and derive the polar pair, multiplication and division compute both
''' pairs directly, and power works in polar form and then derives the rectangular pair. Every
''' operator except unary minus ends with adjust, which zeroes a tiny imaginary part and, depending
''' on validfr checks, rebuilds one form from the other. Formatting and polarise read the angle unit
''' and display mode from the attached calculator, which toString sets first.
''' </summary>
Public Class Number
    Public rval, ival As Double
    Public modulus, amplitude As Double
    Public calculator As calculator = Nothing
    Public Sub new()
        rval = New Double
        ival = New Double
        modulus = New Double
        amplitude = New Double
    End Sub
    Public Sub new(ByRef calculator As calculator)
        Me.calculator = calculator
        rval = New Double
        ival = New Double
        modulus = New Double
        amplitude = New Double
    End Sub
    ''' <summary>
    ''' The copy constructor copies the four numeric fields but not calculator, so the copy starts
    ''' with calculator as Nothing.
    ''' </summary>
    Public Sub new(ByVal x As Number)
        rval = x.rval
        ival = x.ival
        modulus = x.modulus
        amplitude = x.amplitude
    End Sub
    ''' <summary>
    ''' A negative value gets amplitude π, so -3 becomes modulus 3 with amplitude π, while 0 and
    ''' positive values get amplitude 0.
    ''' </summary>
    Public Sub new(ByVal x As Integer)
        modulus = Math.Abs(x)
        If x < 0 Then
            amplitude = Math.PI
        Else
            amplitude = 0
        End If
        rval = x
        ival = 0
    End Sub
    Public Sub new(ByVal x As Double)
        rval = x
        modulus = Math.Abs(x)
        If x < 0 Then
            amplitude = Math.PI
        Else
            amplitude = 0
        End If
        ival = 0
    End Sub
    Public Function real() As Boolean
        If ival = 0 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Tries denominators 1 to 999, rounding a*val to 15 decimals, and stops at the first whole
    ''' product. For 0.75 the products are 0.75, 1.5, 2.25 and then 3, giving 3/4. If no denominator
    ''' works, f is False and num and den keep their old values.
    ''' </summary>
    Public Shared Sub findfract(ByVal val As Double, ByRef f As Boolean, ByRef num As Long, ByRef den As Long)
        Dim a As Integer = 1
        Dim max As Integer = 1000
        Dim c As Double
        While a < max
            c = a * val
            c = Math.Round(c, 15)
            If c = Math.Truncate(c) Then
                f = True
                num = CLng(Math.Round(c))
                den = a
                Return
            End If
            a = a + 1
        End While
        f = False
    End Sub
    ''' <summary>
    ''' Atan gives an angle in (-π/2, π/2), and its absolute value is moved into the right quadrant,
    ''' so the result lies in (-π, π]. For rval -1 and ival -1, π/4 becomes π-π/4 = 3π/4 and then
    ''' -3π/4. With rval 0, ival/rval is an infinity, so Atan gives ±π/2.
    ''' </summary>
    Public Sub findamp()
        If ival = 0 And rval = 0 Then
            amplitude = 0
            Return
        End If
        amplitude = Math.Abs(Math.Atan(ival / rval))
        If (ival = 0 Or ival > 0) And (rval = 0 Or rval > 0) Then
            Return
        ElseIf rval < 0 Then
            amplitude = Math.PI - amplitude
            If ival < 0 Then
                amplitude = -amplitude
            End If
        Else
            amplitude = -amplitude
        End If
    End Sub
    Public Shared Operator +(ByVal a As Number, ByVal b As Number) As Number
        Dim c As New Number
        c.rval = a.rval + b.rval
        c.ival = a.ival + b.ival
        c.modulus = Math.Sqrt(c.rval ^ 2 + c.ival ^ 2)
        c.findamp()
        c.adjust()
        Return c
    End Operator
    Public Shared Operator -(ByVal a As Number, ByVal b As Number) As Number
        Dim c As New Number
        c.rval = a.rval - b.rval
        c.ival = a.ival - b.ival
        c.modulus = Math.Sqrt(c.rval ^ 2 + c.ival ^ 2)
        c.findamp()
        c.adjust()
        Return c
    End Operator
    ''' <summary>
    ''' Turns the angle by -π and wraps it back into (-π, π]. Amplitude 0 becomes -π and then π, and
    ''' π/2 becomes -π/2. This operator does not call adjust.
    ''' </summary>
    Public Shared Operator -(ByVal a As Number) As Number
        Dim c As New Number(a)
        c.rval = -a.rval
        c.ival = -a.ival
        c.modulus = a.modulus
        c.amplitude = c.amplitude - Math.PI
        If c.amplitude <= -Math.PI Then
            c.amplitude = c.amplitude + 2 * Math.PI
        End If
        Return c
    End Operator
    ''' <summary>
    ''' Moduli multiply and amplitudes add, and the sum is not wrapped here, so two angles of 3π/4
    ''' give 3π/2.
    ''' </summary>
    Public Shared Operator *(ByVal a As Number, ByVal b As Number) As Number
        Dim c As New Number
        c.rval = a.rval * b.rval - a.ival * b.ival
        c.ival = a.rval * b.ival + a.ival * b.rval
        c.modulus = a.modulus * b.modulus
        c.amplitude = a.amplitude + b.amplitude
        c.adjust()
        Return c
    End Operator
    ''' <summary>
    ''' Divides by the conjugate, using d = |b|². For a zero b, d is 0 and Double division yields
    ''' NaN or an infinity rather than raising an error.
    ''' </summary>
    Public Shared Operator /(ByVal a As Number, ByVal b As Number) As Number
        Dim c As New Number
        Dim d As Double = b.rval ^ 2 + b.ival ^ 2
        c.rval = (a.rval * b.rval + a.ival * b.ival) / d
        c.ival = (a.ival * b.rval - a.rval * b.ival) / d
        c.modulus = a.modulus / b.modulus
        c.amplitude = a.amplitude - b.amplitude
        c.adjust()
        Return c
    End Operator
    ''' <summary>
    ''' Only defined for real operands. VB's Mod keeps the dividend's sign, so -7 Mod 3 gives -1,
    ''' which gets amplitude π.
    ''' </summary>
    Public Shared Operator Mod(ByVal a As Number, ByVal b As Number) As Number
        Dim c As New Number
        If a.real And b.real Then
            c.rval = a.rval Mod b.rval
            c.modulus = Math.Abs(c.rval)
            If c.rval < 0 Then
                c.amplitude = Math.PI
            End If
        Else
            ' The widening conversion from Double turns NaN into a Number.
            c = Double.NaN
        End If
        c.adjust()
        Return c
    End Operator
    Public Shared Operator ^(ByVal a As Number, ByVal b As Number) As Number
        ' Log(0) is not defined: a power of zero is 0, and 1 when the exponent is 0 too.
        If a.modulus = 0 Then Return New Number(If(b.modulus = 0, 1, 0))
        Dim d As New Number
        Dim c, e As Double
        c = Math.Cos(b.amplitude)
        e = Math.E
        Dim f As Double = Math.Sin(b.amplitude)
        ' Uses a^b = exp(b·log a), with log a = ln|a| + i·arg a and b = |b|(cos θ + i sin θ). For
        ' a = -1 and b = 0.5 this gives modulus 1 and amplitude π/2, which is i.
        d.modulus = a.modulus ^ (b.modulus * c) * e ^ ((-a.amplitude) * b.modulus * f)
        d.amplitude = b.modulus * f * Math.Log(a.modulus) + a.amplitude * b.modulus * c
        ' VB's Mod keeps the sign, so the angle ends up within (-2π, 2π) rather than in a fixed
        ' half-open range.
        d.amplitude = d.amplitude Mod (2 * Math.PI)
        d.rval = d.modulus * Math.Cos(d.amplitude)
        d.ival = d.modulus * Math.Sin(d.amplitude)
        d.adjust()
        Return d
    End Operator
    Public Shared Widening Operator CType(ByVal x As Long) As Number
        ' A Long widens to Double but only narrows to Integer, so this call resolves to the Double
        ' constructor.
        Return New Number(x)
    End Operator
    Public Shared Widening Operator CType(ByVal x As Double) As Number
        Return New Number(x)
    End Operator
    ''' <summary>
    ''' Returns "" when there is no calculator. A real value prints only rval. Polar mode prints the
    ''' modulus, the text of calculator.L and the angle in the selected unit. Otherwise the value
    ''' prints as a±bi, so rval 2 and ival -3 give "2-3i".
    ''' </summary>
    Public Function NumberToString(ByVal x As Number) As String
        Dim s, s1 As String
        Dim t As Double
        If IsNothing(calculator) Then Return ""
        If x.real Then
            Return x.rval
        ElseIf calculator.PolarToolStripMenuItem.Checked Then
            s = x.modulus
            s = s + calculator.L.Text
            Select Case calculator.Angle.SelectedItem
                Case "degree"
                    t = x.amplitude * 180 / Math.PI
                    s1 = t
                    s = s + s1
                    Return s
                Case "grade"
                    ' There are 200 grades per π, so an amplitude of π/2 shows as 100.
                    t = x.amplitude * 200 / Math.PI
                    s1 = t
                    s = s + s1
                    Return s
                Case Else
                    s1 = x.amplitude
                    s = s + s1
                    Return s
            End Select
        Else
            s = x.rval
            If x.ival > 0 Then s = s + "+" Else s = s + "-"
            t = x.ival
            If t < 0 Then
                t = t * (-1)
            End If
            s1 = t
            s = s + s1 + "i"
            Return s
        End If
    End Function
    Public Function toString(ByRef calculator As calculator) As String
        Me.calculator = calculator
        Return NumberToString(Me)
    End Function
    Public Shared Function i() As Number
        Dim n As New Number
        n.amplitude = Math.PI / 2
        n.rval = 0
        n.ival = 1
        n.modulus = 1
        Return n
    End Function
    ''' <summary>
    ''' Both Me and x must be real, or the result is NaN. Me's modulus becomes the length and x.rval
    ''' becomes the angle in the selected unit. With Me = 2 and x = 90 in degrees, the angle is π/2
    ''' and the result is 0+2i.
    ''' </summary>
    Public Function polarise(ByVal x As Number) As Number
        Dim z As New Number(x)
        If x.ival = 0 And ival = 0 Then
            z.modulus = modulus
            z.amplitude = x.rval
            If calculator.Angle.SelectedItem = "degree" Then
                z.amplitude = z.amplitude * Math.PI / 180
            ElseIf calculator.Angle.SelectedItem = "grade" Then
                z.amplitude = z.amplitude * Math.PI / 200
            End If
            ' A negative Me has amplitude π, and it turns the angle by π.
            If Not amplitude = 0 Then
                z.amplitude = z.amplitude + Math.PI
            End If
            z.rval = z.modulus * Math.Cos(z.amplitude)
            ' Rounding to 14 places clears residue such as cos(π/2) ≈ 6e-17, so exact axis points
            ' come out exact.
            z.rval = Math.Round(z.rval, 14)
            z.ival = z.modulus * Math.Sin(z.amplitude)
            z.ival = Math.Round(z.ival, 14)
        Else
            z = Double.NaN
        End If
        Return z
    End Function
    Public Function fw() As String
        ' Fields are joined with "*" in the order rval, ival, modulus, amplitude, and fr reads
        ' them back in this same order.
        Return rval.fw + "*" + ival.fw + "*" + modulus.fw + "*" + amplitude.fw
    End Function
    Public Sub fr(ByRef s As String)
        ' Expects at least four "*"-separated parts; fewer makes the indexing below throw.
        Dim ss As String() = s.Split("*")
        rval.fr(ss(0))
        ival.fr(ss(1))
        modulus.fr(ss(2))
        amplitude.fr(ss(3))
    End Sub
    Private Sub adjust()
        ' An imaginary part within ±1e-15 counts as zero, so rounding noise does not make a real
        ' result look complex.
        If ival < 0.000000000000001 And ival > -0.000000000000001 Then
            ival = 0
        End If
        If modulus.validfr And amplitude.validfr And rval.validfr And ival.validfr Then
            Return
        End If

        ' When the polar pair passes validfr, the rectangular pair is recomputed from it and
        ' rounded to 14 places.
        If modulus.validfr And amplitude.validfr Then
            rval = modulus * Math.Cos(amplitude)
            rval = Math.Round(rval, 14)
            ival = modulus * Math.Sin(amplitude)
            ival = Math.Round(ival, 14)
        ElseIf rval.validfr And ival.validfr Then
            modulus = Math.Sqrt(rval ^ 2 + ival ^ 2)
            findamp()
            ' On an axis, modulus and amplitude are set directly from the single nonzero part and
            ' its sign. For rval -4 and ival 0 this gives modulus 4 and amplitude π, and for ival
            ' -2 it gives modulus 2 and amplitude -π/2.
            If rval = 0 Or ival = 0 Then
                modulus = ival
                If ival = 0 Then
                    modulus = rval
                    amplitude = 0
                    If rval < 0 Then
                        modulus = modulus * (-1)
                        amplitude = Math.PI
                    End If
                ElseIf ival < 0 Then
                    modulus = modulus * (-1)
                    amplitude = -Math.PI / 2
                End If
            End If
        Else
            ' Neither form is finite: the value is left as it is (NaN or infinite).
        End If
    End Sub
End Class
