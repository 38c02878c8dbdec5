' Shows the about dialog and closes it with an OK result. On load it fills the RegisteredTo label
' from the shared Prefs registration name and check, in green when registered and maroon
' otherwise.
Imports utils

Public Class AboutScreen

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub AboutScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Comparing a string with Nothing in Visual Basic treats an empty name as Nothing too, so
        ' an empty name also shows "Unregistered Version".
        If Prefs.regName <> Nothing Then
            If Prefs.CheckReg Then
                ' A name longer than 25 characters is cut to its first 23 characters plus "...",
                ' so a 30-character name shows as 26 characters.
                If Prefs.regName.Length <= 25 Then
                    RegisteredTo.Text = "Registered to: " & Prefs.regName
                Else
                    RegisteredTo.Text = "Registered to: " & Prefs.regName.Substring(0, 23) & "..."
                End If
                RegisteredTo.ForeColor = Color.Green
            Else
                RegisteredTo.Text = "Unregistered"
                RegisteredTo.ForeColor = Color.Maroon
            End If
        Else
            RegisteredTo.Text = "Unregistered Version"
            RegisteredTo.ForeColor = Color.Maroon
        End If
    End Sub


End Class
