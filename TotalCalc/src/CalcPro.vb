' A Windows Forms calculator whose keys insert text into the Input box; on "=" the text is
' evaluated and the result is shown in Answer. Evaluation runs in two stages. ConstantCheck,
' Check_For_String and Insert_Value first rewrite the words pi, ans, M and Rnd as numbers, adding
' implied multiplication. A hand-written tokenizer and precedence-climbing parser (NextToken,
' MatchToken, Parse, EvaluateFunction, Factorial) then read the rewritten string through the
' shared cursor fields e_input, Token and e_spelling. State kept between key presses, such as ANS,
' Memory, radians and JustEXE, links one calculation to the next. SavingLoading stores each
' evaluation and restores the last one at load.
Option Strict Off
Option Explicit On 
Imports System.Math
Imports System.Drawing.Color
Imports System.Windows.Forms.Clipboard
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Public Class CalcPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each key is a MyButton wrapper that init attaches to a designer control, and every pressed
    ''' event below is routed to Button_Pressed, which dispatches on the wrapper's BntFunction
    ''' string.
    ''' </summary>
    Friend WithEvents ReplayRightButton As New MyButton
    Friend WithEvents ReplayLeftButton As New MyButton
    Friend WithEvents ClrButton As New MyButton
    Friend WithEvents AddButton As New MyButton
    Friend WithEvents EqualsButton As New MyButton
    Friend WithEvents MinusButton As New MyButton
    Friend WithEvents DivideButton As New MyButton
    Friend WithEvents TimesButton As New MyButton
    Friend WithEvents BackSpaceButton As New MyButton
    Friend WithEvents InverseButton As New MyButton
    Friend WithEvents HyperbolicButton As New MyButton
    Friend WithEvents DegreesButton As New MyButton
    Friend WithEvents RadiansButton As New MyButton
    Friend WithEvents SineButton As New MyButton
    Friend WithEvents CosButton As New MyButton
    Friend WithEvents TanButton As New MyButton
    Friend WithEvents LogButton As New MyButton
    Friend WithEvents LnButton As New MyButton
    Friend WithEvents MemPlusButton As New MyButton
    Friend WithEvents MemClrButton As New MyButton
    Friend WithEvents MemButton As New MyButton
    Friend WithEvents SquareButton As New MyButton
    Friend WithEvents SquareRootButton As New MyButton
    Friend WithEvents PiButton As New MyButton
    Friend WithEvents eButton As New MyButton
    Friend WithEvents PowerButton As New MyButton
    Friend WithEvents FactorialButton As New MyButton
    Friend WithEvents FractionButton As New MyButton
    Friend WithEvents HalfFractionButton As New MyButton
    Friend WithEvents RndButton As New MyButton
    Friend WithEvents PercentButton As New MyButton
    Friend WithEvents NO1 As New MyButton
    Friend WithEvents NO2 As New MyButton
    Friend WithEvents NO3 As New MyButton
    Friend WithEvents NO4 As New MyButton
    Friend WithEvents NO5 As New MyButton
    Friend WithEvents NO6 As New MyButton
    Friend WithEvents NO7 As New MyButton
    Friend WithEvents NO8 As New MyButton
    Friend WithEvents NO9 As New MyButton
    Friend WithEvents DotButton As New MyButton
    Friend WithEvents DoubleNaughtButton As New MyButton
    Friend WithEvents NaughtButton As New MyButton
    Friend WithEvents OpenBracketButton As New MyButton
    Friend WithEvents CloseBracketButton As New MyButton
    Friend WithEvents ExponentButton As New MyButton
    Friend WithEvents AnsButton As New MyButton

    'Variables for function EVALUATION
    Private ClickedOn As PictureBox
    ''' <summary>
    ''' The unread remainder of the expression. NextToken removes characters from its front and
    ''' sometimes pushes one back, and MatchToken may append a closing bracket to it.
    ''' </summary>
    Private e_input As String
    ''' <summary>
    ''' The kind of the current token: "num", "id", a lowercase keyword, or the operator text
    ''' itself. It has no text once the input is used up.
    ''' </summary>
    Private Token As String
    ''' <summary>
    ''' The text of the current token, such as the digits of a number or the name of a function,
    ''' read by Parse and quoted in error messages.
    ''' </summary>
    Private e_spelling As String
    ''' <summary>
    ''' Cleared by Evaluate at the start of each parse. Parse's operator loop runs only while it is
    ''' False, and Evaluate's return value is built from it.
    ''' </summary>
    Private ErrorFlag As Boolean
    ''' <summary>
    ''' True means trig arguments and inverse-trig results are in radians; when False,
    ''' EvaluateFunction converts. It is saved and restored with each calculation and kept in step
    ''' with the Deg/Rad keys and menu items.
    ''' </summary>
    Private radians As Boolean = True
    ''' <summary>
    ''' The last result as text, "0" until a calculation is made or one is restored at load. It is
    ''' substituted for "ans", prefilled as Ans when an operator follows a result, and used by
    ''' memory, percent, copy and export.
    ''' </summary>
    Private ANS As String = "0"
    ''' <summary>
    ''' Changed by M+, M- and MClr. Any nonzero value is drawn as an indicator on PictureBox1.
    ''' </summary>
    Private Memory As Double
    ''' <summary>
    ''' True right after an evaluation. The next ordinary key then clears the input first, and the
    ''' fraction keys only act while it is True.
    ''' </summary>
    Private JustEXE As Boolean
    ''' <summary>
    ''' Reset before each evaluation and set by Parse whenever a "/" is applied; it makes Percentage
    ''' return ANS*100 instead of a ratio.
    ''' </summary>
    Private UsedDivide As Boolean = False
    ''' <summary>
    ''' The last expression evaluated. Pressing the left replay key with the caret at 0 puts it back
    ''' in the input box.
    ''' </summary>
    Private previousInput As String
    Private saveload As SavingLoading
    ''' <summary>
    ''' While it is True the next evaluation skips parsing, and the flag is cleared afterwards.
    ''' </summary>
    Private matherror As Boolean
    Private accuracySettings As New AccuracySettings
    ''' <summary>
    ''' Set from the clock's milliseconds at load and passed to Rnd by EvaluateFunction.
    ''' </summary>
    Private RandomSeed As Long
    '----------------------------------------------------

    Public Sub New()
        ' init must run after InitializeComponent, because it attaches the wrappers to controls
        ' that InitializeComponent creates.
        MyBase.New()
        InitializeComponent()
        init()
    End Sub

    ''' <summary>
    ''' Process entry point; the message loop runs until the form closes or Application.Exit is
    ''' called.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(New CalcPro())
    End Sub

    ''' <summary>
    ''' Returns -1 when parsing ends without the error flag and 0 otherwise, because Not False
    ''' converts to -1. Callers test for a nonzero result, and value is written in both cases.
    ''' Input left over after the expression throws, except spaces and one closing bracket: a
    ''' stray one, or the one MatchToken appends for an unclosed bracket.
    ''' </summary>
    Public Function Evaluate(ByVal s As String, ByRef value As Double) As Integer
        ErrorFlag = False

        ' NextToken consumes e_input from the front, and the first token is read before Parse
        ' starts.
        e_input = s
        NextToken()
        ' Level 1 admits every binary operator, so the whole expression is consumed until a token
        ' that no rule accepts.
        value = Parse(1)
        ' After Parse, Token holds the first unconsumed token and e_input the rest. Their
        ' concatenation is therefore the unparsed tail: a leftover number such as the 3 in "2 3"
        ' is non-empty and throws.
        If Trim(Token & e_input) <> "" And Trim(Token & e_input) <> ")" Then Throw New Exception()
        Return CInt(Not ErrorFlag)
    End Function

    ''' <summary>
    ''' Precedence climbing: p is the lowest binding level an operator may have and still be taken
    ''' here, and higher numbers bind tighter. The levels are and 5, comparisons 6, + and - 7, mod
    ''' 8, \ 9, * and / 10, ^ 11 and postfix ! 12. Each right operand is parsed one level higher, so
    ''' 2+3*4 gives 14, except that of ^, which is parsed at 11 so 2^3^2 gives 2^9.
    ''' </summary>
    Public Function Parse(ByVal p As Integer) As Double
        Dim T As Double
        Dim f As String

        ' Val reads the longest numeric prefix of e_spelling, including an exponent. "1e3" gives
        ' 1000, and "1.2.3" gives 1.2.
        If Token = "num" Then
            T = Val(e_spelling)
            NextToken()
        ElseIf Token = "-" Then
            NextToken()
            T = -Parse(11)
        ElseIf Token = "not" Then
            ' Not works bitwise on the operand rounded to Long, and the operand includes
            ' comparisons. "not 1=2" is Not 0, which is -1.
            NextToken()
            T = Not CLng(Parse(6))
        ElseIf Token = "(" Then
            ' A bracket restarts at level 1. A missing ")" at the end is supplied by MatchToken,
            ' so "(2+3" still gives 5.
            NextToken()
            T = Parse(1)
            MatchToken(")")
        ElseIf Token = "id" Then
            ' An identifier must be followed by a bracketed argument, and the argument is a full
            ' expression. NextToken's "(ANS)" append lets a bare three-letter name at the end,
            ' such as "sin", take the last answer.
            f = e_spelling
            NextToken()
            MatchToken("(")
            T = Parse(1)
            MatchToken(")")
            T = EvaluateFunction(f, T)
        Else
            ' Anything else in operand position, such as a leading "*" or the end of the input,
            ' raises a plain Exception, which the form reports as "Syntax Error".
            If Not ErrorFlag Then Throw New Exception()
        End If

        While Not ErrorFlag
            If p <= 11 And Token = "^" Then
                NextToken()  'exponentiate is right associative
                T = T ^ Parse(11)
            ElseIf p <= 10 And Token = "*" Then
                NextToken()
                ' Both * and / take their right operand at 11 and loop for the next one, so they
                ' associate left: 8/2/2 gives (8/2)/2 = 2.
                T = T * Parse(11)
            ElseIf p <= 10 And Token = "/" Then

                NextToken()
                T = T / Parse(11)
                UsedDivide = True
            ElseIf p <= 9 And Token = "\" Then
                NextToken()
                ' Integer division rounds both sides to Long first, using banker's rounding. 7.5\2
                ' becomes 8\2 = 4.
                T = CLng(T) \ CLng(Parse(10))
            ElseIf p <= 8 And Token = "mod" Then
                NextToken()
                ' Mod works on Doubles and keeps fractions, so 7.5 mod 2 gives 1.5.
                T = T Mod Parse(9)
            ElseIf p <= 7 And Token = "+" Then
                NextToken()
                T = T + Parse(8)
            ElseIf p <= 7 And Token = "-" Then
                NextToken()
                T = T - Parse(8)
            ElseIf p <= 6 And Token = "=" Then
                NextToken()
                ' CInt of a Boolean gives -1 for True and 0 for False. 2<3 evaluates to -1, and
                ' comparisons can then feed into and.
                T = CInt(T = Parse(7))
            ElseIf p <= 6 And Token = "<" Then
                NextToken()
                T = CInt(T < Parse(7))
            ElseIf p <= 6 And Token = ">" Then
                NextToken()
                T = CInt(T > Parse(7))
            ElseIf p <= 6 And Token = "<>" Then
                NextToken()
                T = CInt(T <> Parse(7))
            ElseIf p <= 6 And Token = "<=" Then
                NextToken()
                T = CInt(T <= Parse(7))
            ElseIf p <= 6 And Token = ">=" Then
                NextToken()
                T = CInt(T >= Parse(7))
            ElseIf p <= 5 And Token = "and" Then
                NextToken()
                ' With Option Strict Off, And on Doubles is a bitwise And of the values converted
                ' to Long. 6 and 3 gives 2.
                T = T And Parse(6)
            ElseIf p <= 12 And Token = "!" Then
                NextToken()
                ' Postfix ! is the only operator allowed at level 12, so it also applies inside
                ' exponent operands. 2^3! parses the exponent as 3! = 6 and gives 64.
                T = Factorial(T)
            Else
                Exit While
            End If
        End While
        Return T
    End Function

    ''' <summary>
    ''' Maps a function name, in any case, to its value for one argument. Degree conversion,
    ''' rounding of trig noise to zero and trimming of long results are applied afterwards.
    ''' </summary>
    Public Function EvaluateFunction(ByVal fun As String, ByVal arg As Double) As Double
        Dim T As Double

        ' Randomize reseeds the generator from the system timer on every function call, whatever
        ' the function.
        Randomize()
        Select Case LCase(fun)
            Case "abs" : T = Math.Abs(arg)
            Case "exp" : T = Math.Exp(arg)
            Case "fix" : T = Fix(arg)
            Case "int" : T = Int(arg)
            Case "ln" : T = Math.Log(arg)
            Case "log" : T = Math.Log10(arg)
            ' Rnd returns a value from 0 up to but not including 1, scaled here by arg, so rnd(10)
            ' lies in [0,10).
            Case "rnd" : T = Rnd(RandomSeed) * arg
            Case "sgn" : T = Math.Sign(arg)
            Case "sqr" : T = Math.Sqrt(arg)
            ' The square-root key inserts "√(", which NextToken accepts as the start of an
            ' identifier.
            Case "√" : T = Math.Sqrt(arg)
            ' The e key inserts "e(", so e(x) means e to the power x.
            Case "e" : T = Math.Exp(arg)
            Case Else
                ' In degree mode, only names that neither start with A nor end with H are
                ' converted to radians: sin, cos and tan. sin(90) becomes sin(pi/2) = 1, while
                ' asin's argument, a ratio, is left alone.
                If Not radians And (fun.Substring(0, 1).ToUpper <> "A") And (fun.Substring(fun.Length - 1, 1).ToUpper <> "H") Then
                    arg = arg * Math.PI / 180
                End If
                Select Case LCase(fun)
                    Case "sin" : T = Math.Sin(arg)
                    Case "asin" : T = Math.Asin(arg)
                    ' The hyperbolic functions and their inverses are built from Exp and Log.
                    ' Outside their domains, such as acosh below 1 or atanh beyond ±1, the result
                    ' is NaN or infinite rather than an error.
                    Case "sinh" : T = (Math.Exp(arg) - Math.Exp(-arg)) / 2
                    Case "asinh" : T = Math.Log(arg + Math.Sqrt(arg ^ 2 + 1))
                    Case "cos" : T = Math.Cos(arg)
                    Case "acos" : T = Math.Acos(arg)
                    Case "cosh" : T = (Math.Exp(arg) + Math.Exp(-arg)) / 2
                    Case "acosh" : T = Math.Log(arg + Math.Sqrt(arg ^ 2 - 1))
                    Case "tan" : T = Math.Tan(arg)
                    Case "atan" : T = Math.Atan(arg)
                    Case "tanh" : T = (Math.Exp(arg) - Math.Exp(-arg)) / (Math.Exp(arg) + Math.Exp(-arg))
                    Case "atanh" : T = (Math.Log((arg + 1) / (1 - arg))) / 2


                    ' The message names the function, but the form's generic catch shows only
                    ' "Syntax Error" for a plain Exception.
                    Case Else : If Not ErrorFlag Then Throw New Exception("undefined function '" + fun + "'")
                End Select
        End Select

        ' Inverse circular results come back in radians and are turned into degrees here, so
        ' asin(1) in degree mode gives 90. Inverse hyperbolics, which end in H, and abs are skipped.
        If Not radians And (fun.Substring(0, 1).ToUpper = "A") And (fun.Substring(fun.Length - 1, 1).ToUpper <> "H") And LCase(fun) <> "abs" Then
            T = T * 180 / Math.PI
        End If
        Dim e As Double
        ' For sin, cos and tan, results whose text ends in a two-digit negative exponent of 15 or
        ' more become 0. sin(pi) gives about 1.22E-16: the text ends "E-16", 16 >= 15, so T = 0. A
        ' three-digit exponent such as E-100 does not match the pattern.
        If fun.ToLower = "sin" Or fun.ToLower = "cos" Or fun.ToLower = "tan" Then
            If T.ToString.Length > 5 Then
                If T.ToString.Substring(T.ToString.Length - 4, 2) = "E-" Then
                    If Int(T.ToString.Substring((T.ToString.Length - 2))) >= 15 Then
                        T = 0
                    End If
                End If
            End If
        End If
        ' Results whose text is longer than 16 characters are cut to 13 decimals after scaling to
        ' about one leading digit. For -0.123456789012345, e = Round(Log10(0.1234…)) = -1, the
        ' value is scaled to -1.23456789012345, rounded to 13 places, then scaled back.
        If T.ToString.Length > 16 And T <> 0 Then
            e = Log10(Math.Abs(T))
            e = Math.Round(e)
            T = T * Math.Pow(10, -e)
            T = Math.Round(T, 13)
            T = T * Math.Pow(10, e)
        End If
        EvaluateFunction = T
    End Function

    Public Sub NextToken()
        'Purpose:  Get next token, ignoring whitespace
        'Ensures:  prior to call, Token member contains first character of e_input
        '             "num" if e_input begins with integer or floating point number,
        '           in which case e_spelling contains largest such number.
        '           "id" if e_input begins with an identifier,
        '             in which case e_spelling contains longest possible identifier
        '             that's not a keyword, and the Token is lowercase of e_spelling
        '           otherwise first character of e_input.
        'Requires: All white space must be space or tab or CR or LF

        Dim c As String

        ' Both are cleared so that a token from the previous call cannot survive when the input is
        ' exhausted.
        Token = ""
        e_spelling = ""

        ' Whitespace is skipped. If the input runs out first, c is never set, and the token ends
        ' up with no text, which Parse and Evaluate treat as the end.
        Do
            If (e_input = "") Then Exit Do
            c = e_input.Substring(0, 1)
            e_input = Mid$(e_input, 2)
        Loop While c = " " Or c = vbTab Or c = vbCr Or c = vbLf

        Select Case LCase(c)           'LCase to remove any ambiguity with "E"
            ' A number may start with a digit or a dot.
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "."
                Token = "num"
                Do

                    ' An e inside a number also takes the following character, so the exponent
                    ' keeps its sign: "1e-5" is read whole. An e as the very last character makes
                    ' Substring throw, which surfaces as a syntax error.
                    If c.ToLower = "e" Then
                        e_spelling += c
                        c = e_input.Substring(0, 1)
                        e_input = Mid$(e_input, 2)
                    End If
                    e_spelling += c
                    ' At the end of the input nothing is left to put back after the loop.
                    If (e_input = "") Then c = "" : Exit Do
                    c = e_input.Substring(0, 1)
                    e_input = Mid$(e_input, 2)


                Loop While (c >= "0" And c <= "9") Or (c = ".") Or (c.ToLower = "e")
                ' The first character that cannot belong to the number is pushed back for the next
                ' call.
                e_input = c + e_input
            ' LCase lets capital letters start an identifier. The first character keeps its case
            ' in e_spelling, and later characters are lowercased.
            Case "a" To "z", "_", "√"
                Token = "id"
                Do
                    e_spelling += c
                    ' When the input ends right after a three-letter name such as "sin" or "log",
                    ' "(ANS)" is appended to the unread input and to the Input box. The loop then
                    ' reads "(" and stops.
                    If (e_input = "") Then
                        If e_spelling.Length = 3 Then
                            e_input = "(" & ANS & ")"
                            Input.Text &= "(ANS)"
                        Else
                            Exit Do
                        End If
                    End If
                    c = LCase(e_input.Substring(0, 1))
                    e_input = Mid$(e_input, 2)
                Loop While (c >= "a" And c <= "z") Or (c = "_") Or (c >= "0" And c <= "9")
                e_input = c + e_input
                ' isKeyword keeps its -1 only for the listed words, which become their own Token.
                ' Any other name stays "id". Only and, mod and not have a meaning in Parse.
                Dim isKeyword As Integer = -1
                Select Case LCase(e_spelling)
                    Case "and"
                    Case "eqv"
                    Case "imp"
                    Case "mod"
                    Case "not"
                    Case "or"
                    Case "xor"
                    Case Else
                        isKeyword = 0
                End Select

                If isKeyword <> 0 Then Token = LCase(e_spelling)

            ' One look-ahead character turns < or > into <=, >=, <> or ><>>. With nothing after
            ' the < or >, Substring throws, and the error is shown as a syntax error.
            Case "<", ">"
                Token = c
                c = e_input.Substring(0, 1)
                If c = "=" Or c = ">" Then
                    Token += c
                    e_input = Mid$(e_input, 2)
                End If
            ' Any other character, such as + ( ) ^ or !, is its own token.
            Case Else
                Token = c
        End Select

        ' For operators and other single characters, e_spelling mirrors Token so error messages
        ' can quote the text.
        If e_spelling = "" Then e_spelling = Token
    End Sub

    Public Sub MatchToken(ByVal expected As String)
        'Check expected == Token.
        'If yes, then NextToken().
        'If no, then print error message.

        If Not ErrorFlag And Token <> expected Then
            ' When a ")" is missing and at most one character of input remains, a ")" is appended
            ' instead of failing. The NextToken below then makes it the current token, and
            ' Evaluate's leftover check tolerates it.
            If e_input.Length <= 1 And expected = ")" Then
                e_input += ")"
            Else
                ' The form prefixes this message with "Syntax Error", giving for example "Syntax
                ' Error; Expected (, got '+'".
                Throw New MyException("; Expected " & expected & ", got '" & e_spelling & "'")
            End If
        End If
        ' The token is advanced even after a bracket was appended, so the parser always moves past
        ' the expected position.
        NextToken()
    End Sub

    ''' <summary>
    ''' Replaces every case-insensitive occurrence of search with its value, building the result in
    ''' first_part one character at a time. The memory M is not matched where it begins mod, so the
    ''' mod operator is left alone. A partial match at the end is kept as typed. entrystring must
    ''' not be empty, or the first Substring throws.
    ''' </summary>
    Public Sub Check_For_String(ByVal search As String, ByRef entrystring As String)
        Dim instances_found As Integer = 0
        Dim string_to_find As String = Nothing
        Dim letter As String
        Dim first_part As String
        Dim entry As String = entrystring
        Do
            letter = entry.Substring(0, 1)
            entry = entry.Substring(1)

            ' Each letter is compared with the next unmatched character of search. For "2pi", '2'
            ' fails and goes to first_part, 'p' and 'i' match, and the full match is replaced. A
            ' failed partial match is flushed with the current letter, and that letter is not
            ' retried as the start of a new match, so "ppi" is kept as typed.
            If letter.ToLower = search(instances_found).ToString.ToLower And (search <> "M" Or Not (letter & entry).ToLower.StartsWith("mod")) Then
                instances_found += 1
                string_to_find += letter
                If instances_found = search.Length Then
                    ' The rest of the text is passed so that Insert_Value can add a "*" when a
                    ' letter, digit or bracket follows.
                    Call Insert_Value(first_part, search, entry)
                    instances_found = 0
                    string_to_find = Nothing

                End If
            Else
                instances_found = 0
                ' Letters that are not part of a match are copied through with any partial match
                ' pending before them.
                first_part += string_to_find & letter
                string_to_find = Nothing

            End If
        Loop Until entry = ""

        ' A partial match still pending when the text ends is appended as typed.
        entrystring = first_part & string_to_find
    End Sub

    ''' <summary>
    ''' Appends the value named by search to first_part, adding "*" where the typed text implies
    ''' multiplication. The names must match exactly as ConstantCheck passes them; any other leaves
    ''' the value at 0.
    ''' </summary>
    Public Sub Insert_Value(ByRef first_part As String, ByVal search As String, ByRef last_part As String)
        Dim letter As String
        Dim inserter As Double
        Select Case search
            Case "pi"
                inserter = PI
            Case "ans"
                inserter = CDbl(ANS)
            Case "M"
                inserter = Memory
            Case "Rnd"
                inserter = Rnd()

        End Select

        ' A value that directly follows anything other than "(" or + - * / ^, such as a digit, ")"
        ' or letter, gets a "*" before it. "2pi" becomes "2*3.14159265358979", while "(pi" gets
        ' none.
        If first_part <> "" Then
            If first_part.Substring(first_part.Length - 1, 1) <> "(" And Not first_part.EndsWith("+") And Not first_part.EndsWith("-") And Not first_part.EndsWith("*") And Not first_part.EndsWith("/") And Not first_part.EndsWith("^") Then
                first_part = first_part & "*" & inserter
            ElseIf first_part.Substring(first_part.Length - 1, 1) = "(" Or first_part.EndsWith("+") Or first_part.EndsWith("-") Or first_part.EndsWith("*") Or first_part.EndsWith("/") Or first_part.EndsWith("^") Then
                first_part = first_part & inserter
            End If
        Else
            ' With nothing before the match, the value's text starts the result.
            first_part = inserter
        End If

        ' A lowercase letter, digit or "(" right after the match also implies multiplication.
        ' "pi2" becomes "3.14159265358979*2", and "ans(1)" becomes ANS*(1).
        If last_part <> "" Then
            letter = last_part.Substring(0, 1)
            If (letter >= "a" And letter <= "z") Or (letter >= "0" And letter <= "9") Or letter = "(" Then
                first_part = first_part & "*"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Substitutes values in a fixed order. Because Rnd is matched case-insensitively, a typed
    ''' rnd(5) is turned into a random number before parsing and reaches Parse as that number times
    ''' (5). A lowercase m is memory too, except where it begins mod.
    ''' </summary>
    Public Sub ConstantCheck(ByRef entrystring As String)
        Check_For_String("pi", entrystring)
        Check_For_String("ans", entrystring)
        Check_For_String("M", entrystring)
        Check_For_String("Rnd", entrystring)
    End Sub

    ''' <summary>
    ''' Works for whole numbers from 0 to 170, since 170! is the largest that fits in a Double, and
    ''' refuses negative ones.
    ''' Answer starts at n and is multiplied by 2 up to n-1, so for 5 that is 5*2*3*4 = 120. Both 0
    ''' and 1 give 1.
    ''' </summary>
    Public Function Factorial(ByVal n As Double) As Double
        ' Splitting the number's text at "." tests whether it is whole. For 2.5 the integer part
        ' "2" differs from 2.5, so it is refused. Text without a dot, such as "1E+20", passes this
        ' test and is then stopped by the range checks.
        Dim t As String() = n.ToString.Split(".")
        Dim i As Integer
        Dim Answer As Double

        If n = 0 Then
            Answer = 1
        ElseIf n <> CDbl(t(0)) Then
            ' MessageException text is shown verbatim by the form's Evaluate.
            Throw New MessageException("The number you would like to work out the factorial of must be a whole number")
        ElseIf n < 0 Then
            Throw New MessageException("The number you would like to work out the factorial of must not be negative")
        ElseIf n > 170 Then
            Throw New MessageException("The number you would like to work out the factorial of must be less than 170")
        Else
            Answer = n
            For i = 2 To n - 1
                Answer *= i
            Next
        End If
        Return Answer
    End Function

#Region "Init"

    ''' <summary>
    ''' Connects each wrapper to its designer control and sets its label and the text it inserts.
    ''' Button_Pressed compares BntFunction with the same strings used as Text for keys such as M+,
    ''' Inv, Deg and %, which get no BntFunction here.
    ''' </summary>
    Public Sub init()

        Me.ClrButton.attach(Me.ClrBnt)
        ClrButton.Text = "Clr"
        ClrButton.BntFunction = "Clr"

        AddButton.Text = "+"
        AddButton.attach(AddBnt)

        MinusButton.Text = "-"
        MinusButton.attach(MinusBnt)

        DivideButton.Text = "/"
        DivideButton.attach(DivideBnt)


        TimesButton.Text = "*"
        TimesButton.attach(TimesBnt)

        EqualsButton.Text = "="
        EqualsButton.attach(EqualsBnt)
        EqualsButton.BntFunction = "="


        BackSpaceButton.attach(BackSpaceBnt)
        BackSpaceButton.Text = "BS"
        BackSpaceButton.BntFunction = "BS"

        NO1.Text = "1"
        NO1.attach(Bnt1)

        NO2.Text = "2"
        NO2.attach(Bnt2)

        NO3.Text = "3"
        NO3.attach(Bnt3)

        NO4.Text = "4"
        NO4.attach(Bnt4)

        NO5.Text = "5"
        NO5.attach(Bnt5)

        NO6.Text = "6"
        NO6.attach(Bnt6)

        NO7.Text = "7"
        NO7.attach(Bnt7)

        NO8.Text = "8"
        NO8.attach(Bnt8)

        NO9.Text = "9"
        NO9.attach(Bnt9)

        DotButton.Text = "."
        DotButton.attach(BntDot)

        NaughtButton.Text = "0"
        NaughtButton.attach(BntNaught)

        DoubleNaughtButton.Text = "00"
        DoubleNaughtButton.attach(BntDoubleNaught)

        OpenBracketButton.Text = "("
        OpenBracketButton.attach(OpenBracketBnt)

        CloseBracketButton.Text = ")"
        CloseBracketButton.attach(CloseBracketBnt)

        ExponentButton.Text = "Exp"
        ' The Exp key inserts "E", which NextToken reads as the exponent of the number before it,
        ' for example 3E5.
        ExponentButton.BntFunction = "E"
        ExponentButton.attach(ExponentBnt)

        AnsButton.Text = "Ans"
        AnsButton.BntFunction = "Ans"
        AnsButton.attach(AnsBnt)

        InverseButton.Text = "Inv"
        InverseButton.attach(InvBtn)
        InverseButton.BntPurpose = 1
        InverseButton.BntType = 1
        InverseButton.SelectedColor = Color.Violet
        ' Inv and Hyp name each other as LinkedButton, as do Deg and Rad. Button_Pressed reads
        ' both keys' selected state to choose the trig labels and the mode.
        InverseButton.LinkedButton = HyperbolicButton

        HyperbolicButton.Text = "Hyp"
        HyperbolicButton.attach(HypBtn)
        HyperbolicButton.BntPurpose = 1
        HyperbolicButton.BntType = 1
        HyperbolicButton.SelectedColor = Color.Violet
        HyperbolicButton.LinkedButton = InverseButton

        DegreesButton.Text = "Deg"
        DegreesButton.attach(DegBtn)
        DegreesButton.BntPurpose = 1
        DegreesButton.BntType = 2
        DegreesButton.SelectedColor = Color.Aqua
        DegreesButton.LinkedButton = RadiansButton


        RadiansButton.Text = "Rad"
        RadiansButton.attach(RadBtn)
        RadiansButton.BntPurpose = 1
        RadiansButton.BntType = 2
        RadiansButton.SelectedColor = Color.Aqua
        RadiansButton.LinkedButton = DegreesButton
        ' Rad starts selected to match radians = True; CalcPro_Load switches both if the restored
        ' mode is degrees.
        RadiansButton.selected = True

        SineButton.Text = "Sin"
        SineButton.BntFunction = "Sin("
        SineButton.attach(SineBtn)

        CosButton.Text = "Cos"
        CosButton.BntFunction = "Cos("
        CosButton.attach(CosBtn)

        TanButton.Text = "Tan"
        TanButton.BntFunction = "Tan("
        TanButton.attach(TanBtn)

        ReplayRightButton.Text = ">"
        ReplayRightButton.BntFunction = "right"
        ReplayRightButton.attach(ReplayRight)

        ReplayLeftButton.Text = "<"
        ReplayLeftButton.BntFunction = "left"
        ReplayLeftButton.attach(ReplayLeft)

        LogButton.Text = "Log"
        LogButton.BntFunction = "log("
        LogButton.attach(LogBtn)

        LnButton.Text = "Ln"
        LnButton.BntFunction = "ln("
        LnButton.attach(LnBtn)

        MemPlusButton.Text = "M+"
        MemPlusButton.attach(MemPlus)

        MemClrButton.Text = "MClr"
        MemClrButton.attach(MemClr)

        MemButton.Text = "M"
        MemButton.attach(Mem)

        SquareButton.Text = "A²"
        ' Squaring is typed as the text "^2", so it obeys ^ precedence and right associativity.
        SquareButton.BntFunction = "^2"
        SquareButton.attach(Squared)

        SquareRootButton.Text = "√"
        SquareRootButton.BntFunction = "√("
        SquareRootButton.attach(SquareRoot)

        PiButton.Text = "Pi"
        PiButton.attach(PiBtn)

        eButton.Text = "e"
        eButton.BntFunction = "e("
        eButton.attach(eBtn)

        PowerButton.Text = "A^x"
        PowerButton.BntFunction = "^"
        PowerButton.attach(PowerBtn)

        FactorialButton.Text = "A!"
        FactorialButton.BntFunction = "!"
        FactorialButton.attach(FactorialBtn)

        HalfFractionButton.Text = "Xa/b"
        ' The two fraction keys are handled by utils.Prefs.fractionthing and only act right after
        ' an evaluation.
        HalfFractionButton.BntFunction = "HalfFraction"
        HalfFractionButton.attach(HalfFractionBtn)

        FractionButton.Text = "c/b"
        FractionButton.BntFunction = "Fraction"
        FractionButton.attach(FractionBtn)

        RndButton.Text = "Rnd"
        RndButton.BntFunction = "Rnd"
        RndButton.attach(RndBtn)

        PercentButton.Text = "%"
        PercentButton.attach(PercentBtn)


    End Sub

