''' <summary>
''' Shows the calculator's help window. On load it builds one long instruction text and puts it in
''' HelpBox. The OK button ends the dialog with an OK result. Focus that lands on HelpBox is handed
''' back to the form.
''' </summary>
Public Class Help

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Help Box"

    Private Sub Help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' brPr ends a paragraph with a blank line after it, while br only ends a line; the
        ' log-function list uses br so its lines stay together.
        Dim brPr As String = vbNewLine & vbNewLine
        Dim br As String = vbNewLine

        HelpBox.Text = "Using TotalCalc:" & brPr & _
        "Enter the calculation just how you would normally write it out." & brPr & _
        "So for adding 2 and 6 you would enter:" & brPr & _
        "2 + 6" & brPr & _
        "------------------" & brPr & _
        "The Functions" & brPr & _
        "With the trigonomic functions enter the function followed by the " & _
        "angle in brackets, so for the sine of 45 degrees you would enter:" & brPr & _
        "Sin(45)" & brPr & _
        "To switch between Radians and Degrees use the buttons to the left of the number buttons." & brPr & _
        "To calculate the inverse or hyperbolic of any of the trigonomic functions press either the ‘Hyp’ or ‘Inv’ or both buttons then the function button." & brPr & _
        "~ ~ ~ ~ ~ " & brPr & _
        "For the log functions enter either;" & br & _
        "Log for Log to the base 10" & br & _
        "Or Ln for natural Log" & br & _
        "Followed by the number you wish to take the Log of in brackets" & brPr & _
        "For example, to take the natural Log of 4 you would enter:" & brPr & _
        "Ln(4)" & brPr & _
        "~ ~ ~ ~ ~ " & brPr & _
         "The '%' button works out the percentage of the calculation out of the last value you enter" & brPr & _
         "The 'Xa/b' button works out the answer as a whole number and the remainder as a fraction" & brPr & _
         "The 'c/b' button works out the answer as a top heavy fraction" & brPr & _
         "The 'A!' button is for working out the factorial of a whole number" & brPr & _
         "The 'A^x' button is for raising numbers to a specified power" & brPr & _
         "~ ~ ~ ~ ~ " & brPr & _
         "Memory Functions:" & brPr & _
         "'M+' button for adding the answer to the value in the memory" & brPr & _
         "'M-' (Inverse of 'M+') button for taking away the answer from the value stored in the memory" & brPr & _
        "'M' button for retreving the value stored in the memory" & brPr & _
         "'MClr' button for clearing the memory"

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' A DialogResult other than None closes a form shown with ShowDialog and returns OK to the
        ' caller.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub HelpBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                HelpBox.GotFocus

        ' Focus belongs to the form here, so whenever the text box receives focus it passes focus
        ' straight back and never keeps it.
        Focus()
    End Sub

#End Region

End Class
