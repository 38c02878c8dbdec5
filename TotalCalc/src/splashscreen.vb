' Trial-period dialog: the caller sets daysused before loading the form, Load turns it into a
' remaining-days message and picks which buttons show, and each click ends the dialog through
' DialogResult.
Option Strict On
Option Explicit On
Public Class SplashScreen

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Public so the caller can set it before showing; left at 10, the form opens as expired.
    ''' </summary>
    Public daysused As Integer = 10

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        'the user has a maximum of 10 days to use the free version

        i = 10 - daysused

        ' Zero or negative counts as expired, e.g. daysused 12 gives -2.
        If i <= 0 Then

            DaysDisplay.Text = "Your trial period has expired"
            Register.Visible = True
            ContinueTrial.Visible = False
            ExitMe.Visible = True

        ElseIf i = 1 Then

            ' Singular wording for exactly one day, e.g. daysused 9.
            DaysDisplay.Text = CStr(i) & " Day left in trial period"
            ContinueTrial.Visible = True
            ExitMe.Visible = False


        Else
            DaysDisplay.Text = CStr(i) & " Days left in trial period"
            ContinueTrial.Visible = True
            ExitMe.Visible = False

        End If


    End Sub


    Private Sub btnContinueTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinueTrial.Click

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterMe.Click

        ' Retry differs from the OK returned by the other buttons, so the caller can tell a
        ' registration request apart.
        Me.DialogResult = DialogResult.Retry

    End Sub

    Private Sub ExitMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMe.Click

        Me.DialogResult = DialogResult.OK


    End Sub
End Class
