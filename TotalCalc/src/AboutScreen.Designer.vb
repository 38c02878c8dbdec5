Partial Class AboutScreen
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents RegisteredTo As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.OK = New System.Windows.Forms.Button
        Me.RegisteredTo = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 24)
        Me.Label1.Size = New System.Drawing.Size(240, 40)
        Me.Label1.Text = "TotalCalc"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 64)
        Me.Panel1.Size = New System.Drawing.Size(240, 4)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 80)
        Me.Label2.Size = New System.Drawing.Size(240, 24)
        Me.Label2.Text = "Created By: TalleVia"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 101)
        Me.Label3.Size = New System.Drawing.Size(240, 24)
        Me.Label3.Text = "Software Developer: TalvaTo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 135)
        Me.Label4.Size = New System.Drawing.Size(240, 24)
        Me.Label4.Text = "Release Version: 1.0"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(92, 237)
        Me.OK.Size = New System.Drawing.Size(56, 24)
        Me.OK.Text = "OK"
        '
        'RegisteredTo
        '
        Me.RegisteredTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.RegisteredTo.ForeColor = System.Drawing.Color.Maroon
        Me.RegisteredTo.Location = New System.Drawing.Point(0, 188)
        Me.RegisteredTo.Size = New System.Drawing.Size(240, 24)
        Me.RegisteredTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'AboutScreen
        '
        Me.Controls.Add(Me.RegisteredTo)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.MainMenu1
        Me.Text = "About TotalCalc"

    End Sub

#End Region

End Class
