' Turns a text formula for reinforcement quantities into a number by rewriting it in three passes
' and handing the result to the script control to evaluate. CountSteelExpData first replaces SIN,
' COS and TAN calls with their values in degrees, then SQRT(...) groups with their roots, then
' every operand between + - * / ( ) with a number: a system constant, a variable's text from
' arrDynamic, or a property such as count or diameter parsed from a bar spec like 8C12-200. All
' passes share blnExpOK, which is set True at the start of each call and cleared by any failing
' step, and iExpNo, which picks one bar out of a +-joined spec. arrDynamic and the settings fields
' must be filled before evaluating, and reading a diameter or grade overwrites sngDia and iGrade.
' Helpers for anchorage length and for bar counts over a spacing use the same settings.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports ClassGraphics.ClassGraphics
Public Class clsDecipherExp
    ''' <summary>
    ''' Holds CDynamicText entries; GetInputData looks a name up here and uses the first entry whose
    ''' sName matches.
    ''' </summary>
    Public arrDynamic As New ArrayList

    Public ctlExp As New AxMSScriptControl.AxScriptControl '解表达式控件MSScriptControl 1.0
    ''' <summary>
    ''' CountSteelExpData sets it True, any pass or lookup that fails sets it False, and the caller
    ''' then returns 0 instead of evaluating.
    ''' </summary>
    Dim blnExpOK As Boolean '解表达式是否成功
    ''' <summary>
    ''' Bar index of the running evaluation; 0 means none, and the trig and SQRT passes use it to
    ''' choose the EqFilter overload.
    ''' </summary>
    Dim iExpNo As Integer
    ''' <summary>
    ''' Last grade read through a .G reference; EqVariable overwrites it.
    ''' </summary>
    Public iGrade As Integer = 2
    ''' <summary>
    ''' Last diameter read through a .D reference; EqVariable overwrites it.
    ''' </summary>
    Public sngDia As Single = 18
    ''' <summary>
    ''' Returned for the operands SYSBHC, SYSFLOORH and SYSHNT; SYSHNT is also accepted inside the
    ''' brackets of an .M reference.
    ''' </summary>
    Public iSYSBHCDeep As Integer = 25
    Public iSYSFloorH As Integer = 3300
    Public iSYSHNT As Integer = 30
    Const PI As Double = Math.PI
    ''' <summary>
    ''' When True, the 03G101 tables get coating argument 0 instead of 1, and the formula path
    ''' multiplies by 1.25.
    ''' </summary>
    Public blnKCoat As Boolean
    Public blnkDisturb As Boolean '是否考虑施工扰动
    ''' <summary>
    ''' Codes 0 to 3 as named by GetCountGsFangShiString; CountGJNum treats any other code like 3.
    ''' </summary>
    Public iCountGsFs As Integer = 3 '计算根数取整方法
    ''' <summary>
    ''' At 4 or above CountAnchorLengLae uses the non-seismic La table instead of Lae.
    ''' </summary>
    Public byeComKangZhenGrade As Byte = 2 '抗震等级  
    ''' <summary>
    ''' Only this exact text selects the table lookup in the anchorage methods; any other value uses
    ''' the fa*fy*d/ft formula.
    ''' </summary>
    Public sCurGuiFan As String = "03G101规范"
    ''' <summary>
    ''' Shared, so every instance reads the same parameter and anchorage tables.
    ''' </summary>
    Public Shared clsPara As New cls_CountPara
    Public Shared clsMaoGu As New cls_MaoGu
    ''' <summary>
    ''' Display name for a rounding code; unknown codes get the name of code 3, and
    ''' GetCountGsFangShiInteger maps the names back, with unknown text going to 3.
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
    '按iCountGsFs的取整方法计算范围内的根数,间距为0时没有钢筋
    Public Function CountGJNum(ByVal iBound As Integer, ByVal iDis As Integer) As Integer
        If iDis <= 0 Then Return 0
        ' For iBound 1050 and iDis 200 (5.25), mode 0 gives 5, mode 1 gives 6, mode 2 gives 5 and
        ' mode 3 gives 6; for 1000 and 200 (exactly 5), mode 3 adds one for 6 while the others
        ' give 5.
        Select Case iCountGsFs
            Case 0
                ' CInt rounds halves to even, so 500 / 200 = 2.5 gives 2.
                Return CInt(iBound / iDis)
            Case 1
                Return Math.Ceiling(iBound / iDis)
            Case 2
                Return Math.Floor(iBound / iDis)
            Case Else
                Return Math.Ceiling(iBound / iDis) + IIf(iBound Mod iDis = 0, 1, 0)
        End Select
    End Function
    ''' <summary>
    ''' Evaluates sExp with bar properties taken from bar number iNo, counted from 1, of each
    ''' referenced spec; a failure anywhere, an exception included, yields 0.
    ''' </summary>
    Public Function CountSteelExpData(ByVal sExp As String, ByVal iNo As Integer) As Long
        Try
            Dim Eq1 As String, Eq As String
            Dim strExpOK As String
            If sExp Is Nothing = True Then Return 0
            ' Set before the passes because each pass can only clear it.
            blnExpOK = True
            iExpNo = iNo
            ' Order matters: trig and SQRT arguments are turned into plain numbers before EqFilter
            ' splits the rest of the formula on operators.
            Eq1 = EqTrigFunctFilter(sExp) '解三角函数 Sin, Cos, Tan...
            Eq = EqSqrtFilter(Eq1) '解SQRT()
            strExpOK = EqFilter(Eq, iNo)
            If blnExpOK = True Then
                Return CLng(ctlExp.Eval(strExpOK))
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Same pipeline without a bar index: references parse the whole spec text as one bar, and the
    ''' Eval result is converted implicitly to Long.
    ''' </summary>
    Public Function CountSteelExpData(ByVal sExp As String) As Long
        Try
            Dim Eq1 As String, Eq As String
            Dim strExpOK As String
            If sExp Is Nothing = True Then Return 0
            blnExpOK = True
            ' 0 tells the trig and SQRT passes to call the single-argument EqFilter.
            iExpNo = 0
            Eq1 = EqTrigFunctFilter(sExp) '解三角函数 Sin, Cos, Tan...
            Eq = EqSqrtFilter(Eq1) '解SQRT()
            strExpOK = EqFilter(Eq)
            If blnExpOK = True Then
                Return ctlExp.Eval(strExpOK)
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Each later name is searched in the output of the earlier one, so SIN is solved before COS
    ''' and COS before TAN.
    ''' </summary>
    Private Function EqTrigFunctFilter(ByVal Eq As String) As String
        Eq = EqTrig(Eq, "SIN")
        Eq = EqTrig(Eq, "COS")
        Eq = EqTrig(Eq, "TAN")
        Return Eq
    End Function

    ''' <summary>
    ''' Trace for SIN on "2*SIN(30)": the name is found at 3, the next character is "(", the
    ''' argument runs to the ")" at 9 and is "30", CountTrigFunction returns about 0.5, postfix
    ''' becomes "2*0.5", and the empty remainder ends the loop.
    ''' </summary>
    Private Function EqTrig(ByVal Eq As String, ByVal TrigName As String) As String
        Dim chLast As Char, chNext As Char, pos As Integer, pos1 As Integer, len As Integer
        Dim postfix As String, tmp As String, tmpValue As Single
        tmp = Eq : len = TrigName.Length
        Try

            Do While True
                ' CompareMethod.Text makes the search case-insensitive, so "sin(" and "Sin(" match
                ' too.
                pos = InStr(tmp, TrigName, CompareMethod.Text)

                If pos > 0 Then
                    ' At the start of the string a non-letter is assumed, so a leading call is
                    ' accepted.
                    If pos - 1 >= 1 Then
                        chLast = CType(Mid(tmp, pos - 1, 1), Char)
                    Else
                        chLast = "+"
                    End If
                    chNext = CType(Mid(tmp, pos + len, 1), Char)


                    ' Only a name directly followed by "(" and not preceded by a letter is
                    ' computed, so the SIN inside "ASIN(" is copied unchanged.
                    If chNext = "(" And Char.IsLetter(chLast) = False Then
                        ' The argument ends at the first ")" after the name, so it cannot hold
                        ' parentheses of its own.
                        pos1 = InStr(pos + len + 1, tmp, ")", CompareMethod.Text)

                        If pos1 > 0 Then

                            ' The argument is only name-substituted, not evaluated, with the bar
                            ' index when there is one. CountTrigFunction needs a single
                            ' number and turns anything else, such as "30+15", into 0.
                            If iExpNo > 0 Then
                                tmpValue = CountTrigFunction(TrigName, EqFilter(Mid(tmp, pos + len + 1, pos1 - (pos + len + 1)), iExpNo))
                            Else
                                tmpValue = CountTrigFunction(TrigName, EqFilter(Mid(tmp, pos + len + 1, pos1 - (pos + len + 1))))
                            End If

                            ' The custom format writes plain decimals, so tiny results such as the
                            ' cosine of 90 do not appear in exponent form.
                            postfix += Mid(tmp, 1, pos - 1) & tmpValue.ToString("0.############################")

                            ' Scanning resumes after the ")", so the replaced call is not searched
                            ' again.
                            tmp = Mid(tmp, pos1 + 1, tmp.Length)

                        Else
                            ' A call with no closing ")" fails the whole expression.
                            blnExpOK = False
                            Return ""
                        End If
                    Else
                        '２００４－１１－２５初始增加
                        postfix += Mid(tmp, 1, pos + len - 1)
                        ' The name is copied unchanged and the search continues just past it, so
                        ' the same occurrence is not found again.
                        tmp = Mid(tmp, pos + len, tmp.Length)
                    End If
                Else
                    ' No occurrence is left: the remaining text is appended and the rewritten
                    ' formula returned.
                    postfix += tmp
                    Return postfix
                End If
            Loop
        Catch ex As Exception
            blnExpOK = False
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Replaces each SQRT group with its root, working left to right; inner SQRT groups are solved
    ''' first by calling this method on the group's contents.
    ''' </summary>
    Private Function EqSqrtFilter(ByVal Eq As String) As String
        Try
            Dim pos1 As Integer
            Dim pos2 As Integer
            Dim pos3 As Integer
            Dim retval As String
            retval = ""
            Dim WorkString As String
            Dim tmpS As String
            Dim ch As String
            WorkString = Eq
            pos1 = InStr(WorkString, "SQRT")
            If pos1 > 0 Then
            Else
                Return WorkString
            End If
            Do While pos1 <> 0
                retval = retval & Mid(WorkString, 1, pos1 - 1)
                ' WorkString now starts with the character after SQRT, which is taken to be "("
                ' and is counted by pos2 = 1 without being checked.
                WorkString = Mid(WorkString, pos1 + 4)
                '分析括号
                pos2 = 1
                pos3 = 0
                ' pos2 and pos3 count opening and closing parentheses; each round reads the second
                ' character and drops the first, and when the counts meet it drops two so the
                ' closing ")" is used up. For "(4)+1", "4" is collected, then ")" balances the
                ' counts, leaving "+1".
                While pos2 > pos3
                    ch = Mid(WorkString, 2, 1)
                    ' Running off the end before the group closes fails the expression.
                    If ch = "" Then
                        blnExpOK = False
                        Return ""
                    End If
                    If ch = "(" Then
                        pos2 = pos2 + 1
                    ElseIf ch = ")" Then
                        pos3 = pos3 + 1
                    End If
                    ' Inner parentheses stay in tmpS; only the group's closing ")" is left out.
                    If ch = ")" And pos2 = pos3 Then
                    Else
                        tmpS = tmpS & ch
                    End If
                    If pos2 = pos3 Then
                        WorkString = Mid(WorkString, 3)
                    Else
                        WorkString = Mid(WorkString, 2)
                    End If
                End While
                ' The next SQRT is found before the recursion, in the text after the closed group.
                pos1 = InStr(WorkString, "SQRT")
                '嵌套求解
                Dim it As Single, tmp As String
                ' The group is reduced fully, nested roots and variable names included, and
                ' evaluated at once, so "SQRT(4)+1" becomes "2+1".
                tmp = EqSqrtFilter(tmpS)
                Dim strit As String
                If iExpNo > 0 Then
                    strit = EqFilter(tmp, iExpNo)
                Else
                    strit = EqFilter(tmp)
                End If
                it = CType(Math.Sqrt(ctlExp.Eval(strit)), Single)
                ' The Single is appended in its default string form.
                retval = retval & it
                ' tmpS starts empty for the next group.
                tmpS = ""
            Loop
            Return retval & Mid(WorkString, 1)
        Catch ex As Exception
            ' Only the flag is cleared here; that alone makes CountSteelExpData return 0.
            blnExpOK = False
        End Try
    End Function
    ''' <summary>
    ''' Splits Eq into operands at + - * / ( ), replaces each one through EqVariable with bar index
    ''' iNo, and keeps the operators in place; a bare number comes back unchanged. For "A.N*100" the
    ''' operands are "A.N" and "100"; "." and brackets stay inside an operand.
    ''' </summary>
    Public Function EqFilter(ByVal Eq As String, ByVal iNo As Integer) As String
        Dim i As Integer = 1
        Dim ch As String
        Dim postfix As String = ""
        Dim token As String = "" '变量名
        Dim strTmp As String = ""
        Try
            If IsNumeric(Eq) Then Return Eq
            While i <= Eq.Length
                ch = Mid(Eq, i, 1)
                ' The last character also closes the final operand, since no operator follows it.
                If IfInop(ch) Or i = Eq.Length Then
                    If i = Eq.Length And IfInop(ch) = False Then
                        token = token & ch
                    End If
                    If token.Length > 0 Then
                        strTmp = EqVariable(token, iNo)
                        ' An empty replacement becomes 0 so the formula stays well formed; a
                        ' Nothing result throws on Length instead and fails the expression.
                        If strTmp.Length <= 0 Then strTmp = "0"
                        postfix = postfix & strTmp
                    End If
                    If IfInop(ch) Then postfix = postfix & ch
                    token = ""
                Else
                    token = token & ch
                End If
                i = i + 1
            End While
            Return postfix
        Catch ex As Exception
            blnExpOK = False
        End Try
    End Function

    ''' <summary>
    ''' Same splitting as the overload above, for formulas without a bar index.
    ''' </summary>
    Public Function EqFilter(ByVal Eq As String) As String
        Dim i As Integer = 1
        Dim ch As String
        Dim postfix As String = ""
        Dim token As String = "" '变量名
        Dim strTmp As String = ""
        Try
            If IsNumeric(Eq) Then Return Eq
            While i <= Eq.Length
                ch = Mid(Eq, i, 1)
                If IfInop(ch) Or i = Eq.Length Then
                    If i = Eq.Length And IfInop(ch) = False Then
                        token = token & ch
                    End If
                    If token.Length > 0 Then
                        strTmp = EqVariable(token)
                        If strTmp.Length <= 0 Then strTmp = "0"
                        postfix = postfix & strTmp
                    End If
                    If IfInop(ch) Then postfix = postfix & ch
                    token = ""
                Else
                    token = token & ch
                End If
                i = i + 1
            End While
            Return postfix
        Catch ex As Exception
            blnExpOK = False
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Resolves one operand for bar iNo. Numbers, SYSBHC, SYSHNT, SYSFLOORH and PI come back
    ''' directly. A name without "." returns its variable text from GetInputData as it is, with no
    ''' parentheses added. A name of the form Ref.P or Ref.P[Name] reads the bar spec stored under
    ''' Ref and returns property P: N count, D diameter, G grade, J and J1 spacings, M anchorage
    ''' length.
    ''' </summary>
    Public Function EqVariable(ByVal EqVal As String, ByVal iNo As Integer) As String
        Dim tmp As String, pos As Integer = InStr(EqVal, ".", CompareMethod.Text)
        Dim posBegin As Integer = InStr(EqVal, "[", CompareMethod.Text)
        Dim posEnd As Integer = InStr(EqVal, "]", CompareMethod.Text)
        Dim Val As String = ""
        Dim sHnt As String = ""
        Dim Param As String = ""
        Dim RefName As String = EqVal
        Try
            ' Decimal operands such as 1.5 return here, before the "." test could treat them as
            ' references.
            If IsNumeric(EqVal) Then Return EqVal
            If EqVal = "SYSBHC" Then Return iSYSBHCDeep.ToString
            If EqVal = "SYSHNT" Then Return iSYSHNT.ToString
            If EqVal = "SYSFLOORH" Then Return iSYSFloorH.ToString
            If EqVal = "PI" Then Return PI
            If pos > 0 Then
                ' In bracket form Param is the text between "." and "[", and the bracketed name
                ' gives the concrete value for M, either SYSHNT or another variable.
                If posBegin > 0 And posEnd > 0 Then
                    Param = Mid(EqVal, pos + 1, posBegin - pos - 1)
                    RefName = Mid(EqVal, 1, pos - 1)
                    sHnt = Mid(EqVal, posBegin + 1, posEnd - posBegin - 1)
                    tmp = GetInputData(RefName)
                    If sHnt = "SYSHNT" Then
                        Val = iSYSHNT.ToString
                    Else
                        Val = GetInputData(sHnt)
                    End If
                Else
                    Param = Mid(EqVal, pos + 1, EqVal.Length - pos)
                    RefName = Mid(EqVal, 1, pos - 1)
                    tmp = GetInputData(RefName)
                End If
                Dim iGs As Integer, iGj As Integer, sngZj As Single
                Dim iJj As Integer, iJj1 As Integer
                ' If Ref holds "8C12-200", N gives 8, D 12, G 3, J 200 and J1 0.
                If GetSteelGsDjZjJj(tmp, iNo, iGs, iGj, sngZj, iJj, iJj1) = False Then
                    blnExpOK = False
                    Return ""
                End If
                Select Case Param
                    Case "N"
                        tmp = iGs
                    Case "D"
                        tmp = sngZj
                        sngDia = sngZj
                    Case "G"
                        tmp = iGj
                        iGrade = iGj
                    Case "J"
                        tmp = iJj
                    Case "J1"
                        tmp = iJj1
                    Case "M"
                        ' M reads Val, which only the bracket form sets.
                        tmp = CountAnchorLengLae(iGj, sngZj, CInt(Val))
                    Case Else
                        ' An unknown property gives empty text, which EqFilter turns into 0.
                        tmp = ""
                End Select
            Else
                tmp = GetInputData(RefName)
                Return tmp
            End If
            ' The result is discarded; the call lets text the script engine rejects throw here and
            ' fail the expression.
            ctlExp.Eval(tmp)
            Return tmp
        Catch ex As Exception
            blnExpOK = False
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same resolution without a bar index: the whole spec stored under Ref is parsed as one bar.
    ''' </summary>
    Public Function EqVariable(ByVal EqVal As String) As String
        Dim tmp As String, pos As Integer = InStr(EqVal, ".", CompareMethod.Text)
        Dim posBegin As Integer = InStr(EqVal, "[", CompareMethod.Text)
        Dim posEnd As Integer = InStr(EqVal, "]", CompareMethod.Text)
        Dim Val As String = ""
        Dim sHnt As String = ""
        Dim Param As String = ""
        Dim RefName As String = EqVal
        Try
            If IsNumeric(EqVal) Then Return EqVal
            If EqVal = "SYSBHC" Then Return iSYSBHCDeep.ToString
            If EqVal = "SYSHNT" Then Return iSYSHNT.ToString
            If EqVal = "SYSFLOORH" Then Return iSYSFloorH.ToString
            If EqVal = "PI" Then Return PI
            If pos > 0 Then
                If posBegin > 0 And posEnd > 0 Then
                    Param = Mid(EqVal, pos + 1, posBegin - pos - 1)
                    RefName = Mid(EqVal, 1, pos - 1)
                    sHnt = Mid(EqVal, posBegin + 1, posEnd - posBegin - 1)
                    tmp = GetInputData(RefName)
                    If sHnt = "SYSHNT" Then
                        Val = iSYSHNT.ToString
                    Else
                        Val = GetInputData(sHnt)
                    End If
                Else
                    Param = Mid(EqVal, pos + 1, EqVal.Length - pos)
                    RefName = Mid(EqVal, 1, pos - 1)
                    tmp = GetInputData(RefName)
                End If
                Dim iGs As Integer, iGj As Integer, sngZj As Single
                Dim iJj As Integer, iJj1 As Integer
                If GetSteelGsDjZjJj(tmp, iGs, iGj, sngZj, iJj, iJj1) = False Then
                    blnExpOK = False
                    Return ""
                End If
                Select Case Param
                    Case "N"
                        tmp = iGs
                    Case "D"
                        tmp = sngZj
                        sngDia = sngZj
                    Case "G"
                        tmp = iGj
                        iGrade = iGj
                    Case "J"
                        tmp = iJj
                    Case "J1"
                        tmp = iJj1
                    Case "M"
                        tmp = CountAnchorLengLae(iGj, sngZj, CInt(Val))
                    Case Else
                        tmp = ""
                End Select
            Else
                tmp = GetInputData(RefName)
                Return tmp
            End If
            ctlExp.Eval(tmp)
            Return tmp
        Catch ex As Exception
            blnExpOK = False
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Anchorage length in the units of Dia. Under the 03G101 setting the table gives a multiple of
    ''' the diameter, so a table value of 35 with Dia 18 gives 630, and with blnkDisturb set, 630 *
    ''' 1.1 gives 693. Each assignment to the Integer Lae rounds.
    ''' </summary>
    Public Function CountAnchorLengLae(ByVal iGrade As Integer, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        'iGrade 钢筋等级,Dia钢筋直径,HunNiTuNo 混凝土号
        Dim Lae As Integer

        If sCurGuiFan = "03G101规范" Then
            If byeComKangZhenGrade >= 4 Then
                ' GetGradeInteger takes text, so iGrade 3 arrives as "3" and maps back to 3.
                Lae = clsMaoGu.Get03G101La(GetGradeInteger(iGrade), Dia, HunNiTuNo, IIf(blnKCoat = True, 0, 1))
            Else
                Lae = clsMaoGu.Get03G101Lae(GetGradeInteger(iGrade), Dia, HunNiTuNo, byeComKangZhenGrade, IIf(blnKCoat = True, 0, 1))
            End If
            'Lae 为劈裂的la倍数
            Lae = Lae * Dia
        Else
            'lae=fa*fy*d/ft 
            Lae = clsPara.Getfa(iGrade) * clsPara.Getfy(iGrade) * Dia / clsPara.Getft(HunNiTuNo)
            If blnKCoat Then Lae = Lae * 1.25
        End If


        If blnkDisturb Then Lae = Lae * 1.1
        Return Lae
    End Function
    ''' <summary>
    ''' Same as CountAnchorLengLae, except that the 03G101 branch uses only the non-seismic La
    ''' table.
    ''' </summary>
    Public Function CountAnchorLengLa(ByVal iGrade As Integer, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        'iGrade 钢筋等级,Dia钢筋直径,HunNiTuNo 混凝土号
        Dim Lae As Integer
        If sCurGuiFan = "03G101规范" Then
            Lae = clsMaoGu.Get03G101La(GetGradeInteger(iGrade), Dia, HunNiTuNo, IIf(blnKCoat = True, 0, 1))
            Lae = Lae * Dia
        Else
            'lae=fa*fy*d/ft 
            Lae = clsPara.Getfa(iGrade) * clsPara.Getfy(iGrade) * Dia / clsPara.Getft(HunNiTuNo)
            If blnKCoat Then Lae = Lae * 1.25
        End If

        If blnkDisturb Then Lae = Lae * 1.1
        Return Lae
    End Function
    ''' <summary>
    ''' Accepts the number, the letter in either case, or the combined form; anything else counts as
    ''' grade 1.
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
    ''' Returns the sDebugText of the first arrDynamic entry named sName, or empty text when that
    ''' text equals the name itself. With no match, or when an entry is not a CDynamicText, it
    ''' returns Nothing, which fails the expression when it is used as an operand or parsed as a bar
    ''' spec.
    ''' </summary>
    Private Function GetInputData(ByVal sName As String) As String
        Try
            ' PI returns Math.PI converted to text.
            If sName = "PI" Then
                Return Math.PI
            End If
            For i As Integer = 0 To arrDynamic.Count - 1
                If sName = CType(arrDynamic(i), CDynamicText).sName Then
                    If sName = CType(arrDynamic(i), CDynamicText).sDebugText Then
                        Return ""
                    Else
                        Return CType(arrDynamic(i), CDynamicText).sDebugText
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' The six characters that separate operands in EqFilter.
    ''' </summary>
    Private Function IfInop(ByVal ch As String) As Boolean
        Select Case ch
            Case "+", "-", "*", "/", "(", ")"
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' JD is in degrees: 30 becomes about 0.5236 radians, and SIN returns about 0.5. Text that is
    ''' not a plain number, and any function name not listed, returns 0.
    ''' </summary>
    Private Function CountTrigFunction(ByVal TrigFunctName As String, ByVal JD As String) As Single
        Dim tmpjd As Single
        Dim FunctName As String
        FunctName = TrigFunctName.Trim.ToUpper
        Try
            If IsNumeric(JD) = False Then Return 0
            tmpjd = CDbl(JD) * Math.PI / 180
            Select Case FunctName
                Case "SIN"
                    Return Math.Sin(tmpjd)
                Case "COS"
                    Return Math.Cos(tmpjd)
                Case "TAG", "TAN"
                    Return Math.Tan(tmpjd)
                Case "CTAG"
                    Return Math.Tan(tmpjd)
                Case Else
            End Select
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Parses bar iNo, counted from 1, of a spec such as "2C20+2C18". For "8C12-200/100", the text
    ''' after "-" gives Jj 200 and the text after "/" gives Jj1 100; "8C12" then yields count 8 from
    ''' the digits before the first letter, grade 3 from "C", and diameter 12 from the rest. Without
    ''' leading digits, as in "C12", the count is 1. Returns True only when count, grade and
    ''' diameter are all positive.
    ''' </summary>
    Public Function GetSteelGsDjZjJj(ByVal Steel As String, ByVal iNo As Integer, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single, ByRef Jj As Integer, ByRef Jj1 As Integer) As Boolean
        Try
            Dim pos As Integer, pos1 As Integer, cht As String
            Dim tmpSteels As New ArrayList
            GetSteelTypeNum(Steel, tmpSteels)
            ' iNo 0 indexes -1, which throws and returns False.
            If iNo <= tmpSteels.Count Then
                Steel = tmpSteels(iNo - 1)
            Else
                Return False
            End If
            Steel = UCase(Trim(Steel))
            ' Outputs are zeroed first, so on False they hold 0 or whatever was parsed before the
            ' failure.
            Gs = 0
            Dj = 0
            Zj = 0
            Jj = 0
            Jj1 = 0
            pos = InStr(Steel, "-", CompareMethod.Text)
            If pos > 0 Then
                pos1 = InStr(Steel, "/", CompareMethod.Text)
                If pos1 > 0 Then
                    Jj = CInt(Mid(Steel, pos + 1, pos1 - pos - 1))
                    Jj1 = CInt(Mid(Steel, pos1 + 1, Len(Steel) - pos1))
                    Steel = Mid(Steel, 1, pos - 1)
                Else
                    Jj = CInt(Mid(Steel, pos + 1, Len(Steel) - pos))
                    Steel = Mid(Steel, 1, pos - 1)
                End If
            End If
            '分析根数、等级、直径，8C12
            For pos = 1 To Len(Steel)
                cht = Mid(Steel, pos, 1)
                If Not IsNumeric(cht) Then
                    If pos > 1 Then
                        Gs = CInt(Mid(Steel, 1, pos - 1))
                        Zj = CSng(Mid(Steel, pos + 1, Len(Steel)))
                    Else
                        Gs = 1
                        Zj = CSng(Mid(Steel, pos + 1, Len(Steel)))
                    End If
                    Exit For
                End If
            Next
            ' cht is the first non-digit; if there is none it is the last digit, Gs and Zj stay 0,
            ' and the result is False.
            Dj = iGetGradeInteger(cht)
            If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same parsing applied to the whole Steel text as a single bar.
    ''' </summary>
    Public Function GetSteelGsDjZjJj(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single, ByRef Jj As Integer, ByRef Jj1 As Integer) As Boolean
        Try
            Dim pos As Integer, pos1 As Integer, cht As String
            Steel = UCase(Trim(Steel))
            Gs = 0
            Dj = 0
            Zj = 0
            Jj = 0
            Jj1 = 0
            pos = InStr(Steel, "-", CompareMethod.Text)
            If pos > 0 Then
                pos1 = InStr(Steel, "/", CompareMethod.Text)
                If pos1 > 0 Then
                    Jj = CInt(Mid(Steel, pos + 1, pos1 - pos - 1))
                    Jj1 = CInt(Mid(Steel, pos1 + 1, Len(Steel) - pos1))
                    Steel = Mid(Steel, 1, pos - 1)
                Else
                    Jj = CInt(Mid(Steel, pos + 1, Len(Steel) - pos))
                    Steel = Mid(Steel, 1, pos - 1)
                End If
            End If
            '分析根数、等级、直径，8C12
            For pos = 1 To Len(Steel)
                cht = Mid(Steel, pos, 1)
                If Not IsNumeric(cht) Then
                    If pos > 1 Then
                        Gs = CInt(Mid(Steel, 1, pos - 1))
                        Zj = CSng(Mid(Steel, pos + 1, Len(Steel)))
                    Else
                        Gs = 1
                        Zj = CSng(Mid(Steel, pos + 1, Len(Steel)))
                    End If
                    Exit For
                End If
            Next
            Dj = iGetGradeInteger(cht)
            If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Splits a spec at each "+" into steels, for example "2C20+2C18" into "2C20" and "2C18". Text
    ''' of four characters or fewer is added whole. For empty text it returns False and leaves the
    ''' list empty.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        steels.Clear()
        Dim pos As Integer
        Steel = UCase(Trim(Steel))
        If Len(Steel) > 0 Then
            If Len(Steel) > 4 Then
                pos = InStr(Steel, "+", CompareMethod.Text)
                Do While pos > 0 '有加号
                    steels.Add(Mid(Steel, 1, pos - 1)) '加进去
                    Steel = Mid(Steel, pos + 1, Len(Steel))
                    pos = InStr(Steel, "+", CompareMethod.Text)
                Loop
            End If
            steels.Add(Steel) '加入一根钢筋
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' A single grade letter in either case; anything else, a digit included, counts as 1.
    ''' </summary>
    Private Function iGetGradeInteger(ByVal sGrade As String) As Integer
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

End Class
