''' <summary>The menu items and the dialogs they open, after a real start.</summary>
Public Class MenuTests
    Inherits Started

    ''' <summary>
    ''' Reflection calls the non-public static EmptyClipboard so that the first Paste finds nothing,
    ''' and Input must stay "1".
    ''' </summary>
    <Fact>
    Public Sub CopyTakesInputWhenFocusedElseAnswerAndPasteInsertsAtCaret()
        GetType(utils.SystemClipboard).GetMethod("EmptyClipboard", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
        calc.Input.Text = "1"
        calc.Paste.PerformClick()
        Assert.Equal("1", calc.Input.Text)
        Calculate(calc, "7*6")
        calc.Input.Focus()
        ' Cut is expected to be enabled once Input holds the focus.
        Assert.True(calc.Cut.Enabled)
        ' With Input focused, Copy takes the input text "7*6".
        calc.Copy.PerformClick()
        ' Caret 3 is the end of "7*6", so the paste appends it and gives "7*67*6".
        calc.Input.SelectionStart = 3
        calc.Paste.PerformClick()
        Assert.Equal("7*67*6", calc.Input.Text)
        calc.EqualsButton.Focus()
        Assert.False(calc.Input.Focused)
        ' With the focus on EqualsButton, Copy takes the answer "42" instead of the input.
        calc.Copy.PerformClick()
        calc.Input.SelectionStart = 0
        ' The caret is at 0, so the context-menu paste puts "42" in front of "7*67*6".
        calc.Input_Paste.PerformClick()
        Assert.Equal("427*67*6", calc.Input.Text)
    End Sub

    <Fact>
    Public Sub CutAndInputMenuCutCopyAndEmptyClearEmpties()
        calc.Input.Text = "1+2"
        ' Cut leaves Input empty and puts "1+2" on the clipboard for the pastes below.
        calc.Cut.PerformClick()
        Assert.Equal("", calc.Input.Text)
        calc.Input_Paste.PerformClick()
        calc.Input_Cut.PerformClick()
        Assert.Equal("", calc.Input.Text)
        calc.Input_Paste.PerformClick()
        calc.Input_Copy.PerformClick()
        ' The second paste must land after the first one, so the caret is expected at the end
        ' after a paste.
        calc.Input_Paste.PerformClick()
        Assert.Equal("1+21+2", calc.Input.Text)
        calc.Input_Clear.PerformClick()
        Assert.Equal("", calc.Input.Text)
    End Sub

    <Fact>
    Public Sub ExportAppendsInputAnswerAndDate()
        ' Each export appends three lines: the input, the answer and the date. The first export
        ' has an empty input and answer 0.
        Modal(Sub() calc.Export.PerformClick())
        calc.Input.Text = "2+6"
        Modal(Sub() calc.Export.PerformClick())
        calc.Input.Text = "3*3"
        Modal(Sub() calc.Export.PerformClick())
        ' CStr(Today) uses the current culture, matching how the dated line is written.
        Dim day As String = "[" & CStr(Today) & "]"
        Assert.Equal({"> ", "= 0", day, "> 2+6", "= 8", day, "> 3*3", "= 9", day}, File.ReadAllLines("My Documents/TotalCalc_Calculation.txt"))
        Assert.StartsWith("The current calculation and answer have been exported", Said.Last())
    End Sub

    <Fact>
    Public Sub AboutShowsUnregisteredAndHelpShowsItsText()
        ' Any form that is neither AboutScreen nor Help is cast to RegisterDialog. Another form
        ' type would make the cast throw.
        Dim answer As Action(Of Form) =
            Sub(f)
                If TypeOf f Is AboutScreen Then
                    Said.Add(DirectCast(f, AboutScreen).RegisteredTo.Text)
                    DirectCast(f, AboutScreen).OK.PerformClick()
                ElseIf TypeOf f Is Help Then
                    Said.Add(DirectCast(f, Help).HelpBox.Lines(0))
                    DirectCast(f, Help).OK.PerformClick()
                Else
                    Said.Add(f.Text)
                    DirectCast(f, RegisterDialog).btnCancel.PerformClick()
                End If
            End Sub
        Modal(Sub() calc.About.PerformClick(), answer)
        Modal(Sub() calc.Help.PerformClick(), answer)
        Modal(Sub() calc.RegisterMe.PerformClick(), answer)
        ' Skip(1) leaves out the first recorded entry, so only the three dialog texts are
        ' compared.
        Assert.Equal({"Unregistered Version", "Using TotalCalc:", "Register TotalCalc"}, Said.Skip(1))
    End Sub

    <Fact>
    Public Sub ClearEmptiesInputAndAnswerAndExitCloses()
        Calculate(calc, "1+1")
        calc.ClearScreen.PerformClick()
        Assert.Equal({"", ""}, {calc.Input.Text, calc.Answer.Text})
        calc.ExitButton.PerformClick()
        Assert.False(calc.Visible)
    End Sub

End Class

''' <summary>
''' Registration is driven from the splash screen of a new CalcPro shown in a fresh folder.
''' </summary>
Public Class RegisterTests

    <Fact>
    Public Sub RegisterFromSplashRefusesShortNameAndWrongKey()
        FreshFolder()
        Dim calc As New CalcPro
        Modal(Sub() calc.Show(),
              Sub(f)
                  If TypeOf f Is SplashScreen Then
                      DirectCast(f, SplashScreen).RegisterMe.PerformClick()
                  ElseIf TypeOf f Is RegisterDialog Then
                      Dim dialog As RegisterDialog = DirectCast(f, RegisterDialog)
                      ' A one-letter name is expected to be refused before the key is checked.
                      dialog.YourName.Text = "J"
                      dialog.btnRegister.PerformClick()
                      dialog.YourName.Text = "Jo Smith"
                      dialog.UnlockKey.Text = "ABCDEFGHJK"
                      dialog.btnRegister.PerformClick()
                      dialog.btnCancel.PerformClick()
                  Else
                      ' Other forms are message boxes, answered through Answer, which is expected
                      ' to record their text in Said.
                      Answer(f)
                  End If
              End Sub)
        Using calc
            Assert.Equal({"You have not entered your name", "Incorrect registration key"}, Said)
            Assert.True(calc.Visible)
            ' Neither refused attempt may leave a Registration.db beside the assembly that holds
            ' utils.Prefs.
            Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(utils.Prefs).Assembly.Location), "Registration.db")))
        End Using
    End Sub

End Class
