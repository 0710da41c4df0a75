' Keeps four lookup tables in memory: Fa and Fy values keyed by grade, Ft values keyed by
' inclusive integer ranges, and a list of append-steel code strings. The constructor fills each
' table from its INI text file in the executable's folder, or from built-in defaults when that
' file does not exist. Each Write method saves its table back and then empties it. The lookup
' functions scan their list in order and return a fixed fallback when nothing matches. The same
' class pages the append-steel list two codes at a time through a vertical scroll bar and a pair
' of steel controls.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.Web.Services.Protocols
Imports System.IO
Imports SteelProject

Public Class cls_CountPara
    ''' <summary>
    ''' Selects which part of a path GetDirOrFile returns: the folder or the bare file name.
    ''' </summary>
    Enum DirOrFile
        iFile = 2
        iDir = 1
    End Enum
    ''' <summary>
    ''' Holds the full path of the running assembly, file name included. Each INI path is built by
    ''' passing this through GetDirOrFile with iDir, so the files sit beside the executable.
    ''' </summary>
    Dim CurExeDir As String = Reflection.Assembly.GetExecutingAssembly.Location
    ''' <summary>
    ''' These three lists are public, so other code can read or edit the rows that the lookup
    ''' functions search.
    ''' </summary>
    Public clsArrFa As New ArrayList
    Public clsArrFt As New ArrayList
    Public clsArrFy As New ArrayList
    ''' <summary>
    ''' Holds plain code strings rather than objects. Their order decides which pair appears on each
    ''' scroll page.
    ''' </summary>
    Dim clsArrAppendSteel As New ArrayList
    Dim clsArrInitSpan As New ArrayList
   
    ''' <summary>
    ''' An empty list writes nothing, so the existing file is left as it is. Otherwise it writes a
    ''' count line, then three lines per row in the order iGrade, SteelFacade, Fa, which is the
    ''' order LoadFa reads them back.
    ''' </summary>
    Public Sub WriteLoadFa()
        If clsArrFa.Count <= 0 Then Exit Sub
        Dim i As Integer
        Dim clsFa As CFa
        Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", FileMode.OpenOrCreate, FileAccess.Write)

        Dim strw As New StreamWriter(fs)
        strw.BaseStream.Seek(0, SeekOrigin.Begin)
        strw.WriteLine(clsArrFa.Count)
        For i = 0 To clsArrFa.Count - 1
            clsFa = clsArrFa.Item(i)
            With clsFa
                strw.WriteLine(.iGrade)
                strw.WriteLine(.SteelFacade)
                strw.WriteLine(.Fa)
            End With
        Next
        ' Emptying the list after saving means a later LoadFa rereads the file instead of exiting
        ' early.
        clsArrFa.Clear()
        strw.Close()
        fs.Close()

    End Sub
    ''' <summary>
    ''' Uses the same layout as WriteLoadFa: a count line, then DownHuNiTuNum, TopHuNiTuNum and Ft
    ''' for each row, matching what LoadFt reads.
    ''' </summary>
    Public Sub WriteLoadFt()

        If clsArrFt.Count <= 0 Then Exit Sub

        Dim i As Integer
        Dim clsFt As CFt

        Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", FileMode.OpenOrCreate, FileAccess.Write)
        Dim strw As New StreamWriter(fs)
        strw.BaseStream.Seek(0, SeekOrigin.Begin)
        strw.WriteLine(clsArrFt.Count)
        For i = 0 To clsArrFt.Count - 1
            clsFt = clsArrFt.Item(i)
            With clsFt
                strw.WriteLine(.DownHuNiTuNum)
                strw.WriteLine(.TopHuNiTuNum)
                strw.WriteLine(.Ft)
            End With
        Next
        clsArrFt.Clear()
        strw.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Writes a count line, then iGrade, SteelFacade and Fy for each row, matching what LoadFy
    ''' reads. The list is emptied afterwards.
    ''' </summary>
    Public Sub WriteLoadFy()
        If clsArrFy.Count <= 0 Then Exit Sub
        Dim i As Integer
        Dim clsFy As CFy
        Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", FileMode.OpenOrCreate, FileAccess.Write)
        Dim strw As New StreamWriter(fs)
        strw.BaseStream.Seek(0, SeekOrigin.Begin)
        strw.WriteLine(clsArrFy.Count)
        For i = 0 To clsArrFy.Count - 1
            clsFy = clsArrFy.Item(i)
            With clsFy
                strw.WriteLine(.iGrade)
                strw.WriteLine(.SteelFacade)
                strw.WriteLine(.Fy)
            End With
        Next
        clsArrFy.Clear()
        strw.Close()
        fs.Close()
    End Sub


    ''' <summary>
    ''' Writes the count, then one code string per line.
    ''' </summary>
    Public Sub WriteLoadAppendSteel()

        If clsArrAppendSteel.Count <= 0 Then Exit Sub

        Dim i As Integer
        Dim sAppendSteel As String
        Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELAPPEND.INI", FileMode.OpenOrCreate, FileAccess.Write)
        Dim strw As New StreamWriter(fs)
        strw.BaseStream.Seek(0, SeekOrigin.Begin)
        strw.WriteLine(clsArrAppendSteel.Count)
        For i = 0 To clsArrAppendSteel.Count - 1
            sAppendSteel = clsArrAppendSteel.Item(i)
            strw.WriteLine(sAppendSteel)
        Next
        clsArrAppendSteel.Clear()
        strw.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Exits if rows are already loaded, so repeated calls never add duplicate rows. Dir returns an
    ''' empty string for a missing file, and in that case the defaults are used instead.
    ''' </summary>
    Public Sub LoadFa()

        If clsArrFa.Count > 0 Then Exit Sub

        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI") = "" Then
            Call InitFA()
        Else
            Dim i As Integer
            Dim j As Integer
            Dim clsFa As CFa

            Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFA.INI", FileMode.Open, FileAccess.Read)

            Dim strw As New StreamReader(fs)
            strw.BaseStream.Seek(0, SeekOrigin.Begin)
            ' The first line is the row count. A count of 0 leaves the list empty, so every later
            ' Getfa call returns the 0.16 fallback.
            j = CInt(strw.ReadLine())
            For i = 1 To j
                clsFa = New CFa
                clsFa.iGrade = CInt(strw.ReadLine())
                clsFa.SteelFacade = CByte((strw.ReadLine()))
                clsFa.Fa = CSng(strw.ReadLine())
                clsArrFa.Add(clsFa)
                clsFa = Nothing
            Next
            strw.Close()
            fs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps as LoadFa, for the Ft range table.
    ''' </summary>
    Public Sub LoadFt()

        If clsArrFt.Count > 0 Then Exit Sub

        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI") = "" Then
            Call InitFt()
        Else
            Dim i As Integer
            Dim j As Integer
            Dim clsFt As CFt
            Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFT.INI", FileMode.Open, FileAccess.Read)
            Dim strw As New StreamReader(fs)

            strw.BaseStream.Seek(0, SeekOrigin.Begin)
            j = CInt(strw.ReadLine())
            For i = 1 To j
                clsFt = New CFt
                With clsFt
                    .DownHuNiTuNum = CInt(strw.ReadLine())
                    .TopHuNiTuNum = CInt(strw.ReadLine())
                    .Ft = CSng(strw.ReadLine())
                End With
                clsArrFt.Add(clsFt)
                clsFt = Nothing
            Next
            strw.Close()
            fs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps as LoadFa, for the Fy table.
    ''' </summary>
    Public Sub LoadFy()

        If clsArrFy.Count > 0 Then Exit Sub

        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI") = "" Then
            Call InitFy()
        Else
            Dim i As Integer
            Dim j As Integer
            Dim clsFy As CFy

            Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELFY.INI", FileMode.Open, FileAccess.Read)
            Dim strw As New StreamReader(fs)

            strw.BaseStream.Seek(0, SeekOrigin.Begin)
            j = CInt(strw.ReadLine())
            For i = 1 To j
                clsFy = New CFy
                With clsFy
                    .iGrade = CInt(strw.ReadLine())
                    .SteelFacade = CByte(strw.ReadLine())
                    .Fy = CSng(strw.ReadLine())
                End With
                clsArrFy.Add(clsFy)
                clsFy = Nothing
            Next
            strw.Close()
            fs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the count, then that many lines, each kept as an unparsed string.
    ''' </summary>
    Public Sub LoadAppendSteel()

        If clsArrAppendSteel.Count > 0 Then Exit Sub

        If Dir(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELAPPEND.INI") = "" Then
            Call InitAppend()
        Else
            Dim i As Integer
            Dim j As Integer
            Dim sAppendSteel As String

            Dim fs As New FileStream(GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\STEELAPPEND.INI", FileMode.Open, FileAccess.Read)
            Dim strw As New StreamReader(fs)

            strw.BaseStream.Seek(0, SeekOrigin.Begin)
            j = CInt(strw.ReadLine())
            For i = 1 To j
                sAppendSteel = strw.ReadLine
                clsArrAppendSteel.Add(sAppendSteel)
            Next
            strw.Close()
            fs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds the default grades 1 to 4. Grade 1 gets SteelFacade 0 and Fa 0.16; grades 2 to 4 get
    ''' SteelFacade 1 and Fa 0.14.
    ''' </summary>
    Public Sub InitFA()
        Dim clsFa As New CFa
        clsArrFa.Clear()
        clsFa.iGrade = 1
        clsFa.SteelFacade = CByte(0)
        clsFa.Fa = 0.16
        clsArrFa.Add(clsFa)
        clsFa = Nothing

        clsFa = New CFa
        clsFa.iGrade = 2
        clsFa.SteelFacade = CByte(1)
        clsFa.Fa = 0.14
        clsArrFa.Add(clsFa)
        clsFa = Nothing


        clsFa = New CFa
        clsFa.iGrade = 3
        clsFa.SteelFacade = CByte(1)
        clsFa.Fa = 0.14
        clsArrFa.Add(clsFa)
        clsFa = Nothing


        clsFa = New CFa
        clsFa.iGrade = 4
        clsFa.SteelFacade = CByte(1)
        clsFa.Fa = 0.14
        clsArrFa.Add(clsFa)
        clsFa = Nothing

    End Sub
    ''' <summary>
    ''' Adds fourteen contiguous ranges: 0–19, then steps of five from 20–24 up to 75–79, then
    ''' 80–100. The list is not cleared here; it is only reached from LoadFt when the list is
    ''' already empty.
    ''' </summary>
    Public Sub InitFt()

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
    ''' Default Fy by grade: 1 gives 210, 2 gives 300, and both 3 and 4 give 360.
    ''' </summary>
    Public Sub InitFy()
        Dim clsFy As New CFy
        clsFy.iGrade = 1
        clsFy.SteelFacade = CByte(0)
        clsFy.Fy = 210
        clsArrFy.Add(clsFy)
        clsFy = Nothing

        clsFy = New CFy
        clsFy.iGrade = 2
        clsFy.SteelFacade = CByte(0)
        clsFy.Fy = 300
        clsArrFy.Add(clsFy)
        clsFy = Nothing


        clsFy = New CFy
        clsFy.iGrade = 3
        clsFy.SteelFacade = CByte(0)
        clsFy.Fy = 360
        clsArrFy.Add(clsFy)
        clsFy = Nothing


        clsFy = New CFy
        clsFy.iGrade = 4
        clsFy.SteelFacade = CByte(0)
        clsFy.Fy = 360
        clsArrFy.Add(clsFy)
        clsFy = Nothing


        clsFy = New CFy

    End Sub

    ''' <summary>
    ''' Fourteen default codes. With these, the scroll bar gets seven pages.
    ''' </summary>
    Public Sub InitAppend()
        clsArrAppendSteel.Clear()
        clsArrAppendSteel.Add("0001")
        clsArrAppendSteel.Add("2002")
        clsArrAppendSteel.Add("2002.2")
        clsArrAppendSteel.Add("1003")
        clsArrAppendSteel.Add("1003.1")
        clsArrAppendSteel.Add("1003.2")
        clsArrAppendSteel.Add("1003.3")
        clsArrAppendSteel.Add("4002")
        clsArrAppendSteel.Add("5002.1")
        clsArrAppendSteel.Add("5002")
        clsArrAppendSteel.Add("8006")
        clsArrAppendSteel.Add("2023.2")
        clsArrAppendSteel.Add("2023.3")
        clsArrAppendSteel.Add("4001.2")
   
    End Sub


    ''' <summary>
    ''' Returns the Ft of the first row where hntid lies within both bounds, inclusive. For example,
    ''' 27 falls in 25–29 and gives 1.27 with the defaults. A value outside every range, such as 101
    ''' or -1, gives 1.43.
    ''' </summary>
    Public Function Getft(ByVal hntid As Integer) As Single
        Dim i As Integer
        Dim clsFt As CFt
        For i = 0 To clsArrFt.Count - 1
            clsFt = clsArrFt.Item(i)
            With clsFt
                If .DownHuNiTuNum <= hntid And .TopHuNiTuNum >= hntid Then
                    Return .Ft
                End If
            End With
        Next
        Return 1.43
    End Function

    ''' <summary>
    ''' Accepts either a number or a grade letter. Text is first turned into an integer through
    ''' GetGradeInteger, so "B" becomes 2 and, with the defaults, gives 0.14. A grade with no
    ''' matching row gives 0.16.
    ''' </summary>
    Public Function Getfa(ByVal iGrade As Object) As Single
        If (IsNumeric(iGrade) = False) Then
            iGrade = GetGradeInteger(CStr(iGrade))
        End If

        Dim i As Integer
        Dim clsFa As CFa
        For i = 0 To clsArrFa.Count - 1
            clsFa = clsArrFa.Item(i)
            With clsFa
                If .iGrade = CInt(iGrade) Then
                    Return .Fa
                End If
            End With
        Next
     
        Return 0.16


    End Function
    ''' <summary>
    ''' Grade resolution works as in Getfa. With the defaults, "c" becomes 3 and gives 360. Any
    ''' grade with no matching row gives 300.
    ''' </summary>
    Public Function Getfy(ByVal iGrade As Object) As Single
        If (IsNumeric(iGrade) = False) Then
            iGrade = GetGradeInteger(CStr(iGrade))
        End If
        Dim i As Integer
        Dim clsFy As CFy
        For i = 0 To clsArrFy.Count - 1
            clsFy = clsArrFy.Item(i)
            With clsFy
                If .iGrade = CInt(iGrade) Then
                    Return .Fy
                End If
            End With
        Next
        Return 300
    End Function

    ''' <summary>
    ''' Sets one scroll position per pair of codes, rounding up: 14 codes give a maximum of 7, 5
    ''' codes give 2 + 1 = 3, and an empty list gives 1. The scroll bar always starts at 1 with
    ''' steps of 1. Any exception is swallowed.
    ''' </summary>
    Public Sub SetVBarValue(ByRef VBar As VScrollBar)
        Try
            VBar.Minimum = 1
            If clsArrAppendSteel.Count > 0 Then
                VBar.Maximum = clsArrAppendSteel.Count \ 2
                If clsArrAppendSteel.Count Mod 2 > 0 Then
                    VBar.Maximum = VBar.Maximum + 1
                End If
            Else
                VBar.Maximum = 1
            End If
            VBar.Minimum = 1
            VBar.Value = 1
            VBar.SmallChange = 1
            VBar.LargeChange = 1
        Catch ex As Exception
        End Try
      

    End Sub
    ''' <summary>
    ''' Works like the overload above but takes the count from iSteelNum instead of the code list,
    ''' and has no exception handling.
    ''' </summary>
    Public Sub SetVBarValue(ByRef VBar As VScrollBar, ByVal iSteelNum As Integer)
        VBar.Minimum = 1
        If iSteelNum > 0 Then
            VBar.Maximum = iSteelNum \ 2
            If iSteelNum Mod 2 > 0 Then
                VBar.Maximum = VBar.Maximum + 1
            End If
        Else
            VBar.Maximum = 1
        End If
        VBar.Minimum = 1
        VBar.Value = 1
        VBar.SmallChange = 1
        VBar.LargeChange = 1

    End Sub
    ''' <summary>
    ''' Scroll position n shows codes 2n-1 and 2n (counting from 1), which are list indices 2n-2 and
    ''' 2n-1. For example, position 3 shows "1003.1" and "1003.2" with the defaults. A slot past the
    ''' end of the list clears its control, so the last page of an odd count leaves the second
    ''' control blank. Any exception is swallowed.
    ''' </summary>
    Public Sub SetCtlSteelAppend(ByVal VBarNum As Integer, ByRef ctlSteel1 As SteelProject.SteelControl, ByRef ctlSteel2 As SteelProject.SteelControl)
      

        Try
            Dim b As Integer
            Dim a As Integer
            a = VBarNum * 2
            b = a - 1
            If (b <= clsArrAppendSteel.Count And b > 0) Then
                ctlSteel1.CSteel.SetSteelInfoData(CStr(clsArrAppendSteel.Item(b - 1)), CByte(3), 2, 2, 20)
            Else
                ctlSteel1.Clear()
            End If
            ctlSteel1.Refresh()
            If (a <= clsArrAppendSteel.Count And a > 0) Then
                ctlSteel2.CSteel.SetSteelInfoData(CStr(clsArrAppendSteel.Item(a - 1)), CByte(3), 2, 2, 20)
            Else
                ctlSteel2.Clear()
            End If
            ctlSteel2.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' iDir returns the text before the last backslash or slash, and iFile the name between that one
    ''' and the last dot. "C:\App\Beam.exe" gives "C:\App" or "Beam". Text without either
    ''' returns an empty string.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim sRef As String = ""
        ' Taking the larger position picks whichever separator comes last, so paths that mix
        ' backslashes and slashes still split correctly.
        Dim i As Integer = Math.Max(InStrRev(sDirFile, "\", -1, CompareMethod.Text), InStrRev(sDirFile, "/"))
        If i <= 0 Then Return ""
        If iType = DirOrFile.iDir Then
            Return Mid(sDirFile, 1, i - 1)
        Else
            sRef = Mid(sDirFile, i + 1, sDirFile.Length - i)
            Dim i1 As Integer = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
            ' A dot at or before the separator belongs to the folder. For example, "C:\v1.2\Beam"
            ' gives the whole name "Beam".
            If i1 <= i Then Return sRef
            Return Mid(sDirFile, i + 1, i1 - i - 1)
        End If
    End Function
   
    ''' <summary>
    ''' Reverses GetGradeInteger for grades 1 to 4. Any other number gives "A".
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
    ''' The match is case-sensitive, so both cases are listed. Any other text, including an empty
    ''' string, maps to grade 1.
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
    ''' Loads all four tables when the object is created, so the lookup and paging methods have data
    ''' straight away.
    ''' </summary>
    Public Sub New()
        LoadFa()
        LoadFy()
        LoadFt()
        LoadAppendSteel()
      
    End Sub

End Class
''' <summary>
''' One row of the Fa table, found by its iGrade.
''' </summary>
Public Class CFa
    Public iGrade As Integer
    Public SteelFacade As Byte = 0
    Public Fa As Single
End Class
''' <summary>
''' One Ft row covering integers from DownHuNiTuNum to TopHuNiTuNum, both ends included.
''' </summary>
Public Class CFt
    Public DownHuNiTuNum As Integer
    Public TopHuNiTuNum As Integer
    Public Ft As Single
End Class
''' <summary>
''' One row of the Fy table, found by its iGrade.
''' </summary>
Public Class CFy
    Public iGrade As Integer
    Public SteelFacade As Byte = 0
    Public Fy As Single
End Class
''' <summary>
''' Adds a name string to BeamSpanClass; the name starts empty.
''' </summary>
Public Class CInitSpan
    Inherits BeamSpanClass
    Public sInitName As String = ""
End Class
