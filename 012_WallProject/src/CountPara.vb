' Keeps three lookup tables in memory as ArrayLists of CFa, CFt and CFy rows, and fills them when
' the class is constructed. Each table is read from its own INI file in the folder of the
' executing assembly. If that file does not exist, the table is seeded with built-in rows instead.
' The WriteLoad methods save a table in the layout the Load methods read, a count line followed by
' three lines per row, and then empty the list. Getfa, Getfy and Getft search those lists and fall
' back to fixed values when no row matches.
Imports System.IO
Public Class cls_CountPara
    ''' <summary>
    ''' Holds the full path of the assembly file, not a folder; every file path below gets its
    ''' directory from GetDirOrFile with iDir.
    ''' </summary>
    Private CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    Public clsArrFa As New ArrayList
    Public clsArrFt As New ArrayList
    Public clsArrFy As New ArrayList
    Private clsArrInitSpan As New ArrayList
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum
    ''' <summary>
    ''' Writes one line with the row count, then iGrade, SteelFacade and Fa for each row, in the
    ''' order LoadFa reads them back. An empty list writes nothing. The list is cleared afterwards,
    ''' so Getfa finds no rows and returns its 0.16 fallback until LoadFa runs again.
    ''' </summary>
    Public Sub WriteLoadFa()
        If clsArrFa.Count <= 0 Then Exit Sub
        Dim clsFa As CFa
        Dim fs As FileStream
        Dim sw As StreamWriter
        Dim i As Integer
        fs = New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", FileMode.OpenOrCreate, FileAccess.Write)
        sw = New StreamWriter(fs)
        sw.BaseStream.Seek(0, SeekOrigin.Begin)
        sw.WriteLine(clsArrFa.Count)
        For i = 0 To clsArrFa.Count - 1 Step 1
            clsFa = clsArrFa.Item(i)
            sw.WriteLine(clsFa.iGrade)
            sw.WriteLine(CStr(clsFa.SteelFacade))
            sw.WriteLine(clsFa.Fa)
        Next i
        clsArrFa.Clear()
        sw.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Uses the same layout as WriteLoadFa, with the lower bound, upper bound and Ft for each row;
    ''' after the clear, Getft returns 1.43 for every input until LoadFt reloads.
    ''' </summary>
    Public Sub WriteLoadFt()
        If clsArrFt.Count <= 0 Then Exit Sub
        Dim clsFt As CFt
        Dim fs As FileStream
        Dim sw As StreamWriter
        Dim i As Integer
        fs = New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", FileMode.OpenOrCreate, FileAccess.Write)
        sw = New StreamWriter(fs)
        sw.BaseStream.Seek(0, SeekOrigin.Begin)
        sw.WriteLine(clsArrFt.Count)
        For i = 0 To clsArrFt.Count - 1 Step 1
            clsFt = clsArrFt.Item(i)
            sw.WriteLine(clsFt.DownHuNiTuNum)
            sw.WriteLine(clsFt.TopHuNiTuNum)
            sw.WriteLine(clsFt.Ft)
        Next i
        clsArrFt.Clear()
        sw.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Uses the same layout as WriteLoadFa for the Fy table; after the clear, Getfy returns 300
    ''' until LoadFy reloads.
    ''' </summary>
    Public Sub WriteLoadFy()
        If clsArrFy.Count <= 0 Then Exit Sub
        Dim clsFy As CFy
        Dim fs As FileStream
        Dim sw As StreamWriter
        Dim i As Integer
        fs = New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", FileMode.OpenOrCreate, FileAccess.Write)
        sw = New StreamWriter(fs)
        sw.BaseStream.Seek(0, SeekOrigin.Begin)
        sw.WriteLine(clsArrFy.Count)
        For i = 0 To clsArrFy.Count - 1 Step 1
            clsFy = clsArrFy.Item(i)
            sw.WriteLine(clsFy.iGrade)
            sw.WriteLine(CStr(clsFy.SteelFacade))
            sw.WriteLine(clsFy.Fy)
        Next i
        clsArrFy.Clear()
        sw.Close()
        fs.Close()
    End Sub
    Public Sub LoadFa()
        ' A non-empty list means the table is already loaded, so a repeated call does not append
        ' duplicate rows.
        If clsArrFa.Count > 0 Then Exit Sub
        ' Dir returns an empty string when the file is absent; the defaults are then seeded in
        ' memory only, and no file is written here.
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI") = "" Then InitFA() : Exit Sub
        Dim clsFa As CFa
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim i As Integer
        fs = New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", FileMode.Open, FileAccess.Read)
        sr = New StreamReader(fs)
        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim totalno As Integer
        ' The first line holds the row count; each following group of three lines fills one row,
        ' in the order WriteLoadFa wrote them.
        totalno = sr.ReadLine
        For i = 1 To totalno Step 1
            clsFa = New cFa
            clsFa.iGrade = sr.ReadLine
            clsFa.SteelFacade = sr.ReadLine
            clsFa.Fa = sr.ReadLine
            clsArrFa.Add(clsFa)
            clsFa = Nothing
        Next i
        sr.Close()
        fs.Close()
    End Sub
    Public Sub LoadFt()
        If clsArrFt.Count > 0 Then Exit Sub
        ' Reads the same count-then-triples layout as LoadFa, and falls back to InitFT when
        ' STEELFT.INI is missing.
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI") = "" Then InitFT() : Exit Sub
        Dim clsFt As CFt
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim i As Integer
        fs = New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", FileMode.Open, FileAccess.Read)
        sr = New StreamReader(fs)
        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim totalno As Integer
        totalno = sr.ReadLine
        For i = 1 To totalno Step 1
            clsFt = New cFt
            clsFt.DownHuNiTuNum = sr.ReadLine
            clsFt.TopHuNiTuNum = sr.ReadLine
            clsFt.Ft = sr.ReadLine
            clsArrFt.Add(clsFt)
            clsFt = Nothing
        Next i
        sr.Close()
        fs.Close()
    End Sub
    Public Sub LoadFy()
        If clsArrFy.Count > 0 Then Exit Sub
        ' Follows the same pattern for the Fy table, seeded by InitFy when STEELFY.INI is missing.
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI") = "" Then InitFy() : Exit Sub
        Dim clsFy As CFy
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim i As Integer
        fs = New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", FileMode.Open, FileAccess.Read)
        sr = New StreamReader(fs)
        sr.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim totalno As Integer
        totalno = sr.ReadLine
        For i = 1 To totalno Step 1
            clsFy = New cFy
            clsFy.iGrade = sr.ReadLine
            clsFy.SteelFacade = sr.ReadLine
            clsFy.Fy = sr.ReadLine
            clsArrFy.Add(clsFy)
            clsFy = Nothing
        Next i
        sr.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Clears the list first, then adds grades 1 to 4; grade 1 gets 0.16 with SteelFacade 0, and
    ''' the other three get 0.14 with SteelFacade 1.
    ''' </summary>
    Private Sub InitFA()
        Dim fa As CFa
        clsArrFa.Clear()
        fa = New CFa
        fa.iGrade = 1
        fa.SteelFacade = 0
        fa.Fa = 0.16
        clsArrFa.Add(fa)
        fa = Nothing

        fa = New CFa
        fa.iGrade = 2
        fa.SteelFacade = 1
        fa.Fa = 0.14
        clsArrFa.Add(fa)
        fa = Nothing

        fa = New CFa
        fa.iGrade = 3
        fa.SteelFacade = 1
        fa.Fa = 0.14
        clsArrFa.Add(fa)
        fa = Nothing

        fa = New CFa
        fa.iGrade = 4
        fa.SteelFacade = 1
        fa.Fa = 0.14
        clsArrFa.Add(fa)
        fa = Nothing
    End Sub
    ''' <summary>
    ''' Appends fourteen rows without clearing the list. Their inclusive ranges run contiguously: 0
    ''' to 19, five-wide bands from 20 to 79, then 80 to 100. LoadFt calls it only when the list is
    ''' empty.
    ''' </summary>
    Public Sub InitFT()
        Dim ft As CFt
        ft = New CFt
        ft.DownHuNiTuNum = 0
        ft.TopHuNiTuNum = 19
        ft.Ft = 0.91
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 20
        ft.TopHuNiTuNum = 24
        ft.Ft = 1.1
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 25
        ft.TopHuNiTuNum = 29
        ft.Ft = 1.27
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 30
        ft.TopHuNiTuNum = 34
        ft.Ft = 1.43
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 35
        ft.TopHuNiTuNum = 39
        ft.Ft = 1.57
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 40
        ft.TopHuNiTuNum = 44
        ft.Ft = 1.71
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 45
        ft.TopHuNiTuNum = 49
        ft.Ft = 1.8
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 50
        ft.TopHuNiTuNum = 54
        ft.Ft = 1.89
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 55
        ft.TopHuNiTuNum = 59
        ft.Ft = 1.96
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 60
        ft.TopHuNiTuNum = 64
        ft.Ft = 2.04
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 65
        ft.TopHuNiTuNum = 69
        ft.Ft = 2.09
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 70
        ft.TopHuNiTuNum = 74
        ft.Ft = 2.14
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 75
        ft.TopHuNiTuNum = 79
        ft.Ft = 2.18
        clsArrFt.Add(ft)
        ft = Nothing

        ft = New CFt
        ft.DownHuNiTuNum = 80
        ft.TopHuNiTuNum = 100
        ft.Ft = 2.22
        clsArrFt.Add(ft)
        ft = Nothing

    End Sub
    ''' <summary>
    ''' Appends grades 1 to 4 with Fy values 210, 300, 360 and 360, each with SteelFacade 0.
    ''' </summary>
    Private Sub InitFy()
        Dim fy As CFy
        fy = New CFy
        fy.iGrade = 1
        fy.SteelFacade = 0
        fy.Fy = 210
        clsArrFy.Add(fy)
        fy = Nothing

        fy = New cFy
        fy.iGrade = 2
        fy.SteelFacade = 0
        fy.Fy = 300
        clsArrFy.Add(fy)
        fy = Nothing

        fy = New cFy
        fy.iGrade = 3
        fy.SteelFacade = 0
        fy.Fy = 360
        clsArrFy.Add(fy)
        fy = Nothing

        fy = New cFy
        fy.iGrade = 4
        fy.SteelFacade = 0
        fy.Fy = 360
        clsArrFy.Add(fy)
        fy = Nothing

        fy = New cFy
    End Sub
    ''' <summary>
    ''' Returns Ft from the first row whose inclusive range holds hntid; with the default rows, 27
    ''' falls in 25 to 29 and gives 1.27. Values outside every range, such as 101 or a negative
    ''' number, get 1.43.
    ''' </summary>
    Public Function Getft(ByVal hntid As Integer) As Single
        Dim i As Integer
        Dim ft As cFt
        For i = 0 To clsArrFt.Count - 1 Step 1
            ft = clsArrFt.Item(i)
            If ft.DownHuNiTuNum <= hntid And ft.TopHuNiTuNum >= hntid Then
                Return ft.Ft
            End If
        Next i
        Return 1.43
    End Function
    ''' <summary>
    ''' iGrade is untyped, so it can be a number or text. Non-numeric text goes through
    ''' GetGradeInteger, so "B" becomes 2 and finds 0.14 in the default rows. Numeric text such as
    ''' "3" is converted by CInt. A grade with no matching row returns 0.16.
    ''' </summary>
    Public Function Getfa(ByVal iGrade) As Single
        If IsNumeric(iGrade) = False Then iGrade = GetGradeInteger(iGrade)
        Dim i As Integer
        Dim fa As cFa
        For i = 0 To clsArrFa.Count - 1 Step 1
            fa = clsArrFa.Item(i)
            If fa.iGrade = CInt(iGrade) Then
                Return fa.Fa
            End If
        Next i
        Return 0.16
    End Function
    ''' <summary>
    ''' Resolves the grade the same way as Getfa; "C" maps to 3 and returns 360 with the default
    ''' rows, and a grade with no matching row returns 300.
    ''' </summary>
    Public Function Getfy(ByVal iGrade) As Single
        If IsNumeric(iGrade) = False Then iGrade = GetGradeInteger(iGrade)
        Dim i As Integer
        Dim fy As cFy
        For i = 0 To clsArrFy.Count - 1 Step 1
            fy = clsArrFy.Item(i)
            If fy.iGrade = CInt(iGrade) Then
                Return fy.Fy
            End If
        Next i
        Return 300
    End Function
    ''' <summary>
    ''' For iDir, returns the text before the last "\" or "/", e.g. "C:\App\Wall.exe" gives "C:\App".
    ''' For iFile, returns the name after it without the extension, "Wall". A path with neither
    ''' gives "".
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim disName As String = ""
        Dim iptr As Integer
        ' The search runs on a copy with "/" changed to "\". That change keeps the length, so the
        ' position found is valid for the Mid calls on the original string.
        iptr = InStrRev(sDirFile.Replace("/", "\"), "\", -1, CompareMethod.Text)
        If iptr <= 0 Then Return ""
        If iType = DirOrFile.iDir Then
            Return Mid(sDirFile, 1, iptr - 1)
        End If
        disName = Mid(sDirFile, iptr + 1, sDirFile.Length - iptr)
        ' The dot is searched in the whole path. If the last dot sits in a folder name before the
        ' last separator, as in "C:\a.b\file", the name comes back whole as "file".
        Dim iDotPtr As Integer = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
        If iDotPtr <= iptr Then Return disName
        Return Mid(sDirFile, iptr + 1, iDotPtr - iptr - 1)
    End Function
    ''' <summary>
    ''' Maps 1 to 4 onto "A" to "D" and anything else onto "A", the reverse of GetGradeInteger.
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
    ''' Accepts the digit, the letter in either case, or the "1-A" style label for each of grades 1
    ''' to 4; any other text gives 1.
    ''' </summary>
    Private Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "1-A", "A", "a", "1"
                Return 1
            Case "2-B", "B", "b", "2"
                Return 2
            Case "3-C", "C", "c", "3"
                Return 3
            Case "4-D", "D", "d", "4"
                Return 4
            Case Else
                Return 1
        End Select
    End Function
    ''' <summary>
    ''' Each table is loaded independently, so a missing file for one table seeds defaults only for
    ''' that table.
    ''' </summary>
    Public Sub New()
        LoadFa()
        LoadFy()
        LoadFt()
    End Sub
End Class


''' <summary>
''' Holds one Fa row keyed by iGrade; SteelFacade is saved with CStr and read back through an
''' implicit conversion from the text line.
''' </summary>
Public Class CFa
    Public iGrade As Integer
    Public SteelFacade As Byte = 0
    Public Fa As Single
End Class
''' <summary>
''' Holds one Ft row; Getft treats DownHuNiTuNum and TopHuNiTuNum as inclusive bounds.
''' </summary>
Public Class CFt
    Public DownHuNiTuNum As Integer
    Public TopHuNiTuNum As Integer
    Public Ft As Single
End Class
''' <summary>
''' Holds one Fy row, keyed by iGrade like CFa.
''' </summary>
Public Class CFy
    Public iGrade As Integer
    Public SteelFacade As Byte = 0
    Public Fy As Single
End Class
Public Class CInitSpan
    Inherits cls_WallSpan
    Public sInitName As String = ""
End Class
