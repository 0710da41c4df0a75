' Builds the longitudinal bar entries of a column span for several node cases, adding one
' cls_Steel per bar group to clsColumSteel. Each routine first takes a count from
' iGetNoDaJieSteelNum as bars that run unbroken through the span. It then gives the remaining GS
' bars as bars cut at a splice level, usually each paired with a lower bar that laps it. Lengths
' come from class fields such as lSpanLen and the cover iComBaoHuCengDeep, and from values that
' GetDaJieLen returns for the grade DJ and diameter ZJ. The routines change no class field except
' the list they append to, so each call adds its entries again, whatever the order of calls.
' Option Strict Off lets Functions without an As clause, and arithmetic on the Object that IIf
' returns, compile without casts.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Public Class cls_ColumSpan
	Inherits cls_ParentColum
    
    '―――――――――――――――――――――――――――――――――
    '子隔上操作
    
    '子隔节点类型6,9配筋
    '
    ''' <summary>
    ''' Splits GS bars of grade DJ and diameter ZJ into one-piece through-bars plus one to three
    ''' staggered groups of lapped pairs, chosen by iDaJieNum. Each group is appended to
    ''' clsColumSteel. When iDaJieNum is not 1, 2 or 3, the bars left after the through-bar share
    ''' produce no entries.
    ''' </summary>
    Private Sub CountNodeType6And9(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single)
        '两类钢筋
        '一般钢筋
        '到上节点入梁率的钢筋
        '添加新筋
        Dim TmpSteel As New cls_Steel
        '
        Dim NoIRLResultNum As Int32 '没入梁率得计算结果数量
        '大节数超过1时，计算大节处截断钢筋，一定数量的钢筋和通通长筋搭接
        '一节的钢筋可以用做临时钢筋的没入梁率得钢筋对该一节的钢筋进行取整。
        '取整钢筋数
        NoIRLResultNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        '除去取整钢筋后剩余穿过节点钢筋数
        GS = GS - NoIRLResultNum
        ' GS was already reduced by this count just above, so the through-bar entry and the lapped
        ' entries below never share bars. A count larger than the incoming GS leaves GS negative,
        ' so only this branch can write anything.
        If NoIRLResultNum > 0 Then
            '穿过节点钢筋中含不入梁率钢筋数量大于0
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            ' The through bar is the span plus the wall length from sDownWallLaeLen, less one
            ' cover. Example: lSpanLen 3000, wall length 600 and cover 25 give 3575.
            TmpSteel.lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ) - iComBaoHuCengDeep
            ' L2 is the anchorage at the lower end, from sDownBaseAnchorLen, kept apart from the
            ' straight length in L1.
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            ' Each entry is filled into a new instance so nothing set for one entry carries into
            ' the next. Without it the following cut bar, which sets only L1, would keep this
            ' entry's L2.
            TmpSteel = New cls_Steel
        End If
        ' The remaining bars become lapped pairs. Each pair has a cut bar (code 0001, L1 only)
        ' from the splice up, and a wall bar (code 1003) from below that passes the splice by the
        ' lap lDownDaJieLen.
        If GS > 0 Then
            '穿过节点钢筋除去没入梁率钢筋后剩余数量大于0
            '有大节
            If iDaJieNum = 1 Then
                '有一个大节
                '截断钢筋
                TmpSteel.iGrade = DJ
                ' With a single group, all remaining bars form one pair, so the cut bar and the
                ' wall bar carry the same count.
                TmpSteel.iNum = GS
                TmpSteel.sngDiameter = ZJ
                TmpSteel.sSteelName = "纵筋"
                TmpSteel.iSteelType = 1
                ' The cut bar starts at the splice height from sDownDaJieDis, measured from the
                ' lower end. Example: 3000 − 500 − 25 = 2475.
                TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                TmpSteel.sSteelCode = "0001"
                clsColumSteel.Add(TmpSteel)
                TmpSteel = Nothing
                TmpSteel = New cls_Steel
                '通长钢筋
                TmpSteel.iGrade = DJ
                TmpSteel.iNum = GS
                TmpSteel.sngDiameter = ZJ
                TmpSteel.sSteelName = "墙内纵筋"
                TmpSteel.iSteelType = 1
                ' The wall bar is the wall length, plus the splice height, plus one lap, less one
                ' cover. With wall 600, splice 500, lap 400 and cover 25 it is 1475. The pair then
                ' totals 3950, which is the through bar's 3575 plus one lap less one more cover.
                TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                TmpSteel.sSteelCode = "1003"
                clsColumSteel.Add(TmpSteel)
                TmpSteel = Nothing
                TmpSteel = New cls_Steel
            ElseIf iDaJieNum = 2 Then
                '有两个大节
                '截断钢筋
                TmpSteel.iGrade = DJ
                ' With two groups, each bar's count comes from CountGJNum(GS, 2). The cut bar and
                ' wall bar of a pair each make their own call with the same arguments.
                TmpSteel.iNum = CountGJNum(GS, 2) '分到第一节的上排钢筋
                TmpSteel.sngDiameter = ZJ
                TmpSteel.sSteelName = "纵筋"
                TmpSteel.iSteelType = 1
                TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                TmpSteel.sSteelCode = "0001"
                clsColumSteel.Add(TmpSteel)
                TmpSteel = Nothing
                TmpSteel = New cls_Steel
                '通长钢筋
                TmpSteel.iGrade = DJ
                ' The count is asked for again here rather than reused from the cut bar above, so
                ' both entries depend on CountGJNum giving the same result for the same input.
                TmpSteel.iNum = CountGJNum(GS, 2) '第一节上排钢筋
                TmpSteel.sngDiameter = ZJ
                TmpSteel.sSteelName = "墙内纵筋"
                TmpSteel.iSteelType = 1
                TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                TmpSteel.sSteelCode = "1003"
                clsColumSteel.Add(TmpSteel)
                TmpSteel = Nothing
                TmpSteel = New cls_Steel
                '第二节
                If GS > 0 Then
                    '第一节上排钢筋另一类型钢筋
                    TmpSteel.iGrade = DJ
                    TmpSteel.iNum = CountGJNum(GS, 2) '第二节上排钢筋
                    TmpSteel.sngDiameter = ZJ
                    TmpSteel.sSteelName = "纵筋"
                    TmpSteel.iSteelType = 1
                    ' The second cut bar stops one lap plus the gap lDaJieJianDis lower than the
                    ' first, so the two splice levels are staggered. Example: lap 400 and gap 200
                    ' give 3000 − (500 + 400 + 200 + 25) = 1875.
                    TmpSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    TmpSteel.sSteelCode = "0001"
                    clsColumSteel.Add(TmpSteel)
                    TmpSteel = Nothing
                    TmpSteel = New cls_Steel
                    '通长钢筋
                    TmpSteel.iGrade = DJ
                    TmpSteel.iNum = CountGJNum(GS, 2) '第二节上排钢筋
                    TmpSteel.sngDiameter = ZJ
                    TmpSteel.sSteelName = "墙内纵筋"
                    TmpSteel.iSteelType = 1
                    ' The wall bar gains exactly the lap plus gap that the cut bar lost: 600 + 500
                    ' + 800 + 200 − 25 = 2075. The pair still totals 3950, so every group keeps
                    ' the same combined length whatever its splice level.
                    TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                    TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    TmpSteel.sSteelCode = "1003"
                    clsColumSteel.Add(TmpSteel)
                    TmpSteel = Nothing
                    TmpSteel = New cls_Steel
                End If
            ElseIf iDaJieNum = 3 Then
                '有三个大节
                '最下节的三节接头
                TmpSteel.iGrade = DJ
                ' Three groups take their counts from CountGJNum(GS, 3). The lowest group uses the
                ' same lengths as the single-group case.
                TmpSteel.iNum = CountGJNum(GS, 3) '最下节上排钢筋
                TmpSteel.sngDiameter = ZJ
                TmpSteel.sSteelName = "纵筋"
                TmpSteel.iSteelType = 1
                TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                TmpSteel.sSteelCode = "0001"
                clsColumSteel.Add(TmpSteel)
                TmpSteel = Nothing
                TmpSteel = New cls_Steel
                TmpSteel.iGrade = DJ
                TmpSteel.iNum = CountGJNum(GS, 3)
                TmpSteel.sngDiameter = ZJ
                TmpSteel.sSteelName = "墙内纵筋"
                TmpSteel.iSteelType = 1
                TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                TmpSteel.sSteelCode = "1003"
                clsColumSteel.Add(TmpSteel)
                TmpSteel = Nothing
                TmpSteel = New cls_Steel
                ' The middle group uses the same staggered lengths as the second group of the
                ' two-group case: cut bar 1875 and wall bar 2075 with the sample values.
                If GS > 0 Then
                    '最下节上排钢筋另一类型钢筋
                    TmpSteel.iGrade = DJ
                    TmpSteel.iNum = CountGJNum(GS, 3)
                    TmpSteel.sngDiameter = ZJ
                    TmpSteel.sSteelName = "纵筋"
                    TmpSteel.iSteelType = 1
                    TmpSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    TmpSteel.sSteelCode = "0001"
                    clsColumSteel.Add(TmpSteel)
                    TmpSteel = Nothing
                    TmpSteel = New cls_Steel
                    TmpSteel.iGrade = DJ
                    TmpSteel.iNum = CountGJNum(GS, 3)
                    TmpSteel.sngDiameter = ZJ
                    TmpSteel.sSteelName = "墙内纵筋"
                    TmpSteel.iSteelType = 1
                    TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                    TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    TmpSteel.sSteelCode = "1003"
                    clsColumSteel.Add(TmpSteel)
                    TmpSteel = Nothing
                    TmpSteel = New cls_Steel
                End If
                ' The top group raises the splice by two laps and two gaps above the lowest one.
                If GS > 0 Then
                    '第三节钢筋
                    TmpSteel.iGrade = DJ
                    TmpSteel.iNum = CountGJNum(GS, 3)
                    TmpSteel.sngDiameter = ZJ
                    TmpSteel.sSteelName = "纵筋"
                    TmpSteel.iSteelType = 1
                    ' Example: 3000 − (500 + 800 + 400 + 25) = 1275 for the top cut bar.
                    TmpSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                    TmpSteel.sSteelCode = "0001"
                    clsColumSteel.Add(TmpSteel)
                    TmpSteel = Nothing
                    TmpSteel = New cls_Steel
                    TmpSteel.iGrade = DJ
                    TmpSteel.iNum = CountGJNum(GS, 3)
                    TmpSteel.sngDiameter = ZJ
                    TmpSteel.sSteelName = "墙内纵筋"
                    TmpSteel.iSteelType = 1
                    ' Example: 600 + 500 + 1200 + 400 − 25 = 2675, which again gives 3950 for the
                    ' pair.
                    TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
                    TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    TmpSteel.sSteelCode = "1003"
                    clsColumSteel.Add(TmpSteel)
                    TmpSteel = Nothing
                    TmpSteel = New cls_Steel
                End If
            End If
        End If
    End Sub
    '子隔节点类型10,1配筋
    '子隔节点类型10,2,3配筋
    ''' <summary>
    ''' This is declared as a Function but never assigns a result, so callers always receive
    ''' Nothing. Its only effect is one 1003 entry for all GS bars, cut at the splice level and
    ''' anchored by sTopAncthorLenB.
    ''' </summary>
    Private Function CountMaoGuNodeType10And1(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single)
        '添加纵筋
        Dim TmpSteel As New cls_Steel
        TmpSteel.iGrade = DJ
        TmpSteel.iNum = GS
        TmpSteel.sngDiameter = ZJ
        TmpSteel.sSteelName = "纵筋"
        TmpSteel.iSteelType = 1
        ' iGetNoDaJieSteelNum is not consulted here and no lower lap bar is added, so nothing
        ' below the splice is listed by this call.
        TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
        TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
        TmpSteel.sSteelCode = "1003"
        clsColumSteel.Add(TmpSteel)
        TmpSteel = Nothing
    End Function
    ''' <summary>
    ''' Bars counted from arr10MaGuNoDJSteel run through, reaching down by the insert length and up
    ''' to the top anchorage. The rest are cut at the splice, with a top anchorage and no lower
    ''' companion bar.
    ''' </summary>
    Private Function CountMaoGuNodeType10And2Or3(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single)
        Dim TmpSteel As New cls_Steel
        Dim NoIRLResultNum As Int32
        ' This count is subtracted from GS further down with no bound check. A count above GS
        ' leaves GS negative and skips the cut-bar entry.
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuNoDJSteel, 3, GS, DJ, ZJ)
        If NoIRLResultNum > 0 Then
            '添加纵筋
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            ' The through bar reaches down by sDownInsertLen instead of a wall length. Example:
            ' span 3000, insert 700 and cover 25 give 3675.
            TmpSteel.lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownInsertLen, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        ' GS is reduced after the through-bar entry. The order does not matter, because that entry
        ' uses only NoIRLResultNum.
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            '添加纵筋
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If

    End Function
    '子隔节点类型10,5
    Private Function CountMaoGuNodeType10And5(ByVal DJ As Int32, _
    ByVal GS As Int32, ByVal ZJ As Single) As Object
        ' Through bars go down through the base depth lDownBoardH to the base bar layer. The rest
        ' are cut at the splice and lapped with a base bar.
        Dim TmpSteel As New cls_Steel '添加新钢筋
        Dim NoIRLResultNum As Int32 '没入梁率得计算结果数量
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuNoDJSteel, 3, GS, DJ, ZJ)
        If NoIRLResultNum > 0 Then
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            ' The through bar is the span plus the base depth, less the base bar offset
            ' iDownBaseSteelDis and the cover. Example: 3000 + 800 − (50 + 25) = 3725. It is a
            ' three-leg 2002 entry, with the top anchorage in L2 and the base anchorage in L3.
            TmpSteel.lLs.Item("L1") = lSpanLen + lDownBoardH - (iDownBaseSteelDis + iComBaoHuCengDeep)
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "2002"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "基础纵筋"
            TmpSteel.iSteelType = 1
            ' The base bar runs from the base layer up past the splice by one lap, plus
            ' GetBaseAppLen for the diameter. No cover is taken off; the base offset takes its
            ' place. Example with GetBaseAppLen 150: 800 + 500 + 400 − 50 + 150 = 1800.
            TmpSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If
    End Function
    '子隔节点类型10,8
    Private Function CountMaoGuNodeType10And8(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single) As Object
        ' Through bars cover the span and lDownBoardH, with cover taken at both ends. The rest are
        ' cut at the splice and lapped with a bar in the lower member.
        Dim TmpSteel As New cls_Steel '添加新钢筋
        Dim NoIRLResultNum As Int32 '没入梁率得计算结果数量
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuNoDJSteel, 3, GS, DJ, ZJ)
        If NoIRLResultNum > 0 Then
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1

            ' Example: 3000 + 800 − 2 × 25 = 3750, kept as a three-leg 2002 entry.
            TmpSteel.lLs.Item("L1") = lSpanLen + lDownBoardH - 2 * iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "2002"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "梁内纵筋"
            TmpSteel.iSteelType = 1
            ' The lower bar rises three laps and two gaps above the splice height. That is the
            ' same offset as the top group of the three-group case in CountNodeType6And9. Example:
            ' 800 + 500 + 1200 + 400 − 25 = 2875.
            TmpSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If
    End Function
    '子隔节点类型10,9
    Private Function CountMaoGuNodeType10And9(ByVal DJ As Int32, _
    ByVal GS As Int32, ByVal ZJ As Single) As Object
        ' This matches the single-group wall case of CountNodeType6And9, except that the cut and
        ' through bars take the top anchorage in L2 and the through bar becomes a three-leg 2002
        ' entry.
        Dim TmpSteel As New cls_Steel '添加新钢筋
        Dim NoIRLResultNum As Int32 '没入梁率得计算结果数量
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuNoDJSteel, 3, GS, DJ, ZJ)
        If NoIRLResultNum > 0 Then
            '穿过节点钢筋中含不入梁率钢筋数量大于0
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            ' Example: 3000 + 600 − 25 = 3575, the same straight length as the through bar in
            ' CountNodeType6And9; only the anchorage legs differ.
            TmpSteel.lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ) - iComBaoHuCengDeep
            '暂时用铅筋的sTopAncthorLenB作为其锚长
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "2002"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            '穿过节点钢筋除去没入梁率钢筋后剩余数量大于0
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
            '通长钢筋
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "墙内纵筋"
            TmpSteel.iSteelType = 1
            ' The wall bar is identical to the one-group wall bar above: 1475 with the sample
            ' values.
            TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If
    End Function
    '子隔节点类型10,1
    ''' <summary>
    ''' The App variants differ from the plain ones only in the top anchorage, where L2 adds
    ''' sTopAncthorAppLenB to sTopAncthorLenB. Their through-bar counts read arr10MaGuYCNoDJSteel
    ''' instead of arr10MaGuNoDJSteel.
    ''' </summary>
    Private Function CountMaoGuAppNodeType10And1(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single)
        '添加纵筋
        Dim TmpSteel As New cls_Steel
        TmpSteel.iGrade = DJ
        TmpSteel.iNum = GS
        TmpSteel.sngDiameter = ZJ
        TmpSteel.sSteelName = "纵筋"
        TmpSteel.iSteelType = 1
        TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
        ' Example: a top anchorage of 600 and an added length of 150 give L2 750, while L1 stays
        ' 2475.
        TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
        TmpSteel.sSteelCode = "1003"
        clsColumSteel.Add(TmpSteel)
        TmpSteel = Nothing
    End Function
    ''' <summary>
    ''' This is the same split as CountMaoGuNodeType10And2Or3, with through bars reaching down by
    ''' the insert length and cut bars starting at the splice, both with the longer top anchorage.
    ''' </summary>
    Private Function CountMaoGuAppNodeType10And2Or3(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single)
        Dim TmpSteel As New cls_Steel
        Dim NoIRLResultNum As Int32
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuYCNoDJSteel, 3, GS, DJ, ZJ)
        If NoIRLResultNum > 0 Then
            '添加纵筋
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownInsertLen, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        ' Subtracting after the first entry leaves the through-bar count untouched. A table count
        ' larger than GS means no cut-bar entry is written.
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            '添加纵筋
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If
    End Function
    '子隔节点类型10,5
    Private Function CountMaoGuAppNodeType10And5(ByVal DJ As Int32, _
    ByVal GS As Int32, ByVal ZJ As Single) As Object
        ' This is the same three-entry layout as CountMaoGuNodeType10And5; only L2 of the two
        ' entries that reach the top changes.
        Dim TmpSteel As New cls_Steel '添加新钢筋
        Dim NoIRLResultNum As Int32 '没入梁率得计算结果数量
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuYCNoDJSteel, 3, GS, DJ, ZJ)
        If NoIRLResultNum > 0 Then
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1

            TmpSteel.lLs.Item("L1") = lSpanLen + lDownBoardH - (iDownBaseSteelDis + iComBaoHuCengDeep)
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "2002"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "基础纵筋"
            TmpSteel.iSteelType = 1
            ' The base bar keeps only the lower anchorage, so the added top length does not apply
            ' to it.
            TmpSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If
    End Function
    '子隔节点类型10,8
    Private Function CountMaoGuAppNodeType10And8(ByVal DJ As Int32, _
        ByVal GS As Int32, ByVal ZJ As Single) As Object
        ' This is the same layout as CountMaoGuNodeType10And8, with the longer top anchorage on
        ' the through and cut bars.
        Dim TmpSteel As New cls_Steel '添加新钢筋
        Dim NoIRLResultNum As Int32 '没入梁率得计算结果数量
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuYCNoDJSteel, 3, GS, DJ, ZJ)

        If NoIRLResultNum > 0 Then
            '穿过节点钢筋中含不入梁率钢筋数量大于0

            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1

            TmpSteel.lLs.Item("L1") = lSpanLen + lDownBoardH - 2 * iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "2002"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1
            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "梁内纵筋"
            TmpSteel.iSteelType = 1
            ' The lower bar ends at the lower anchorage, so it is unchanged from the plain
            ' variant: 2875 with the sample values.
            TmpSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If
    End Function
    '子隔节点类型10,9
    Private Function CountMaoGuAppNodeType10And9(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single) As Object

        ' This is the same layout as CountMaoGuNodeType10And9, with the longer top anchorage on
        ' the through and cut bars.
        Dim TmpSteel As New cls_Steel '添加新钢筋
        Dim NoIRLResultNum As Int32 '没入梁率得计算结果数量
        NoIRLResultNum = iGetNoDaJieSteelNum(arr10MaGuYCNoDJSteel, 3, GS, DJ, ZJ)

        If NoIRLResultNum > 0 Then
            '穿过节点钢筋中含不入梁率钢筋数量大于0
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = NoIRLResultNum
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1

            TmpSteel.lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "2002"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel
        End If
        GS = GS - NoIRLResultNum
        If GS > 0 Then
            '穿过节点钢筋除去没入梁率钢筋后剩余数量大于0
            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "纵筋"
            TmpSteel.iSteelType = 1

            TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sTopAncthorLenB, DJ, ZJ) + GetDaJieLen(sTopAncthorAppLenB, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
            TmpSteel = New cls_Steel

            TmpSteel.iGrade = DJ
            TmpSteel.iNum = GS
            TmpSteel.sngDiameter = ZJ
            TmpSteel.sSteelName = "墙内纵筋"
            TmpSteel.iSteelType = 1
            ' The wall bar has no top anchorage, so it is the same 1475 entry as in the plain
            ' variant.
            TmpSteel.lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
            TmpSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            TmpSteel.sSteelCode = "1003"
            clsColumSteel.Add(TmpSteel)
            TmpSteel = Nothing
        End If
    End Function
    '子隔节点类型10,1
    ''' <summary>
    ''' In this hooked variant, L2 is the leg across the section: the section width less cover at
    ''' both faces. The height is used instead when SpanW is zero or negative. Example: SpanW 400
    ''' and cover 25 give 350; SpanW 0 with SpanH 600 gives 550. L3 comes from sTopShuZhiWGLenB.
    ''' </summary>
    Private Function CountWanGouNodeType10And1(ByVal DJ As Int32, ByVal GS As Int32, ByVal ZJ As Single)
        '添加纵筋
        Dim TmpSteel As New cls_Steel
        TmpSteel.iGrade = DJ
        TmpSteel.iNum = GS
        TmpSteel.sngDiameter = ZJ
        TmpSteel.sSteelName = "纵筋"
        TmpSteel.iSteelType = 1
        ' The vertical leg uses the same cut-at-splice length as the anchored variants, and no
        ' through bars are taken out here.
        TmpSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
        ' IIf evaluates both SpanW and SpanH before choosing and returns Object; Option Strict Off
        ' lets the subtraction of the two covers go ahead on that result.
        TmpSteel.lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep

        TmpSteel.lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
        ' Code 2025 marks this three-leg hooked bar, unlike the 1003 entries that the anchored
        ' variants write for the same cut bars.
        TmpSteel.sSteelCode = "2025"
        clsColumSteel.Add(TmpSteel)
        TmpSteel = Nothing
    End Function

End Class
