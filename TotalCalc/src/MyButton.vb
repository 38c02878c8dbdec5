''' <summary>
''' Owner-drawn calculator button that paints itself from embedded images chosen by its back colour.
''' Images are loaded once and shared between all buttons through a cache. Pressing the mouse sets
''' border_ to show the pressed image and toggles selected, which for a linked pair also flips the
''' partner. Releasing clears border_ and raises pressed only if the pointer is still over the
''' button. attach places the button over a host control, taking the host's size and colour.
''' </summary>
Public Class MyButton
    Inherits System.Windows.Forms.Control

    ' Events:
    ' Draw button with appropriate border
    ' Set current states above default and below current.

    ' Fire pressed event on mouse up if mouse pointer in in control bounds.

    Public BntFunction As String
    Public BntPurpose As Integer
    Public BntType As Integer
    Public SelectedColor As System.Drawing.Color = Color.White
    Public selected As Boolean = False
    Public LinkedButton As MyButton

    ''' <summary>
    ''' Raised only from OnMouseUp, so handlers run after the button has been released.
    ''' </summary>
    Public Event pressed As EventHandler
    ''' <summary>
    ''' True only between mouse down and mouse up, or when set through showBorder, and it makes
    ''' OnPaint draw the pressed image.
    ''' </summary>
    Protected border_ As Boolean
    Protected Font_ As Font
    Protected Mousedown_ As Boolean

    Private txtsize As SizeF
    Public Property showBorder() As Boolean
        Get
            Return border_
        End Get

        Set(ByVal Value As Boolean)
            border_ = Value
        End Set

    End Property
    'show but create if not already done before.
    Private Shared imagemap As New Hashtable
    ''' <summary>
    ''' Looks the name up in the shared cache, and on a miss loads the embedded resource
    ''' "TotalCalc." plus the name and caches it. Any exception is swallowed, so mypic keeps
    ''' whatever value it was passed.
    ''' </summary>
    Public Shared Sub getImage(ByVal PicName As String, ByRef mypic As Bitmap)
        Try
            Dim bmap As Bitmap = CType(imagemap.Item(PicName), Bitmap)

            If bmap Is Nothing Then
                bmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("TotalCalc." + PicName))
                imagemap.Item(PicName) = bmap
            End If
            mypic = bmap

        Catch e As System.Exception

        End Try


    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' get colors.
        Dim R As Integer = Me.BackColor.R
        Dim G As Integer = Me.BackColor.G
        Dim B As Integer = Me.BackColor.B
        ' RGB packs the colour as R + G*256 + B*65536. For light green that is 192 + 255*256 +
        ' 192*65536 = 12648384, which is what the cases below compare against.
        Dim ColourC As Integer = RGB(R, G, B)
        Dim CurX As Integer
        Dim CurY As Integer

        ' get image of button
        Dim bmapDefault As Bitmap
        Dim bmapDown As Bitmap
        Dim uses2tonebackground As Boolean
        Dim rect As Rectangle = Me.ClientRectangle()


        uses2tonebackground = False

        rect.Width = rect.Width - 1
        rect.Height = rect.Height - 1

        Select Case ColourC 'get text colour
            Case RGB(192, 255, 192) 'Light green
                'Red(192+Green(255)*256+Blue(192)*65536
                getImage("MyButton_LGreen.bmp", bmapDefault)
                getImage("MyButton_LGreen_Down.bmp", bmapDown)

            Case RGB(255, 192, 192) 'Light red
                'Red(255)+Green(192)*256+Blue(192)*65536)
                getImage("MyButton_LRed.jpg", bmapDefault)
                getImage("MyButton_LRed_Down.jpg", bmapDown)

                'White
            Case RGB(255, 255, 255)
                getImage("MyButton_White_NUM.jpg", bmapDefault)
                getImage("MyButton_White_NUM_Down.jpg", bmapDown)

                'Blue
            Case RGB(30, 144, 255)
                getImage("MyButton_Blue_Operator.jpg", bmapDefault)
                getImage("MyButton_Blue_Operator_Down.jpg", bmapDown)

                'Green
            Case RGB(128, 255, 128)
                getImage("MyButton_Green_Equals.jpg", bmapDefault)
                getImage("MyButton_Green_Equals_Down.jpg", bmapDown)

                'Cream
            Case RGB(255, 239, 213)
                getImage("MyButton_Cream.jpg", bmapDefault)
                getImage("MyButton_Cream_Down.jpg", bmapDown)


                'Cream for brackets
            Case RGB(255, 228, 181)
                getImage("MyButton_Cream_Brackets.jpg", bmapDefault)
                getImage("MyButton_Cream_Brackets_Down.jpg", bmapDown)

                'Yellow
            Case RGB(255, 255, 128)
                getImage("MyButton_Yellow.jpg", bmapDefault)
                getImage("MyButton_Yellow_Down.jpg", bmapDown)

            ' Mode buttons use a different resting image depending on selection. Unselected ones
            ' are light blue, and selected ones are dark blue for BntType 2 and purple for BntType
            ' 1. All of them share one pressed image.
            Case RGB(192, 255, 255)
                If selected = False Then
                    getImage("MyButton_Blue_Modes.jpg", bmapDefault)
                ElseIf BntType = 2 And selected = True Then
                    getImage("MyButton_DarkBlue_Modes.jpg", bmapDefault)
                ElseIf BntType = 1 And selected = True Then
                    getImage("MyButton_Purple_Modes.jpg", bmapDefault)
                End If

                getImage("MyButton_Blue_Modes_Down.jpg", bmapDown)

            Case Else
                uses2tonebackground = True
        End Select

        If Not border_ Then
            e.Graphics.DrawImage(bmapDefault, 0, 0)
        Else
            e.Graphics.DrawImage(bmapDown, 0, 0)
        End If
        ' These are string comparisons, so any text from "1" up to "9" matches. For example "12"
        ' matches because it sorts between them, while "95" and "0" do not, and a Nothing
        ' BntFunction compares as empty and fails.
        If (BntFunction >= "1") And (BntFunction <= "9") Then
            ' The number font is made once per button and kept in Font_.
            If Font_ Is Nothing Then Font_ = New Font("Arial", 12, FontStyle.Bold)
            txtsize = e.Graphics.MeasureString(Text, Font_)
            ' The result of / is a Double and is rounded into an Integer. A width of 40 with text
            ' 15.5 wide gives 12.25, so the text starts at 12.
            CurX = (Width - txtsize.Width) / 2
            CurY = (Height - txtsize.Height) / 2
            e.Graphics.DrawString(Text, Font_, Brushes.Red, CurX, CurY)
        Else
            txtsize = e.Graphics.MeasureString(Text, Font)
            CurX = (Width - txtsize.Width) / 2
            CurY = (Height - txtsize.Height) / 2
            e.Graphics.DrawString(Text, Font, Brushes.Black, CurX, CurY)
        End If
    End Sub

    ''' <summary>
    ''' The host's client rectangle starts at 0,0, so the button fills the host's whole client area
    ''' and covers it.
    ''' </summary>
    Public Sub attach(ByVal c As Control)
        Parent = c
        Bounds = c.ClientRectangle
        BackColor = c.BackColor
        ' An unset or empty BntFunction takes the button text, so the digit test in OnPaint uses
        ' the caption.
        If BntFunction = Nothing Then BntFunction = Text ' set function from text
        c.Controls.Add(Me)
    End Sub


    ''' <summary>
    ''' Each press toggles selected. For BntType 2, LinkedButton is set to the opposite state, so
    ''' the pair acts as a two-way switch, and LinkedButton must be assigned for that type.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        border_ = True
        If selected = False Then
            selected = True
            If BntType = 2 Then
                LinkedButton.selected = False
                LinkedButton.Invalidate()
            End If
        Else
            selected = False
            If BntType = 2 Then
                LinkedButton.selected = True
                LinkedButton.Invalidate()
            End If
        End If
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        border_ = False
        Invalidate()

        ' e.X and e.Y are relative to the button, so releasing after dragging off it shows the
        ' resting image again without raising pressed.
        If Me.ClientRectangle.Contains(e.X, e.Y) Then
            RaiseEvent pressed(Me, New EventArgs)
        End If
    End Sub

End Class
