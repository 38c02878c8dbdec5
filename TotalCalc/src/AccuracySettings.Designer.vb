Partial Class AccuracySettings
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DecimalPlaces As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents RoundTo_Tick As System.Windows.Forms.CheckBox
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents InputLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.DecimalPlaces = New System.Windows.Forms.TextBox
        Me.RoundTo_Tick = New System.Windows.Forms.CheckBox
        Me.InputLabel = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.ImageList1 = New System.Windows.Forms.ImageList
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 240)
        Me.Button1.Size = New System.Drawing.Size(53, 24)
        Me.Button1.Text = "OK"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(64, 240)
        Me.Button2.Size = New System.Drawing.Size(56, 24)
        Me.Button2.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(2, 7)
        Me.Label1.Size = New System.Drawing.Size(176, 17)
        Me.Label1.Text = "Accuracy Settings:"
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.Location = New System.Drawing.Point(24, 64)
        Me.DecimalPlaces.Size = New System.Drawing.Size(56, 20)
        Me.DecimalPlaces.Text = "3"
        '
        'RoundTo_Tick
        '
        Me.RoundTo_Tick.Location = New System.Drawing.Point(8, 40)
        Me.RoundTo_Tick.Size = New System.Drawing.Size(104, 16)
        Me.RoundTo_Tick.Text = "Round Value to:"
        '
        'InputLabel
        '
        Me.InputLabel.Location = New System.Drawing.Point(81, 66)
        Me.InputLabel.Size = New System.Drawing.Size(96, 16)
        Me.InputLabel.Text = "Decimal Places"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'AccuracySettings
        '
        Me.Controls.Add(Me.InputLabel)
        Me.Controls.Add(Me.RoundTo_Tick)
        Me.Controls.Add(Me.DecimalPlaces)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Menu = Me.MainMenu1
        Me.Text = "Accuracy Settings"

    End Sub

#End Region

End Class
