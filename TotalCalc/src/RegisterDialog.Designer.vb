Partial Class RegisterDialog
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.UnlockKey = New System.Windows.Forms.TextBox
        Me.YourName = New System.Windows.Forms.TextBox
        Me.UnlockKeyLabel = New System.Windows.Forms.Label
        Me.YourNameLabel = New System.Windows.Forms.Label
        Me.lblRegisterAt = New System.Windows.Forms.Label
        Me.lblToRegister = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        '
        'UnlockKey
        '
        Me.UnlockKey.Location = New System.Drawing.Point(96, 146)
        Me.UnlockKey.Size = New System.Drawing.Size(140, 20)
        Me.UnlockKey.Text = ""
        '
        'YourName
        '
        Me.YourName.Location = New System.Drawing.Point(96, 122)
        Me.YourName.Size = New System.Drawing.Size(140, 20)
        Me.YourName.Text = ""
        '
        'UnlockKeyLabel
        '
        Me.UnlockKeyLabel.Location = New System.Drawing.Point(0, 149)
        Me.UnlockKeyLabel.Size = New System.Drawing.Size(72, 16)
        Me.UnlockKeyLabel.Text = "Unlock Key:"
        '
        'YourNameLabel
        '
        Me.YourNameLabel.Location = New System.Drawing.Point(0, 125)
        Me.YourNameLabel.Size = New System.Drawing.Size(72, 16)
        Me.YourNameLabel.Text = "Your Name:"
        '
        'lblRegisterAt
        '
        Me.lblRegisterAt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRegisterAt.Location = New System.Drawing.Point(0, 83)
        Me.lblRegisterAt.Size = New System.Drawing.Size(232, 16)
        Me.lblRegisterAt.Text = "www.handango.com"
        '
        'lblToRegister
        '
        Me.lblToRegister.Location = New System.Drawing.Point(0, 64)
        Me.lblToRegister.Size = New System.Drawing.Size(216, 16)
        Me.lblToRegister.Text = "To Register, visit:"
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(168, 240)
        Me.btnRegister.Size = New System.Drawing.Size(68, 22)
        Me.btnRegister.Text = "Register"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(4, 241)
        Me.btnCancel.Size = New System.Drawing.Size(58, 22)
        Me.btnCancel.Text = "Cancel"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Location = New System.Drawing.Point(0, 46)
        Me.Panel1.Size = New System.Drawing.Size(240, 1)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular)
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Size = New System.Drawing.Size(120, 32)
        Me.Label1.Text = "TotalCalc"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular)
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(32, 28)
        Me.Label2.Size = New System.Drawing.Size(136, 24)
        Me.Label2.Text = "Registration..."
        '
        'RegisterDialog
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.UnlockKey)
        Me.Controls.Add(Me.YourName)
        Me.Controls.Add(Me.UnlockKeyLabel)
        Me.Controls.Add(Me.YourNameLabel)
        Me.Controls.Add(Me.lblRegisterAt)
        Me.Controls.Add(Me.lblToRegister)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Menu = Me.MainMenu1
        Me.Text = "Register TotalCalc"

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UnlockKey As System.Windows.Forms.TextBox
    Friend WithEvents YourName As System.Windows.Forms.TextBox
    Friend WithEvents UnlockKeyLabel As System.Windows.Forms.Label
    Friend WithEvents YourNameLabel As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
#End Region

    Friend WithEvents lblRegisterAt As System.Windows.Forms.Label
    Friend WithEvents lblToRegister As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
