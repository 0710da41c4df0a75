''' <summary>
''' Keeps three lookup tables in memory, each an ArrayList of CFa, CFt or CFy records, and stores
''' them as the text files STEELFA.INI, STEELFT.INI and STEELFY.INI in the assembly's folder. The
''' constructor fills each list from its file, or from built-in defaults when the file is missing. A
''' caller edits a public list and then calls the matching WriteLoad method, which writes the list
''' out and rebuilds it from that file. Getfa and Getfy find a record by grade number or letter, and
''' Getft finds the record whose inclusive range holds an integer. Each Get method returns a fixed
''' fallback when nothing matches.
''' </summary>
Public Class cls_CountPara
    ''' <summary>
    ''' Holds the full path of the assembly file itself, not its folder. Every file path here takes
    ''' GetDirOrFile(..., iDir) of it to get the folder.
    ''' </summary>
    Private CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    ''' <summary>
    ''' The Load methods fill a list only when it is empty. The Get methods scan in list order and
    ''' return the first match, so with duplicate grades or overlapping ranges the earlier entry
    ''' wins.
    ''' </summary>
    Public clsArrFa As New ArrayList, clsArrFt As New ArrayList, clsArrFy As New ArrayList

    ''' <summary>
    ''' Writes a count line, then three lines per record, in the order LoadFa reads them. With an
    ''' empty list it returns at once and leaves the file untouched. Numbers are formatted under the
    ''' current culture, and LoadFa's CSng parses them under the same culture.
    ''' </summary>
    Public Sub WriteLoadFa()
        If clsArrFa.Count <= 0 Then Exit Sub

        Dim clsFa As CFa
        Dim fs As IO.FileStream
        Dim sw As IO.StreamWriter
        Dim i As Integer

        fs = New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        sw = New IO.StreamWriter(fs)
        sw.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        ' Example: two records give seven lines: 2, then grade, SteelFacade and Fa for each
        ' record.
        sw.WriteLine(clsArrFa.Count)
        For i = 0 To clsArrFa.Count - 1
            clsFa = clsArrFa.Item(i)
            sw.WriteLine(clsFa.iGrade)
            sw.WriteLine(clsFa.SteelFacade)
            sw.WriteLine(clsFa.Fa)
        Next
        ' The list is emptied after saving, and LoadFa then reads the file back.
        clsArrFa.Clear()
        sw.Close()
        fs.Close()
        ' After this call the list holds new objects parsed from the text, not the objects the
        ' caller added.
        LoadFa()
    End Sub

    ''' <summary>
    ''' Uses the same layout as WriteLoadFa, with the lower bound, upper bound and Ft as the three
    ''' lines of each record.
    ''' </summary>
    Public Sub WriteLoadFt()
        If clsArrFt.Count <= 0 Then Exit Sub

        Dim clsFt As CFt
        Dim fs As IO.FileStream
        Dim sw As IO.StreamWriter
        Dim i As Integer

        fs = New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        sw = New IO.StreamWriter(fs)
        sw.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        sw.WriteLine(clsArrFt.Count)
        For i = 0 To clsArrFt.Count - 1
            clsFt = clsArrFt.Item(i)
            sw.WriteLine(clsFt.DownHuNiTuNum)
            sw.WriteLine(clsFt.TopHuNiTuNum)
            sw.WriteLine(clsFt.Ft)
        Next
        clsArrFt.Clear()
        sw.Close()
        fs.Close()
        LoadFt()
    End Sub

    ''' <summary>
    ''' Uses the same layout as WriteLoadFa, with Fy as the third line of each record.
    ''' </summary>
    Public Sub WriteLoadFy()
        If clsArrFy.Count <= 0 Then Exit Sub

        Dim clsFy As CFy
        Dim fs As IO.FileStream
        Dim sw As IO.StreamWriter
        Dim i As Integer

        fs = New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        sw = New IO.StreamWriter(fs)
        sw.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        sw.WriteLine(clsArrFy.Count)
        For i = 0 To clsArrFy.Count - 1
            clsFy = clsArrFy.Item(i)
            sw.WriteLine(clsFy.iGrade)
            sw.WriteLine(clsFy.SteelFacade)
            sw.WriteLine(clsFy.Fy)
        Next
        clsArrFy.Clear()
        sw.Close()
        fs.Close()
        LoadFy()
    End Sub

    ''' <summary>
    ''' Returns without reading when the list already has entries, so a reload needs the list
    ''' cleared first. A missing file falls back to InitFA, which builds defaults in memory only; no
    ''' file exists until WriteLoadFa runs.
    ''' </summary>
    Public Sub LoadFa()
        If clsArrFa.Count > 0 Then Exit Sub
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI") = "" Then
            InitFA()
            Exit Sub
        End If
        Dim clsFa As CFa
        Dim fs As IO.FileStream
        Dim sr As IO.StreamReader
        Dim iCount, i As Integer

        fs = New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", IO.FileMode.Open, IO.FileAccess.Read)
        sr = New IO.StreamReader(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)

        ' The first line gives how many three-line records follow. CInt, CByte and CSng throw on
        ' non-numeric text, and CByte also throws on values outside 0 to 255.
        iCount = CInt(sr.ReadLine())
        For i = 1 To iCount
            clsFa = New CFa
            clsFa.iGrade = CInt(sr.ReadLine())
            clsFa.SteelFacade = CByte(sr.ReadLine())
            clsFa.Fa = CSng(sr.ReadLine())
            clsArrFa.Add(clsFa)
            clsFa = Nothing
        Next
        sr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Reads STEELFT.INI the same way as LoadFa. Each record is two inclusive integer bounds and a
    ''' Single, and InitFT supplies the defaults when the file is missing.
    ''' </summary>
    Public Sub LoadFt()
        If clsArrFt.Count > 0 Then Exit Sub
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI") = "" Then
            InitFT()
            Exit Sub
        End If

        Dim clsFt As CFt
        Dim fs As IO.FileStream
        Dim sr As IO.StreamReader
        Dim iCount, i As Integer

        fs = New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", IO.FileMode.Open, IO.FileAccess.Read)
        sr = New IO.StreamReader(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)

        iCount = CInt(sr.ReadLine())
        For i = 1 To iCount
            clsFt = New CFt
            clsFt.DownHuNiTuNum = CInt(sr.ReadLine())
            clsFt.TopHuNiTuNum = CInt(sr.ReadLine())
            clsFt.Ft = CSng(sr.ReadLine())
            clsArrFt.Add(clsFt)
            clsFt = Nothing
        Next
        sr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as LoadFa for STEELFY.INI, with InitFy as the fallback.
    ''' </summary>
    Public Sub LoadFy()
        If clsArrFy.Count > 0 Then Exit Sub
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI") = "" Then
            InitFy()
            Exit Sub
        End If

        Dim clsFy As CFy
        Dim fs As IO.FileStream
        Dim sr As IO.StreamReader
        Dim iCount, i As Integer

        fs = New IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", IO.FileMode.Open, IO.FileAccess.Read)
        sr = New IO.StreamReader(fs)
        sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)

        iCount = CInt(sr.ReadLine())
        For i = 1 To iCount
            clsFy = New CFy
            clsFy.iGrade = CInt(sr.ReadLine())
            clsFy.SteelFacade = CByte(sr.ReadLine())
            clsFy.Fy = CSng(sr.ReadLine())
            clsArrFy.Add(clsFy)
            clsFy = Nothing
        Next
        sr.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Builds the default table for grades 1 to 4. Grade 1 has SteelFacade 0 and its own Fa, while
    ''' grades 2 to 4 share SteelFacade 1 and one Fa value.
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
    ''' Builds fourteen contiguous ranges: 0–19, then steps of five from 20 to 79, then 80–100. With
    ''' these defaults, Getft matches every integer from 0 to 100.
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
    ''' Builds the default table for grades 1 to 4, all with SteelFacade 0; grades 3 and 4 share one
    ''' Fy value.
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
    ''' Returns the Ft of the first record whose inclusive range DownHuNiTuNum..TopHuNiTuNum holds
    ''' hntid. Example with the defaults: hntid 27 falls in 25–29 and returns 1.27, while hntid 101
    ''' or -1 matches nothing and gets 1.43.
    ''' </summary>
    Public Function Getft(ByVal hntid As Integer) As Single
        Dim i As Integer
        Dim oCFt As CFt
        For i = 0 To clsArrFt.Count - 1
            oCFt = clsArrFt.Item(i)
            If oCFt.DownHuNiTuNum <= hntid And oCFt.TopHuNiTuNum >= hntid Then
                Return oCFt.Ft
            End If
        Next
        Return 1.43
    End Function

    ''' <summary>
    ''' iGrade is untyped, so it takes a number or a letter. Example: "c" is not numeric, so
    ''' GetGradeInteger turns it into 3, and the first record with iGrade 3 supplies the result. "7"
    ''' stays 7, matches no default record and returns 0.16.
    ''' </summary>
    Public Function Getfa(ByVal iGrade) As Single
        If Not IsNumeric(iGrade) Then
            iGrade = GetGradeInteger(CStr(iGrade))
        End If
        Dim i As Integer
        Dim oCFa As CFa
        For i = 0 To clsArrFa.Count - 1
            oCFa = clsArrFa.Item(i)
            If oCFa.iGrade = CInt(iGrade) Then
                Return oCFa.Fa
            End If
        Next
        Return 0.16
    End Function

    ''' <summary>
    ''' Uses the same lookup as Getfa over the Fy list and falls back to 300. With the defaults,
    ''' Getfy("B") converts to grade 2 and returns that record's Fy.
    ''' </summary>
    Public Function Getfy(ByVal iGrade) As Single
        If Not IsNumeric(iGrade) Then
            iGrade = GetGradeInteger(CStr(iGrade))
        End If
        Dim i As Integer
        Dim oCFy As CFy
        For i = 0 To clsArrFy.Count - 1
            oCFy = clsArrFy.Item(i)
            If oCFy.iGrade = CInt(iGrade) Then
                Return oCFy.Fy
            End If
        Next
        Return 300
    End Function

    ''' <summary>
    ''' Splits at the last "\" or "/", whichever comes later. With iDir it returns the text before
    ''' the separator, so "C:\app\tool.exe" gives "C:\app". With iFile it returns the name after the
    ''' separator without its extension, "tool". A dot before the separator is ignored, so
    ''' "C:\a.b\tool" gives "tool". A path with no separator yields "" for either type.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim i As Integer
        Dim sFileName As String
        Dim lIndex As Integer

        GetDirOrFile = ""
        i = Math.Max(InStrRev(sDirFile, "\", -1, CompareMethod.Text), InStrRev(sDirFile, "/", -1, CompareMethod.Text))
        If i <= 0 Then
            GetDirOrFile = ""
        Else
            If iType = DirOrFile.iDir Then
                GetDirOrFile = Mid(sDirFile, 1, i - 1)
            Else
                sFileName = Mid(sDirFile, i + 1, sDirFile.Length - i)

                lIndex = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
                If lIndex <= i Then
                    GetDirOrFile = sFileName
                Else
                    GetDirOrFile = Mid(sDirFile, i + 1, lIndex - i - 1)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps 1–4 to "A"–"D", the reverse of GetGradeInteger; any other number gives "A".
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
    ''' Unrecognised text maps to grade 1, so Getfa and Getfy then look up grade 1.
    ''' </summary>
    Private Function GetGradeInteger(ByVal sGrade As String) As Integer
        '钢筋强度等级 A=1,B=2,C=3,D=4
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
    ''' Loads all three tables at construction, so the Get methods work at once on either file data
    ''' or defaults.
    ''' </summary>
    Public Sub New()
        LoadFa()
        LoadFy()
        LoadFt()
    End Sub
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum

