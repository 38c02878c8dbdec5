''' <summary>
''' Dialog for choosing whether results are rounded and to how many decimal places. The caller sets
''' AccuracyOn, and may set NoDecimalPlaces, before showing it, and reads both back after an OK
''' result. The tick box keeps AccuracyOn and the enabled state of the input and its label in step.
''' OK closes the dialog only once the text parses as an integer.
''' </summary>
Public Class AccuracySettings

    Public AccuracyOn As Boolean
    Public NoDecimalPlaces As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' If setting Checked here changes the box, CheckStateChanged runs and stores the same value
    ''' back into AccuracyOn.
    ''' </summary>
    Private Sub AccuracySettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If AccuracyOn = True Then
            DecimalPlaces.Enabled = True
            InputLabel.Enabled = True
            RoundTo_Tick.Checked = True
        Else
            DecimalPlaces.Enabled = False
            InputLabel.Enabled = False
            RoundTo_Tick.Checked = False
        End If
    End Sub

    Private Sub RoundTo_Tick_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RoundTo_Tick.CheckStateChanged
        If RoundTo_Tick.Checked Then
            AccuracyOn = True
            DecimalPlaces.Enabled = True
            InputLabel.Enabled = True
        ElseIf RoundTo_Tick.Checked = False Then
            DecimalPlaces.Enabled = False
            InputLabel.Enabled = False
            AccuracyOn = False
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Cancel leaves NoDecimalPlaces as it was, but AccuracyOn already holds any change made
        ' with the tick box.
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' If parsing fails, the message shows, NoDecimalPlaces keeps its earlier value and the dialog
    ''' stays open for the number to be corrected.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            NoDecimalPlaces = Integer.Parse(DecimalPlaces.Text)
            DialogResult = DialogResult.OK
        Catch ex As System.Exception
            MsgBox("Invalid number")
        End Try
    End Sub

    Private Sub DecimalPlaces_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecimalPlaces.TextChanged
        Try
            ' Int throws on text that is not numeric, such as an empty box, and the empty Catch
            ' ignores it. The Visible test stops the warning while text is set before the dialog
            ' is on screen. Typing "14" warns when the second digit is entered. This only warns,
            ' and OK still accepts the value.
            If (Int(DecimalPlaces.Text) > 13) And Visible Then
                MsgBox("The limit is 13 decimal places.", , "TotalCalc")
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
