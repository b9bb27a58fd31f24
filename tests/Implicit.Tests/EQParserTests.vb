''' <summary>
''' The parser as the main window sets it up in frmImplicit_Load: variables x and y, the error messages
''' and the user function power.
''' </summary>
Public Class EQParserTests

    ''' <summary>
    ''' Sets the equation on the parser that frmImplicit shares, then sets x and y and evaluates.
    ''' The assertion fails, with the equation as its message, if the parser refuses the equation. x
    ''' and y default to 0, so a test that passes neither evaluates at the origin.
    ''' </summary>
    Private Shared Function Evaluate(ByVal equation As String, Optional ByVal x As Double = 0, Optional ByVal y As Double = 0) As Double
        Assert.True(frmImplicit.mEquation.SetEquation(equation), equation)
        frmImplicit.mEquation.SetVariable("x", x)
        frmImplicit.mEquation.SetVariable("y", y)
        Return frmImplicit.mEquation.EvaluateEquation()
    End Function

    <Fact>
    Public Sub EquationValidAcceptsAnEquationAndShowsWhyItRefusesOthers()
        Ui.Run(Sub(form)
                   Assert.True(frmImplicit.EquationValid("x^2+y^2"))
                   ' Two OK presses are queued, one for each message box that the two refused
                   ' equations below raise. The accepted equation raises none, so Messages ends up
                   ' holding exactly the two texts checked afterwards.
                   Expect(Press("OK"), Press("OK"))
                   Assert.False(frmImplicit.EquationValid("x+"))
                   Assert.False(frmImplicit.EquationValid("foo(x)"))
                   ' "x+" is two characters long, so position 3 is just past its end, where an
                   ' operand was still expected.
                   Assert.Equal({"A number, variable or function is missing at position 3.", "Unknown name ""foo""."}, Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub OperatorsFollowPrecedenceWithRightAssociativePowers()
        Ui.Run(Sub(form)
                   ' Precedence gives 4^2 = 16, then 3*16 = 48, then 2+48 = 50.
                   Assert.Equal(50, Evaluate("2+3*4^2"))
                   ' Right association gives 3^2 = 9 and then 2^9 = 512; grouping from the left
                   ' would give 8^2 = 64.
                   Assert.Equal(512, Evaluate("2^3^2"))
                   ' The unary minus binds looser than ^, so with x = 3 this is -(3^2) = -9 and
                   ' not (-3)^2 = 9.
                   Assert.Equal(-9, Evaluate("-x^2", 3))
                   ' A minus right after ^ is read as the sign of the exponent, giving 2^(-2) =
                   ' 0.25.
                   Assert.Equal(0.25, Evaluate("2^-2"))
                   ' ".5" has no leading digit, and / and * group from the left: (12-2)/2 = 5,
                   ' then 5*0.5 = 2.5.
                   Assert.Equal(2.5, Evaluate("(x - y) / 2 * .5", 12, 2))
                   ' The second minus is a sign, so this is 1 - (-3) = 4.
                   Assert.Equal(4, Evaluate("x--y", 1, 3))
               End Sub)
    End Sub

    <Fact>
    Public Sub FunctionsConstantsAndPowerGiveTheirValues()
        Ui.Run(Sub(form)
                   ' The third argument of Assert.Equal compares to 12 decimal places.
                   Assert.Equal(4, Evaluate("power(8,2,3)"), 12)
                   ' Every pair cancels: sin(pi) is only about 1e-16, hence the precision. cos(0)
                   ' cancels exp(0), and log is the natural log, so log(e) = 1 cancels log10(10).
                   Assert.Equal(0, Evaluate("sin(pi)+cos(0)-exp(0)+log(e)-log10(10)+tan(0)"), 12)
                   ' With x = -1 and y = 4: abs gives 1, sqrt gives 2, floor(0.5) gives 0 and
                   ' ceil(-0.5) gives -0, which compares equal to 0, for a total of 3.
                   Assert.Equal(3, Evaluate("abs(x)+sqrt(y)+floor(0.5)+ceil(-0.5)", -1, 4))
                   ' asin(1) = pi/2 and acos(1) = atan(0) = 0, so the sum doubled is pi.
                   Assert.Equal(Math.PI, Evaluate("2*(asin(1)+acos(1))+atan(0)"), 12)
                   ' With x = 0, cosh(0) = 1 and tanh(0) = 0, which leaves 1.
                   Assert.Equal(1, Evaluate("cosh(x)-sinh(x)*tanh(0)", 0))
               End Sub)
    End Sub

    <Fact>
    Public Sub UndefinedValuesComeBackAsNaNAndInfinity()
        Ui.Run(Sub(form)
                   ' Undefined results come back as IEEE values rather than raising an error.
                   Assert.True(Double.IsNaN(Evaluate("sqrt(-1)")))
                   Assert.Equal(Double.NegativeInfinity, Evaluate("log(x)", 0))
                   Assert.Equal(Double.PositiveInfinity, Evaluate("1/x", 0))
               End Sub)
    End Sub

    <Fact>
    Public Sub MalformedEquationsAreRefusedAndTheLastOneStays()
        Ui.Run(Sub(form)
                   Dim parser As EQParser = frmImplicit.mEquation
                   Dim refused As New Dictionary(Of String, String) From {
                       {"", "Please enter an equation."},
                       {"(x+1", "Unbalanced parentheses."},
                       {"x+1)", "Unbalanced parentheses."},
                       {"2x", "An operator is missing at position 2."},
                       {"x y", "An operator is missing at position 3."},
                       {"x*/y", "A number, variable or function is missing at position 3."},
                       {"sin(x,y)", "Wrong number of arguments for ""sin""."},
                       {"power(8,2)", "Wrong number of arguments for ""power""."},
                       {"sin", "Wrong number of arguments for ""sin""."},
                       {"x#y", "Invalid character ""#""."},
                       {"1.2.3", "Invalid number ""1.2.3""."}}
                   ' A valid equation with x = 1 and y = 2 is set first, so that after all the
                   ' refusals below it can be checked that it still evaluates to 3.
                   Evaluate("x+y", 1, 2)
                   For Each pair In refused
                       Assert.False(parser.SetEquation(pair.Key), pair.Key)
                       Assert.Equal(pair.Value, parser.GetErrorMessage())
                   Next
                   Assert.Equal(3, parser.EvaluateEquation())
                   ' y is already registered as a variable by frmImplicit_Load, so adding it again
                   ' is refused.
                   Assert.False(parser.AddVariable("y"))
                   Assert.Equal("The name ""y"" is already in use.", parser.GetErrorMessage())
                   ' A name starting with a digit is refused as invalid.
                   Assert.False(parser.AddVariable("2a"))
                   Assert.Equal("""2a"" is not a valid name.", parser.GetErrorMessage())
               End Sub)
    End Sub
End Class
