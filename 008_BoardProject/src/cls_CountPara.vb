' Holds three lookup tables of steel and strength values (lists of CFa, CFt and CFy records) and
' answers lookups against them. The constructor creates the lists and fills each one from an INI
' file beside the executing assembly, or from built-in defaults when that file is absent. The
' WriteLoad methods save a list back to the same file and then empty it. Each file is plain text:
' a record count line, then three lines per record, in the field order the matching Load method
' reads back. Getfa, Getfy and Getft scan the lists in order and fall back to a fixed value when
' nothing matches.
Option Strict Off
Option Explicit On 
<Serializable()> Public Class cls_CountPara

    '设置自己的要传递的类库对象或者模块变量
    '用序列化实现DataSet的存储

    Private CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location  '当前应用程序所在的路径

    ''' <summary>
    ''' Selects what GetDirOrFile returns: iDir gives the text before the last directory separator,
    ''' iFile gives the name after it without its extension.
    ''' </summary>
    Public Enum DirOrFile
        iDir = 1
        iFile
    End Enum

    '钢材的强度调整系数
    Public clsArrFa As ArrayList
    '螺杆的抗拉强度设计值Ft
    Public clsArrFt As ArrayList
    '钢材的抗压和抗弯设计值Fy
    Public clsArrFy As ArrayList


    ''--------------------------------------------------------------------------------------
    ''--------------------------------------------------------------------------------------

    Public Sub WriteLoadFa()
        ' Saves the Fa list as the count followed by iGrade, SteelFacade and Fa for each record,
        ' so the four defaults produce 13 lines. An empty list exits early and leaves any existing
        ' file untouched; otherwise FileMode.Create truncates the old file.
        Dim clsFa As CFa
        Dim i As Integer
        '判断数据集是否为空
        If clsArrFa.Count <= 0 Then Exit Sub
        '数据集不为空则新建一个文件，并将记录写入文件中
        Dim fs As System.IO.FileStream = New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFA.INI", IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(fs)
        sw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
        '第一行是记录数量
        sw.WriteLine(clsArrFa.Count)
        For i = 0 To clsArrFa.Count - 1
            clsFa = clsArrFa.Item(i)
            sw.WriteLine(clsFa.iGrade)
            sw.WriteLine(clsFa.SteelFacade)
            sw.WriteLine(clsFa.Fa)
        Next i
        ' Empties the list after saving, so the data lives only in the file until LoadFa runs
        ' again; LoadFa reads the file only when the list is empty, so this is what lets the saved
        ' values be reloaded.
        clsArrFa.Clear()
        sw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Uses the same layout as WriteLoadFa, but each record is written as lower bound, upper bound,
    ''' then Ft, the order LoadFt expects.
    ''' </summary>
    Public Sub WriteLoadFt()
        Dim clsFt As CFt
        Dim i As Integer
        '判断数据集是否为空
        If clsArrFt.Count <= 0 Then Exit Sub
        '数据集不为空则新建一个文件，并将记录写入文件中
        Dim fs As System.IO.FileStream = New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFT.INI", IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(fs)
        sw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
        '第一行是记录数量
        sw.WriteLine(clsArrFt.Count)
        For i = 0 To clsArrFt.Count - 1
            clsFt = clsArrFt.Item(i)
            sw.WriteLine(clsFt.DownHuNiTuNum)
            sw.WriteLine(clsFt.TopHuNiTuNum)
            sw.WriteLine(clsFt.Ft)
        Next i
        ' As in WriteLoadFa, clearing here is what lets LoadFt reread the file, since LoadFt
        ' returns at once on a non-empty list.
        clsArrFt.Clear()
        sw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Writes STEELFY.INI with the CFy fields in the order LoadFy reads them; the list is emptied
    ''' afterwards, like the other two writers.
    ''' </summary>
    Public Sub WriteLoadFy()
        Dim clsFy As CFy
        Dim i As Integer
        '判断数据集是否为空
        If clsArrFy.Count <= 0 Then Exit Sub
        '数据集不为空则新建一个文件，并将记录写入文件中
        Dim fs As System.IO.FileStream = New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFY.INI", IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(fs)
        sw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
        '第一行是记录数量
        sw.WriteLine(clsArrFy.Count)
        For i = 0 To clsArrFy.Count - 1
            clsFy = clsArrFy.Item(i)
            sw.WriteLine(clsFy.iGrade)
            sw.WriteLine(clsFy.SteelFacade)
            sw.WriteLine(clsFy.Fy)
        Next i
        clsArrFy.Clear()
        sw.Close()
        fs.Close()
    End Sub

    '从文件中将记录读入数据集
    Public Sub LoadFa()
        ' Fills the Fa list only when it is empty, so a second call on a loaded list changes
        ' nothing and cannot add duplicates. The file's first line gives how many three-line
        ' records follow; a line that CInt, CByte or CSng cannot convert raises an exception, and
        ' the records read before it stay in the list.
        Dim clsFa As CFa
        Dim RowCount As Integer     '记录数量
        Dim J As Integer

        If clsArrFa.Count > 0 Then Exit Sub
        '判断文件是否存在，不存在则使用默认值
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFA.INI") = vbNullString Then
            ' Dir returns an empty string when the file does not exist, which compares equal to
            ' vbNullString here and triggers the defaults.
            InitFA()
        Else
            '打开文件，读取信息到数据集

            Dim fs As System.IO.FileStream = New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFA.INI", IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(fs)
            '将指针移到文件开始
            sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

            '第一行是记录数量
            RowCount = CInt(sr.ReadLine())

            '逐行读取记录信息
            For J = 1 To RowCount

                clsFa = New CFa
                ' The field order must mirror WriteLoadFa: iGrade, SteelFacade, Fa. SteelFacade
                ' goes through CByte, so a value outside 0 to 255 fails.
                clsFa.iGrade = CInt(sr.ReadLine)
                clsFa.SteelFacade = CByte(sr.ReadLine)
                clsFa.Fa = CSng(sr.ReadLine)
                clsArrFa.Add(clsFa)
                clsFa = Nothing
            Next J

            sr.Close()
            fs.Close()
        End If
    End Sub

    '从文件中将记录读入数据集
    Public Sub LoadFt()
        ' Follows the same pattern as LoadFa for the Ft ranges; each record is read as lower
        ' bound, upper bound, then Ft.
        Dim clsFt As CFt
        Dim RowCount As Integer     '记录数量
        Dim J As Integer

        If clsArrFt.Count > 0 Then Exit Sub
        '判断文件是否存在，不存在则使用默认值
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFT.INI") = vbNullString Then
            ' InitFT appends without clearing; that is fine here because the guard above has
            ' already required an empty list.
            InitFT()
        Else
            '打开文件，读取信息到数据集

            Dim fs As System.IO.FileStream = New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFT.INI", IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(fs)

            '将指针移到文件开始
            sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

            '第一行是记录数量
            RowCount = CInt(sr.ReadLine())

            '逐行读取记录信息
            For J = 1 To RowCount
                clsFt = New CFt
                clsFt.DownHuNiTuNum = CInt(sr.ReadLine)
                clsFt.TopHuNiTuNum = CInt(sr.ReadLine)
                clsFt.Ft = CSng(sr.ReadLine)
                clsArrFt.Add(clsFt)
                clsFt = Nothing
            Next J

            sr.Close()
            fs.Close()
        End If
    End Sub

    '从文件中将记录读入数据集
    Public Sub LoadFy()
        ' Follows the same pattern as LoadFa for the Fy table; a missing STEELFY.INI falls back to
        ' InitFy.
        Dim clsFy As CFy
        Dim RowCount As Integer     '记录数量
        Dim J As Integer

        If clsArrFy.Count > 0 Then Exit Sub
        '判断文件是否存在，不存在则使用默认值
        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFY.INI") = vbNullString Then
            InitFy()
        Else
            '打开文件，读取信息到数据集

            Dim fs As System.IO.FileStream = New System.IO.FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\STEELFY.INI", IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(fs)

            '将指针移到文件开始
            sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

            '第一行是记录数量
            RowCount = CInt(sr.ReadLine())

            '逐行读取记录信息
            For J = 1 To RowCount

                clsFy = New CFy
                clsFy.iGrade = CInt(sr.ReadLine)
                clsFy.SteelFacade = CByte(sr.ReadLine)
                clsFy.Fy = CSng(sr.ReadLine)
                clsArrFy.Add(clsFy)
                clsFy = Nothing
            Next J

            sr.Close()
            fs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list with four defaults keyed by iGrade 1 to 4. Grade 1 has SteelFacade 0 and
    ''' Fa 0.16; grades 2 to 4 have SteelFacade 1 and Fa 0.14. Getfa's fallback of 0.16 equals the
    ''' grade 1 value.
    ''' </summary>
    Private Sub InitFA()
        Dim clsFa As CFa = New CFa
        clsArrFa.Clear()

        clsFa.iGrade = 1
        clsFa.SteelFacade = 0
        clsFa.Fa = 0.16
        clsArrFa.Add(clsFa)
        clsFa = Nothing

        ' The ArrayList keeps a reference to each added object, so a new CFa is created for every
        ' record instead of reusing the previous one.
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
    ''' Appends 14 inclusive ranges covering 0 to 100 with no gaps: 0 to 19, then steps of five up
    ''' to 79, then 80 to 100. Ft rises from 0.91 to 2.22 across them. Getft takes the first range
    ''' that matches, so if ranges overlapped the earlier one would win.
    ''' </summary>
    Public Sub InitFT()
        Dim clsFt As CFt

        clsFt = New CFt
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
    ''' Appends four defaults for iGrade 1 to 4, all with SteelFacade 0, with Fy 210, 300, 360 and
    ''' 360. Getfy's fallback of 300 equals the grade 2 value.
    ''' </summary>
    Private Sub InitFy()
        Dim clsFy As CFy

        clsFy = New CFy
        clsFy.iGrade = 1
        clsFy.SteelFacade = 0
        clsFy.Fy = 210.0
        clsArrFy.Add(clsFy)
        clsFy = Nothing

        clsFy = New CFy
        clsFy.iGrade = 2
        clsFy.SteelFacade = 0
        clsFy.Fy = 300.0
        clsArrFy.Add(clsFy)
        clsFy = Nothing

        clsFy = New CFy
        clsFy.iGrade = 3
        clsFy.SteelFacade = 0
        clsFy.Fy = 360.0
        clsArrFy.Add(clsFy)
        clsFy = Nothing

        clsFy = New CFy
        clsFy.iGrade = 4
        clsFy.SteelFacade = 0
        clsFy.Fy = 360.0
        clsArrFy.Add(clsFy)
        clsFy = Nothing

        clsFy = New CFy

    End Sub

    ''' <summary>
    ''' Returns Ft from the first range whose bounds include hntid at both ends. With the defaults,
    ''' 32 falls in 30 to 34 and gives 1.43, and 20 gives 1.1. A value outside every range, such as
    ''' 120 or -1, also gets 1.43.
    ''' </summary>
    Public Function Getft(ByVal hntid As Integer) As Single
        Dim clsFt As CFt
        Dim i As Integer
        For i = 0 To clsArrFt.Count - 1
            clsFt = clsArrFt.Item(i)
            If clsFt.DownHuNiTuNum <= hntid And clsFt.TopHuNiTuNum >= hntid Then
                Getft = clsFt.Ft
                Exit Function
            End If
        Next i
        Getft = 1.43
    End Function

    ''' <summary>
    ''' iGrade is untyped, so callers may pass either a number or a grade letter. A non-numeric
    ''' value goes through GetGradeInteger: "c" becomes 3 and returns 0.14 with the defaults, and an
    ''' unknown letter maps to 1. A numeric string like "2" passes IsNumeric, and CInt turns it into
    ''' 2. If no record has that grade, the result is 0.16.
    ''' </summary>
    Public Function Getfa(ByVal iGrade) As Single
        Dim clsFa As CFa
        Dim i As Integer
        If Not IsNumeric(iGrade) Then iGrade = GetGradeInteger(iGrade)
        For i = 0 To clsArrFa.Count - 1
            clsFa = clsArrFa.Item(i)
            If clsFa.iGrade = CInt(iGrade) Then
                Getfa = clsFa.Fa
                Exit Function
            End If
        Next i
        Getfa = 0.16
    End Function

    ''' <summary>
    ''' Handles grades the same way as Getfa: "B" or 2 gives 300 with the defaults, "D" gives 360,
    ''' and a grade missing from the list returns 300.
    ''' </summary>
    Public Function Getfy(ByVal iGrade) As Single
        Dim clsFy As CFy
        Dim i As Integer
        If Not IsNumeric(iGrade) Then iGrade = GetGradeInteger(iGrade)
        For i = 0 To clsArrFy.Count - 1
            clsFy = clsArrFy.Item(i)
            If clsFy.iGrade = CInt(iGrade) Then
                Getfy = clsFy.Fy
                Exit Function
            End If
        Next i
        Getfy = 300.0
    End Function

    ''' <summary>
    ''' Splits at the last directory separator. For C:\app\prog.exe the separator is at position 7,
    ''' so iDir gives C:\app. iFile gives prog, because the last dot at 12 comes after the separator
    ''' and Mid takes 12-7-1 = 4 characters. A string with no separator returns an empty string for
    ''' both types.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim iIndex As Integer
        Dim iDot As Integer
        Dim sTemp As String
        sTemp = ""
        '返回路径或文件名称
        iIndex = InStrRev(sDirFile, IO.Path.DirectorySeparatorChar, -1, CompareMethod.Text)
        If iIndex <= 0 Then GetDirOrFile = "" : Exit Function
        If iType = DirOrFile.iDir Then
            GetDirOrFile = Mid(sDirFile, 1, iIndex - 1)
        Else
            sTemp = Mid(sDirFile, iIndex + 1, sDirFile.Length - iIndex)
            iDot = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
            ' A dot at or before the separator belongs to a folder name, and 0 means there is no
            ' dot, so the whole name is kept: for C:\a.b\file the result is file.
            If iDot <= iIndex Then
                GetDirOrFile = sTemp
            Else
                GetDirOrFile = Mid(sDirFile, iIndex + 1, iDot - iIndex - 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Works as the inverse of GetGradeInteger: 1 to 4 map to A to D, and any other number maps to
    ''' A.
    ''' </summary>
    Private Function GetGradeString(ByVal iGrade As Integer) As String
        Select Case iGrade
            Case 1
                GetGradeString = "A"
            Case 2
                GetGradeString = "B"
            Case 3
                GetGradeString = "C"
            Case 4
                GetGradeString = "D"
            Case Else
                GetGradeString = "A"
        End Select
    End Function

    ''' <summary>
    ''' Accepts only the single letters A to D in either case; anything else, including longer
    ''' strings, maps to 1.
    ''' </summary>
    Private Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "A", "a"
                GetGradeInteger = 1
            Case "B", "b"
                GetGradeInteger = 2
            Case "C", "c"
                GetGradeInteger = 3
            Case "D", "d"
                GetGradeInteger = 4
            Case Else
                GetGradeInteger = 1
        End Select
    End Function

    ''' <summary>
    ''' The lists must exist before the Load calls, because those test Count. Each table loads
    ''' independently, so a missing file for one does not affect the others.
    ''' </summary>
    Public Sub New()
        clsArrFa = New ArrayList
        clsArrFt = New ArrayList
        clsArrFy = New ArrayList
        LoadFa()
        LoadFy()
        LoadFt()
    End Sub

End Class

''' <summary>
''' Represents one row of the Fa table, looked up by iGrade in Getfa. Rows are stored in clsArrFa as
''' Object and converted back implicitly on read, which Option Strict Off permits.
''' </summary>
<Serializable()> Public Class CFa
    Public iGrade As Integer                '    '钢材的强度等级
    Public SteelFacade As Byte = 0          '    '钢材的外表质量
    Public Fa As Single                     '    '钢材的强度调整系数
End Class

''' <summary>
''' Represents one Ft row covering the inclusive range from DownHuNiTuNum to TopHuNiTuNum; Getft
''' tests an integer against both bounds.
''' </summary>
<Serializable()> Public Class CFt
    Public DownHuNiTuNum As Integer
    Public TopHuNiTuNum As Integer
    Public Ft As Single
End Class

''' <summary>
''' Represents one row of the Fy table, looked up by iGrade in Getfy and saved in the same
''' three-line layout as CFa.
''' </summary>
<Serializable()> Public Class CFy
    Public iGrade As Integer                '    '钢材的强度等级
    Public SteelFacade As Byte = 0          '    '钢材的外表质量
    Public Fy As Single                     '    '钢材的抗压设计值Fy
End Class
