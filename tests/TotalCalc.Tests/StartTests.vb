''' <summary>
''' These tests check start-up across runs: the trial-day count on a fresh start, the expired-trial
''' splash, and the restoring of the saved answer, input, rounding places and degree mode. Every
''' test first calls FreshFolder. Each Using block disposes its calculator before the next Start, so
''' the second start reads what the first one saved. SavingLoading is also called directly, with its
''' results returned through ByRef arguments.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FreshStartShowsTrialDaysThenCalculatesAndSaves()
        FreshFolder()
        Using calc As CalcPro = Start()
            Assert.Equal("10 Days left in trial period", Said(0))
            Assert.True(calc.Visible)
            Press(calc.NO2, calc.AddButton, calc.NO3, calc.TimesButton, calc.NO4, calc.EqualsButton)
            Assert.Equal("2+3*4", calc.Input.Text)
            Assert.Equal("14", calc.Answer.Text)
        End Using
        Assert.True(File.Exists(SavedFile))
        Using calc As CalcPro = Start()
            Assert.Equal("14", calc.Answer.Text)
            Assert.Equal("2+3*4", calc.Input.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TrialFileOlderThanTenDaysShowsExpiredSplashWhoseExitEnds()
        FreshFolder()
        ' The trial file is backdated by 20 days, so CheckTrial returns a begin date 20 days ago.
        File.WriteAllLines("Windows\Fonts.fnt", {Date.Now.AddDays(-20).Date.ToString(), CStr(Date.Now.AddDays(-20).ToFileTimeUtc())})
        Dim begun As Date
        Call New SavingLoading().CheckTrial(begun)
        Using splash As New SplashScreen
            ' DateDiff compares whole dates only, so the time of day cannot change the count of
            ' 20.
            splash.daysused = CInt(DateDiff(DateInterval.Day, begun.Date, Date.Now.Date))
            Assert.Equal(20, splash.daysused)
            Modal(Sub() splash.ShowDialog(),
                  Sub(f)
                      Said.Add(splash.DaysDisplay.Text & "|" & splash.ExitMe.Visible & "|" & splash.ContinueTrial.Visible)
                      splash.ExitMe.PerformClick()
                  End Sub)
            Assert.Equal("Your trial period has expired|True|False", Said(0))
            ' ExitMe closes the dialog with DialogResult.OK.
            Assert.Equal(DialogResult.OK, splash.DialogResult)
            Assert.False(splash.ControlBox)
        End Using
    End Sub

    <Fact>
    Public Sub NextStartRestoresAnswerInputRoundingPlacesAndDegrees()
        FreshFolder()
        Using calc As CalcPro = Start()
            calc.DegreesSelect.PerformClick()
            SetAccuracy(calc, "2")
            Assert.Equal("0.67", Calculate(calc, "2/3"))
        End Using
        Using calc As CalcPro = Start()
            Assert.Equal("0.67", calc.Answer.Text)
            Assert.Equal("2/3", calc.Input.Text)
            Assert.True(calc.DegreesSelect.Checked)
            Assert.True(calc.DegreesButton.selected)
            ' sin(30) gives 0.5 only because degree mode was restored.
            Assert.Equal("0.5", Calculate(calc, "sin(30)"))
            Assert.Equal("0.33", Calculate(calc, "1/3"))
        End Using
    End Sub

    <Fact>
    Public Sub EmptySavedFileLeavesArgumentsAsTheyWere()
        FreshFolder()
        File.WriteAllText(SavedFile, "")
        ' These values are sentinels. An empty saved file must leave every ByRef argument
        ' unchanged.
        Dim ans As String = "7", input As String = "3+4", rounding As Boolean = True, places As Integer = 3, radians As Boolean = False
        Call New SavingLoading().OpeningCalculations(ans, input, rounding, places, radians)
        Assert.Equal({"7", "3+4", "True", "3", "False"}, {ans, input, CStr(rounding), CStr(places), CStr(radians)})
    End Sub

End Class
