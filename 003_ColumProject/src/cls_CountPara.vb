' Keeps three lookup tables, Fa, Ft and Fy, in ArrayLists. The constructor fills them from
' STEELFA.INI, STEELFT.INI and STEELFY.INI in the assembly's folder, or from built-in defaults
' when a file is absent. Each INI file holds a count line, then three lines per row. Each
' WriteLoad routine saves its table and then empties it, so a later Get returns its fallback until
' the matching Load runs again. Getft finds the band that contains a number, while Getfa and Getfy
' match a grade given as a number or a letter A to D. Option Strict Off lets untyped grades and
' untyped ArrayList items be assigned without casts.
Option Strict Off
Option Explicit On
Public Class cls_CountPara
    ''' <summary>
    ''' Holds the full path of the assembly file itself; every INI path comes from passing it
    ''' through GetDirOrFile with iDir to get its folder.
    ''' </summary>
    Private CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    ''' <summary>
    ''' The three public tables hold CFa, CFt and CFy rows. Each stays filled until its WriteLoad
    ''' call empties it.
    ''' </summary>
    Public clsArrFa As New ArrayList
    Public clsArrFt As New ArrayList
    Public clsArrFy As New ArrayList
    Private clsArrInitSpan As New ArrayList
    ''' <summary>
    ''' Writes the row count, then grade, facade flag and Fa for each row, which is the layout
    ''' LoadFa reads back. An empty table writes nothing and leaves any existing file as it is.
    ''' </summary>
    Public Sub WriteLoadFa()
        If clsArrFa.Count <= 0 Then Exit Sub
        Dim fs As New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim clsFa As CFa
        Dim i As Integer
        Dim sr As New IO.StreamWriter(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        sr.WriteLine(clsArrFa.Count)
        For i = 0 To clsArrFa.Count - 1
            clsFa = clsArrFa(i)
            sr.WriteLine(clsFa.iGrade)
            ' The flag is written as a plain integer such as 0 or 1, which CByte parses on load.
            sr.WriteLine(CInt(clsFa.SteelFacade))
            sr.WriteLine(clsFa.Fa)

        Next i
        ' Clearing makes the next LoadFa reread the file instead of exiting early on a non-empty
        ' list; until then Getfa returns its 0.16 fallback.
        clsArrFa.Clear()
        sr.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Same layout for Ft rows: count, then lower bound, upper bound and Ft for each row.
    ''' </summary>
    Public Sub WriteLoadFt()
        If clsArrFt.Count <= 0 Then Exit Sub
        Dim fs As New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim clsFt As CFt
        Dim i As Integer
        Dim sr As New IO.StreamWriter(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        sr.WriteLine(clsArrFt.Count)
        For i = 0 To clsArrFt.Count - 1
            clsFt = clsArrFt(i)
            sr.WriteLine(clsFt.DownHuNiTuNum)
            sr.WriteLine(clsFt.TopHuNiTuNum)
            sr.WriteLine(clsFt.Ft)

        Next i
        ' As with Fa, clearing forces the next LoadFt to reread, and Getft returns 1.43 in the
        ' meantime.
        clsArrFt.Clear()
        sr.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Same as WriteLoadFa, applied to the Fy table and STEELFY.INI.
    ''' </summary>
    Public Sub WriteLoadFy()
        If clsArrFy.Count <= 0 Then Exit Sub
        Dim fs As New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim clsFy As CFy
        Dim i As Integer
        Dim sr As New IO.StreamWriter(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        sr.WriteLine(clsArrFy.Count)
        For i = 0 To clsArrFy.Count - 1
            clsFy = clsArrFy(i)
            sr.WriteLine(clsFy.iGrade)
            sr.WriteLine(CInt(clsFy.SteelFacade))
            sr.WriteLine(clsFy.Fy)

        Next i
        clsArrFy.Clear()
        sr.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Fills the Fa table once. A non-empty list counts as already loaded, and a missing file falls
    ''' back to InitFA without writing the file. Otherwise the rows are read in the order
    ''' WriteLoadFa wrote them.
    ''' </summary>
    Public Sub LoadFa()
        If clsArrFa.Count > 0 Then Exit Sub   '作过读取
        ' Dir returns an empty string when no file matches, which selects the defaults.
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI") = "" Then
            InitFA()
            Exit Sub
        End If
        Dim fs As New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", IO.FileMode.Open, IO.FileAccess.Read)
        Dim clsFa As CFa
        Dim i As Integer
        Dim iReadNum As Integer
        Dim sr As New IO.StreamReader(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' The first line is the row count, and each row then takes exactly three lines; a
        ' non-numeric line makes CInt, CByte or CSng throw.
        iReadNum = CInt(sr.ReadLine)
        For i = 1 To iReadNum
            clsFa = New CFa
            clsFa.iGrade = CInt(sr.ReadLine)
            clsFa.SteelFacade = CByte(sr.ReadLine)
            clsFa.Fa = CSng(sr.ReadLine)
            clsArrFa.Add(clsFa)
            clsFa = Nothing
        Next i
        sr.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Mirrors LoadFa for the Ft table and STEELFT.INI, falling back to InitFT.
    ''' </summary>
    Public Sub LoadFt()
        If clsArrFt.Count > 0 Then Exit Sub   '作过读取
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI") = "" Then
            InitFT()
            Exit Sub
        End If
        Dim fs As New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", IO.FileMode.Open, IO.FileAccess.Read)
        Dim clsFt As CFt
        Dim i As Integer
        Dim iReadNum As Integer
        Dim sr As New IO.StreamReader(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        iReadNum = CInt(sr.ReadLine)
        For i = 1 To iReadNum
            clsFt = New CFt
            clsFt.DownHuNiTuNum = CInt(sr.ReadLine)
            clsFt.TopHuNiTuNum = CInt(sr.ReadLine)
            clsFt.Ft = CSng(sr.ReadLine)
            clsArrFt.Add(clsFt)
            clsFt = Nothing
        Next i
        sr.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Mirrors LoadFa for the Fy table and STEELFY.INI, falling back to InitFy.
    ''' </summary>
    Public Sub LoadFy()
        If clsArrFy.Count > 0 Then Exit Sub   '作过读取
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI") = "" Then
            InitFy()
            Exit Sub
        End If
        Dim fs As New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", IO.FileMode.Open, IO.FileAccess.Read)
        Dim clsFy As CFy
        Dim i As Integer
        Dim iReadNum As Integer
        Dim sr As New IO.StreamReader(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        iReadNum = CInt(sr.ReadLine)
        For i = 1 To iReadNum
            clsFy = New CFy
            clsFy.iGrade = CInt(sr.ReadLine)
            clsFy.SteelFacade = CByte(sr.ReadLine)
            clsFy.Fy = CSng(sr.ReadLine)
            clsArrFy.Add(clsFy)
            clsFy = Nothing
        Next i
        sr.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Default Fa rows: grade 1 with flag 0 gets 0.16, and grades 2 to 4 with flag 1 get 0.14. The
    ''' list is cleared first, so the defaults replace whatever it held.
    ''' </summary>
    Private Sub InitFA()
        Dim clsFa As New CFa
        clsArrFa.Clear()
        clsFa.iGrade = 1
        clsFa.SteelFacade = 0
        clsFa.Fa = 0.16
        clsArrFa.Add(clsFa)
        clsFa = Nothing
        clsFa = New CFa
        clsFa.iGrade = 2
        clsFa.SteelFacade = 1
        clsFa.Fa = 0.14
        clsArrFa.Add(clsFa)
        clsFa = Nothing
        clsFa = New CFa
        clsFa.iGrade = 3
        clsFa.SteelFacade = 1
        clsFa.Fa = 0.14
        clsArrFa.Add(clsFa)
        clsFa = Nothing
        clsFa = New CFa
        clsFa.iGrade = 4
        clsFa.SteelFacade = 1
        clsFa.Fa = 0.14
        clsArrFa.Add(clsFa)
        clsFa = Nothing
    End Sub
    ''' <summary>
    ''' Default Ft rows cover 0 to 100 in contiguous inclusive bands, mostly five wide, with the
    ''' last band from 80 to 100. It appends without clearing, so on a filled table Getft still
    ''' returns matches from the earlier rows.
    ''' </summary>
    Public Sub InitFT()
        Dim clsFt As New CFt
        clsFt.DownHuNiTuNum = 0
        clsFt.TopHuNiTuNum = 19
        clsFt.Ft = 0.91
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 20
        clsFt.TopHuNiTuNum = 24
        clsFt.Ft = 1.1
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 25
        clsFt.TopHuNiTuNum = 29
        clsFt.Ft = 1.27
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 30
        clsFt.TopHuNiTuNum = 34
        clsFt.Ft = 1.43
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 35
        clsFt.TopHuNiTuNum = 39
        clsFt.Ft = 1.57
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 40
        clsFt.TopHuNiTuNum = 44
        clsFt.Ft = 1.71
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 45
        clsFt.TopHuNiTuNum = 49
        clsFt.Ft = 1.8
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 50
        clsFt.TopHuNiTuNum = 54
        clsFt.Ft = 1.89
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 55
        clsFt.TopHuNiTuNum = 59
        clsFt.Ft = 1.96
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 60
        clsFt.TopHuNiTuNum = 64
        clsFt.Ft = 2.04
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 65
        clsFt.TopHuNiTuNum = 69
        clsFt.Ft = 2.09
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 70
        clsFt.TopHuNiTuNum = 74
        clsFt.Ft = 2.14
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 75
        clsFt.TopHuNiTuNum = 79
        clsFt.Ft = 2.18
        clsArrFt.Add(clsFt)
        clsFt = Nothing
        clsFt = New CFt
        clsFt.DownHuNiTuNum = 80
        clsFt.TopHuNiTuNum = 100
        clsFt.Ft = 2.22
        clsArrFt.Add(clsFt)
        clsFt = Nothing
    End Sub
    ''' <summary>
    ''' Default Fy rows: grades 1 to 4, all with flag 0, map to 210, 300, 360 and 360.
    ''' </summary>
    Private Sub InitFy()
        Dim clsFy As New CFy
        clsFy.iGrade = 1
        clsFy.SteelFacade = 0
        clsFy.Fy = 210
        clsArrFy.Add(clsFy)
        clsFy = Nothing
        clsFy = New CFy
        clsFy.iGrade = 2
        clsFy.SteelFacade = 0
        clsFy.Fy = 300
        clsArrFy.Add(clsFy)
        clsFy = Nothing
        clsFy = New CFy
        clsFy.iGrade = 3
        clsFy.SteelFacade = 0
        clsFy.Fy = 360
        clsArrFy.Add(clsFy)
        clsFy = Nothing
        clsFy = New CFy
        clsFy.iGrade = 4
        clsFy.SteelFacade = 0
        clsFy.Fy = 360
        clsArrFy.Add(clsFy)
        clsFy = Nothing
        clsFy = New CFy
    End Sub
    ''' <summary>
    ''' Linear scan that returns the Ft of the first row whose inclusive band holds hntid. With the
    ''' defaults, 32 falls in 30 to 34 and gives 1.43. A value of 120, a negative value or an empty
    ''' table also gives the 1.43 fallback.
    ''' </summary>
    Public Function Getft(ByVal hntid As Integer) As Single
        Dim i As Integer
        Dim clsFt As CFt
        For i = 0 To clsArrFt.Count - 1
            clsFt = clsArrFt(i)
            If clsFt.DownHuNiTuNum <= hntid And clsFt.TopHuNiTuNum >= hntid Then Return clsFt.Ft
        Next i
        Return 1.43
    End Function
    ''' <summary>
    ''' iGrade is untyped, so it can be a number, a numeric string or a letter. For example, "B" is
    ''' not numeric, so GetGradeInteger turns it into 2, which gives 0.14 with the defaults. An
    ''' unmatched grade gives 0.16, and SteelFacade is never compared.
    ''' </summary>
    Public Function Getfa(ByVal iGrade) As Single
        Dim i As Integer
        If IsNumeric(iGrade) = False Then iGrade = GetGradeInteger(iGrade)
        Dim clsFa As CFa
        For i = 0 To clsArrFa.Count - 1
            clsFa = clsArrFa(i)
            If clsFa.iGrade = CInt(iGrade) Then Return clsFa.Fa
        Next i
        Return 0.16
    End Function
    ''' <summary>
    ''' Same lookup for Fy: "C" becomes 3 and gives 360 with the defaults, and no match returns 300.
    ''' </summary>
    Public Function Getfy(ByVal iGrade) As Single
        Dim i As Integer
        If IsNumeric(iGrade) = False Then iGrade = GetGradeInteger(iGrade)
        Dim clsFy As CFy
        For i = 0 To clsArrFy.Count - 1
            clsFy = clsArrFy(i)
            If clsFy.iGrade = CInt(iGrade) Then Return clsFy.Fy
        Next i
        Return 300
    End Function
    ''' <summary>
    ''' Only iDir is tested by GetDirOrFile, so any other value, including iFile, asks for the file
    ''' name.
    ''' </summary>
    Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum
    ''' <summary>
    ''' Splits a path at its last separator, with / and \ both found. Replace swaps one character
    ''' for one, so the position found is valid in the original string. For "C:\app\tool.exe", iDir
    ''' gives "C:\app" and iFile gives "tool"; a path with no separator gives an empty string.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim i As Integer
        Dim iCur As Integer
        Dim sTmp As String
        sTmp = ""
        i = InStrRev(sDirFile.Replace("/", "\"), "\", -1, CompareMethod.Text)
        If i <= 0 Then Return ""
        If iType = DirOrFile.iDir Then Return Mid(sDirFile, 1, i - 1)
        '文件名
        sTmp = Mid(sDirFile, i + 1, sDirFile.Length - i)
        '下面去掉文件名的后缀
        iCur = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
        ' When there is no dot, or the last dot sits in a folder name as in "C:\v1.2\readme", the
        ' whole file name "readme" is returned.
        If iCur <= i Then Return sTmp
        Return Mid(sDirFile, i + 1, iCur - i - 1)

    End Function
    ''' <summary>
    ''' Inverse of GetGradeInteger: 1 to 4 map to A to D, and any other number maps to A.
    ''' </summary>
    Private Function GetGradeString(ByVal iGrade As Integer) As String
        Select Case iGrade
            Case 1
                Return "A"
            Case 2
                Return "B"
            Case 3
                Return "C"
            Case 4
                Return "D"
            Case Else
                Return "A"
        End Select
    End Function
    ''' <summary>
    ''' Only these exact letters match. Anything else maps to grade 1, so an unknown grade reads
    ''' grade 1's values.
    ''' </summary>
    Private Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "A", "a"
                Return 1
            Case "B", "b"
                Return 2
            Case "C", "c"
                Return 3
            Case "D", "d"
                Return 4
            Case Else
                Return 1
        End Select
    End Function
    ''' <summary>
    ''' Each Load fills only its own table, so the call order does not matter here.
    ''' </summary>
    Public Sub New()
        LoadFa()
        LoadFy()
        LoadFt()
    End Sub

End Class