End Class
''' <summary>
''' Record of the Fa table: a grade number, a SteelFacade byte and the value Getfa returns.
''' </summary>
Public Class CFa
    Public iGrade As Integer
    Public SteelFacade As Byte = 0
    Public Fa As Single
End Class
''' <summary>
''' Record of the Ft table: an inclusive integer range and the value Getft returns for integers
''' inside it.
''' </summary>
Public Class CFt
    Public DownHuNiTuNum As Integer
    Public TopHuNiTuNum As Integer
    Public Ft As Single
End Class
''' <summary>
''' Record of the Fy table, laid out like CFa.
''' </summary>
Public Class CFy
    Public iGrade As Integer
    Public SteelFacade As Byte = 0
    Public Fy As Single
End Class

''' <summary>
''' Plain holder of integer fields that all start at 0; the class has no logic of its own.
''' </summary>
Public Class CMaoGuData
    Public iMaoGu As Integer = 0
    Public iRow As Integer = 0
    Public iCol As Integer = 0
    Public iGrade As Integer = 0
    Public iTopHNT As Integer = 0
    Public iDownHNT As Integer = 0
    Public iPuTongGJ As Integer = 0
    Public iTopDia As Integer = 0
    Public iDownDia As Integer = 0
    Public iTopKangZheng As Integer = 0
    Public iDownKangZheng As Integer = 0
End Class
