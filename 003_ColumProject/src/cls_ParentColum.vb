' Holds the column reinforcement settings as shared fields, with defaults, so every instance sees
' the same values. It validates and parses the text notations for those settings, and it computes
' anchorage lengths from the design code, seismic grade, coating and disturbance flags. It saves
' the settings to COLUMDATA.INI and loads them back. LoadColumPara reads the file one line per
' field, in exactly the order WriteColumPara writes them. If the file is missing, it resets the
' defaults and writes them first. Option Strict Off lets those text lines be assigned straight to
' numeric and Boolean fields.
Option Strict Off
Option Explicit On
Imports System.Reflection
Public Class cls_ParentColum
    ''' <summary>
    ''' This is the full path of the executing assembly file. It is passed with DirOrFile.iDir
    ''' whenever the path to COLUMDATA.INI is built.
    ''' </summary>
    Public CurExeDir As String = Assembly.GetExecutingAssembly.Location
    ''' <summary>
    ''' CountAnchorLengLae takes the La table when this is 4 or more, so the default 7 goes that
    ''' way. Only values 1 to 3 reach the Lae table.
    ''' </summary>
    Public Shared byeComKangZhenGrade As Byte = 7   '抗震等级
    Public Shared iComInsertHookNum As Integer = 3      '屋顶／基础插筋弯钩数目
    Public Shared sComTopAnchorLen As String = "300"   '顶层锚固长度
    Public Shared sComDownAnchorLen As String = "300"   '基础内预留长度
    Public Shared byeComHunNiTuNo As Byte = 30      '混泥土强度等级
    Public Shared sComDaJieDis As String = "300"   '搭接距离
    ''' <summary>
    ''' Saved and loaded with the INI like the fields around it, but InitColumPara leaves it
    ''' unchanged.
    ''' </summary>
    Public Shared iDaJieType As Integer = 1
    Public Shared sComHookJMLen As String = "1/3"   '弯钩锚固长度
    Public Shared sComTHookJMLen As String = "Max{500,柱长边尺寸,Hn/6}"   '弯钩锚固长度
    Public Shared sComBaseAppLen As String = "Max{10*D,200mm}"
    Public Shared lComDaJieLen As Long = 150    '柱子基础/套筒的长度
    Public Shared sComDaJieJianDis As String = "1/3"   '每个搭接点间距
    Public Shared sComInsertLen As String = "1.5*Lae"   '插筋长度
    Public Shared sComInsertWanGouLen As String = "10*D"    '插筋弯钩长度
    Public Shared iComBaoHuCengDeep As Integer = 30     '保护层的厚度
    Public Shared iSpanNos As Integer = 0           '跨号
    Public Shared clsColumSteel As New cls_WallSteel           '柱子的钢筋信息
    Public Shared clsPara As New cls_CountPara                  '算量所需要的信息
    ''' <summary>
    ''' In the 03G101 branch this passes 0 (when True) or 1 to the clsMaoGu tables. In the other
    ''' branch it scales the result by 1.25.
    ''' </summary>
    Public Shared blnKCoat As Boolean = False               '可涂层
    Public Shared blnkDisturb As Boolean = False            '可扰动
    ''' <summary>
    ''' The default 3 maps to "取整加一" in GetCountGsFangShiString. This field is not part of the INI
    ''' file.
    ''' </summary>
    Public Shared iCountGsFs As Integer = 3         '柱子根数的计算方法
    Public Shared sCurGuiFan As String = "03G101规范"
    Public Shared clsMaoGu As New cls_MaoGu ' 柱子计算 所做毛估所用到的函数
    ''' <summary>
    ''' Inverse of GetCountGsFangShiInteger. Unknown codes fall back to the text for 3, so a round
    ''' trip of any integer gives a code from 0 to 3.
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
    '获取计算根数的整型 "四舍五入"0，"向上取整"1,"向下取整"2,"取整加一"3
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
    '检查输入的t/d锚固长度数据是否符合规定 「if >0 合格 」
    Public Function CheckTDAnthorData(ByVal sAnchor As String) As Boolean
        Try
            Dim iFindPostion As Integer
            iFindPostion = InStr(sAnchor, "*", CompareMethod.Text)
            ' Text with no star must itself be numeric.
            If Not (IsNumeric(sAnchor)) And (iFindPostion <= 0) Then Return False
            If iFindPostion > 0 Then
                If Not IsNumeric(Mid(sAnchor, 1, iFindPostion - 1)) Or (Not (Mid(sAnchor, iFindPostion + 1, sAnchor.Trim.Length - iFindPostion).ToUpper() = "D")) Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '检查锚固长度的文件是否符合规定的文本
    Public Function blnCheckAnchorFormat(ByVal sLen As String) As Boolean
        Try
            sLen = sLen.Trim.ToUpper
            If IsNumeric(sLen.Trim) Then
                Return True
            End If
            Dim stempLen As String = sLen.Replace("*D", "")  '去点*d
            ' "*LAE" must be removed before "*LA". Otherwise "1.5*LAE" would lose only "*LA" and
            ' leave an "E" behind.
            stempLen = stempLen.Replace("*LAE", "")  '替换*lae或者la
            stempLen = stempLen.Replace("*LA", "")
            If (IsNumeric(stempLen)) Or (stempLen = "LAE") Or (stempLen = "LA") Or (stempLen = "D") Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    '通过“1-A,2-B,3-C,4-D”获取级别数值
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
    ''' Accepts the "n-X" form, the letter in either case, or the digit. Unmatched text silently
    ''' becomes grade 1, so this never returns 0.
    ''' </summary>
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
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
    '通过数字1 取得L1
    Public Function GetLString(ByVal iL As Integer) As String
        Select Case iL
            Case 1
                Return "L1"
            Case 2
                Return "L2"
            Case 3
                Return "L3"
            Case 4
                Return "L4"
            Case 5
                Return "L5"
            Case 6
                Return "L6"
            Case 7
                Return "L7"
            Case 8
                Return "L8"
            Case 9
                Return "L9"
            Case Else
                Return "L1"
        End Select
    End Function
    Public Function CountAnchorLengLae(ByVal Grade As String, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        ' Function CountAnchorLengLae: The function is  counting the parament lae.
        '
        ' The math model is : la = fa*fy*d/(4*ft) .
        ' .
        ' Parament : fy - The sterss of steel. //钢筋的强度 N/mm2
        ' .          ft - The stress of hnt, after fixed its degree.//混泥土的强度
        ' .          fa - The coefficent of anchor. //配筋的锚固系数。
        ' The return value is the calculated length.
        Dim iResult As Integer
        If sCurGuiFan = "03G101规范" Then
            If byeComKangZhenGrade >= 4 Then          '四级抗震
                iResult = clsMaoGu.Get03G101La(GetGradeInteger(Grade), Dia, HunNiTuNo, IIf(blnKCoat, 0, 1))
            Else
                iResult = clsMaoGu.Get03G101Lae(GetGradeInteger(Grade), Dia, HunNiTuNo, byeComKangZhenGrade, IIf(blnKCoat, 0, 1))
            End If
            ' The Single product is converted back to Integer on assignment, so fractional
            ' millimetres are rounded.
            iResult = iResult * Dia
        Else
            iResult = CInt(clsPara.Getfa(Grade) * clsPara.Getfy(Grade) * CSng(Dia) / clsPara.Getft(CInt(HunNiTuNo)))
            If blnKCoat = True Then
                iResult = CInt(iResult * 1.25)
            End If
        End If
        ' Applied after either branch, so in the second branch coating and disturbance compound to
        ' 1.25*1.1 = 1.375. The 680 example becomes 748.
        If blnkDisturb Then
            iResult = iResult * 1.1     '可涂层可扰动
        End If
        Return iResult
    End Function
    ''' <summary>
    ''' Same flow as CountAnchorLengLae, but it always uses the La table whatever
    ''' byeComKangZhenGrade holds.
    ''' </summary>
    Public Function CountAnchorLengLa(ByVal Grade As String, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        ' Function CountAnchorLengLa: The function is  counting the parament la.
        '
        ' The math model is : la = fa*fy*d/(4*ft) .
        ' .
        ' Parament : fy - The sterss of steel. //钢筋的强度 N/mm2
        ' .          ft - The stress of hnt, after fixed its degree.//混泥土的强度
        ' .          fa - The coefficent of anchor. //配筋的锚固系数。
        ' The return value is the calculated length.
        Dim iResult As Integer
        If sCurGuiFan = "03G101规范" Then
            iResult = clsMaoGu.Get03G101La(GetGradeInteger(Grade), Dia, HunNiTuNo, IIf(blnKCoat, 0, 1))
            iResult = iResult * Dia
        Else
            iResult = CInt(clsPara.Getfa(Grade) * clsPara.Getfy(Grade) * CSng(Dia) / clsPara.Getft(CInt(HunNiTuNo)))
            If blnKCoat = True Then
                iResult = CInt(iResult * 1.25)
            End If
        End If
        If blnkDisturb Then
            iResult = iResult * 1.1     '可涂层可扰动
        End If
        Return iResult
    End Function
    ''' <summary>
    ''' Maps a concrete strength number to ft in bands five wide. For example, 30 gives 1.43,
    ''' matching the byeComHunNiTuNo default. Values outside 0 to 100 also get 1.43.
    ''' </summary>
    Private Function Getft(ByVal hntid As Integer) As Single
        Select Case hntid
            Case 0 To 19
                Return 0.91
            Case 20 To 24
                Return 1.1
            Case 25 To 29
                Return 1.27
            Case 30 To 34
                Return 1.43
            Case 35 To 39
                Return 1.57
            Case 40 To 44
                Return 1.71
            Case 45 To 49
                Return 1.8
            Case 50 To 54
                Return 1.89
            Case 55 To 59
                Return 1.96
            Case 60 To 64
                Return 2.04
            Case 65 To 69
                Return 2.09
            Case 70 To 74
                Return 2.14
            Case 75 To 79
                Return 2.18
            Case 80 To 100
                Return 2.22
            Case Else
                Return 1.43
        End Select
    End Function

    ''' <summary>
    ''' Matches uppercase letters or digits only, without trimming. Other text falls through, and
    ''' the function returns the Long default of 0.
    ''' </summary>
    Private Function Getfy(ByVal Grade As String) As Long
        Select Case Grade
            Case "A", "1"
                Return 210
            Case "B", "2"
                Return 300
            Case "C", "3"
                Return 360
            Case "D", "4"
                Return 360
        End Select
    End Function

    Private Function Geta(ByVal Grade As String) As Single
        ' Trimming and uppercasing first lets " b" match "B". Unmatched text returns the Single
        ' default of 0.
        Grade = UCase(Trim(Grade))
        Select Case Grade
            Case "A", "1"
                Return 0.16
            Case "B", "2"
                Return 0.14
            Case "C", "3"
                Return 0.14
            Case "D", "4"
                Return 0.14
        End Select
    End Function

    ''' <summary>
    ''' "1/3" gives about 0.333, "0.5" gives 0.5, and text with no slash gives 0. A conversion
    ''' failure such as "/3" is caught and also gives 0.
    ''' </summary>
    Public Function GetFractionValue(ByVal Fraction As String) As Single
        Dim iLocation As Integer
        Try
            If Not (IsNumeric(Fraction)) Then
                iLocation = InStr(Fraction, "/", CompareMethod.Text)
                If iLocation > 0 Then
                    Return CSng(Mid(Fraction, 1, iLocation - 1)) / CSng(Mid(Fraction, iLocation + 1, Len(Fraction)))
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
    ''' For "4B20", position 2 is "B" and "20" follows, so Gs=4, Dj=2 and Zj=20. "B20" gets Gs=1.
    ''' "4.5B20" fails because "." counts as the letter and "5B20" is not numeric.
    ''' </summary>
    Public Function GetSteelGsDjZj(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single) As Boolean
        ' Function GetSteelGsDjZj: The function is  getting the number,degree and diameter
        '                          of the steel fragment in the end of a calculated string.
        '
        '  Steel string: The steel string's structure is 'number+degree(char)+diameter'.
        ' .              For example, 4B20.
        ' .
        ' Parament : gs - The number of the steel.
        ' .          dj - The degree of the steel.
        ' .          zj - The diameter of the steel.
        ' The return value tells whether the string was valid.
        Dim I As Integer
        Dim sTemp As String
        Steel = UCase(Trim(Steel))
        Gs = 0
        Dj = 0
        Zj = 0.0
        For I = 1 To Len(Steel)
            sTemp = Mid(Steel, I, 1)
            If Not (IsNumeric(sTemp)) Then
                ' Text after the letter that is not a number, as in "4B", is not a bar.
                If Not IsNumeric(Mid(Steel, I + 1, Len(Steel))) Then Return False
                If I > 1 Then
                    ' Option Strict Off converts the substrings implicitly to Integer and Single.
                    Gs = Mid(Steel, 1, I - 1)
                    Zj = Mid(Steel, I + 1, Len(Steel))
                Else
                    Gs = 1
                    Zj = Mid(Steel, I + 1, Len(Steel))
                End If
                Exit For
            End If
        Next
        ' sTemp holds the letter that ended the loop. If there was no letter, it holds the last
        ' character, and Gs and Zj stay 0 so the check below fails.
        Dj = GetGradeInteger(sTemp)
        If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Splits on every "+". "4B20+2C18" gives "4B20" and "2C18", and a trailing "+" adds an empty
    ''' entry. The caller's list is cleared first, so it must not be Nothing. Blank input returns
    ''' False with the list left empty.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        ' Function GetSteelTypeNum: The function is  getting each string of the steel type number in a string which
        '                           is composed by the steel type number and the '+' char.
        '
        ' Steel string: The steel string's structure is 'string+ziji+string+...'.
        ' .
        ' The steel type numbers are returned in steels.
        Dim ipos As Integer

        steels.Clear()
        Steel = UCase(Trim(Steel))
        If Len(Steel) > 0 Then
AGAIN:
            ipos = InStr(Steel, "+", CompareMethod.Text)
            If ipos > 0 Then
                steels.Add(Mid(Steel, 1, ipos - 1))
                Steel = Mid(Steel, ipos + 1, Len(Steel))
                GoTo AGAIN
            End If
            steels.Add(Steel)
            Return True
        Else
            Return False
        End If
    End Function
    '初始化柱子输入控件的数据
    Public Sub InitColumPara()
        iComInsertHookNum = 3
        sComTopAnchorLen = "300"
        sComDownAnchorLen = "300"
        byeComHunNiTuNo = 30
        sComDaJieDis = "300"
        sComHookJMLen = "1/3"
        lComDaJieLen = 150
        sComDaJieJianDis = "1/3"
        sComInsertLen = "1.5*Lae"
        sComInsertWanGouLen = "10*D"
        iComBaoHuCengDeep = 30
        sCurGuiFan = "03G101规范"
        byeComKangZhenGrade = 7
        blnKCoat = False
        blnkDisturb = False
        sComTHookJMLen = "Max{500,柱长边尺寸,Hn/6}"
        sComBaseAppLen = "Max{10*D,200mm}"
    End Sub
    ''' <summary>
    ''' Writes 18 lines in a fixed order that LoadColumPara reads back position by position. A new
    ''' setting must be added at the same place in both. Booleans are written as their text and
    ''' converted back on reading. Errors are rethrown to the caller.
    ''' </summary>
    Public Sub WriteColumPara()
        Dim SWrite As System.IO.StreamWriter
        Dim FS As System.IO.FileStream
        Try
            FS = New System.IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\COLUMDATA.INI", System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            SWrite = New System.IO.StreamWriter(FS)
            SWrite.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            SWrite.WriteLine(iComInsertHookNum)
            SWrite.WriteLine(sComTopAnchorLen)
            SWrite.WriteLine(sComDownAnchorLen)
            SWrite.WriteLine(byeComHunNiTuNo)
            SWrite.WriteLine(sComHookJMLen)
            SWrite.WriteLine(lComDaJieLen)
            SWrite.WriteLine(sComDaJieJianDis)
            SWrite.WriteLine(sComInsertLen)
            SWrite.WriteLine(sComInsertWanGouLen)
            SWrite.WriteLine(iComBaoHuCengDeep)
            SWrite.WriteLine(sComDaJieDis)
            SWrite.WriteLine(blnKCoat)
            SWrite.WriteLine(blnkDisturb)
            SWrite.WriteLine(sCurGuiFan)
            SWrite.WriteLine(byeComKangZhenGrade)
            SWrite.WriteLine(iDaJieType)
            SWrite.WriteLine(sComTHookJMLen)
            SWrite.WriteLine(sComBaseAppLen)
            SWrite.Close()
            FS.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub LoadColumPara()
        Dim SRead As System.IO.StreamReader
        Dim FS As System.IO.FileStream
        Try
            ' Dir returns an empty string when the file does not exist. The defaults are then
            ' written, so the next load finds the file.
            If Dir(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\COLUMDATA.INI") = "" Then
                InitColumPara()
                WriteColumPara()
                Exit Sub
            End If
            FS = New System.IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\COLUMDATA.INI", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            SRead = New System.IO.StreamReader(FS)
            SRead.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            ' Each line converts implicitly to the field's type. Text that does not convert throws
            ' into the empty Catch, which stops loading there: earlier fields keep the new values
            ' and later ones keep their previous values.
            iComInsertHookNum = SRead.ReadLine
            sComTopAnchorLen = SRead.ReadLine
            sComDownAnchorLen = SRead.ReadLine
            byeComHunNiTuNo = SRead.ReadLine
            sComHookJMLen = SRead.ReadLine
            lComDaJieLen = SRead.ReadLine
            sComDaJieJianDis = SRead.ReadLine
            sComInsertLen = SRead.ReadLine
            sComInsertWanGouLen = SRead.ReadLine
            iComBaoHuCengDeep = SRead.ReadLine
            sComDaJieDis = SRead.ReadLine
            blnKCoat = SRead.ReadLine
            blnkDisturb = SRead.ReadLine
            sCurGuiFan = SRead.ReadLine
            byeComKangZhenGrade = SRead.ReadLine
            iDaJieType = SRead.ReadLine
            sComTHookJMLen = SRead.ReadLine
            sComBaseAppLen = SRead.ReadLine
        Catch ex As Exception
        End Try
        ' Runs after the Catch, so the reader and stream are closed whether or not reading
        ' finished.
        If SRead IsNot Nothing Then SRead.Close()
        If FS IsNot Nothing Then FS.Close()
    End Sub
End Class