#End Region

    Private Sub Button_Pressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddButton.pressed, BackSpaceButton.pressed, ClrButton.pressed, CosButton.pressed, DegreesButton.pressed, DivideButton.pressed, DoubleNaughtButton.pressed, DotButton.pressed, eButton.pressed, EqualsButton.pressed, ExponentButton.pressed, FactorialButton.pressed, FractionButton.pressed, HalfFractionButton.pressed, HyperbolicButton.pressed, InverseButton.pressed, LnButton.pressed, LogButton.pressed, MemButton.pressed, MemClrButton.pressed, MemPlusButton.pressed, MinusButton.pressed, NaughtButton.pressed, NO1.pressed, NO2.pressed, NO3.pressed, NO4.pressed, NO5.pressed, NO6.pressed, NO7.pressed, NO8.pressed, NO9.pressed, OpenBracketButton.pressed, CloseBracketButton.pressed, PercentButton.pressed, PiButton.pressed, PowerButton.pressed, RadiansButton.pressed, RndButton.pressed, ReplayLeftButton.pressed, ReplayRightButton.pressed, SineButton.pressed, SquareButton.pressed, SquareRootButton.pressed, TanButton.pressed, TimesButton.pressed, AnsButton.pressed
        ' Dispatches on the wrapper's BntFunction string. Keys not matched by a branch fall
        ' through to the final Else, which inserts their text at the caret.
        Dim pressedButton As MyButton = DirectCast(sender, MyButton)
        If pressedButton.BntFunction = "Clr" Then
            ' The first Clr empties the input. A second Clr, on an already empty input, also
            ' clears the answer.
            If Input.Text = Nothing Then Answer.Text = Nothing
            Input.Text = Nothing

        ElseIf pressedButton.BntFunction = "=" Then
            ' Calls the private parameterless overload, which evaluates the input box and updates
            ' the display.
            Evaluate()

        ElseIf pressedButton.BntFunction = "Rad" Or pressedButton.BntFunction = "Deg" Then

            ' The key pressed sets the mode, and both keys are set to match it.
            If pressedButton.BntFunction = "Deg" Then
                radians = False
                RadiansSelect.Checked = False
                DegreesSelect.Checked = True
            Else
                radians = True
                RadiansSelect.Checked = True
                DegreesSelect.Checked = False
            End If
            DegreesButton.selected = Not radians
            RadiansButton.selected = radians
            DegreesButton.Invalidate()
            RadiansButton.Invalidate()

        ElseIf pressedButton.BntFunction = "right" Then

            ' Moving the caret counts as editing, so the next key edits the expression instead of
            ' starting a new one.
            Input.SelectionStart += 1
            JustEXE = False

        ElseIf pressedButton.BntFunction = "left" Then
            ' At the start of the text, the left key recalls the last evaluated expression for
            ' replay.
            If Input.SelectionStart <> 0 Then
                Input.SelectionStart -= 1
            ElseIf previousInput <> Nothing Then
                Input.Text = previousInput
            End If
            JustEXE = False

        ElseIf pressedButton.BntFunction = "BS" Then
            Dim selectpos As Integer = Input.SelectionStart
            ' An Integer compared with Nothing compares with 0, so backspace does nothing at caret
            ' 0. Otherwise it removes the character before the caret and moves the caret back one.
            If Input.TextLength >= 1 And Input.SelectionStart <> Nothing Then
                Input.Text = Input.Text.Remove(Input.SelectionStart - 1, 1)
                Input.SelectionStart = selectpos - 1
                Input.Refresh()
                JustEXE = False
            End If

        ElseIf pressedButton.BntFunction = "Inv" Then
            ' The four combinations of Inv and Hyp choose the trig keys: Inv alone gives
            ' Asin/Acos/Atan, neither gives sin/cos/tan, both give asinh/acosh/atanh, and Hyp
            ' alone gives sinh/cosh/tanh. Inv also turns M+ into M-.
            If pressedButton.selected And Not HyperbolicButton.selected Then

                SineButton.BntFunction = "Asin("
                SineButton.Text = "Asin"
                SineButton.Invalidate()
                CosButton.BntFunction = "Acos("
                CosButton.Text = "Acos"
                CosButton.Invalidate()
                TanButton.BntFunction = "Atan("
                TanButton.Text = "Atan"
                TanButton.Invalidate()
                MemPlusButton.BntFunction = "M-"
                MemPlusButton.Text = "M-"
                MemPlusButton.Invalidate()

            ElseIf pressedButton.selected = False And Not HyperbolicButton.selected Then
                SineButton.BntFunction = "sin("
                SineButton.Text = "sin"
                SineButton.Invalidate()
                CosButton.BntFunction = "cos("
                CosButton.Text = "cos"
                CosButton.Invalidate()
                TanButton.BntFunction = "tan("
                TanButton.Text = "tan"
                TanButton.Invalidate()
                MemPlusButton.BntFunction = "M+"
                MemPlusButton.Text = "M+"
                MemPlusButton.Invalidate()

            ElseIf pressedButton.selected And HyperbolicButton.selected Then

                SineButton.BntFunction = "asinh("
                SineButton.Text = "sinH"
                SineButton.Invalidate()
                CosButton.BntFunction = "acosh("
                CosButton.Text = "cosH"
                CosButton.Invalidate()
                TanButton.BntFunction = "atanh("
                TanButton.Text = "tanH"
                TanButton.Invalidate()
                MemPlusButton.BntFunction = "M-"
                MemPlusButton.Text = "M-"
                MemPlusButton.Invalidate()

            ElseIf pressedButton.selected = False And HyperbolicButton.selected Then
                SineButton.BntFunction = "sinh("
                SineButton.Text = "sinh"
                SineButton.Invalidate()
                CosButton.BntFunction = "cosh("
                CosButton.Text = "cosh"
                CosButton.Invalidate()
                TanButton.BntFunction = "tanh("
                TanButton.Text = "tanh"
                TanButton.Invalidate()
                MemPlusButton.BntFunction = "M+"
                MemPlusButton.Text = "M+"
                MemPlusButton.Invalidate()

            End If

        ElseIf pressedButton.BntFunction = "Hyp" Then

            ' Same mapping as the Inv branch, seen from the Hyp key; the M+/M- label is left as
            ' the Inv branch set it.
            If pressedButton.selected And Not InverseButton.selected Then
                SineButton.BntFunction = "sinh("
                SineButton.Text = "sinh"
                SineButton.Invalidate()
                CosButton.BntFunction = "cosh("
                CosButton.Text = "cosh"
                CosButton.Invalidate()
                TanButton.BntFunction = "tanh("
                TanButton.Text = "tanh"
                TanButton.Invalidate()

            ElseIf pressedButton.selected = False And Not InverseButton.selected Then
                SineButton.BntFunction = "sin("
                SineButton.Text = "sin"
                SineButton.Invalidate()
                CosButton.BntFunction = "cos("
                CosButton.Text = "cos"
                CosButton.Invalidate()
                TanButton.BntFunction = "tan("
                TanButton.Text = "tan"
                TanButton.Invalidate()

            ElseIf pressedButton.selected And InverseButton.selected Then

                SineButton.BntFunction = "asinh("
                SineButton.Text = "sinH"
                SineButton.Invalidate()
                CosButton.BntFunction = "acosh("
                CosButton.Text = "cosH"
                CosButton.Invalidate()
                TanButton.BntFunction = "atanh("
                TanButton.Text = "tanH"
                TanButton.Invalidate()

            ElseIf pressedButton.selected = False And InverseButton.selected Then
                SineButton.BntFunction = "Asin("
                SineButton.Text = "Asin"
                SineButton.Invalidate()
                CosButton.BntFunction = "Acos("
                CosButton.Text = "Acos"
                CosButton.Invalidate()
                TanButton.BntFunction = "Atan("
                TanButton.Text = "Atan"
                TanButton.Invalidate()

            End If


        ElseIf pressedButton.BntFunction = "M+" Then
            ' The input is evaluated first so the value added is current. If the input is empty or
            ' fails, the previous ANS is used. An infinite answer is not added.
            Call Evaluate()
            If ANS <> Nothing And ANS <> "Infinity" Then Memory += CDbl(ANS)

            PictureBox1.Invalidate()

        ElseIf pressedButton.BntFunction = "M-" Then
            Call Evaluate()
            If ANS <> Nothing And ANS <> "Infinity" Then Memory -= CDbl(ANS)

            PictureBox1.Invalidate()

        ElseIf pressedButton.BntFunction = "%" Then
            ' Percent needs a fresh ANS, because Percentage compares it with the last number
            ' typed.
            Call Evaluate()
            Percentage()

        ElseIf pressedButton.BntFunction = "MClr" Then
            Memory = 0
            PictureBox1.Invalidate()

        ElseIf pressedButton.BntFunction = "Fraction" And JustEXE = True Or pressedButton.BntFunction = "HalfFraction" And JustEXE = True Then
            utils.Prefs.fractionthing(CDbl(ANS), Answer.Text, pressedButton.BntFunction)
        ElseIf pressedButton.BntFunction = "Fraction" And JustEXE = False Or pressedButton.BntFunction = "HalfFraction" And JustEXE = False Then
            Exit Sub
        Else


            Dim pos As Integer
            ' After a result, a new key starts a fresh expression. An operator key instead starts
            ' with "Ans", so typing +5 continues from the last answer once ConstantCheck replaces
            ' Ans.
            If JustEXE = True Then
                Input.Text = Nothing
                JustEXE = False
                Select Case pressedButton.BntFunction
                    Case "+", "-", "*", "/", "^2", "^"
                        Input.Text = "Ans"
                        Input.SelectionStart = Input.TextLength
                End Select
            End If

            ' Both branches below leave the caret just after the inserted text. Inserting "sin("
            ' at position 2 of "12+3" gives "12sin(+3" with the caret at 6.
            pos = Input.SelectionStart

            Input.Text = Input.Text.Insert(Input.SelectionStart, pressedButton.BntFunction)

            If ((pos = Input.TextLength - 1) Or ((pos = 0) And Input.Text = Nothing)) Then
                Input.SelectionStart = Input.TextLength
            Else
                Input.SelectionStart = pos + pressedButton.BntFunction.Length
            End If

            Select Case pressedButton.BntFunction
                ' Inv and Hyp apply to one function only: once any trig key has been used, both
                ' are cleared and the labels return to sin, cos, tan and M+.
                Case "sin(", "Asin(", "sinh(", "asinh(", "cos(", "Acos(", "cosh(", "acosh(", "tan(", "Atan(", "tanh(", "atanh("
                    InverseButton.selected = False
                    HyperbolicButton.selected = False
                    InverseButton.Invalidate()
                    HyperbolicButton.Invalidate()
                    SineButton.BntFunction = "sin("
                    SineButton.Text = "sin"
                    SineButton.Invalidate()
                    CosButton.BntFunction = "cos("
                    CosButton.Text = "cos"
                    CosButton.Invalidate()
                    TanButton.BntFunction = "tan("
                    TanButton.Text = "tan"
                    TanButton.Invalidate()
                    MemPlusButton.BntFunction = "M+"
                    MemPlusButton.Text = "M+"
                    MemPlusButton.Invalidate()
            End Select
            ' Focus returns to the input box so typing can continue, and PictureBox1 is repainted
            ' to update the indicators.
            Input.Focus()
            Input.ScrollToCaret()
            PictureBox1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Expresses ANS as a percentage of the last number in the input, found by scanning digits and
    ''' dots back from the end. For "50+25" with ANS 75 the scan collects "25" and gives 75/25*100 =
    ''' 300. If the expression used "/", the result is ANS*100 instead, so "1/4" gives 25.
    ''' </summary>
    Public Sub Percentage()
        Dim letter As String
        Dim position As Integer
        Dim calculation As String
        Dim lastNumber As String
        calculation = Input.Text
        position = calculation.Length
        ' Nothing is done when the input is empty, when it already equals the answer, or when the
        ' answer is 0.
        If Not (ANS = Input.Text Or Input.Text = Nothing Or CDbl(ANS) = 0) Then
            Do
                If lastNumber <> Nothing Then
                    lastNumber = lastNumber.Insert(0, letter)
                Else
                    lastNumber += letter
                End If
                letter = calculation.Substring(position - 1, 1)
                calculation = calculation.Substring(0, calculation.Length - 1)
                position -= 1
            Loop While ((letter >= "0" And letter <= "9") Or letter = ".") And position > 1
            Answer.Text = CStr(CDbl(ANS) / CDbl(lastNumber) * 100)
            If UsedDivide Then
                Answer.Text = CStr(CDbl(ANS) * 100)
            End If
            ' ANS follows the shown percentage, so the next key continues from it.
            ANS = Answer.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs the same substitution and parse as the "=" key, without rounding, showing or saving the
    ''' result, and returns Evaluate's flag.
    ''' </summary>
    Public Function EvaluateTest(ByVal entrystring As String, ByRef n As Double) As Integer
        ConstantCheck(entrystring)
        Return Evaluate(entrystring, n)
    End Function

    Private Sub Evaluate()
        Dim calculation As String
        Dim result As Double
        If Input.Text <> Nothing Then
            Try
                ' Cleared before each parse so that Percentage sees only divisions from this
                ' calculation.
                UsedDivide = False
                calculation = Input.Text
                ConstantCheck(calculation)
                If Not matherror Then
                    ' Only a successful parse updates the answer: it is rounded to the accuracy
                    ' setting, shown, and stored as text in ANS.
                    If Evaluate(calculation, result) <> 0 Then
                        RoundAnswer(result)
                        Answer.Text = result.ToString
                        ANS = CStr(result)
                    End If
                    ' These steps run after every parse that does not throw. The stored
                    ' calculation saves ANS, the input text, the accuracy settings and the angle
                    ' mode.
                    JustEXE = True
                    previousInput = Input.Text
                    saveload.SavingCalculations(CDbl(ANS), Input.Text, accuracySettings.AccuracyOn, accuracySettings.NoDecimalPlaces, radians)
                End If
                matherror = False
            Catch ex As MyException
                MsgBox("Syntax Error" & ex.Message)
                Input.Focus()
            Catch ex As MessageException
                MsgBox(ex.Message)
                Input.Focus()
            Catch ex As Exception
                MsgBox("Syntax Error")
                Input.Focus()
            End Try
        End If
    End Sub


#Region "Menu Strip"

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Application.Exit()
    End Sub

    Private Sub MemoryClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemoryClr.Click
        Memory = 0
        PictureBox1.Invalidate()
    End Sub

    ''' <summary>
    ''' The check state is read by PictureBox1_Paint to decide whether the memory value or only "M"
    ''' is drawn.
    ''' </summary>
    Private Sub MemoryDisplayed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemoryDisplayed.Click
        If MemoryDisplayed.Checked = False Then
            MemoryDisplayed.Checked = True
        Else
            MemoryDisplayed.Checked = False
        End If
    End Sub


    Private Sub Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copy.Click
        ' Copies the last answer unless the input box has focus, in which case the whole input
        ' text is copied.
        If Not Input.Focused Then
            utils.SystemClipboard.SetClipboardText(ANS)
        Else
            utils.SystemClipboard.SetClipboardText(Input.Text)
        End If

    End Sub

    ''' <summary>
    ''' Cut and Paste are enabled only while the input box has focus.
    ''' </summary>
    Private Sub Input_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Input.GotFocus
        Cut.Enabled = True
        Paste.Enabled = True
    End Sub
    Private Sub Input_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Input.LostFocus
        Cut.Enabled = False
        Paste.Enabled = False
    End Sub

    Private Sub CalcPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'CHECK FOR REGISTRATION
        saveload = New SavingLoading

        Dim Splash As New SplashScreen
        ' A stored name that fails CheckReg is cleared, so the trial path below runs.
        utils.Prefs.ReadRegInfo()
        If utils.Prefs.regName <> Nothing Then
            If utils.Prefs.CheckReg = False Then
                utils.Prefs.regName = Nothing
            End If
        End If
        Dim daysused As Long
        Dim datebegun As New Date
        If utils.Prefs.regName = Nothing Then
            saveload.CheckTrial(datebegun)

            ' DateDiff counts whole calendar days from the trial start to today.
            daysused = DateDiff(DateInterval.Day, datebegun.Date, Date.Now.Date)
            Splash.daysused = daysused
            ' A start date in the future or more than 10 days back is treated as 10 days used, the
            ' expired value.
            If Date.Now.Date < datebegun.Date Or Date.Now.Date > datebegun.Date.AddDays(10) Then
                Splash.daysused = 10
            End If
            Splash.ShowDialog()
            ' Retry on the splash opens the register dialog, marked as expired after 10 days. An
            ' expired trial ends the process at once on OK or Cancel, and so does OK on an expired
            ' splash.
            If Splash.DialogResult = Windows.Forms.DialogResult.Retry Then
                Dim A As New RegisterDialog
                If Splash.daysused >= 10 Then
                    A.hasexpired = True

                End If
                A.ShowDialog()
                If A.hasexpired = True And (A.DialogResult = Windows.Forms.DialogResult.OK Or A.DialogResult = Windows.Forms.DialogResult.Cancel) Then
                    End
                ElseIf A.hasexpired = False And A.DialogResult = Windows.Forms.DialogResult.Yes Then

                End If
            ElseIf Splash.DialogResult = Windows.Forms.DialogResult.OK And Splash.daysused >= 10 Then
                End
            End If

        End If
        Input.Focus()
        ' Restores the last saved calculation into the answer and input boxes, the accuracy
        ' settings and radians. The lines below then bring the mode keys and menu checks into line
        ' with radians.
        saveload.OpeningCalculations(Answer.Text, Input.Text, accuracySettings.AccuracyOn, accuracySettings.NoDecimalPlaces, radians)

        If radians = False Then
            DegreesButton.selected = True
            DegreesButton.Invalidate()
            RadiansButton.selected = False
            RadiansButton.Invalidate()
            RadiansSelect.Checked = False
            DegreesSelect.Checked = True
        Else
            RadiansSelect.Checked = True
            DegreesSelect.Checked = False
        End If
        ' ANS follows the restored answer text; with none restored it keeps its 0.
        If Answer.Text <> Nothing Then ANS = Answer.Text
        ' Milliseconds give a seed from 0 to 999 for EvaluateFunction's rnd.
        RandomSeed = Now.Millisecond
    End Sub

    Private Sub Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Paste.Click
        ' Clipboard text is inserted at the caret; the input box keeps its other text.
        If utils.SystemClipboard.IsClipboardTextAvailable Then Input.Text = Input.Text.Insert(Input.SelectionStart, utils.SystemClipboard.GetClipboardText)
    End Sub

    Private Sub CalcPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ' Clicking the form background moves focus to Answer, which disables Cut and Paste through
        ' Input_LostFocus.
        Answer.Focus()
    End Sub


    Private Sub ClearScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearScreen.Click
        Answer.Text = Nothing
        Input.Text = Nothing
    End Sub

    Private Sub Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Export.Click
        ' Re-evaluates first so the exported answer matches the current input.
        Evaluate()
        saveload.ExportMe(CDbl(ANS), Input.Text)
        MsgBox("The current calculation and answer have been exported under 'My Documents', to a file called 'TotalCalc_Calculation.txt'")
    End Sub

    Private Sub RadiansSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiansSelect.Click
        ' Mirrors the Deg/Rad key branch of Button_Pressed so the menu and the keys show the same
        ' mode.
        radians = True
        DegreesSelect.Checked = False
        DegreesButton.selected = False
        RadiansSelect.Checked = True
        RadiansButton.selected = True
        DegreesButton.Invalidate()
        RadiansButton.Invalidate()
    End Sub

    Private Sub DegreesSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DegreesSelect.Click
        radians = False
        DegreesSelect.Checked = True
        DegreesButton.selected = True
        RadiansSelect.Checked = False
        RadiansButton.selected = False
        DegreesButton.Invalidate()
        RadiansButton.Invalidate()
    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click
        Dim aboutDialog As New AboutScreen
        aboutDialog.ShowDialog()
    End Sub

    Private Sub Accuracy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accuracy.Click
        accuracySettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rounds through Decimal to the chosen number of places, using its default round-half-to-even:
    ''' 2.5 at 0 places gives 2, and 3.5 gives 4. Infinities, NaN and values beyond Decimal's range
    ''' make the conversion throw, which the caller reports as a syntax error.
    ''' </summary>
    Public Sub RoundAnswer(ByRef n As Double)
        If accuracySettings.AccuracyOn Then
            Dim dn As Decimal = n
            dn = Decimal.Round(dn, accuracySettings.NoDecimalPlaces)
            n = Convert.ToDouble(dn)
        End If
    End Sub


    Private Sub Input_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_Cut.Click, Cut.Click
        ' Cut takes the whole input text, not just the selection, and then empties the box.
        utils.SystemClipboard.SetClipboardText(Input.Text)
        Input.Text = Nothing
    End Sub


    Private Sub Input_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_Copy.Click
        utils.SystemClipboard.SetClipboardText(Input.Text)
    End Sub

    Private Sub Input_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_Paste.Click
        If utils.SystemClipboard.IsClipboardTextAvailable Then Input.Text = Input.Text.Insert(Input.SelectionStart, utils.SystemClipboard.GetClipboardText)
    End Sub

    Private Sub Input_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_Clear.Click
        Input.Text = Nothing
    End Sub


#End Region

    Private Sub CalcPro_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Any repaint of the form also redraws the indicator overlay.
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim overlayFont As New System.Drawing.Font("Microsoft Sans Serif", 9, System.Drawing.FontStyle.Regular)

        ' Draws the decimal-places tag when accuracy is on, and a memory marker whenever Memory is
        ' nonzero: the full value if MemoryDisplayed is checked, else just "M". The font is
        ' created and disposed on each paint.
        If accuracySettings.AccuracyOn Then
            e.Graphics.DrawString(CStr(accuracySettings.NoDecimalPlaces) & ".d.p", overlayFont, System.Drawing.Brushes.PaleTurquoise, 193, 49)
        End If
        If Memory <> Nothing Then
            If MemoryDisplayed.Checked = True Then
                e.Graphics.DrawString("M = " & CStr(Memory), overlayFont, System.Drawing.Brushes.DarkRed, 10, 49)
            Else
                e.Graphics.DrawString("M", overlayFont, System.Drawing.Brushes.DarkRed, 10, 49)
            End If
        End If
        overlayFont.Dispose()
    End Sub


    Private Sub RegisterMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterMe.Click
        ' The register dialog opens unless a stored name passes CheckReg.
        If utils.Prefs.regName <> Nothing Then
            If utils.Prefs.CheckReg = True Then
                MsgBox("TotalCalc is already registered")
            Else
                Dim register As New RegisterDialog
                register.ShowDialog()
            End If
        Else
            Dim register As New RegisterDialog
            register.ShowDialog()
        End If

    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help.Click
        ' The help window is modal, so the calculator waits until it closes.
        Dim Helper As New Help
        Helper.ShowDialog()
    End Sub
End Class
