Partial Class CalcPro
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents PowerBtn As System.Windows.Forms.Panel
    Friend WithEvents BntDoubleNaught As System.Windows.Forms.Panel
    Friend WithEvents BntNaught As System.Windows.Forms.Panel
    Friend WithEvents BntDot As System.Windows.Forms.Panel
    Friend WithEvents Bnt7 As System.Windows.Forms.Panel
    Friend WithEvents eBtn As System.Windows.Forms.Panel
    Friend WithEvents LnBtn As System.Windows.Forms.Panel
    Friend WithEvents PiBtn As System.Windows.Forms.Panel
    Friend WithEvents Squared As System.Windows.Forms.Panel
    Friend WithEvents SquareRoot As System.Windows.Forms.Panel
    Friend WithEvents EraseTimer As System.Windows.Forms.Timer
    Friend WithEvents Input As System.Windows.Forms.TextBox
    Friend WithEvents Bnt8 As System.Windows.Forms.Panel
    Friend WithEvents Answer As System.Windows.Forms.Label
    Friend WithEvents ClrBnt As System.Windows.Forms.Panel
    Friend WithEvents EqualsBnt As System.Windows.Forms.Panel
    Friend WithEvents AddBnt As System.Windows.Forms.Panel
    Friend WithEvents DivideBnt As System.Windows.Forms.Panel
    Friend WithEvents TimesBnt As System.Windows.Forms.Panel
    Friend WithEvents MinusBnt As System.Windows.Forms.Panel
    Friend WithEvents BackSpaceBnt As System.Windows.Forms.Panel
    Friend WithEvents Mem As System.Windows.Forms.Panel
    Friend WithEvents Bnt1 As System.Windows.Forms.Panel
    Friend WithEvents Bnt3 As System.Windows.Forms.Panel
    Friend WithEvents Bnt6 As System.Windows.Forms.Panel
    Friend WithEvents Bnt5 As System.Windows.Forms.Panel
    Friend WithEvents Bnt4 As System.Windows.Forms.Panel
    Friend WithEvents Bnt2 As System.Windows.Forms.Panel
    Friend WithEvents Bnt9 As System.Windows.Forms.Panel
    Friend WithEvents OpenBracketBnt As System.Windows.Forms.Panel
    Friend WithEvents CloseBracketBnt As System.Windows.Forms.Panel
    Friend WithEvents ExponentBnt As System.Windows.Forms.Panel
    Friend WithEvents AnsBnt As System.Windows.Forms.Panel
    Friend WithEvents TanBtn As System.Windows.Forms.Panel
    Friend WithEvents InvBtn As System.Windows.Forms.Panel
    Friend WithEvents HypBtn As System.Windows.Forms.Panel
    Friend WithEvents ReplayLeft As System.Windows.Forms.Panel
    Friend WithEvents ReplayRight As System.Windows.Forms.Panel
    Friend WithEvents PercentBtn As System.Windows.Forms.Panel
    Friend WithEvents RndBtn As System.Windows.Forms.Panel
    Friend WithEvents DegBtn As System.Windows.Forms.Panel
    Friend WithEvents RadBtn As System.Windows.Forms.Panel
    Friend WithEvents CosBtn As System.Windows.Forms.Panel
    Friend WithEvents SineBtn As System.Windows.Forms.Panel
    Friend WithEvents FactorialBtn As System.Windows.Forms.Panel
    Friend WithEvents MemClr As System.Windows.Forms.Panel
    Friend WithEvents LogBtn As System.Windows.Forms.Panel
    Friend WithEvents MemPlus As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents RadiansSelect As System.Windows.Forms.MenuItem
    Friend WithEvents DegreesSelect As System.Windows.Forms.MenuItem
    Friend WithEvents Accuracy As System.Windows.Forms.MenuItem
    Friend WithEvents Help As System.Windows.Forms.MenuItem
    Friend WithEvents About As System.Windows.Forms.MenuItem
    Friend WithEvents ExitButton As System.Windows.Forms.MenuItem
    Friend WithEvents Cut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Copy As System.Windows.Forms.MenuItem
    Friend WithEvents Paste As System.Windows.Forms.MenuItem
    Friend WithEvents Export As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents ClearScreen As System.Windows.Forms.MenuItem
    Friend WithEvents HalfFractionBtn As System.Windows.Forms.Panel
    Friend WithEvents FractionBtn As System.Windows.Forms.Panel
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MemoryClr As System.Windows.Forms.MenuItem
    Friend WithEvents MemoryDisplayed As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ClipBoard As System.Windows.Forms.ContextMenu
    Friend WithEvents Input_Cut As System.Windows.Forms.MenuItem
    Friend WithEvents Input_Copy As System.Windows.Forms.MenuItem
    Friend WithEvents Input_Paste As System.Windows.Forms.MenuItem
    Friend WithEvents Input_Clear As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents RegisterMe As System.Windows.Forms.MenuItem

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CalcPro))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.ClearScreen = New System.Windows.Forms.MenuItem()
        Me.MemoryClr = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.Cut = New System.Windows.Forms.MenuItem()
        Me.Copy = New System.Windows.Forms.MenuItem()
        Me.Paste = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.Export = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.ExitButton = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.RadiansSelect = New System.Windows.Forms.MenuItem()
        Me.DegreesSelect = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MemoryDisplayed = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.Accuracy = New System.Windows.Forms.MenuItem()
        Me.HelpMenu = New System.Windows.Forms.MenuItem()
        Me.RegisterMe = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.Help = New System.Windows.Forms.MenuItem()
        Me.About = New System.Windows.Forms.MenuItem()
        Me.Input = New System.Windows.Forms.TextBox()
        Me.ClipBoard = New System.Windows.Forms.ContextMenu()
        Me.Input_Cut = New System.Windows.Forms.MenuItem()
        Me.Input_Copy = New System.Windows.Forms.MenuItem()
        Me.Input_Paste = New System.Windows.Forms.MenuItem()
        Me.Input_Clear = New System.Windows.Forms.MenuItem()
        Me.EraseTimer = New System.Windows.Forms.Timer()
        Me.ClrBnt = New System.Windows.Forms.Panel()
        Me.Answer = New System.Windows.Forms.Label()
        Me.EqualsBnt = New System.Windows.Forms.Panel()
        Me.AddBnt = New System.Windows.Forms.Panel()
        Me.DivideBnt = New System.Windows.Forms.Panel()
        Me.TimesBnt = New System.Windows.Forms.Panel()
        Me.MinusBnt = New System.Windows.Forms.Panel()
        Me.BackSpaceBnt = New System.Windows.Forms.Panel()
        Me.Bnt3 = New System.Windows.Forms.Panel()
        Me.Bnt6 = New System.Windows.Forms.Panel()
        Me.Bnt5 = New System.Windows.Forms.Panel()
        Me.Bnt4 = New System.Windows.Forms.Panel()
        Me.Bnt1 = New System.Windows.Forms.Panel()
        Me.Bnt2 = New System.Windows.Forms.Panel()
        Me.Bnt9 = New System.Windows.Forms.Panel()
        Me.Bnt8 = New System.Windows.Forms.Panel()
        Me.Bnt7 = New System.Windows.Forms.Panel()
        Me.BntDot = New System.Windows.Forms.Panel()
        Me.BntNaught = New System.Windows.Forms.Panel()
        Me.BntDoubleNaught = New System.Windows.Forms.Panel()
        Me.OpenBracketBnt = New System.Windows.Forms.Panel()
        Me.CloseBracketBnt = New System.Windows.Forms.Panel()
        Me.ExponentBnt = New System.Windows.Forms.Panel()
        Me.AnsBnt = New System.Windows.Forms.Panel()
        Me.SquareRoot = New System.Windows.Forms.Panel()
        Me.TanBtn = New System.Windows.Forms.Panel()
        Me.InvBtn = New System.Windows.Forms.Panel()
        Me.HypBtn = New System.Windows.Forms.Panel()
        Me.ReplayLeft = New System.Windows.Forms.Panel()
        Me.ReplayRight = New System.Windows.Forms.Panel()
        Me.PercentBtn = New System.Windows.Forms.Panel()
        Me.RndBtn = New System.Windows.Forms.Panel()
        Me.DegBtn = New System.Windows.Forms.Panel()
        Me.RadBtn = New System.Windows.Forms.Panel()
        Me.PiBtn = New System.Windows.Forms.Panel()
        Me.eBtn = New System.Windows.Forms.Panel()
        Me.Squared = New System.Windows.Forms.Panel()
        Me.CosBtn = New System.Windows.Forms.Panel()
        Me.PowerBtn = New System.Windows.Forms.Panel()
        Me.SineBtn = New System.Windows.Forms.Panel()
        Me.FactorialBtn = New System.Windows.Forms.Panel()
        Me.Mem = New System.Windows.Forms.Panel()
        Me.FractionBtn = New System.Windows.Forms.Panel()
        Me.LnBtn = New System.Windows.Forms.Panel()
        Me.MemClr = New System.Windows.Forms.Panel()
        Me.HalfFractionBtn = New System.Windows.Forms.Panel()
        Me.LogBtn = New System.Windows.Forms.Panel()
        Me.MemPlus = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem3)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        Me.MainMenu1.MenuItems.Add(Me.HelpMenu)
        '
        'MenuItem3
        '
        Me.MenuItem3.MenuItems.Add(Me.ClearScreen)
        Me.MenuItem3.MenuItems.Add(Me.MemoryClr)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem3.MenuItems.Add(Me.Cut)
        Me.MenuItem3.MenuItems.Add(Me.Copy)
        Me.MenuItem3.MenuItems.Add(Me.Paste)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem15)
        Me.MenuItem3.MenuItems.Add(Me.Export)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem3.MenuItems.Add(Me.ExitButton)
        Me.MenuItem3.Text = "Edit"
        '
        'ClearScreen
        '
        Me.ClearScreen.Text = "Clear"
        '
        'MemoryClr
        '
        Me.MemoryClr.Text = "Memory Clear"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "-"
        '
        'Cut
        '
        Me.Cut.Enabled = False
        Me.Cut.Text = "Cut"
        '
        'Copy
        '
        Me.Copy.Text = "Copy"
        '
        'Paste
        '
        Me.Paste.Text = "Paste"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "-"
        '
        'Export
        '
        Me.Export.Text = "Export Calculation"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "-"
        '
        'ExitButton
        '
        Me.ExitButton.Text = " Exit"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.RadiansSelect)
        Me.MenuItem2.MenuItems.Add(Me.DegreesSelect)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem2.MenuItems.Add(Me.MemoryDisplayed)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem1)
        Me.MenuItem2.MenuItems.Add(Me.Accuracy)
        Me.MenuItem2.Text = "Options"
        '
        'RadiansSelect
        '
        Me.RadiansSelect.Checked = True
        Me.RadiansSelect.Text = "Radians"
        '
        'DegreesSelect
        '
        Me.DegreesSelect.Text = "Degrees"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "-"
        '
        'MemoryDisplayed
        '
        Me.MemoryDisplayed.Checked = True
        Me.MemoryDisplayed.Text = "Show Memory Value"
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "-"
        '
        'Accuracy
        '
        Me.Accuracy.Text = "Accuracy Level"
        '
        'HelpMenu
        '
        Me.HelpMenu.MenuItems.Add(Me.RegisterMe)
        Me.HelpMenu.MenuItems.Add(Me.MenuItem6)
        Me.HelpMenu.MenuItems.Add(Me.Help)
        Me.HelpMenu.MenuItems.Add(Me.About)
        Me.HelpMenu.Text = "Help"
        '
        'RegisterMe
        '
        Me.RegisterMe.Text = "Register"
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "-"
        '
        'Help
        '
        Me.Help.Text = "Help"
        '
        'About
        '
        Me.About.Text = "About"
        '
        'Input
        '
        Me.Input.AcceptsReturn = True
        Me.Input.ContextMenu = Me.ClipBoard
        Me.Input.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Input.Location = New System.Drawing.Point(8, 7)
        Me.Input.Size = New System.Drawing.Size(224, 22)
        Me.Input.Text = ""
        '
        'ClipBoard
        '
        Me.ClipBoard.MenuItems.Add(Me.Input_Cut)
        Me.ClipBoard.MenuItems.Add(Me.Input_Copy)
        Me.ClipBoard.MenuItems.Add(Me.Input_Paste)
        Me.ClipBoard.MenuItems.Add(Me.Input_Clear)
        '
        'Input_Cut
        '
        Me.Input_Cut.Text = "Cut"
        '
        'Input_Copy
        '
        Me.Input_Copy.Text = "Copy"
        '
        'Input_Paste
        '
        Me.Input_Paste.Text = "Paste"
        '
        'Input_Clear
        '
        Me.Input_Clear.Text = "Clear"
        '
        'EraseTimer
        '
        Me.EraseTimer.Interval = 300
        '
        'ClrBnt
        '
        Me.ClrBnt.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
        Me.ClrBnt.Location = New System.Drawing.Point(194, 64)
        Me.ClrBnt.Size = New System.Drawing.Size(32, 18)
        '
        'Answer
        '
        Me.Answer.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Answer.ForeColor = System.Drawing.Color.Navy
        Me.Answer.Location = New System.Drawing.Point(9, 28)
        Me.Answer.Size = New System.Drawing.Size(222, 20)
        Me.Answer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EqualsBnt
        '
        Me.EqualsBnt.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(255, Byte), CType(128, Byte))
        Me.EqualsBnt.Location = New System.Drawing.Point(194, 214)
        Me.EqualsBnt.Size = New System.Drawing.Size(32, 50)
        '
        'AddBnt
        '
        Me.AddBnt.BackColor = System.Drawing.Color.DodgerBlue
        Me.AddBnt.Location = New System.Drawing.Point(158, 186)
        Me.AddBnt.Size = New System.Drawing.Size(32, 22)
        '
        'DivideBnt
        '
        Me.DivideBnt.BackColor = System.Drawing.Color.DodgerBlue
        Me.DivideBnt.Location = New System.Drawing.Point(194, 158)
        Me.DivideBnt.Size = New System.Drawing.Size(32, 22)
        '
        'TimesBnt
        '
        Me.TimesBnt.BackColor = System.Drawing.Color.DodgerBlue
        Me.TimesBnt.Location = New System.Drawing.Point(194, 186)
        Me.TimesBnt.Size = New System.Drawing.Size(32, 22)
        '
        'MinusBnt
        '
        Me.MinusBnt.BackColor = System.Drawing.Color.DodgerBlue
        Me.MinusBnt.Location = New System.Drawing.Point(158, 158)
        Me.MinusBnt.Size = New System.Drawing.Size(32, 22)
        '
        'BackSpaceBnt
        '
        Me.BackSpaceBnt.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
        Me.BackSpaceBnt.Location = New System.Drawing.Point(158, 64)
        Me.BackSpaceBnt.Size = New System.Drawing.Size(32, 18)
        '
        'Bnt3
        '
        Me.Bnt3.BackColor = System.Drawing.Color.White
        Me.Bnt3.Location = New System.Drawing.Point(122, 214)
        Me.Bnt3.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt6
        '
        Me.Bnt6.BackColor = System.Drawing.Color.White
        Me.Bnt6.Location = New System.Drawing.Point(122, 186)
        Me.Bnt6.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt5
        '
        Me.Bnt5.BackColor = System.Drawing.Color.White
        Me.Bnt5.Location = New System.Drawing.Point(86, 186)
        Me.Bnt5.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt4
        '
        Me.Bnt4.BackColor = System.Drawing.Color.White
        Me.Bnt4.Location = New System.Drawing.Point(50, 186)
        Me.Bnt4.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt1
        '
        Me.Bnt1.BackColor = System.Drawing.Color.White
        Me.Bnt1.Location = New System.Drawing.Point(50, 214)
        Me.Bnt1.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt2
        '
        Me.Bnt2.BackColor = System.Drawing.Color.White
        Me.Bnt2.Location = New System.Drawing.Point(86, 214)
        Me.Bnt2.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt9
        '
        Me.Bnt9.BackColor = System.Drawing.Color.White
        Me.Bnt9.Location = New System.Drawing.Point(122, 158)
        Me.Bnt9.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt8
        '
        Me.Bnt8.BackColor = System.Drawing.Color.White
        Me.Bnt8.Location = New System.Drawing.Point(86, 158)
        Me.Bnt8.Size = New System.Drawing.Size(32, 22)
        '
        'Bnt7
        '
        Me.Bnt7.BackColor = System.Drawing.Color.White
        Me.Bnt7.Location = New System.Drawing.Point(50, 158)
        Me.Bnt7.Size = New System.Drawing.Size(32, 22)
        '
        'BntDot
        '
        Me.BntDot.BackColor = System.Drawing.Color.PapayaWhip
        Me.BntDot.Location = New System.Drawing.Point(122, 242)
        Me.BntDot.Size = New System.Drawing.Size(32, 22)
        '
        'BntNaught
        '
        Me.BntNaught.BackColor = System.Drawing.Color.PapayaWhip
        Me.BntNaught.Location = New System.Drawing.Point(50, 242)
        Me.BntNaught.Size = New System.Drawing.Size(32, 22)
        '
        'BntDoubleNaught
        '
        Me.BntDoubleNaught.BackColor = System.Drawing.Color.PapayaWhip
        Me.BntDoubleNaught.Location = New System.Drawing.Point(86, 242)
        Me.BntDoubleNaught.Size = New System.Drawing.Size(32, 22)
        '
        'OpenBracketBnt
        '
        Me.OpenBracketBnt.BackColor = System.Drawing.Color.Moccasin
        Me.OpenBracketBnt.Location = New System.Drawing.Point(86, 138)
        Me.OpenBracketBnt.Size = New System.Drawing.Size(32, 16)
        '
        'CloseBracketBnt
        '
        Me.CloseBracketBnt.BackColor = System.Drawing.Color.Moccasin
        Me.CloseBracketBnt.Location = New System.Drawing.Point(122, 138)
        Me.CloseBracketBnt.Size = New System.Drawing.Size(32, 16)
        '
        'ExponentBnt
        '
        Me.ExponentBnt.BackColor = System.Drawing.Color.PapayaWhip
        Me.ExponentBnt.Location = New System.Drawing.Point(158, 214)
        Me.ExponentBnt.Size = New System.Drawing.Size(32, 22)
        '
        'AnsBnt
        '
        Me.AnsBnt.BackColor = System.Drawing.Color.PapayaWhip
        Me.AnsBnt.Location = New System.Drawing.Point(158, 242)
        Me.AnsBnt.Size = New System.Drawing.Size(32, 22)
        '
        'SquareRoot
        '
        Me.SquareRoot.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.SquareRoot.Location = New System.Drawing.Point(194, 138)
        Me.SquareRoot.Size = New System.Drawing.Size(32, 16)
        '
        'TanBtn
        '
        Me.TanBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.TanBtn.Location = New System.Drawing.Point(194, 118)
        Me.TanBtn.Size = New System.Drawing.Size(32, 16)
        '
        'InvBtn
        '
        Me.InvBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        Me.InvBtn.Location = New System.Drawing.Point(14, 242)
        Me.InvBtn.Size = New System.Drawing.Size(32, 22)
        '
        'HypBtn
        '
        Me.HypBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        Me.HypBtn.Location = New System.Drawing.Point(14, 214)
        Me.HypBtn.Size = New System.Drawing.Size(32, 22)
        '
        'ReplayLeft
        '
        Me.ReplayLeft.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
        Me.ReplayLeft.Location = New System.Drawing.Point(86, 64)
        Me.ReplayLeft.Size = New System.Drawing.Size(32, 18)
        '
        'ReplayRight
        '
        Me.ReplayRight.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
        Me.ReplayRight.Location = New System.Drawing.Point(122, 64)
        Me.ReplayRight.Size = New System.Drawing.Size(32, 18)
        '
        'PercentBtn
        '
        Me.PercentBtn.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
        Me.PercentBtn.Location = New System.Drawing.Point(14, 64)
        Me.PercentBtn.Size = New System.Drawing.Size(32, 18)
        '
        'RndBtn
        '
        Me.RndBtn.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
        Me.RndBtn.Location = New System.Drawing.Point(50, 64)
        Me.RndBtn.Size = New System.Drawing.Size(32, 18)
        '
        'DegBtn
        '
        Me.DegBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        Me.DegBtn.Location = New System.Drawing.Point(14, 187)
        Me.DegBtn.Size = New System.Drawing.Size(32, 22)
        '
        'RadBtn
        '
        Me.RadBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        Me.RadBtn.Location = New System.Drawing.Point(14, 159)
        Me.RadBtn.Size = New System.Drawing.Size(32, 22)
        '
        'PiBtn
        '
        Me.PiBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.PiBtn.Location = New System.Drawing.Point(194, 98)
        Me.PiBtn.Size = New System.Drawing.Size(32, 16)
        '
        'eBtn
        '
        Me.eBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.eBtn.Location = New System.Drawing.Point(158, 98)
        Me.eBtn.Size = New System.Drawing.Size(32, 16)
        '
        'Squared
        '
        Me.Squared.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.Squared.Location = New System.Drawing.Point(158, 138)
        Me.Squared.Size = New System.Drawing.Size(32, 16)
        '
        'CosBtn
        '
        Me.CosBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.CosBtn.Location = New System.Drawing.Point(158, 118)
        Me.CosBtn.Size = New System.Drawing.Size(32, 16)
        '
        'PowerBtn
        '
        Me.PowerBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.PowerBtn.Location = New System.Drawing.Point(122, 98)
        Me.PowerBtn.Size = New System.Drawing.Size(32, 16)
        '
        'SineBtn
        '
        Me.SineBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.SineBtn.Location = New System.Drawing.Point(122, 118)
        Me.SineBtn.Size = New System.Drawing.Size(32, 16)
        '
        'FactorialBtn
        '
        Me.FactorialBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.FactorialBtn.Location = New System.Drawing.Point(86, 98)
        Me.FactorialBtn.Size = New System.Drawing.Size(32, 16)
        '
        'Mem
        '
        Me.Mem.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.Mem.Location = New System.Drawing.Point(86, 118)
        Me.Mem.Size = New System.Drawing.Size(32, 16)
        '
        'FractionBtn
        '
        Me.FractionBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.FractionBtn.Location = New System.Drawing.Point(50, 98)
        Me.FractionBtn.Size = New System.Drawing.Size(32, 16)
        '
        'LnBtn
        '
        Me.LnBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.LnBtn.Location = New System.Drawing.Point(50, 138)
        Me.LnBtn.Size = New System.Drawing.Size(32, 16)
        '
        'MemClr
        '
        Me.MemClr.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.MemClr.Location = New System.Drawing.Point(50, 118)
        Me.MemClr.Size = New System.Drawing.Size(32, 16)
        '
        'HalfFractionBtn
        '
        Me.HalfFractionBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.HalfFractionBtn.Location = New System.Drawing.Point(14, 98)
        Me.HalfFractionBtn.Size = New System.Drawing.Size(32, 16)
        '
        'LogBtn
        '
        Me.LogBtn.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.LogBtn.Location = New System.Drawing.Point(14, 138)
        Me.LogBtn.Size = New System.Drawing.Size(32, 16)
        '
        'MemPlus
        '
        Me.MemPlus.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
        Me.MemPlus.Location = New System.Drawing.Point(14, 118)
        Me.MemPlus.Size = New System.Drawing.Size(32, 16)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Location = New System.Drawing.Point(12, 87)
        Me.Panel1.Size = New System.Drawing.Size(216, 1)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Location = New System.Drawing.Point(12, 91)
        Me.Panel2.Size = New System.Drawing.Size(216, 1)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 125)
        '
        'CalcPro
        '
        Me.Controls.Add(Me.Input)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.HalfFractionBtn)
        Me.Controls.Add(Me.LogBtn)
        Me.Controls.Add(Me.MemPlus)
        Me.Controls.Add(Me.FractionBtn)
        Me.Controls.Add(Me.LnBtn)
        Me.Controls.Add(Me.MemClr)
        Me.Controls.Add(Me.FactorialBtn)
        Me.Controls.Add(Me.Mem)
        Me.Controls.Add(Me.PowerBtn)
        Me.Controls.Add(Me.SineBtn)
        Me.Controls.Add(Me.eBtn)
        Me.Controls.Add(Me.Squared)
        Me.Controls.Add(Me.CosBtn)
        Me.Controls.Add(Me.PiBtn)
        Me.Controls.Add(Me.DegBtn)
        Me.Controls.Add(Me.RadBtn)
        Me.Controls.Add(Me.PercentBtn)
        Me.Controls.Add(Me.RndBtn)
        Me.Controls.Add(Me.ReplayLeft)
        Me.Controls.Add(Me.ReplayRight)
        Me.Controls.Add(Me.SquareRoot)
        Me.Controls.Add(Me.TanBtn)
        Me.Controls.Add(Me.InvBtn)
        Me.Controls.Add(Me.HypBtn)
        Me.Controls.Add(Me.AnsBnt)
        Me.Controls.Add(Me.OpenBracketBnt)
        Me.Controls.Add(Me.CloseBracketBnt)
        Me.Controls.Add(Me.ExponentBnt)
        Me.Controls.Add(Me.BntNaught)
        Me.Controls.Add(Me.BntDoubleNaught)
        Me.Controls.Add(Me.BntDot)
        Me.Controls.Add(Me.Bnt7)
        Me.Controls.Add(Me.Bnt8)
        Me.Controls.Add(Me.Bnt9)
        Me.Controls.Add(Me.Bnt2)
        Me.Controls.Add(Me.Bnt1)
        Me.Controls.Add(Me.Bnt4)
        Me.Controls.Add(Me.Bnt5)
        Me.Controls.Add(Me.Bnt6)
        Me.Controls.Add(Me.Bnt3)
        Me.Controls.Add(Me.BackSpaceBnt)
        Me.Controls.Add(Me.MinusBnt)
        Me.Controls.Add(Me.TimesBnt)
        Me.Controls.Add(Me.DivideBnt)
        Me.Controls.Add(Me.AddBnt)
        Me.Controls.Add(Me.EqualsBnt)
        Me.Controls.Add(Me.Answer)
        Me.Controls.Add(Me.ClrBnt)
        Me.Controls.Add(Me.PictureBox1)
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Text = "TotalCalc"

    End Sub

End Class
