Imports System.Drawing

''' <summary>The keys of the keypad and the answers they give, after a real start.</summary>
Public Class KeypadTests
    Inherits Started

    <Fact>
    Public Sub KeysInsertAtCaretContinueFromAnsClearDeleteAndRecall()
        ' Keys insert at the caret: "12" with the caret after 1, then 5, gives "152".
        Press(calc.NO1, calc.NO2)
        calc.Input.SelectionStart = 1
        Press(calc.NO5, calc.EqualsButton)
        Assert.Equal("152", calc.Answer.Text)
        ' An operator key pressed straight after = starts the new input from Ans.
        Press(calc.AddButton, calc.NO1)
        Assert.Equal("Ans+1", calc.Input.Text)
        Press(calc.EqualsButton)
        Assert.Equal("153", calc.Answer.Text)
        ' With the caret at 5, the end of "Ans+1", BackSpace removes the character before it.
        calc.Input.SelectionStart = 5
        Press(calc.BackSpaceButton)
        Assert.Equal("Ans+", calc.Input.Text)
        calc.Input.SelectionStart = 0
        Press(calc.ReplayLeftButton)
        Assert.Equal("Ans+1", calc.Input.Text)
        ' The first Clr empties only the input and a second one clears the answer line.
        Press(calc.ClrButton)
        Assert.Equal("", calc.Input.Text)
        Assert.Equal("153", calc.Answer.Text)
        Press(calc.ClrButton)
        Assert.Equal("", calc.Answer.Text)
    End Sub

    <Fact>
    Public Sub DegKeyAndOptionsMenuSwitchUnitsInStep()
        ' The Deg key also ticks the Options menu item and clears the linked Rad key, so sin(30)
        ' gives 0.5 while abs is unaffected by the unit.
        Press(calc.DegreesButton)
        Assert.True(calc.DegreesSelect.Checked)
        Assert.False(calc.RadiansButton.selected)
        Assert.Equal("0.5", Calculate(calc, "sin(30)"))
        Assert.Equal("1", Calculate(calc, "abs(-1)"))
        calc.RadiansSelect.PerformClick()
        Press(calc.RadiansButton)
        Assert.True(calc.RadiansButton.selected)
        Assert.False(calc.DegreesButton.selected)
        Assert.Equal("1", Calculate(calc, "sin(pi/2)"))
    End Sub

    <Fact>
    Public Sub InvAndHypRelabelTrigKeysUntilOneIsInserted()
        Press(calc.InverseButton)
        Assert.Equal({"Asin", "Acos", "Atan", "M-"}, {calc.SineButton.Text, calc.CosButton.Text, calc.TanButton.Text, calc.MemPlusButton.Text})
        Press(calc.HyperbolicButton)
        Assert.Equal("sinH", calc.SineButton.Text)
        Press(calc.SineButton)
        Assert.Equal("asinh(", calc.Input.Text)
        Assert.Equal({"sin", "M+"}, {calc.SineButton.Text, calc.MemPlusButton.Text})
        Assert.False(calc.InverseButton.selected Or calc.HyperbolicButton.selected)
        Press(calc.HyperbolicButton)
        Assert.Equal("tanh", calc.TanButton.Text)
        ' Hyp is still on from the line above; two Inv taps turn Inv on and off again, leaving
        ' sinh and M+.
        Press(calc.InverseButton, calc.InverseButton)
        Assert.Equal({"sinh", "M+"}, {calc.SineButton.Text, calc.MemPlusButton.Text})
        ' Inv turns on beside Hyp, then Hyp turns off, leaving only Inv: Asin.
        Press(calc.InverseButton, calc.HyperbolicButton)
        Assert.Equal("Asin", calc.SineButton.Text)
    End Sub

    <Fact>
    Public Sub MemoryAddsTakesRecallsAndClears()
        calc.Input.Text = "6"
        Press(calc.MemPlusButton)
        Press(calc.MemButton, calc.TimesButton, calc.NO2, calc.EqualsButton)
        Assert.Equal("12", calc.Answer.Text)
        ' Inv makes M+ take away 12, the value of "M*2" shown on the answer line, so memory goes
        ' from 6 to 6 - 12 = -6.
        Press(calc.InverseButton, calc.MemPlusButton)
        Assert.Equal("-6", Calculate(calc, "M"))
        Press(calc.MemClrButton)
        Assert.Equal("0", Calculate(calc, "M"))
        calc.Input.Text = "5"
        Press(calc.InverseButton, calc.MemPlusButton)
        calc.MemoryClr.PerformClick()
        ' Here M+1 is typed text, so it reads the memory that the menu cleared: 0 + 1 = 1.
        Assert.Equal("1", Calculate(calc, "M+1"))
    End Sub

    <Fact>
    Public Sub MemoryLineShowsValueOrJustM()
        ' The memory line is drawn in DarkRed on PictureBox1; nothing red shows while the memory
        ' is empty.
        Dim red As Func(Of Integer) = Function() Pixels(calc.PictureBox1, Color.DarkRed)
        Assert.Equal(0, red())
        calc.Input.Text = "123456"
        Press(calc.MemPlusButton)
        Dim valueShown As Integer = red()
        calc.MemoryDisplayed.PerformClick()
        Dim justM As Integer = red()
        ' Showing just M must still paint something, but at most a quarter of the red that the six
        ' digits took.
        Assert.InRange(justM, 1, valueShown \ 4)
    End Sub

    <Fact>
    Public Sub PercentKeyGivesPercentOfLastNumberOrQuotient()
        calc.Input.Text = "50+10"
        Press(calc.PercentButton)
        Assert.Equal("600", calc.Answer.Text)
        calc.Input.Text = "1/4"
        ' "1/4" is expected to give 25, the quotient 0.25 times 100; "50+10" above is expected to
        ' give 600.
        Press(calc.PercentButton)
        Assert.Equal("25", calc.Answer.Text)
    End Sub

    <Fact>
    Public Sub FractionKeysShowTopHeavyAndMixedAnswerAfterEquals()
        ' With no answer yet the fraction key leaves the answer line empty; after 3.5 it shows
        ' 7/2, and the other key shows 3+1/2.
        Press(calc.FractionButton)
        Assert.Equal("", calc.Answer.Text)
        Calculate(calc, "3.5")
        Press(calc.FractionButton)
        Assert.Equal("7/2", calc.Answer.Text)
        Press(calc.HalfFractionButton)
        Assert.Equal("3+1/2", calc.Answer.Text)
    End Sub

    <Fact>
    Public Sub AccuracyLevelRoundsHalvesToEvenAndShowsPlaces()
        ' Turquoise pixels appear on PictureBox1 only once an accuracy is set.
        Assert.Equal(0, Pixels(calc.PictureBox1, Color.PaleTurquoise))
        SetAccuracy(calc, "2")
        Assert.Equal("0.67", Calculate(calc, "2/3"))
        Assert.NotEqual(0, Pixels(calc.PictureBox1, Color.PaleTurquoise))
        SetAccuracy(calc, "1")
        Assert.Equal("0.2", Calculate(calc, "0.25"))
        Assert.Equal("0.4", Calculate(calc, "0.35"))
        ' "two" is refused with "Invalid number"; SetAccuracy then presses Cancel, so 1 place
        ' stays and 1/3 shows 0.3.
        SetAccuracy(calc, "two")
        Assert.Equal("Invalid number", Said.Last())
        Assert.Equal("0.3", Calculate(calc, "1/3"))
    End Sub

End Class

''' <summary>
''' MyButton is tested alone here, with no CalcPro started and no splash to pass.
''' </summary>
Public Class MyButtonTests

    <Fact>
    Public Sub TapTogglesAndFlipsLinkedModeKeyAndReleaseOutsideRaisesNothing()
        ' Two mode keys of BntType 2 are linked both ways, so selecting one is expected to clear
        ' the other.
        Dim rad As New MyButton With {.BntType = 2, .selected = True}
        Dim deg As New MyButton With {.BntType = 2, .LinkedButton = rad, .Size = New Size(32, 22)}
        rad.LinkedButton = deg
        Dim presses As Integer
        AddHandler deg.pressed, Sub() presses += 1
        Tap(deg, 1)
        Assert.Equal({True, False}, {deg.selected, rad.selected})
        ' x = 40 lies outside the 32-pixel-wide key. The selection still flips back, but pressed
        ' is not raised, so presses stays 1.
        Tap(deg, 40)
        Assert.Equal({False, True}, {deg.selected, rad.selected})
        Assert.Equal(1, presses)
    End Sub

End Class
