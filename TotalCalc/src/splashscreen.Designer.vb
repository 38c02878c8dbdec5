Option Strict On
Option Explicit On
Partial Class SplashScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents DaysDisplay As System.Windows.Forms.Label
    Friend WithEvents Register As System.Windows.Forms.Label
    Friend WithEvents ContinueTrial As System.Windows.Forms.Button
    Friend WithEvents RegisterMe As System.Windows.Forms.Button
    Friend WithEvents ExitMe As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SplashScreen))
        Me.Label1 = New System.Windows.Forms.Label
        Me.DaysDisplay = New System.Windows.Forms.Label
        Me.ContinueTrial = New System.Windows.Forms.Button
        Me.RegisterMe = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Register = New System.Windows.Forms.Label
        Me.ExitMe = New System.Windows.Forms.Button
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(0, 117)
        Me.Label1.Size = New System.Drawing.Size(240, 16)
        Me.Label1.Text = "Unregistered Version"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'DaysDisplay
        '
        Me.DaysDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.DaysDisplay.ForeColor = System.Drawing.Color.Maroon
        Me.DaysDisplay.Location = New System.Drawing.Point(0, 148)
        Me.DaysDisplay.Size = New System.Drawing.Size(240, 24)
        Me.DaysDisplay.Text = "10 Days left in trial period"
        Me.DaysDisplay.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ContinueTrial
        '
        Me.ContinueTrial.Location = New System.Drawing.Point(137, 240)
        Me.ContinueTrial.Size = New System.Drawing.Size(96, 22)
        Me.ContinueTrial.Text = "Continue Trial"
        '
        'RegisterMe
        '
        Me.RegisterMe.Location = New System.Drawing.Point(8, 240)
        Me.RegisterMe.Size = New System.Drawing.Size(72, 22)
        Me.RegisterMe.Text = "Register"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(34, 48)
        Me.PictureBox1.Size = New System.Drawing.Size(168, 71)
        '
        'Register
        '
        Me.Register.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Register.ForeColor = System.Drawing.Color.Navy
        Me.Register.Location = New System.Drawing.Point(0, 171)
        Me.Register.Size = New System.Drawing.Size(240, 21)
        Me.Register.Text = "Please Register"
        Me.Register.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Register.Visible = False
        '
        'ExitMe
        '
        Me.ExitMe.Location = New System.Drawing.Point(137, 240)
        Me.ExitMe.Size = New System.Drawing.Size(96, 22)
        Me.ExitMe.Text = "Exit"
        Me.ExitMe.Visible = False
        '
        'SplashScreen
        '
        Me.Controls.Add(Me.ExitMe)
        Me.Controls.Add(Me.Register)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ContinueTrial)
        Me.Controls.Add(Me.RegisterMe)
        Me.Controls.Add(Me.DaysDisplay)
        Me.Controls.Add(Me.Label1)
        Me.ControlBox = False
        Me.Text = "TotalCalc"

    End Sub

End Class
