''' <summary>
''' Computes a reinforcing bar's length, number of connections and weight from a text formula and
''' from per-grade factors kept as shared values on CForebearClass. Setting SteelGrade copies the
''' factors for that grade into the instance fields through GetSteelParaInfo, and the caller fills
''' lLs with the named lengths L1–L9 and sets the diameter and both formulas. ActCountSteelData and
''' GeoCountSteelData each rewrite their formula before evaluation. SQRT groups are evaluated first,
''' then tokens are replaced by numbers, then SIN/COS arguments are turned from degrees to radians,
''' and the result goes to the Eval method of the object passed in. Both then add connection
''' allowances at each cut-length break and compute a weight.
''' </summary>
Public Class CSteelParentClass
    Inherits CForebearClass

    ''' <summary>
    ''' Replaces every D in a formula and scales the hook terms, the connection allowance and the
    ''' weight.
    ''' </summary>
    Public sngDiameter As Single '直径
    Public iGrade As Integer '级别 1 2 3 4
    ''' <summary>
    ''' 0 makes the Z1–Z3 hook terms use sngGradeHookPZlen; any other value uses sngGradePZLen.
    ''' </summary>
    Public byeType As Byte 'rebar type   0=RR  1 =DR

    '等级的属性
    Public sngGradeWDia As Single '弯钩系数
    Public sngGradePZLen As Single '平直段系数 直钢筋
    Public sngGradeHookPZlen As Single '平直段系数 箍筋，弯钩钢筋
    ''' <summary>
    ''' GetCutLen refreshes this field; the connection loops read it as the piece length at which a
    ''' bar must be joined.
    ''' </summary>
    Public sngGradeCutLen As Single '切断长度
    Public sngGradeSplitDia As Single '分界直径
    Public iGradeConType As Integer '连接方法
    Public sngGradeBndMlt As Single '绑扎及双深付焊长度系数
    Public sngGradeWldMlt As Single '电弧焊系数
    Public sngGradeMchMlt As Single '机械焊系数
    Public iGradeBarshpType As Integer '长度计算方法
    Public bytConGrade As Byte '混凝土强度级别  
    Public sngkCoat As Single '涂层系数
    Public sngkDisturb As Single '损失系数

    ''' <summary>
    ''' Divides every evaluated length, connection allowance and weight, so it must not be zero.
    ''' </summary>
    Public iLenUnit As Integer '长度单位 
    ''' <summary>
    ''' Keys "L1" to "L9" with numeric values; EqFilter substitutes them into formulas, and
    ''' blnCheckCountData needs at least one nonzero value.
    ''' </summary>
    Public lLs As Hashtable '钢筋计算数据
    Public iActConnectN As Integer '钢筋实际连接个数
    Public iActConnectLen As Integer '钢筋实际连接长度
    Public iGeoConnectN As Integer '钢筋理论连接个数
    Public iGeoConnectLen As Integer '钢筋理论连接长度
    ''' <summary>
    ''' Long, so the Single allowances added during the connection loop are rounded on each
    ''' addition.
    ''' </summary>
    Public lGeoLength As Long '钢筋理论长度
    Public lActLength As Long '钢筋实际长度
    Public sGeoFormula As String '钢筋理论长度计算式
    Public sActFormula As String '钢筋实际长度计算式
    Public sngActWeight As Single '实际重量
    Public sngGeoWeight As Single '理论重量
    Public sngUllage As Single '合理损耗

    Public Property SteelGrade() As Integer
        Get
            SteelGrade = iGrade
        End Get

        Set(ByVal Value As Integer)
            ' An out-of-range grade only raises a message box; iGrade and the copied factors keep
            ' their previous values.
            If Value > 4 Or Value < 1 Then
                MsgBox("钢筋等级不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Property
            End If
            iGrade = Value
            ' Reloads every grade-dependent factor so the fields always match the new grade.
            GetSteelParaInfo()
        End Set
    End Property

    ''' <summary>
    ''' Each call copies one shared CForebearClass value, chosen by iGrade where it depends on
    ''' grade, into its instance field; the calls are independent, so their order does not matter.
    ''' </summary>
    Public Sub GetSteelParaInfo()
        GetsngkDisturb()
        GetsngkCoat()
        GetiLenUnit()
        GetsngGradeMchMlt()
        GetsngGradeWldMlt()
        GetsngGradeBndMlt()
        GetsngGradeSplitDia()
        GetiGradeConType()
        GetCutLen()
        GetPZLen()
        GetHookPZLen()
        GetWDia()
        GetiGradeBarshpType()
    End Sub

    '请在调用该函数之前先调用GetSteelParaInfo函数
    '获取钢筋等级的连接方法的各个参数
    Public Sub ActCountSteelData(ByRef CountContrl As Object)
        Dim bln As Boolean
        Dim lMax As Integer
        Dim sngConLnt As Single
        Dim iConN As Integer
        Dim EqTmp, EqStr As String
        Dim M, SubLNT, Uni As Single
        Dim i As Integer
        Dim sFormula As String

        ' With no nonzero lLs entry or with either formula empty, nothing is computed and every
        ' result field keeps its old value.
        If blnCheckCountData() = False Then
            Exit Sub
        End If

        sFormula = Me.sActFormula
        ' SQRT groups are resolved before EqFilter because EqFilter passes only operators, digits
        ' and known tokens, and it would break the SQRT text apart.
        EqStr = EqSqrtFilter(CountContrl, sFormula)
        EqTmp = EqFilter(EqStr)
        ' Eval is late-bound on the passed object; the evaluated length is divided by the length
        ' unit and stored as a Long.
        Me.lActLength = CountContrl.Eval(EqTmp) / iLenUnit
        ' A negative formula result is clamped to zero so that the weight and connection counts
        ' never go negative.
        If Me.lActLength <= 0 Then
            Me.lActLength = 0
        End If

        ' Grade 1 bars get no connections: lMax = 0 skips the allowance loop below.
        If iGrade = 1 Then
            lMax = 0
            SubLNT = 0
        Else
            ' Calling GetCutLen here also refreshes sngGradeCutLen, which the loop below reads; a
            ' zero cut length for grades 2–4 makes this integer division throw.
            lMax = Me.lActLength \ GetCutLen()
            SubLNT = Me.lActLength Mod GetCutLen()
        End If


        iConN = 0

        ' Picks the per-diameter allowance factor: binding (×1.1 above diameter 25) for type 1 or
        ' at or below the split diameter, otherwise arc welding for types 2–5 and mechanical for
        ' type 6. For any other type the factor stays 0, so the connections are counted but add no
        ' length.
        If lMax <= 0 Then
            bln = False
        Else
            bln = True
            Select Case iGradeConType
                Case 1
                    sngConLnt = sngGradeBndMlt
                    If sngDiameter > 25 And iGrade <> 1 Then
                        sngConLnt = sngConLnt * 1.1
                    End If
                Case 2, 3, 4, 5
                    If sngDiameter <= sngGradeSplitDia Then
                        sngConLnt = sngGradeBndMlt
                        If sngDiameter > 25 And iGrade <> 1 Then
                            sngConLnt = sngConLnt * 1.1
                        End If
                    Else
                        sngConLnt = sngGradeWldMlt
                    End If
                Case 6
                    If sngDiameter <= sngGradeSplitDia Then
                        sngConLnt = sngGradeBndMlt
                        If sngDiameter > 25 And iGrade <> 1 Then
                            sngConLnt = sngConLnt * 1.1
                        End If
                    Else
                        sngConLnt = sngGradeMchMlt
                    End If
            End Select
        End If

        ' Each pass adds lMax allowances, and added length that crosses more cut boundaries needs
        ' further joints. Example: length 20000, cut 9000, factor 24, diameter 20, unit 1 gives
        ' lMax 2 and remainder 2000. Uni = 960 makes the length 20960 with 2 connections, and 2000
        ' + 960 < 9000 stops the loop.
        While bln
            Uni = sngConLnt * sngDiameter * lMax / iLenUnit
            Me.lActLength = Me.lActLength + Uni

            iConN = iConN + lMax

            If SubLNT + Uni < sngGradeCutLen Then
                bln = False
            Else
                lMax = (SubLNT + Uni) \ sngGradeCutLen
                SubLNT = (SubLNT + Uni) Mod sngGradeCutLen
            End If
        End While
        ' Records the length of a single connection (factor × diameter), not the total; the count
        ' is kept separately.
        Me.iActConnectLen = sngConLnt * sngDiameter
        Me.iActConnectN = iConN
        ' Type 1 derives the weight from the diameter squared: diameter 10, length 1000, unit 1
        ' gives 0.78539925×100/1000×1000/1000×7.85 ≈ 0.6165. Other types leave the weight
        ' unchanged.
        Select Case iGradeBarshpType
            Case 1
                Me.sngActWeight = 0.78539925 * sngDiameter * sngDiameter / 1000 * lActLength / 1000 / iLenUnit * 7.85
            Case 2
                M = 0
                ' Type 2 takes the unit weight from the first table entry whose diameter equals
                ' sngDiameter exactly; with no match M stays 0 and the weight is 0.
                For i = 0 To Me.CSteelLib.ArrSteelRouW.Count - 1
                    If DirectCast(Me.CSteelLib.ArrSteelRouW(i), CRouW).sngDia = sngDiameter Then
                        M = DirectCast(Me.CSteelLib.ArrSteelRouW(i), CRouW).RouW
                        Exit For
                    End If
                Next
                Me.sngActWeight = M * Me.lActLength / 1000 * (1 / iLenUnit)
        End Select
    End Sub
    '请在调用该函数之前先调用GetSteelParaInfo函数
    '获取钢筋等级的连接方法的各个参数
    Public Sub GeoCountSteelData(ByRef CountContrl As Object)
        Dim bln As Boolean
        Dim lMax As Integer
        Dim sngConLnt As Single
        Dim iConN As Integer
        Dim EqTmp, EqStr As String
        Dim M, SubLNT, Uni As Single
        Dim i As Integer
        Dim sFormula As String

        If blnCheckCountData() = False Then
            Exit Sub
        End If

        ' Same steps as ActCountSteelData, but it reads sGeoFormula and writes only the Geo
        ' length, connection and weight fields.
        sFormula = Me.sGeoFormula
        EqStr = EqSqrtFilter(CountContrl, sFormula)
        EqTmp = EqFilter(EqStr)
        Me.lGeoLength = CountContrl.Eval(EqTmp) / iLenUnit
        If Me.lGeoLength <= 0 Then
            Me.lGeoLength = 0
        End If

        If iGrade = 1 Then
            lMax = 0
            SubLNT = 0
        Else
            ' Also refreshes sngGradeCutLen for the loop below, as in the actual-length path.
            lMax = Me.lGeoLength \ GetCutLen()
            SubLNT = Me.lGeoLength Mod GetCutLen()
        End If

        iConN = 0
        If lMax <= 0 Then
            bln = False
        Else
            bln = True
            Select Case iGradeConType
                Case 1
                    sngConLnt = sngGradeBndMlt
                    If sngDiameter > 25 And iGrade <> 1 Then
                        sngConLnt = sngConLnt * 1.1
                    End If
                Case 2, 3, 4, 5
                    If sngDiameter <= sngGradeSplitDia Then
                        sngConLnt = sngGradeBndMlt
                        If sngDiameter > 25 And iGrade <> 1 Then
                            sngConLnt = sngConLnt * 1.1
                        End If
                    Else
                        sngConLnt = sngGradeWldMlt
                    End If
                Case 6
                    If sngDiameter <= sngGradeSplitDia Then
                        sngConLnt = sngGradeBndMlt
                        If sngDiameter > 25 And iGrade <> 1 Then
                            sngConLnt = sngConLnt * 1.1
                        End If
                    Else
                        sngConLnt = sngGradeMchMlt
                    End If
            End Select
        End If

        ' The allowance loop works as in ActCountSteelData, and its result accumulates into
        ' lGeoLength.
        While bln
            Uni = sngConLnt * sngDiameter * lMax / iLenUnit
            Me.lGeoLength = Me.lGeoLength + Uni

            iConN = iConN + lMax

            If SubLNT + Uni < sngGradeCutLen Then
                bln = False
            Else
                lMax = (SubLNT + Uni) \ sngGradeCutLen
                SubLNT = (SubLNT + Uni) Mod sngGradeCutLen
            End If
        End While
        Me.iGeoConnectLen = sngConLnt * sngDiameter
        Me.iGeoConnectN = iConN

        Select Case iGradeBarshpType
            Case 1
                Me.sngGeoWeight = 0.78539925 * sngDiameter * sngDiameter / 1000 * lGeoLength / 1000 / iLenUnit * 7.85
            Case 2
                M = 0
                For i = 0 To Me.CSteelLib.ArrSteelRouW.Count - 1
                    If DirectCast(Me.CSteelLib.ArrSteelRouW(i), CRouW).sngDia = sngDiameter Then
                        M = DirectCast(Me.CSteelLib.ArrSteelRouW(i), CRouW).RouW
                        Exit For
                    End If
                Next
                Me.sngGeoWeight = M * Me.lGeoLength / 1000 * (1 / iLenUnit)
        End Select

    End Sub

    ''' <summary>
    ''' Replaces each SQRT(...) group with the numeric square root of its argument. The argument is
    ''' first filtered recursively, so SQRT groups and tokens nested inside it are resolved, and
    ''' then it is evaluated by CountContrl.
    ''' </summary>
    Private Function EqSqrtFilter(ByRef CountContrl As Object, ByVal Eq As String) As String
        Dim s, sTem, tp As String
        Dim i, j, k As Integer
        Dim Sq As Single
        Dim sResult As String
        sResult = ""
        s = Eq
        i = InStr(s, "SQRT")
        ' With no SQRT the formula is returned unchanged.
        If i <= 0 Then
            EqSqrtFilter = s
            Exit Function
        End If
        Do While i <> 0
            ' Text before SQRT is kept as is; s then starts at the opening parenthesis.
            sResult = sResult & Mid(s, 1, i - 1)
            s = Mid(s, i + 4)

            ' j counts opening and k counts closing parentheses, with j starting at 1 for the
            ' parenthesis s begins with; the scan ends when they balance.
            j = 1
            k = 0
            ' Reads the character after the current head of s, so the argument is collected
            ' without its outer parentheses. Example: for 2*SQRT(L1) it collects L1 and drops the
            ' matching ")".
            While j > k And s <> ""
                tp = Mid(s, 2, 1)
                If tp = "(" Then
                    j = j + 1
                ElseIf tp = ")" Then
                    k = k + 1
                End If
                If tp <> ")" Or j <> k Then
                    sTem = sTem & tp
                End If
                '更新s的值
                If j = k Then
                    ' Once balanced, two characters are removed so that the closing parenthesis is
                    ' consumed along with the one before it.
                    s = Mid(s, 3)
                Else
                    s = Mid(s, 2)
                End If
            End While
            ' Looks for the next SQRT in the text after this group before sTem is evaluated, so
            ' SQRT groups placed one after another are handled in turn.
            i = InStr(s, "SQRT")
            '递归调用  
            Dim EqTmp2, EqStr2 As String
            EqStr2 = EqSqrtFilter(CountContrl, sTem)
            EqTmp2 = EqFilter(EqStr2)
            Sq = System.Math.Sqrt(CountContrl.Eval(EqTmp2))
            ' The root is appended as text; with L1 = 16 the example 2*SQRT(L1) becomes 2*4.
            sResult = sResult & Sq
            sTem = ""
        Loop
        EqSqrtFilter = sResult & Mid(s, 1)
    End Function
    '过滤式子中的连接点数据
    Private Function EqFilter(ByVal Eq As String) As String
        Dim s, val, ch As String
        Dim i As Integer
        EqFilter = ""
        s = Eq
        i = Me.lLs.Count
        ' Walks the formula from the left and builds a purely numeric expression. Operators,
        ' digits, dots and the letters of SIN/COS are copied, D becomes the diameter, and a
        ' two-letter token becomes its value.
        Do While s <> ""
            ch = Mid(s, 1, 1)
            If (IfInop(ch)) Or (Asc(ch) = Asc(".")) Or ((Asc(ch) >= Asc("0")) And (Asc(ch) <= Asc("9"))) Then
                EqFilter = EqFilter & ch
                s = Mid(s, 2)
            ElseIf ch = "D" Then
                val = CStr(Me.sngDiameter)
                EqFilter = EqFilter & val
                s = Mid(s, 2)
            Else
                ' Any other character starts a two-character token, and both characters are
                ' consumed; a character that starts no known token passes through alone.
                ch = Mid(s, 1, 2)
                Select Case ch
                    Case "L1"
                        val = CStr(Me.lLs("L1"))
                    Case "L2"
                        val = CStr(Me.lLs("L2"))
                    Case "L3"
                        val = CStr(Me.lLs("L3"))
                    Case "L4"
                        val = CStr(Me.lLs("L4"))
                    Case "L5"
                        val = CStr(Me.lLs("L5"))
                    Case "L6"
                        val = CStr(Me.lLs("L6"))
                    Case "L7"
                        val = CStr(Me.lLs("L7"))
                    Case "L8"
                        val = CStr(Me.lLs("L8"))
                    Case "L9"
                        val = CStr(Me.lLs("L9"))
                    ' Z1, Z2 and Z3 are hook lengths for 180°, 135° and 90° bends: the arc over
                    ' diameter WDia·D + D, minus WDia·D/2 + D, plus a straight part of factor × D.
                    ' Example: D 10, WDia 2.5, byeType 0, hook factor 10 gives Z1 = 17.5·PI − 22.5
                    ' + 100.
                    Case "Z1"
                        If byeType = 0 Then '单向
                            val = CStr(180 / 360 * PI * (Me.sngGradeWDia * sngDiameter + Me.sngDiameter) - (Me.sngGradeWDia * sngDiameter / 2 + Me.sngDiameter) + Me.sngGradeHookPZlen * sngDiameter)
                        Else
                            val = CStr(180 / 360 * PI * (Me.sngGradeWDia * sngDiameter + Me.sngDiameter) - (Me.sngGradeWDia * sngDiameter / 2 + Me.sngDiameter) + Me.sngGradePZLen * sngDiameter)
                        End If
                    Case "Z2"
                        If byeType = 0 Then '单向
                            val = CStr(135 / 360 * PI * (Me.sngGradeWDia * sngDiameter + Me.sngDiameter) - (Me.sngGradeWDia * sngDiameter / 2 + Me.sngDiameter) + Me.sngGradeHookPZlen * sngDiameter)
                        Else
                            val = CStr(135 / 360 * PI * (Me.sngGradeWDia * sngDiameter + Me.sngDiameter) - (Me.sngGradeWDia * sngDiameter / 2 + Me.sngDiameter) + Me.sngGradePZLen * sngDiameter)
                        End If
                    Case "Z3"
                        If byeType = 0 Then '单向
                            val = CStr(90 / 360 * PI * (Me.sngGradeWDia * sngDiameter + Me.sngDiameter) - (Me.sngGradeWDia * sngDiameter / 2 + Me.sngDiameter) + Me.sngGradeHookPZlen * sngDiameter)
                        Else
                            val = CStr(90 / 360 * PI * (Me.sngGradeWDia * sngDiameter + Me.sngDiameter) - (Me.sngGradeWDia * sngDiameter / 2 + Me.sngDiameter) + Me.sngGradePZLen * sngDiameter)
                        End If
                    ' P is not an operator, so PI reaches this two-character branch and is
                    ' replaced by its numeric value.
                    Case "PI"
                        val = CStr(PI)
                    Case Else
                        ch = Mid(ch, 1, 1)
                        val = ch
                End Select
                EqFilter = EqFilter & val
                s = Mid(s, Len(ch) + 1)
            End If
        Loop
        ' The SIN/COS conversion runs last, after substitution, so that their arguments are
        ' already numbers that Val can read.
        EqFilter = EqCosFilter(EqSinFilter(EqFilter))
    End Function
    '判断一个字符是否为运算符
    Private Function IfInop(ByVal ch As String) As Boolean
        ' S, I, N, C and O count as operators only so that SIN and COS survive letter by letter
        ' for EqSinFilter and EqCosFilter.
        Select Case ch
            Case "+", "-", "*", "/", "(", ")", "S", "I", "N", "C", "O"
                IfInop = True
            Case Else
                IfInop = False
        End Select
    End Function
    '得到钢筋等级的钢筋外形参数
    Private Function GetiGradeBarshpType() As Integer
        ' Each per-grade getter follows this pattern: choose the shared value by iGrade, then also
        ' store it in the matching field. For iGrade outside 1–4 no case matches, so both the
        ' result and the field become 0.
        Select Case iGrade
            Case 1
                GetiGradeBarshpType = CForebearClass.iGrade1BarshpType
            Case 2
                GetiGradeBarshpType = CForebearClass.iGrade2BarshpType
            Case 3
                GetiGradeBarshpType = CForebearClass.iGrade3BarshpType
            Case 4
                GetiGradeBarshpType = CForebearClass.iGrade4BarshpType
        End Select
        iGradeBarshpType = GetiGradeBarshpType
    End Function
    '得到钢筋等级的弯钩系数
    Private Function GetWDia() As Single
        Select Case iGrade
            Case 1
                GetWDia = CForebearClass.sngGrade1WDia
            Case 2
                GetWDia = CForebearClass.sngGrade2WDia
            Case 3
                GetWDia = CForebearClass.sngGrade3WDia
            Case 4
                GetWDia = CForebearClass.sngGrade4WDia
        End Select
        sngGradeWDia = GetWDia
    End Function
    '得到钢筋等级的平直段系数
    Private Function GetPZLen() As Single
        Select Case iGrade
            Case 1
                GetPZLen = CForebearClass.sngGrade1PZLen
            Case 2
                GetPZLen = CForebearClass.sngGrade2PZLen
            Case 3
                GetPZLen = CForebearClass.sngGrade3PZLen
            Case 4
                GetPZLen = CForebearClass.sngGrade4PZLen
        End Select
        sngGradePZLen = GetPZLen
    End Function
    '得到钢筋等级的弯钩平直段系数
    Private Function GetHookPZLen() As Single
        Select Case iGrade
            Case 1
                GetHookPZLen = CForebearClass.sngGrade1HookPZlen
            Case 2
                GetHookPZLen = CForebearClass.sngGrade2HookPZlen
            Case 3
                GetHookPZLen = CForebearClass.sngGrade3HookPZlen
            Case 4
                GetHookPZLen = CForebearClass.sngGrade4HookPZlen
        End Select
        sngGradeHookPZlen = GetHookPZLen
    End Function
    '过滤式子中的SIN函数
    Private Function EqSinFilter(ByVal Eq As String) As String
        Dim s As String
        Dim i, j As Integer
        Dim Sn As Single
        s = Eq
        EqSinFilter = ""
        ' The search is case-insensitive, so sin and Sin are matched as well.
        i = InStr(s, "SIN", CompareMethod.Text)
        Do While i <> 0
            ' Keeps everything through the character after SIN, the opening parenthesis, so the
            ' function call itself stays in the text.
            EqSinFilter = EqSinFilter & Mid(s, 1, i + 3)
            s = Mid(s, i + 4)
            ' Val reads only the leading number of the argument, which is taken as degrees and
            ' converted to radians. Example: SIN(30) becomes SIN(30/180·PI).
            Sn = Val(s) / 180 * PI
            EqSinFilter = EqSinFilter & Sn

            j = InStr(s, ")", CompareMethod.Text)
            ' Skips to the first ")" and keeps it, so any argument text after the leading number
            ' is dropped.
            s = Mid(s, j)
            i = InStr(s, "SIN", CompareMethod.Text)
        Loop
        EqSinFilter = EqSinFilter & s
    End Function
    '过滤式子中的COS函数
    Private Function EqCosFilter(ByVal Eq As String) As String
        Dim s As String
        Dim i, j As Integer
        Dim Sn As Single
        s = Eq
        EqCosFilter = ""
        ' Works as EqSinFilter but for COS; it runs on the output of EqSinFilter.
        i = InStr(s, "COS", CompareMethod.Text)
        Do While i <> 0
            EqCosFilter = EqCosFilter & Mid(s, 1, i + 3)
            s = Mid(s, i + 4)
            Sn = Val(s) / 180 * PI
            EqCosFilter = EqCosFilter & Sn

            j = InStr(s, ")", CompareMethod.Text)
            s = Mid(s, j)
            i = InStr(s, "COS", CompareMethod.Text)
        Loop
        EqCosFilter = EqCosFilter & s
    End Function
    '获取切断长度
    Private Function GetCutLen() As Single
        Select Case iGrade
            Case 1
                GetCutLen = CForebearClass.sngGrade1CutLen
            Case 2
                GetCutLen = CForebearClass.sngGrade2CutLen
            Case 3
                GetCutLen = CForebearClass.sngGrade3CutLen
            Case 4
                GetCutLen = CForebearClass.sngGrade4CutLen
        End Select
        sngGradeCutLen = GetCutLen
    End Function
    '获取切断长度
    Private Function GetCutLen(ByVal GD As Integer) As Single
        ' Same lookup as GetCutLen() but for an explicit grade; it still overwrites
        ' sngGradeCutLen, even when GD differs from iGrade.
        Select Case GD
            Case 1
                GetCutLen = CForebearClass.sngGrade1CutLen
            Case 2
                GetCutLen = CForebearClass.sngGrade2CutLen
            Case 3
                GetCutLen = CForebearClass.sngGrade3CutLen
            Case 4
                GetCutLen = CForebearClass.sngGrade4CutLen
        End Select
        sngGradeCutLen = GetCutLen
    End Function
    '获取混凝土等级
    Private Function GetbytConGrade() As Byte
        GetbytConGrade = CForebearClass.bytComConGrade
        bytConGrade = CForebearClass.bytComConGrade
    End Function
    '获取钢筋的连接方法
    Private Function GetiGradeConType() As Integer
        ' The connection type chosen here decides which allowance factor the counting methods
        ' apply.
        Select Case iGrade
            Case 1
                GetiGradeConType = CForebearClass.iGrade1ConType
            Case 2
                GetiGradeConType = CForebearClass.iGrade2ConType
            Case 3
                GetiGradeConType = CForebearClass.iGrade3ConType
            Case 4
                GetiGradeConType = CForebearClass.iGrade4ConType
        End Select
        iGradeConType = GetiGradeConType
    End Function
    '获取钢筋分界直径
    Private Function GetsngGradeSplitDia() As Single
        Select Case iGrade
            Case 1
                GetsngGradeSplitDia = CForebearClass.sngGrade1SplitDia
            Case 2
                GetsngGradeSplitDia = CForebearClass.sngGrade2SplitDia
            Case 3
                GetsngGradeSplitDia = CForebearClass.sngGrade3SplitDia
            Case 4
                GetsngGradeSplitDia = CForebearClass.sngGrade4SplitDia
        End Select
        sngGradeSplitDia = GetsngGradeSplitDia
    End Function
    '获取钢筋绑扎系数
    Private Function GetsngGradeBndMlt() As Single
        Select Case iGrade
            Case 1
                GetsngGradeBndMlt = CForebearClass.sngGrade1BndMlt
            Case 2
                GetsngGradeBndMlt = CForebearClass.sngGrade2BndMlt
            Case 3
                GetsngGradeBndMlt = CForebearClass.sngGrade3BndMlt
            Case 4
                GetsngGradeBndMlt = CForebearClass.sngGrade4BndMlt
        End Select
        sngGradeBndMlt = GetsngGradeBndMlt
    End Function
    '获取钢筋电弧焊系数 只对钢筋直径大于分界直径有效
    Private Function GetsngGradeWldMlt() As Single
        Select Case iGrade
            Case 1
                GetsngGradeWldMlt = CForebearClass.sngGrade1WldMlt
            Case 2
                GetsngGradeWldMlt = CForebearClass.sngGrade2WldMlt
            Case 3
                GetsngGradeWldMlt = CForebearClass.sngGrade3WldMlt
            Case 4
                GetsngGradeWldMlt = CForebearClass.sngGrade4WldMlt
        End Select
        sngGradeWldMlt = GetsngGradeWldMlt
    End Function
    '获取钢筋机械焊系数 只对钢筋直径大于分界直径有效
    Private Function GetsngGradeMchMlt() As Single
        Select Case iGrade
            Case 1
                GetsngGradeMchMlt = CForebearClass.sngGrade1MchMlt
            Case 2
                GetsngGradeMchMlt = CForebearClass.sngGrade2MchMlt
            Case 3
                GetsngGradeMchMlt = CForebearClass.sngGrade3MchMlt
            Case 4
                GetsngGradeMchMlt = CForebearClass.sngGrade4MchMlt
        End Select
        sngGradeMchMlt = GetsngGradeMchMlt
    End Function
    '获取涂层系数
    Private Function GetsngkCoat() As Single
        ' Shared values that do not depend on grade are copied without a grade check.
        GetsngkCoat = CForebearClass.sngComkCoat
        sngkCoat = CForebearClass.sngComkCoat
    End Function
    '获取损耗系数
    Private Function GetsngkDisturb() As Single
        GetsngkDisturb = CForebearClass.sngComkDisturb
        sngkDisturb = CForebearClass.sngComkDisturb
    End Function
    '获取长度单位
    Private Function GetiLenUnit() As Integer
        ' The instance unit follows the shared setting, replacing the default of 1 set in New.
        GetiLenUnit = CForebearClass.iComLenUnit
        iLenUnit = GetiLenUnit
    End Function

    '判断钢筋是否有数据并且公式是否不为空
    Private Function blnCheckCountData() As Boolean
        Dim key As Object
        Dim bln As Boolean
        Dim ls As Long
        bln = False
        ' Each value is converted to Long; a single nonzero length is enough for the check to
        ' pass.
        For Each key In Me.lLs.Keys
            ls = Me.lLs(key)
            If ls <> 0 Then
                bln = True
                Exit For
            End If
        Next
        If bln = False Then
            Return False
        End If
        ' Both formulas must be present even though each counting method uses only one of them.
        If Me.sActFormula.Length = 0 Then
            Return False
        End If
        If Me.sGeoFormula.Length = 0 Then
            Return False
        End If
        Return True
    End Function
    '获取连接点的长度值
    Public Function GetLData(ByVal i As Integer) As Long
        ' Returns the stored length for key L1–L9; indices outside 1–9 return 0.
        Select Case i
            Case 1
                Return CLng(lLs("L1"))
            Case 2
                Return CLng(lLs("L2"))
            Case 3
                Return CLng(lLs("L3"))
            Case 4
                Return CLng(lLs("L4"))
            Case 5
                Return CLng(lLs("L5"))
            Case 6
                Return CLng(lLs("L6"))
            Case 7
                Return CLng(lLs("L7"))
            Case 8
                Return CLng(lLs("L8"))
            Case 9
                Return CLng(lLs("L9"))
            Case Else
                Return 0
        End Select
    End Function
    '获取连接点的名称
    Public Function GetLString(ByVal i As Integer) As String
        ' Maps 1–9 to the key names used in lLs; any other index returns "10", which is not an lLs
        ' key.
        Select Case i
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
                Return "10"
        End Select
    End Function

    Public Sub New()
        ' Default factors that remain in use until GetSteelParaInfo replaces them with the shared
        ' per-grade values.
        sngGradeWDia = 2.5  '弯钩系数
        sngGradePZLen = 3 '平直段系数 直钢筋
        sngGradeHookPZlen = 10 '平直段系数 箍筋，弯钩钢筋
        sngGradeCutLen = 0 '切断长度
        sngGradeSplitDia = 12 '分界直径
        iGradeConType = 1 '连接方法
        sngGradeBndMlt = 24 '绑扎及双深付焊长度系数
        sngGradeWldMlt = 0 '电弧焊系数
        sngGradeMchMlt = 0 '机械焊系数
        iGradeBarshpType = 2 '长度计算方法
        bytConGrade = 30 '混凝土强度级别  
        sngkCoat = 1 '涂层系数
        sngkDisturb = 1 '损失系数
        ' A unit of 1 keeps the divisions by iLenUnit valid before GetiLenUnit runs.
        iLenUnit = 1
        ' An empty table makes blnCheckCountData return False until lengths are added, so the
        ' counting methods do nothing until then.
        lLs = New Hashtable
        iActConnectN = 0 '钢筋实际连接个数
        iActConnectLen = 0 '钢筋实际连接长度
        iGeoConnectN = 0 '钢筋理论连接个数
        iGeoConnectLen = 0 '钢筋理论连接长度
        lGeoLength = 0 '钢筋理论长度
        lActLength = 0 '钢筋实际长度
        sGeoFormula = "" '钢筋理论长度计算式
        sActFormula = "" '钢筋实际长度计算式
        sngActWeight = 0 '实际重量
        sngGeoWeight = 0 '理论重量
        sngUllage = 0
    End Sub
End Class
