' Holds one global set of wall-reinforcement settings as shared fields and saves them to a
' WALLDATA.INI text file in the executing assembly's folder. It also supplies helpers that parse
' rebar notation and compute anchorage lengths from those settings, and a separate class drives a
' component-edit control that shows section libraries. LoadWallPara is the entry point for
' settings: it reads the file, or if the file is missing it resets the defaults with InitWallPara
' and saves them with WriteWallPara, so all three must keep the same field list and order. The
' anchorage functions read the shared code name, seismic grade and coefficient flags, so their
' results depend on whatever LoadWallPara last set. Option Strict Off lets the loader assign text
' lines straight to Byte, Integer and Boolean fields, and lets numbers be stored in String fields.
Option Strict Off
Option Explicit On
''' <summary>
''' Plain data record of integer fields that all start at 0; nothing here reads or checks them, so
''' callers fill and interpret every field.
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
	Public Sub New()
	End Sub
End Class
''' <summary>
''' All settings are Shared, so every instance and caller sees the same values; an instance is
''' needed mainly because the file routines use the per-instance CurExeDir.
''' </summary>
Public Class cls_ParentWall
    ''' <summary>
    ''' Length settings are text formulas such as "1.2*Lae" or "15*D", or plain numbers;
    ''' blnCheckAnchorFormat and CheckTDAnthorData accept these forms.
    ''' </summary>
    Public Shared sComTopAnchorLen As String = "1.2*Lae"  '构造柱上锚长度
    ''' <summary>
    ''' The integer 300 becomes the string "300" under Option Strict Off; InitWallPara later
    ''' replaces it with "15*D".
    ''' </summary>
    Public Shared sComDownAnchorLen As String = 300     '构造柱下锚长度
    Public Shared sComDaJieDis As String = "150"       '构造柱搭接长度 150
    Public Shared sComDaJieLen As String = "1.2*Lae"   '构造柱搭接搭接长度 1.2Lae
    Public Shared sComDaJieJianDis As String = 50    '构造柱搭接间距
    Public Shared sInsertLen As String = "1.5*Lae"          '插筋插入长度
    Public Shared sInsertWanGouLne As String = "10*D"    '插筋弯构长度
    Public Shared byeComHunNiTuNo As Byte = 30         '构造柱混凝土强度等级编号
    Public Shared iBaoHuCengDeep As Integer = 30      '墙保护层厚度
    Public Shared sComHollowWZ As String = "15*D"       '暗柱墙钢筋弯折长度    
    Public Shared iSpanNos As Integer = 0              '跨数
    Public Shared iComTDCountDis As Integer = 50         '构造柱同等计算详图条件
    Public Shared clsWallSteel As New cls_WallSteel
    ''' <summary>
    ''' When set, the 03G101 table lookups receive 0 as their last argument instead of 1, and the
    ''' formula path multiplies the length by 1.25.
    ''' </summary>
    Public Shared blnKCoat As Boolean = False        'K系数或涂层系数是否有
    ''' <summary>
    ''' When set, every computed anchorage length is multiplied by 1.1 and rounded.
    ''' </summary>
    Public Shared blnkDisturb As Boolean = False     '扰动系数
    ''' <summary>
    ''' The value 3 matches "取整加一" in GetCountGsFangShiString; neither InitWallPara nor the INI file
    ''' touches this field.
    ''' </summary>
    Public Shared iCountGsFs As Integer = 3          '计算根数方式
    ''' <summary>
    ''' Holds the full path of the assembly file, not its folder; the file routines strip the file
    ''' name before appending WALLDATA.INI.
    ''' </summary>
    Public CurExeDir As String
    Public Shared clsPara As New cls_CountPara
    Public Shared clsMaoGu As New cls_MaoGu
    Public Sub New()
        CurExeDir = System.Reflection.Assembly.GetExecutingAssembly.Location
    End Sub
    Public Shared sCurGuiFan As String = "03G101规范"        'g规范
    ''' <summary>
    ''' Values of 4 and above make CountAnchorLengLae use the La table under 03G101; lower values
    ''' use the grade-dependent Lae table.
    ''' </summary>
    Public Shared byeKangZhenGrade As Byte = 7  '抗震等级
    ''' <summary>
    ''' Maps a rounding-mode number to its name; GetCountGsFangShiInteger is the inverse, and both
    ''' fall back to mode 3 for unknown input.
    ''' </summary>
    Public Function GetCountGsFangShiString(ByVal iFS As Integer) As String
        Select Case iFS
            Case 0
                Return "四舍五入"
            Case 1
                Return "向上取整"
            Case 2
                Return "向下取整"
            Case 3
                Return "取整加一"
            Case Else
                Return "取整加一"
        End Select

    End Function
    Public Function GetCountGsFangShiInteger(ByVal sFS As String) As Integer
        Select Case sFS
            Case "四舍五入"
                Return 0
            Case "向上取整"
                Return 1
            Case "向下取整"
                Return 2
            Case "取整加一"
                Return 3
            Case Else
                Return 3
        End Select

    End Function
    ''' <summary>
    ''' Accepts a plain number, a multiplier followed by *D, *LAE or *LA, or the bare symbols LAE,
    ''' LA and D, ignoring case and outer spaces. "*LAE" is removed before "*LA" because the reverse
    ''' order would leave a stray "E". Example: "1.2*Lae" becomes "1.2*LAE", then "1.2", which is
    ''' numeric, so the result is True.
    ''' </summary>
    Public Function blnCheckAnchorFormat(ByVal sLen As String) As Boolean
        Dim i, i1, i2, i3 As Integer
        Dim stempLen As String
        Try
            sLen = sLen.Trim.ToUpper
            If IsNumeric(sLen.Trim) = True Then Return True
            stempLen = sLen.Replace("*D", "")
            stempLen = stempLen.Replace("*LAE", "")
            stempLen = stempLen.Replace("*LA", "")
            If IsNumeric(stempLen) = True Or stempLen = "LAE" Or stempLen = "LA" Or stempLen = "D" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Accepts only a plain number or "number*D", with D in either case. Example: for "15*d" the
    ''' star is at position 3, "15" is numeric and the rest is "d", which uppercases to "D", so the
    ''' result is True; "1.2*Lae" fails.
    ''' </summary>
    Public Function CheckTDAnthorData(ByVal sAnchor As String) As Boolean
        Try
            Dim i As Integer
            i = InStr(sAnchor, "*")
            If Not IsNumeric(sAnchor) And i <= 0 Then Return False
            If (i > 0) Then
                If Not IsNumeric(Mid(sAnchor, 1, i - 1)) Or Mid(sAnchor, i + 1, sAnchor.Trim.Length - i).ToUpper <> "D" Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns an anchorage length in the same units as Dia. Under 03G101 the table gives a
    ''' multiple of the diameter, which is then multiplied by Dia. For example, a multiple of 34
    ''' with Dia 20 gives 680, and with blnkDisturb set, 680 × 1.1 rounds to 748. Under any other
    ''' code the length is fa*fy*Dia/ft from clsPara, times 1.25 when blnKCoat is set.
    ''' </summary>
    Public Function CountAnchorLengLae(ByVal Grade As String, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        Dim intLae As Integer
        If sCurGuiFan = "03G101规范" Then
            If byeKangZhenGrade >= 4 Then
                intLae = clsMaoGu.Get03G101La(GetGradeInteger(Grade), Dia, HunNiTuNo, IIf(blnKCoat, 0, 1))
            Else
                intLae = clsMaoGu.Get03G101Lae(GetGradeInteger(Grade), Dia, HunNiTuNo, byeKangZhenGrade, IIf(blnKCoat, 0, 1))
            End If
            ' Integer times Single yields a Single, which is rounded back into the Integer.
            intLae = intLae * Dia
        Else
            intLae = CInt(clsPara.Getfa(Grade) * clsPara.Getfy(Grade) * Dia / clsPara.Getft(HunNiTuNo))
            If blnKCoat Then intLae = CInt(intLae * 1.25)
        End If
        If blnkDisturb Then intLae = CInt(intLae * 1.1) '扰动系数为 1.10
        CountAnchorLengLae = intLae
    End Function
    ''' <summary>
    ''' Follows the same steps as CountAnchorLengLae, but under 03G101 it always uses the La table,
    ''' with no seismic-grade branch.
    ''' </summary>
    Public Function CountAnchorLengLa(ByVal Grade As String, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        Dim intLa As Integer
        If sCurGuiFan = "03G101规范" Then
            intLa = clsMaoGu.Get03G101La(GetGradeInteger(Grade), Dia, HunNiTuNo, IIf(blnKCoat, 0, 1))
            intLa = intLa * Dia
        Else
            intLa = CInt(clsPara.Getfa(Grade) * clsPara.Getfy(Grade) * Dia / clsPara.Getft(HunNiTuNo)) '抗震等级为四级，框架及剪力为La
            If blnKCoat Then intLa = CInt(intLa * 1.25) 'k系数及涂层系数 0.25      
        End If
        If blnkDisturb Then intLa = CInt(intLa * 1.1) '扰动系数为 1.10
        CountAnchorLengLa = intLa
    End Function
    ''' <summary>
    ''' Maps a concrete strength number to its tensile strength in bands of five; for example, 32
    ''' falls in 30 To 34 and gives 1.43. Numbers outside 0 to 100 also give 1.43.
    ''' </summary>
    Private Function Getft(ByVal hntid As Integer) As Single
        Select Case hntid
            Case 0 To 19 : Return 0.9F
            Case 20 To 24 : Return 1.1F
            Case 25 To 29 : Return 1.27F
            Case 30 To 34 : Return 1.43F
            Case 35 To 39 : Return 1.57F
            Case 40 To 44 : Return 1.71F
            Case 45 To 49 : Return 1.8F
            Case 50 To 54 : Return 1.89F
            Case 55 To 59 : Return 1.96F
            Case 60 To 64 : Return 2.04F
            Case 65 To 69 : Return 2.09F
            Case 70 To 74 : Return 2.14F
            Case 75 To 79 : Return 2.18F
            Case 80 To 100 : Return 2.22F
            Case Else : Return 1.43F
        End Select
    End Function
    ''' <summary>
    ''' Matches Grade exactly as given, without trimming or case folding; any other value reaches
    ''' End Function and returns 0, the Long default.
    ''' </summary>
    Private Function Getfy(ByVal Grade As String) As Long
        Select Case Grade
            Case "A", "1" : Return 210
            Case "B", "2" : Return 300
            Case "C", "3" : Return 360
            Case "D", "4" : Return 360
        End Select
    End Function
    ''' <summary>
    ''' Trims and uppercases Grade first, so " b " matches "B"; unmatched grades return the Single
    ''' default of 0.
    ''' </summary>
    Private Function GetFa(ByVal Grade As String) As Single

        Grade = UCase(Trim(Grade))
        Select Case Grade
            Case "A", "1" : Return 0.16
            Case "B", "2" : Return 0.14
            Case "C", "3" : Return 0.14
            Case "D", "4" : Return 0.14
        End Select
    End Function
    ''' <summary>
    ''' Turns "3/4" into 0.75 and "2.5" into 2.5; text without "/" and any conversion error both
    ''' return 0.
    ''' </summary>
    Public Function GetFractionValue(ByVal Fraction As String) As Single
        Dim i As Integer
        Try
            If Not IsNumeric(Fraction) Then
                i = InStr(Fraction, "/")
                If i > 0 Then
                    Return CSng(Mid(Fraction, 1, i - 1)) / CSng(Mid(Fraction, i + 1, Len(Fraction)))
                Else
                    Return 0
                End If
            Else
                Return CSng(Fraction)
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Inverse of GetGradeInteger for 1 to 4; any other number gives "A".
    ''' </summary>
    Public Function GetGradeString(ByVal iGrade As Integer) As String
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
    ''' Accepts labels in the "1-A" style, single letters in either case, or digits; anything
    ''' unrecognised, including an empty string, counts as grade 1, so the result is never below 1.
    ''' </summary>
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "1-A", "A", "a", "1" : Return 1
            Case "2-B", "B", "b", "2" : Return 2
            Case "3-C", "C", "c", "3" : Return 3
            Case "4-D", "D", "d", "4" : Return 4
            Case Else : Return 1
        End Select

    End Function
    ''' <summary>
    ''' Parses count, grade letter, diameter and spacing from text such as "4C12-150". The part
    ''' after "-" gives Dis 150; then the first non-digit ends the count, so Gs is 4, the letter "C"
    ''' gives Dj 3 and the rest gives Zj 12. With no leading digits, as in "C12-150", Gs is 1. True
    ''' requires all four values to be positive, so text without a "-" spacing returns False; a
    ''' conversion error shows a message box and returns False.
    ''' </summary>
    Public Function GetSteelGsDjZjDis(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single, ByRef Dis As Integer) As Boolean
        Dim i As Integer
        Dim sDis As String
        Dim sDj, sTemp As String
        Try
            ' Outputs are zeroed first, so any part the text lacks reads as 0.
            Gs = 0
            Dj = 0
            Zj = 0
            Dis = 0
            Steel = UCase(Trim(Steel))
            i = InStr(Steel, "-")
            If i > 0 Then
                sDis = Mid(Steel, i + 1, Steel.Length - i)
                If IsNumeric(sDis) Then Dis = CInt(sDis)
                Steel = Mid(Steel, 1, i - 1)

            End If
            ' If every character is a digit, the loop ends without a match, Gs stays 0 and the
            ' result is False.
            For i = 1 To Len(Steel)
                sDj = Mid(Steel, i, 1)
                If Not IsNumeric(sDj) Then
                    If i > 1 Then
                        Gs = CInt(Mid(Steel, 1, i - 1))
                        Zj = CSng(Mid(Steel, i + 1, Len(Steel)))
                    Else
                        Gs = 1
                        Zj = CSng(Mid(Steel, i + 1, Len(Steel)))
                    End If
                    Exit For
                End If
            Next
            Dj = GetGradeInteger(sDj)
            If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Or Dis <= 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox("钢筋数据输入格式错误，请检查!", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Performs the same parse as GetSteelGsDjZjDis without the spacing part; for example, "2B20"
    ''' gives Gs 2, Dj 2 and Zj 20. It has no exception handler, so text such as "2BX" passes the
    ''' CSng conversion error to the caller instead of returning False.
    ''' </summary>
    Public Function GetSteelGsDjZj(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single) As Boolean
        Dim i As Integer
        Dim sDj As String
        Steel = UCase(Trim(Steel))
        Gs = 0
        Dj = 0
        Zj = 0
        For i = 1 To Len(Steel)
            sDj = Mid(Steel, i, 1)
            If Not IsNumeric(sDj) Then
                If i > 1 Then
                    Gs = CInt(Mid(Steel, 1, i - 1))
                    Zj = CSng(Mid(Steel, i + 1, Len(Steel)))
                Else
                    Gs = 1
                    Zj = CSng(Mid(Steel, i + 1, Len(Steel)))
                End If
                Exit For
            End If
        Next
        Dj = GetGradeInteger(sDj)
        If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Splits a combined bar string on "+" into the caller's list, clearing the list first;
    ''' "2B20+3C18" yields "2B20" and "3C18". A trailing "+" adds an empty last entry, and blank
    ''' input leaves the list empty and returns False.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        Dim i As Integer
        steels.Clear()
        Steel = UCase(Trim(Steel))
        If Len(Steel) > 0 Then
            i = InStr(Steel, "+")
            Do While i > 0
                steels.Add(Mid(Steel, 1, i - 1))
                Steel = Mid(Steel, i + 1, Len(Steel))
                i = InStr(Steel, "+")
            Loop
            steels.Add(Steel)
            Return True
        Else
            Return False
        End If
    End Function
    '初始化墙面计算参数
    Public Sub InitWallPara()

        ' Resets the values that are written to and read from WALLDATA.INI; iSpanNos, iCountGsFs
        ' and the shared objects are left as they are.
        sComTopAnchorLen = "1.2*Lae"  '构造柱上锚长度
        ' The default here is "15*D", not the 300 set by the field initializer.
        sComDownAnchorLen = "15*D"     '构造柱下锚长度
        byeComHunNiTuNo = 30         '构造柱混凝土强度等级编号
        sComDaJieLen = "1.2*Lae"  '构造柱搭接搭接长度 1.2Lae
        sComDaJieJianDis = "50"    '构造柱搭接间距
        sInsertLen = "1.5*Lae"          '插筋插入长度
        sInsertWanGouLne = "10*D"    '插筋弯构长度        
        iBaoHuCengDeep = 30      '墙保护层厚度
        byeComHunNiTuNo = 30      '构造柱混凝土标准
        iComTDCountDis = 50         '构造柱同等计算详图条件
        sComDaJieDis = "150"
        sCurGuiFan = "03G101规范"        'g规范
        byeKangZhenGrade = 7  '抗震等级
        blnKCoat = False        'K系数或涂层系数是否有
        blnkDisturb = False     '扰动系数
        sComHollowWZ = "15*D"
    End Sub
    '写墙面参数文件

    Public Sub WriteWallPara()
        ' Writes 16 lines in a fixed order that LoadWallPara reads back by position, so adding or
        ' moving a setting means changing both methods together. FileMode.Create replaces any
        ' existing file.
        Dim wallFilestream As IO.FileStream
        Dim wallstreamWri As IO.StreamWriter
        Try
            wallFilestream = New IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) + "\WALLDATA.INI", IO.FileMode.Create, IO.FileAccess.Write)
            wallstreamWri = New IO.StreamWriter(wallFilestream)
            wallstreamWri.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            wallstreamWri.WriteLine(sComTopAnchorLen)           '构造柱上锚长度
            wallstreamWri.WriteLine(sComDownAnchorLen)          '构造柱下锚长度
            wallstreamWri.WriteLine(byeComHunNiTuNo)            '构造柱混凝土强度等级编号
            wallstreamWri.WriteLine(sComDaJieLen)               '构造柱搭接搭接长度 1.2Lae
            wallstreamWri.WriteLine(sComDaJieJianDis)           '构造柱搭接间距
            wallstreamWri.WriteLine(sInsertLen)                 '插筋插入长度
            wallstreamWri.WriteLine(sInsertWanGouLne)           '插筋弯构长度            
            wallstreamWri.WriteLine(iBaoHuCengDeep)             '墙保护层厚度
            ' byeComHunNiTuNo is written twice, as the third and ninth entries; both slots must
            ' stay so that later positions line up.
            wallstreamWri.WriteLine(byeComHunNiTuNo)            '构造柱混凝土标准
            wallstreamWri.WriteLine(iComTDCountDis)             '构造柱同等计算详图条件
            wallstreamWri.WriteLine(sComDaJieDis)               '构造柱搭接长度  150
            ' Booleans are written as the text True or False, which the implicit conversion in
            ' LoadWallPara turns back into Boolean.
            wallstreamWri.WriteLine(blnKCoat)                   'K系数或涂层系数是否有
            wallstreamWri.WriteLine(blnkDisturb)                '扰动系数
            wallstreamWri.WriteLine(sCurGuiFan)                 'g规范
            wallstreamWri.WriteLine(byeKangZhenGrade)           '抗震等级
            wallstreamWri.WriteLine(sComHollowWZ)               '暗柱墙面暗柱钢筋弯折长度
            wallstreamWri.Close()
            wallFilestream.Close()
        Catch ex As Exception
            ' On failure, any streams already opened are closed before the message box reports the
            ' error.
            If Not wallstreamWri Is Nothing Then wallstreamWri.Close()
            If Not wallFilestream Is Nothing Then wallFilestream.Close()
            MsgBox("墙面参数保存失败：" + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
        End Try

    End Sub
    '加载墙面参数文件

    Public Sub LoadWallPara()
        Dim wallFilestream As IO.FileStream
        Dim wallstreamread As IO.StreamReader
        Try
            ' A missing file is created from defaults, so the first run both resets the settings
            ' and saves them.
            If Dir(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) + "\WALLDATA.INI") = "" Then
                Call InitWallPara()
                Call WriteWallPara()
                Exit Sub
            End If
            wallFilestream = New IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) + "\WALLDATA.INI", IO.FileMode.Open, IO.FileAccess.Read)
            wallstreamread = New IO.StreamReader(wallFilestream)
            wallstreamread.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' Each ReadLine fills the setting at the same position WriteWallPara used; numeric and
            ' Boolean fields are converted implicitly from the text.
            sComTopAnchorLen = wallstreamread.ReadLine()              '构造柱上锚长度
            sComDownAnchorLen = wallstreamread.ReadLine()            '构造柱下锚长度
            byeComHunNiTuNo = wallstreamread.ReadLine()         '构造柱混凝土强度等级编号
            sComDaJieLen = wallstreamread.ReadLine()               '构造柱搭接搭接长度 1.2Lae
            sComDaJieJianDis = wallstreamread.ReadLine()              '构造柱搭接间距
            sInsertLen = wallstreamread.ReadLine()                '插筋插入长度
            sInsertWanGouLne = wallstreamread.ReadLine()            '插筋弯构长度
            iBaoHuCengDeep = wallstreamread.ReadLine()          '墙保护层厚度
            ' The ninth entry overwrites the concrete number read from the third.
            byeComHunNiTuNo = wallstreamread.ReadLine()         '构造柱混凝土标准
            iComTDCountDis = wallstreamread.ReadLine()         '构造柱同等计算详图条件
            sComDaJieDis = wallstreamread.ReadLine() '构造柱搭接长度  150
            blnKCoat = wallstreamread.ReadLine()           'K系数或涂层系数是否有
            blnkDisturb = wallstreamread.ReadLine()       '扰动系数
            sCurGuiFan = wallstreamread.ReadLine()       'g规范
            byeKangZhenGrade = wallstreamread.ReadLine()  '抗震等级
            sComHollowWZ = wallstreamread.ReadLine()
        Catch ex As Exception
        End Try
        ' Streams are closed after the Try, so a read error swallowed by the empty Catch still
        ' releases the file. Settings read before the failing line keep their new values, and
        ' later ones keep their old values.
        If Not wallstreamread Is Nothing Then wallstreamread.Close()
        If Not wallFilestream Is Nothing Then wallFilestream.Close()
    End Sub
End Class
''' <summary>
''' Wraps a component-edit control: it selects and shows a section library file and pushes named
''' text values into it, refreshing after each change.
''' </summary>
Public Class cls_SectLib
    Public lCompID As Long
    Public lSpanNo As Integer
    Public CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum
    ''' <summary>
    ''' SetCtlCompEdit replaces this default control with the caller's, so later calls draw on the
    ''' caller's control.
    ''' </summary>
    Public ctlSectEdit As New CompEditControl.ctlCompEdit

    Public Sub SetCtlCompEdit(ByRef ctlCompEdit As CompEditControl.ctlCompEdit)
        ctlSectEdit = ctlCompEdit

    End Sub

    ''' <summary>
    ''' A Nothing name only clears the control. Otherwise, if no file exists at sLibName as given,
    ''' the name is treated as a library name and expanded to the assembly folder plus "\CompLib\"
    ''' plus the name plus "_8.CLIB"; an existing path is shown directly.
    ''' </summary>
    Public Sub ShowSectLib(ByVal sLibName As String)
        ctlSectEdit.Clear()
        If sLibName Is Nothing Then
        Else
            Dim name As String
            name = GetDirOrFile(CurExeDir, DirOrFile.iDir) + "\CompLib\" + sLibName + "_8.CLIB"
            If Dir$(sLibName).Length <= 0 Then
                ctlSectEdit.ShowCompDebug(name)
            Else
                ctlSectEdit.ShowCompDebug(sLibName)
            End If
            ctlSectEdit.Refresh()
        End If
    End Sub
    Public Sub Clear()
        ctlSectEdit.Clear()
    End Sub
    ''' <summary>
    ''' Sets every key/value pair of the table on the control and refreshes once at the end, whereas
    ''' the two-argument overload refreshes after each value.
    ''' </summary>
    Public Sub SetSectData(ByVal arrDy As Hashtable)
        For Each key As Object In arrDy.Keys
            Dim dyName As String
            dyName = key
            Dim dyData As String
            dyData = arrDy(key)
            ctlSectEdit.SetDyTextData(dyName, dyData)
        Next
        ctlSectEdit.Refresh()
    End Sub

    Public Sub SetSectData(ByVal DyName As String, ByVal dyData As String)
        ctlSectEdit.SetDyTextData(DyName, dyData)
        ctlSectEdit.Refresh()
    End Sub
    ''' <summary>
    ''' For "C:\App\Wall.exe", iDir gives "C:\App" and iFile gives "Wall". A path without a
    ''' "\" or "/" gives "".
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim i, iStart, iEnd As Integer
        Dim sFile As String = ""
        ' Both slash kinds count as separators because the search runs on a copy with "/" changed
        ' to "\"; the returned text keeps its original slashes.
        i = InStrRev(sDirFile.Replace("/", "\"), "\")
        If i <= 0 Then Return ""
        If iType = DirOrFile.iDir Then
            Return Mid(sDirFile, 1, i - 1)
        Else
            sFile = Mid(sDirFile, i + 1, sDirFile.Length - i)
            ' A dot at or before the last separator belongs to a folder name, so "C:\App.d\Wall"
            ' returns "Wall" unchanged; otherwise the extension from the last dot onward is
            ' dropped.
            iEnd = InStrRev(sDirFile, ".")
            If iEnd <= i Then
                Return sFile
            Else
                Return Mid(sDirFile, i + 1, iEnd - i - 1)
            End If
        End If
    End Function

End Class
