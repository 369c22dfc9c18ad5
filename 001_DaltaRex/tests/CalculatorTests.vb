''' <summary>
''' The calculators of the Tools menu, driven through their own buttons: calculator #1 with
''' its trig and memory panels, and calculator #2's keypad.
''' </summary>
Public Class CalculatorTests
    Implements IDisposable

    ''' <summary>
    ''' Every form a test opens is recorded here, so Dispose closes it even when an assertion fails
    ''' partway through.
    ''' </summary>
    Private opened As New List(Of Form)

    Private Function Calc1() As calculator
        Dim c As New calculator
        opened.Add(c)
        c.Show()
        ' DoEvents lets the new form finish showing and laying out before the test reads its
        ' controls.
        Application.DoEvents()
        Return c
    End Function

    Private Shared Function Ctl(f As Control, name As String) As Object
        ' The search covers all nested controls; index (0) throws when no control has the name, so
        ' the test fails at the lookup.
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Types the expression into calculator #1 and clicks =; gives the shown answer.</summary>
    Private Shared Function Eval(c As calculator, text As String) As String
        Ctl(c, "expression").Text = text
        Ctl(c, "eqls").PerformClick()
        Return Ctl(c, "answer").Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In opened
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub ChoosingCalculator1OpensItWithTheMemoryPanelAtItsRightEdge_ClosingItClosesThePanel()
        Dim main As New FrmMain
        opened.Add(main)
        main.Show()
        ' The menu opens a modal chooser, and the answer clicks CmdSelect1 in it; the following
        ' DoEvents lets the chosen calculator appear.
        Modal.Answer(AddressOf main.MnuCalculator.PerformClick, Sub(f) Ctl(f, "CmdSelect1").PerformClick())
        Application.DoEvents()
        Assert.True(main.Enabled, "the main window stays disabled after choosing a calculator")
        ' Single requires exactly one calculator to be open after the choice.
        Dim c As calculator = Application.OpenForms.OfType(Of calculator)().Single()
        opened.Add(c)
        Assert.Same(c, c.mem.calculator)
        Assert.True(c.mem.Visible)
        ' The memory panel sits against the calculator's right edge: its Left equals the
        ' calculator's Right.
        Assert.Equal(c.Right, c.mem.Left)
        c.Close()
        ' Closing the calculator has to close its memory panel too.
        Assert.DoesNotContain(c.mem, Application.OpenForms.Cast(Of Form)())
    End Sub

    <Fact>
    Public Sub ComplexExpressionsGiveRectangularResults()
        Dim c = Calc1()
        Assert.Equal("2+3i", Eval(c, "2+3*i"))
        Assert.Equal(0, c.invalid)
        ' (1+i)*(1+i) = 1 + 2i + i² = 2i, shown with its zero real part as "0+2i".
        Assert.Equal("0+2i", Eval(c, "(1+i)*(1+i)"))
        ' A negated number keeps its angle in (-π, π], so its root is +2i, as for 0-4.
        Assert.EndsWith("+2i", Eval(c, "sqrt(-4)"))
        Assert.Equal(Eval(c, "sqrt(0-4)"), Eval(c, "sqrt(-4)"))
        ' A zero real result with no imaginary part is shown as plain "0".
        Assert.Equal("0", Eval(c, "0^2"))
    End Sub

    <Fact>
    Public Sub PolarInputInDegreesAndPolarDisplay()
        Dim c = Calc1()
        ' The separator is read from the L button's caption, so the expected strings use whatever
        ' character it shows.
        Dim sep As String = Ctl(c, "L").Text
        Ctl(c, "Angle").SelectedItem = "degree"
        ' Typed text stays: the separator goes in at the caret.
        Dim expression As TextBox = Ctl(c, "expression")
        expression.Text = "2"
        expression.SelectionStart = 1
        Ctl(c, "L").PerformClick()
        expression.AppendText("90")
        ' = is given focus before it is clicked, so the focus check below shows that evaluating
        ' hands the keyboard back to the expression.
        Ctl(c, "eqls").Select()
        Ctl(c, "eqls").PerformClick()
        ' Modulus 2 at 90 degrees is (2·cos 90°, 2·sin 90°) = (0, 2), shown as "0+2i".
        Assert.Equal("0+2i", Ctl(c, "answer").Text)
        Assert.True(expression.Focused, "the keyboard does not go back to the expression after =")
        ' A negative modulus turns the point by 180 degrees.
        Assert.Equal("-2", Eval(c, "-2" & sep & "0"))
        Dim mode As ToolStripMenuItem = c.MainMenuStrip.Items(0)
        mode.DropDownItems("PolarToolStripMenuItem").PerformClick()
        ' With polar display chosen from the first menu, the answer is written back as modulus,
        ' separator and angle in degrees.
        Assert.Equal("2" & sep & "90", Eval(c, "2" & sep & "90"))
    End Sub

    <Fact>
    Public Sub BadExpressionsSetInvalidAndKeepThePreviousAnswer()
        Dim c = Calc1()
        Eval(c, "1+1")
        ' prvAns is kept as an object; Assert.Same below checks that a failed evaluation leaves
        ' the very same object, not only an equal value.
        Dim before As Number = c.prvAns
        Eval(c, "(2+3")
        Assert.NotEqual(0, c.invalid)
        Assert.Contains("Missing", Ctl(c, "comment").Text)
        Assert.Same(before, c.prvAns)
        Eval(c, "foo+1")
        Assert.NotEqual(0, c.invalid)
        Assert.Contains("foo", Ctl(c, "comment").Text)
        Assert.Same(before, c.prvAns)
    End Sub

    <Fact>
    Public Sub TrigPanelInsertsFunctionsInTheAngleUnit()
        Dim c = Calc1()
        Ctl(c, "Angle").SelectedItem = "degree"
        Ctl(c, "fsin").PerformClick()
        Ctl(c, "expression").AppendText("30)")
        Ctl(c, "eqls").PerformClick()
        ' With degrees chosen, sin(30) gives 0.5.
        Assert.Equal("0.5", Ctl(c, "answer").Text)
        Ctl(c, "inv").Checked = True
        Ctl(c, "fsin").PerformClick()
        Assert.Equal("asin(", Ctl(c, "expression").Text)
        ' inv applies to one insertion: it is cleared right after the asin( button.
        Assert.False(Ctl(c, "inv").Checked)
        Ctl(c, "expression").AppendText("0.5)")
        Ctl(c, "eqls").PerformClick()
        ' asin(0.5) in degrees gives 30, the reverse of the first evaluation.
        Assert.Equal("30", Ctl(c, "answer").Text)
    End Sub

    <Fact>
    Public Sub StoreThenUseTheRegisterInAnExpression()
        Dim c = Calc1()
        ' With memsto checked, clicking a register letter stores the current expression's value in
        ' it.
        Ctl(c.mem, "memsto").Checked = True
        Ctl(c, "expression").Text = "2+3*i"
        Ctl(c.mem, "A").PerformClick()
        Assert.Equal("2+3i", c.mem.vala.toString(c))
        Ctl(c.mem, "memsto").Checked = False
        ' With no mode, the letter starts a new expression.
        Ctl(c.mem, "A").PerformClick()
        Ctl(c, "expression").AppendText("*2")
        Ctl(c, "eqls").PerformClick()
        ' A holds 2+3i, so A*2 gives 4+6i.
        Assert.Equal("4+6i", Ctl(c, "answer").Text)
    End Sub

    <Fact>
    Public Sub AddAndSubChangeTheRegisterAndShowItsValue()
        Dim c = Calc1()
        Ctl(c.mem, "memadd").Checked = True
        Ctl(c, "expression").Text = "5"
        Ctl(c.mem, "B").PerformClick()
        ' memadd adds the expression to register B: 0 + 5 gives 5, reported in the comment line.
        Assert.Contains("Now,Β=5.", Ctl(c, "comment").Text)
        Ctl(c.mem, "memadd").Checked = False
        Ctl(c.mem, "memsub").Checked = True
        Ctl(c, "expression").Text = "2"
        Ctl(c.mem, "B").PerformClick()
        ' memsub then takes 2 away: 5 - 2 gives 3, and the register can be read back in an
        ' expression.
        Assert.Contains("Now,Β=3.", Ctl(c, "comment").Text)
        Assert.Equal("3", Eval(c, "Β"))
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheRegisters()
        Dim c = Calc1()
        Ctl(c.mem, "memsto").Checked = True
        Ctl(c, "expression").Text = "7"
        Ctl(c.mem, "M").PerformClick()
        Ctl(c.mem, "memsto").Checked = False
        Ctl(c.mem, "Clear").PerformClick()
        ' Clear resets the registers, so the one that held 7 reads 0.
        Assert.Equal("0", Eval(c, "Μ"))
    End Sub

    <Fact>
    Public Sub Calculator2KeypadEvaluates()
        Dim f As New FormCalculator
        opened.Add(f)
        f.Show()
        ' 7 ÷ 2 keyed as digit, operator, digit and = gives 3.5.
        For Each k In {"k7", "kdiv", "k2", "eqls"}
            Ctl(f, k).PerformClick()
        Next
        Assert.Equal("3.5", Ctl(f, "display").Text)
    End Sub
End Class
