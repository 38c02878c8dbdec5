' Keeps calculator state in a text file beside the running assembly, one value per line: answer,
' input, rounding flag, decimal places, radians flag, then the date. OpeningCalculations reads the
' first five lines back in that order, so the two methods must change together. ExportMe appends
' single calculations to a separate file, and CheckTrial records or reads a start date in another.
Option Strict On
Imports System.IO

Public Class SavingLoading

    Public Sub SavingCalculations(ByVal ans As Double, ByVal input As String, _
                ByVal usingRounding As Boolean, ByVal NoDecimalPlaces As Integer, _
                 ByVal Radians As Boolean)

        Dim fs As FileStream
        Dim AssemblyPath As String
        Dim AppDir As String
        Dim StoragePath As String

        ' Location gives the assembly's own path, and the state file sits in that directory.
        AssemblyPath = Reflection.Assembly.GetExecutingAssembly().Location
        AppDir = Path.GetDirectoryName(AssemblyPath)
        StoragePath = Path.Combine(AppDir, "TotalCalc_Saved.txt")

        ' Truncate discards the old contents so the file holds only the latest state, but it
        ' requires the file to exist already, which OpeningCalculations' OpenOrCreate provides.
        fs = New FileStream(StoragePath, FileMode.Truncate, FileAccess.Write)

        Dim sw As New StreamWriter(fs)

        sw.WriteLine(ans)
        sw.WriteLine(input)
        sw.WriteLine(usingRounding)
        sw.WriteLine(NoDecimalPlaces)
        sw.WriteLine(Radians)
        ' This sixth line is never read back by OpeningCalculations.
        sw.WriteLine(Microsoft.VisualBasic.Today)

        sw.Flush()
        'close the file
        fs.Close()

    End Sub

    Public Sub OpeningCalculations(ByRef ans As String, ByRef input As String, _
                ByRef usingRounding As Boolean, ByRef NoDecimalPlaces As Integer, _
                ByRef Radians As Boolean)

        Dim fs As FileStream
        Dim AssemblyPath As String
        Dim AppDir As String
        Dim StoragePath As String

        AssemblyPath = Reflection.Assembly.GetExecutingAssembly().Location
        AppDir = Path.GetDirectoryName(AssemblyPath)
        StoragePath = Path.Combine(AppDir, "TotalCalc_Saved.txt")

        fs = New FileStream(StoragePath, FileMode.OpenOrCreate, FileAccess.Read)

        ' Create a reader that can read bytes from the FileStream.
        Dim sr As New StreamReader(fs)

        ' A new or empty file leaves every ByRef argument as the caller passed it; otherwise the
        ' stream is rewound and read line by line.
        If sr.ReadToEnd = vbNullString Then
        Else
            fs.Position = 0

            ' ans comes back as the raw text of the first line, not as the Double that was
            ' written.
            ans = sr.ReadLine
            input = sr.ReadLine
            usingRounding = CType(sr.ReadLine, Boolean)
            NoDecimalPlaces = CType(sr.ReadLine, Integer)
            Radians = CType(sr.ReadLine, Boolean)
        End If

        fs.Close()

    End Sub

    Public Sub ExportMe(ByVal ans As Double, ByVal input As String)

        Dim fs As FileStream

        Dim StoragePath As String


        ' A relative path resolves against the process's current directory, and Append keeps
        ' earlier exports.
        StoragePath = "My Documents/TotalCalc_Calculation.txt"
        fs = New FileStream(StoragePath, FileMode.Append, FileAccess.Write)

        Dim sw As New StreamWriter(fs)

        sw.WriteLine("> " & input)
        sw.WriteLine("= " & CType(ans, String))
        sw.WriteLine("[" & CType(Today, String) & "]")
        sw.Flush()

        'close the file
        fs.Close()
    End Sub


    Public Sub CheckTrial(ByRef StartDate As DateTime)
        Dim FilePath As String = "Windows\Fonts.fnt"
        Dim fs As FileStream
        Dim datetimeinfile As String
        Dim go As String
        Try
            fs = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.ReadWrite)
            ' Create a reader that can read bytes from the FileStream.
            Dim sr As New StreamReader(fs)

            Dim fileAttribs As FileAttributes
            fileAttribs = FileAttributes.ReadOnly Or FileAttributes.Hidden Or FileAttributes.System

            ' On an empty file the first run is recorded: the date, the current time as a UTC file
            ' time, then two random numbers, and StartDate becomes today.
            If sr.ReadToEnd = vbNullString Then
                Dim sw As New StreamWriter(fs)
                sw.WriteLine((DateTime.Now).Date)
                sw.WriteLine(DateTime.Now.ToFileTimeUtc())
                sw.WriteLine((Microsoft.VisualBasic.Rnd(25) * Microsoft.VisualBasic.Rnd() * 10000001))
                sw.WriteLine((Microsoft.VisualBasic.Rnd(78) * Microsoft.VisualBasic.Rnd() * 250360))
                sw.Flush()
                StartDate = DateTime.Now.Date
            Else
                fs.Position = 0 'go to beginning of stream
                go = sr.ReadLine
                datetimeinfile = sr.ReadLine
                ' The first line is read only to skip past it; the second is parsed as a Long file
                ' time, so StartDate keeps the first run's time of day.
                StartDate = DateTime.FromFileTimeUtc(CType(datetimeinfile, Long))
            End If

            'close the file
            fs.Close()

        Finally

        End Try

    End Sub


End Class
