Partial Class Help
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents HelpBox As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.HelpBox = New System.Windows.Forms.TextBox
        Me.OK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        '
        'HelpBox
        '
        Me.HelpBox.Location = New System.Drawing.Point(8, 24)
        Me.HelpBox.Multiline = True
        Me.HelpBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpBox.Size = New System.Drawing.Size(224, 208)
        Me.HelpBox.Text = ""
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(8, 240)
        Me.OK.Size = New System.Drawing.Size(53, 24)
        Me.OK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular)
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Size = New System.Drawing.Size(240, 24)
        Me.Label1.Text = "TotalCalc... Main Screen Help"
        '
        'Help
        '
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.HelpBox)
        Me.Menu = Me.MainMenu1
        Me.Text = "TotalCalc Help"

    End Sub

#End Region

End Class
