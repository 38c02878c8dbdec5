''' <summary>
''' Collects a name and an unlock key, and turns away names shorter than two characters. It passes
''' both values to utils.Prefs. If CheckReg accepts them, it saves them, clears hasexpired and
''' closes with Yes; a wrong key leaves the dialog open.
''' </summary>
Public Class RegisterDialog

    Public hasexpired As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Registration Code"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim userName As String
        Dim userKey As String

        userName = YourName.Text
        userKey = UnlockKey.Text
        ' An empty text box equals vbNullString in VB string comparison, and a one-character name
        ' is refused too; Or evaluates both sides.
        If userName = vbNullString Or userName.Length = 1 Then
            MsgBox("You have not entered your name")
            GoTo quickExit
        End If


        utils.Prefs.regName = userName
        utils.Prefs.regKey = userKey

        If utils.Prefs.CheckReg = True Then
            MsgBox("Thank you for registering TotalCalc")
            utils.Prefs.WriteRegInfo()
            hasexpired = False
            Me.DialogResult = DialogResult.Yes
        Else
            MsgBox("Incorrect registration key")
            GoTo quickExit
        End If
quickExit:
    End Sub

#End Region

End Class
