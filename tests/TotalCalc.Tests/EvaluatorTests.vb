''' <summary>Evaluation through the input and = key, and the parser rules it rests on.</summary>
Public Class EvaluatorTests
    Inherits Started

    <Fact>
    Public Sub EqualsShowsValueWithPrecedenceBracketsAndUnclosedBracketAtEnd()
        Assert.Equal({"20", "3", "0.0012"}, {"(2+3)*4", "1+2*(3-2", "1.2E-3"}.Select(Function(t) Calculate(calc, t)))
    End Sub

    <Fact>
    Public Sub BadInputShowsSyntaxError()
        For Each text As String In {"*2", "foo(2)", "(2 3)+1", "2 3"}
            Calculate(calc, text)
        Next
        ' Skip(1) drops the first entry of Said, the splash's days text that Start records, so
        ' each bad input here is expected to add one message box. The bracket case names the token
        ' it found.
        Assert.Equal({"Syntax Error", "Syntax Error", "Syntax Error; Expected ), got '3'", "Syntax Error"}, Said.Skip(1))
    End Sub

    <Fact>
    Public Sub UnaryMinusTakesPowerFirst()
        ' Power binds tighter than unary minus, so -2^2 is -(2^2) = -4, while a minus after ^
        ' still negates the exponent: 2^-1 = 0.5.
        Assert.Equal("-4", Calculate(calc, "-2^2"))
        Assert.Equal("0.5", Calculate(calc, "2^-1"))
    End Sub

    <Fact>
    Public Sub ComparisonsAndLogicGiveMinusOneOrZero()
        ' Truth shows as -1 and falsehood as 0, and "and" works on bits: 6 and 3 is 110 and 011 =
        ' 010 = 2.
        Assert.Equal({"-1", "0", "-1", "0", "2", "-1"}, {"2<3", "3<=2", "2<>3", "2=3", "6 and 3", "not 0"}.Select(Function(t) Calculate(calc, t)))
    End Sub

    <Fact>
    Public Sub IntegerDivisionRoundsOperandsAndModKeepsFraction()
        ' The expected 4 follows from rounding 7.5 to 8 before dividing by 2, while mod keeps the
        ' fraction and MOD is accepted in capitals.
        Assert.Equal("4", Calculate(calc, "7.5\2"))
        Assert.Equal("1.5", Calculate(calc, "7.5 mod 2"))
        Assert.Equal("1", Calculate(calc, "7 MOD 2"))
    End Sub

    <Fact>
    Public Sub FactorialOfZeroIsOneAndBadFactorialsSayWhy()
        Assert.Equal("1", Calculate(calc, "0!"))
        Assert.Equal("12", Calculate(calc, "2*3!"))
        Calculate(calc, "2.5!")
        ' 171 is refused, with a message that names 170.
        Calculate(calc, "171!")
        Assert.Equal({"The number you would like to work out the factorial of must be a whole number",
                      "The number you would like to work out the factorial of must be less than 170"}, Said.Skip(1))
    End Sub

    <Fact>
    Public Sub FunctionsAndConstants()
        ' The result of each Calculate becomes the next Ans, so "ans*3" follows "2pi(1)/pi" = 2
        ' and gives 6.
        Dim texts As String() = {"abs(-2)", "exp(0)", "fix(-2.5)", "int(-2.5)", "ln(e(2))", "log(100)", "sgn(-3)", "sqr(16)", "√(9)", "asin(1)*2/pi", "cosh(0)", "atanh(0)", "2pi(1)/pi", "ans*3"}
        Assert.Equal({"2", "1", "-2", "-3", "2", "2", "-1", "4", "3", "1", "1", "0", "2", "6"}, texts.Select(Function(t) Calculate(calc, t)))
        Dim r As Double = CDbl(Calculate(calc, "rnd(10)"))
        Assert.InRange(r, 0, 10)
        Assert.NotEqual("Rnd", Calculate(calc, "Rnd"))
        Calculate(calc, "pi/4")
        ' A function name with no argument is expected to act on the last answer: tan(pi/4) = 1.
        Assert.Equal("1", Calculate(calc, "tan"))
    End Sub

    <Fact>
    Public Sub TinyTrigResultsShowAsZero()
        Assert.Equal({"0", "0", "0"}, {"sin(pi)", "cos(pi/2)", "tan(pi)"}.Select(Function(t) Calculate(calc, t)))
    End Sub

    <Fact>
    Public Sub ConstantsGetImpliedMultiplication()
        Dim text As String = "2pi(1)"
        ' ConstantCheck rewrites text in place: pi becomes Math.PI's digits with * put in after a
        ' number and before a bracket, but not after ^.
        calc.ConstantCheck(text)
        Assert.Equal("2*" & Math.PI & "*(1)", text)
        text = "2^pi"
        calc.ConstantCheck(text)
        Assert.Equal("2^" & Math.PI, text)
    End Sub

    <Fact>
    Public Sub TesterPassesOverEvaluateTestInDegrees()
        Dim tester As New utils.Tester(AddressOf calc.EvaluateTest)
        Modal(Sub()
                  tester.test()
                  calc.DegreesSelect.PerformClick()
                  tester.testBrackets()
                  tester.testTrigDegrees()
              End Sub)
        ' Said holding only the splash text shows that none of the 126 checks opened a message
        ' box.
        Assert.Equal(New String() {"10 Days left in trial period"}, Said)
        Assert.Equal(126, tester.Counter)
    End Sub

End Class
