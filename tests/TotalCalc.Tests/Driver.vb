Imports System.Reflection

''' <summary>
''' Drives TotalCalc as a user does: CalcPro is shown so that CalcPro_Load runs, its keys are
''' tapped and its menu items clicked, and each modal form is answered from a Windows Forms Timer.
''' </summary>
Friend Module Driver

    ''' <summary>What each message box and splash closed by Answer said, in order.</summary>
    Public Said As New List(Of String)

    Private ReadOnly MouseDown As MethodInfo = GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
    Private ReadOnly MouseUp As MethodInfo = GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance)

    Public ReadOnly Property SavedFile As String
        Get
            Return Path.Combine(Path.GetDirectoryName(GetType(CalcPro).Assembly.Location), "TotalCalc_Saved.txt")
        End Get
    End Property

    ''' <summary>Works in a new empty folder holding My Documents, with nothing saved beside the program.</summary>
    Public Sub FreshFolder()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "My Documents"))
        Environment.CurrentDirectory = folder
        File.Delete(SavedFile)
        utils.Prefs.regName = Nothing
        Said.Clear()
    End Sub

    ''' <summary>
    ''' Runs act; each modal form that opens meanwhile is handed once to answer, which closes it.
    ''' answer runs after the Tick, since the timer does not tick again while its handler runs.
    ''' </summary>
    Public Sub Modal(act As Action, Optional answer As Action(Of Form) = Nothing)
        If answer Is Nothing Then answer = AddressOf Driver.Answer
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 30}
        AddHandler timer.Tick,
            Sub()
                Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                If f IsNot Nothing AndAlso answered.Add(f) Then f.BeginInvoke(New Action(Sub() answer(f)))
            End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>Notes what a message box or the splash says; closes the box and continues the trial.</summary>
    Public Sub Answer(f As Form)
        If TypeOf f Is SplashScreen Then
            Said.Add(DirectCast(f, SplashScreen).DaysDisplay.Text)
            DirectCast(f, SplashScreen).ContinueTrial.PerformClick()
        Else
            Said.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            f.Close()
        End If
    End Sub

    ''' <summary>Shows a new CalcPro in the current folder and passes the splash with Continue Trial.</summary>
    Public Function Start() As CalcPro
        Dim calc As New CalcPro
        Modal(Sub() calc.Show())
        Return calc
    End Function

    ''' <summary>Taps each key: pressed is raised on a release inside the key.</summary>
    Public Sub Press(ParamArray keys As MyButton())
        Modal(Sub()
                  For Each key As MyButton In keys
                      Tap(key, 1)
                  Next
              End Sub)
    End Sub

    ''' <summary>Puts a finger down on key at (1, 1) and lifts it at (x, 1).</summary>
    Public Sub Tap(key As MyButton, x As Integer)
        MouseDown.Invoke(key, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        MouseUp.Invoke(key, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, 1, 0)})
    End Sub

    ''' <summary>Types text into the input and taps =, then gives the answer line.</summary>
    Public Function Calculate(calc As CalcPro, text As String) As String
        calc.Input.Text = text
        Press(calc.EqualsButton)
        Return calc.Answer.Text
    End Function

    ''' <summary>Options > Accuracy Level: ticks Round Value to, enters places and presses OK, then Cancel if a message box refused the places.</summary>
    Public Sub SetAccuracy(calc As CalcPro, places As String)
        Modal(Sub() calc.Accuracy.PerformClick(),
              Sub(f)
                  If TypeOf f Is AccuracySettings Then
                      Dim a As AccuracySettings = DirectCast(f, AccuracySettings)
                      a.RoundTo_Tick.CheckState = CheckState.Checked
                      a.DecimalPlaces.Text = places
                      Dim boxes As Integer = Said.Count
                      a.Button1.PerformClick()
                      If Said.Count > boxes Then a.Button2.PerformClick()
                  Else
                      Answer(f)
                  End If
              End Sub)
    End Sub

    ''' <summary>Counts the pixels of one colour that c paints.</summary>
    Public Function Pixels(c As Control, colour As System.Drawing.Color) As Integer
        Using bmp As New System.Drawing.Bitmap(c.Width, c.Height)
            c.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, c.Width, c.Height))
            Dim n As Integer
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y).ToArgb() = colour.ToArgb() Then n += 1
                Next
            Next
            Return n
        End Using
    End Function

End Module

''' <summary>A CalcPro started in a fresh folder for each test, and disposed after it.</summary>
Public MustInherit Class Started
    Implements IDisposable

    Protected ReadOnly calc As CalcPro

    Protected Sub New()
        FreshFolder()
        calc = Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        calc.Dispose()
    End Sub

End Class
