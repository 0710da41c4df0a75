' Turns one category-six column bar shape into cls_Steel entries appended to clsColumSteel. Each
' routine takes a grade DJ, a bar count GS and a diameter ZJ, and reads span state shared across
' the class: lSpanLen, the cover iComBaoHuCengDeep, lap lengths and gaps, and iDaJieNum. iDaJieNum
' picks one, two or three staggered lap groups, and each later group is shortened by one more
' lDownDaJieLen plus lDaJieJianDis. Shapes 2/3, 5 and 8 first remove the bars that
' iGetNoDaJieSteelNum reports as unlapped. Shapes 5 and 8 also pair every lapped span group with a
' lower bar that has an anchor leg L2. That shared state and clsColumSteel must be set before any
' routine runs.
Option Strict Off
Option Explicit On
Imports SteelProject.MainModule
Imports SteelProject.PublicVar
Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum


#Region "第六大类钢筋的计算"

#Region "(A,aFe)=aPercent(GSum)与gF(Grade,Num)*(0.0785/4*D^2)*2L1相乘"
    '第六大类1形钢筋
    Private Sub CountNodeType6And1(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        ' Shape 1 sends all GS bars through the lap grouping, with no unlapped subset. Each span
        ' entry's L1 is lSpanLen minus the lower lap offset GetDaJieLen(sDownDaJieDis, DJ, ZJ) and
        ' minus the cover. If iDaJieNum is outside 1 to 3, this routine adds nothing.
        Dim nodeSteel As cls_Steel

        nodeSteel = New cls_Steel

        ' One lap position puts all GS bars in a single entry. GS is not checked in this branch,
        ' so a GS of 0 still adds an entry with iNum 0.
        If iDaJieNum = 1 Then
            '搭接的个数
            '上下各有一个
            nodeSteel.iGrade = DJ
            nodeSteel.iNum = GS
            nodeSteel.sngDiameter = ZJ
            nodeSteel.sSteelName = "纵筋"
            nodeSteel.iSteelType = 1
            ' Example: lSpanLen 3000, lap offset 500 and cover 25 give L1 = 3000 − 500 − 25 =
            ' 2475.
            nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            nodeSteel.sSteelCode = "0001"
            '将钢筋加入到钢筋的集合中
            clsColumSteel.Add(nodeSteel)
            ' A new cls_Steel is created after each Add because the collection keeps the object
            ' reference. Writing the next group's fields into the same object would change the
            ' entry already added.
            nodeSteel = Nothing
            nodeSteel = New cls_Steel


        ElseIf iDaJieNum = 2 Then
            '搭接的个数
            '全长有二个，上下无
            nodeSteel.iGrade = DJ
            ' Each group's bar count is whatever CountGJNum(GS, 2) returns at this point, so how
            ' GS is split into two groups is decided by that helper.
            nodeSteel.iNum = CountGJNum(GS, 2)
            nodeSteel.sngDiameter = ZJ
            nodeSteel.sSteelName = "纵筋"
            nodeSteel.iSteelType = 1
            nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            nodeSteel.sSteelCode = "0001"
            '将钢筋加入到钢筋的集合中
            clsColumSteel.Add(nodeSteel)
            nodeSteel = Nothing
            nodeSteel = New cls_Steel

            ' The second group is added only if GS is still positive when this check runs.
            If GS > 0 Then
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 2)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                ' The second group is staggered by one lap length plus the lap gap. With lap 400,
                ' gap 300 and the figures above, L1 = 3000 − (500 + 400 + 300 + 25) = 1775, which
                ' is 700 shorter than the first group.
                nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

            End If

        ElseIf iDaJieNum = 3 Then
            '搭接的个数
            '全长有三个，上下无

            '个数为3
            nodeSteel.iGrade = DJ
            ' Three groups, each sized by CountGJNum(GS, 3). The first group uses the same
            ' unstaggered L1 as a single lap.
            nodeSteel.iNum = CountGJNum(GS, 3)
            nodeSteel.sngDiameter = ZJ
            nodeSteel.sSteelName = "纵筋"
            nodeSteel.iSteelType = 1
            nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            nodeSteel.sSteelCode = "0001"
            '将钢筋加入到钢筋的集合中
            clsColumSteel.Add(nodeSteel)
            nodeSteel = Nothing
            nodeSteel = New cls_Steel


            If GS > 0 Then
                '个数为3/2
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 3)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                ' The middle group is offset by one lDownDaJieLen plus one lDaJieJianDis, the same
                ' as the second group in the two-lap case.
                nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

            End If

            If GS > 0 Then
                '个数为3/3
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 3)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                ' The third group is offset twice. With the same figures, L1 = 3000 − (500 + 800 +
                ' 600 + 25) = 1075, so consecutive groups differ by 700.
                nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

            End If

        End If


    End Sub
#End Region

#Region "(A,aFe)=aPercent(GSum)与gF(Grade,Num)*(0.0785/4*D^2)*2L1+L2相乘"
    '第六大类2,3形钢筋
    Private Sub CountNodeType6And2Or3(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        ' Shapes 2 and 3 share this routine. The bars counted as needing no lap become one entry
        ' of their own, and the rest follow the same one-, two- or three-group lap layout as shape
        ' 1.
        Dim nodeSteel As cls_Steel, lNum As Integer

        nodeSteel = New cls_Steel  '实例化

        '得到不接头的钢筋，在边角根数中除去
        lNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        ' GS is passed ByVal, so this subtraction only changes the count used below and leaves the
        ' caller's value alone. If lNum is equal to or larger than GS, no lapped entry is made.
        GS = GS - lNum

        '没有接头的钢筋
        If lNum > 0 Then
            '有顶头插钢筋
            nodeSteel.iGrade = DJ
            nodeSteel.iNum = lNum
            nodeSteel.sngDiameter = ZJ
            nodeSteel.sSteelName = "纵筋"
            nodeSteel.iSteelType = 1
            ' Unlapped bars keep the full span less cover and add GetDaJieLen(sDownInsertLen, DJ,
            ' ZJ) instead of subtracting the lap offset. Example: 3000 − 25 + 600 = 3575.
            nodeSteel.lLs.Item("L1") = lSpanLen - iComBaoHuCengDeep + GetDaJieLen(sDownInsertLen, DJ, ZJ)
            nodeSteel.sSteelCode = "0001"
            '将钢筋加入到钢筋的集合中
            clsColumSteel.Add(nodeSteel)
            nodeSteel = Nothing
            nodeSteel = New cls_Steel  '实例化 
        End If

        ' When every bar has been taken as unlapped, the whole lap-group section is skipped.
        If GS > 0 Then
            If iDaJieNum = 1 Then
                '搭接的个数
                '上下各有一个
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = GS
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                ' Same L1 as a single-lap shape 1 bar: span less lap offset less cover.
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

            ElseIf iDaJieNum = 2 Then
                '搭接的个数
                '全长有二个，上下无
                nodeSteel.iGrade = DJ
                ' The two-group split uses CountGJNum on the already reduced GS, so the unlapped
                ' bars are not counted again.
                nodeSteel.iNum = CountGJNum(GS, 2)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                If GS > 0 Then
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 2)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    ' The second group is shorter than the first by lDownDaJieLen + lDaJieJianDis.
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If

            ElseIf iDaJieNum = 3 Then
                '搭接的个数
                '全长有三个，上下无

                '个数为3
                nodeSteel.iGrade = DJ
                ' Three-group layout, matching shape 1 except that GS excludes the unlapped bars.
                nodeSteel.iNum = CountGJNum(GS, 3)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel


                If GS > 0 Then
                    '个数为3/2
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If

                If GS > 0 Then
                    '个数为3/3
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    ' The third group drops two lap lengths and two gaps from the first group's
                    ' L1.
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If
            End If
        End If
    End Sub
#End Region

#Region "(A,aFe)=aPercent(GSum)与gF(Grade,Num)*(0.0785/4*D^2)*L1+L2相乘"
    '第六大类5形钢筋
    Private Sub CountNodeType6And5(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        ' Shape 5 pairs every lapped span group with a 基础纵筋 (foundation longitudinal bar) entry of
        ' the same count. That entry has an anchor leg L2 = GetDaJieLen(sDownBaseAnchorLen, DJ,
        ' ZJ). Unlapped bars become a single piece that runs through lDownBoardH and carries the
        ' same L2.
        Dim nodeSteel As cls_Steel, lNum As Integer

        nodeSteel = New cls_Steel  '实例化

        '得到不接头的钢筋,在边角根数中除去
        lNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        ' GS is reduced by the unlapped bars before any lap grouping, as in shapes 2 and 3.
        GS = GS - lNum

        '没有接头的钢筋
        If lNum > 0 Then
            '有顶头插钢筋
            nodeSteel.iGrade = DJ
            nodeSteel.iNum = lNum
            nodeSteel.sngDiameter = ZJ
            nodeSteel.sSteelName = "纵筋"
            nodeSteel.iSteelType = 1
            ' The unlapped bar spans the column plus lDownBoardH, less iDownBaseSteelDis and the
            ' cover. Example: 3000 + 800 − (50 + 25) = 3725.
            nodeSteel.lLs.Item("L1") = lSpanLen + lDownBoardH - (iDownBaseSteelDis + iComBaoHuCengDeep)
            nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            ' In this file every entry with an L2 leg uses code "1003", and every straight L1-only
            ' entry uses "0001".
            nodeSteel.sSteelCode = "1003"
            '将钢筋加入到钢筋的集合中
            clsColumSteel.Add(nodeSteel)
            nodeSteel = Nothing
            nodeSteel = New cls_Steel  '实例化 
        End If

        If GS > 0 Then

            If iDaJieNum = 1 Then
                '搭接的个数
                '上下各有一个
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = GS
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                ' The span part of a single-lap bar is cut at the lap offset, exactly as in shape
                ' 1.
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                '梁中插入长度
                nodeSteel.iGrade = DJ
                ' The base bar count equals the span entry's count, so each span bar gets one base
                ' bar.
                nodeSteel.iNum = GS
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "基础纵筋"
                nodeSteel.iSteelType = 1
                ' The base bar runs from the board up through the lap offset and one lap length,
                ' less iDownBaseSteelDis, plus GetBaseAppLen(ZJ). Example: 800 + 500 + 400 − 50 +
                ' 100 = 1750.
                nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                nodeSteel.sSteelCode = "1003"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

            ElseIf iDaJieNum = 2 Then
                '搭接的个数
                '全长有二个，上下无
                nodeSteel.iGrade = DJ
                ' In the two-lap case, each span group added below is followed straight away by
                ' its matching base group.
                nodeSteel.iNum = CountGJNum(GS, 2)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                '梁中插入长度
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 2)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "基础纵筋"
                nodeSteel.iSteelType = 1
                ' The first base group has the same length as in the single-lap case, because its
                ' span partner is not staggered.
                nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                nodeSteel.sSteelCode = "1003"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                If GS > 0 Then
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 2)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                    '梁中插入长度
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 2)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "基础纵筋"
                    nodeSteel.iSteelType = 1
                    ' The second base group is longer by lDownDaJieLen + lDaJieJianDis, the same
                    ' amount its span partner lost. So each span/base pair covers the same
                    ' combined length: 800 + 500 + 800 + 300 − 50 + 100 = 2450.
                    nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                    nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    nodeSteel.sSteelCode = "1003"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If

            ElseIf iDaJieNum = 3 Then
                '搭接的个数
                '全长有三个，上下无

                '个数为3
                nodeSteel.iGrade = DJ
                ' Three lap groups, each span group paired with a base group as in the two-lap
                ' case.
                nodeSteel.iNum = CountGJNum(GS, 3)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                '梁中插入长度
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 3)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "基础纵筋"
                nodeSteel.iSteelType = 1
                ' The first of three base groups takes one lap length and no gap.
                nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                nodeSteel.sSteelCode = "1003"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel


                If GS > 0 Then
                    '个数为3/2
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                    '梁中插入长度
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "基础纵筋"
                    nodeSteel.iSteelType = 1
                    ' The middle base group takes two lap lengths and one gap, making it one lap
                    ' plus one gap longer than the first.
                    nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                    nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    nodeSteel.sSteelCode = "1003"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If

                If GS > 0 Then
                    '个数为3/3
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    ' The third span group loses two laps and two gaps. The base group added next
                    ' gains exactly that.
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                    '梁中插入长度
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "基础纵筋"
                    nodeSteel.iSteelType = 1
                    ' The third base group takes three lap lengths and two gaps: 800 + 500 + 1200
                    ' + 600 − 50 + 100 = 3150, which is 1400 over the first base group.
                    nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                    nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    nodeSteel.sSteelCode = "1003"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If


            End If
        End If
    End Sub
#End Region

#Region "(A,aFe)=aPercent(GSum)与gF(Grade,Num)*(0.0785/4*D^2)*L1+2L2相乘"
    '第六大类8形钢筋
    Private Sub CountNodeType6And8(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        ' Shape 8 follows shape 5 with two changes. The lower bars are named 梁内纵筋 (longitudinal
        ' bar inside the beam), and they subtract the cover iComBaoHuCengDeep instead of
        ' iDownBaseSteelDis. They also get no GetBaseAppLen allowance.
        Dim nodeSteel As cls_Steel, lNum As Integer
        nodeSteel = New cls_Steel  '实例化

        '得到不接头的钢筋，在边角根数中除去
        lNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        ' The unlapped count is taken out of GS before the lap groups are sized.
        GS = GS - lNum

        '没有接头的钢筋
        If lNum > 0 Then
            '有顶头插钢筋
            nodeSteel.iGrade = DJ
            nodeSteel.iNum = lNum
            nodeSteel.sngDiameter = ZJ
            nodeSteel.sSteelName = "纵筋"
            nodeSteel.iSteelType = 1
            ' The unlapped bar subtracts the cover twice rather than iDownBaseSteelDis. Example:
            ' 3000 + 800 − (25 + 25) = 3750.
            nodeSteel.lLs.Item("L1") = lSpanLen + lDownBoardH - (iComBaoHuCengDeep + iComBaoHuCengDeep)
            nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            nodeSteel.sSteelCode = "1003"
            '将钢筋加入到钢筋的集合中
            clsColumSteel.Add(nodeSteel)
            nodeSteel = Nothing
            nodeSteel = New cls_Steel  '实例化 
        End If

        If GS > 0 Then
            ' One lap position: a single span entry of GS bars and one matching beam bar entry.
            If iDaJieNum = 1 Then
                '搭接的个数
                '上下各有一个
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = GS
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                '梁中插入长度
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = GS
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "梁内纵筋"
                nodeSteel.iSteelType = 1
                ' The beam bar runs through the board, the lap offset and one lap length, less the
                ' cover. Example: 800 + 500 + 400 − 25 = 1675.
                nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                nodeSteel.sSteelCode = "1003"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

            ElseIf iDaJieNum = 2 Then
                '搭接的个数
                '全长有二个，上下无
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 2)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                '梁中插入长度
                nodeSteel.iGrade = DJ
                ' The beam bar count mirrors the preceding span group's CountGJNum result.
                nodeSteel.iNum = CountGJNum(GS, 2)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "梁内纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                nodeSteel.sSteelCode = "1003"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                ' The second pair is added only while GS is still positive when this check runs.
                If GS > 0 Then
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 2)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                    '梁中插入长度
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 2)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "梁内纵筋"
                    nodeSteel.iSteelType = 1
                    ' The second beam group gains lDownDaJieLen + lDaJieJianDis to match its span
                    ' partner's loss: 800 + 500 + 800 + 300 − 25 = 2375.
                    nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                    nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    nodeSteel.sSteelCode = "1003"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If

            ElseIf iDaJieNum = 3 Then
                '搭接的个数
                '全长有三个，上下无

                '个数为3
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 3)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "纵筋"
                nodeSteel.iSteelType = 1
                nodeSteel.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                nodeSteel.sSteelCode = "0001"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel

                '梁中插入长度
                nodeSteel.iGrade = DJ
                nodeSteel.iNum = CountGJNum(GS, 3)
                nodeSteel.sngDiameter = ZJ
                nodeSteel.sSteelName = "梁内纵筋"
                nodeSteel.iSteelType = 1
                ' The first of three beam groups is the same as in the single-lap case.
                nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                nodeSteel.sSteelCode = "1003"
                '将钢筋加入到钢筋的集合中
                clsColumSteel.Add(nodeSteel)
                nodeSteel = Nothing
                nodeSteel = New cls_Steel


                If GS > 0 Then
                    '个数为3/2
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                    '梁中插入长度
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "梁内纵筋"
                    nodeSteel.iSteelType = 1
                    ' The middle beam group takes two lap lengths and one gap.
                    nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                    nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    nodeSteel.sSteelCode = "1003"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If

                If GS > 0 Then
                    '个数为3/3
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "纵筋"
                    nodeSteel.iSteelType = 1
                    ' The third span group is offset by two laps and two gaps from the first.
                    nodeSteel.lLs.Item("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                    nodeSteel.sSteelCode = "0001"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                    '梁中插入长度
                    nodeSteel.iGrade = DJ
                    nodeSteel.iNum = CountGJNum(GS, 3)
                    nodeSteel.sngDiameter = ZJ
                    nodeSteel.sSteelName = "梁内纵筋"
                    nodeSteel.iSteelType = 1
                    ' The third beam group takes three laps and two gaps: 800 + 500 + 1200 + 600 −
                    ' 25 = 3075. Each beam group is 700 longer than the one before, mirroring the
                    ' span groups.
                    nodeSteel.lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
                    nodeSteel.lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    nodeSteel.sSteelCode = "1003"
                    '将钢筋加入到钢筋的集合中
                    clsColumSteel.Add(nodeSteel)
                    nodeSteel = Nothing
                    nodeSteel = New cls_Steel

                End If


            End If

        End If
    End Sub
#End Region

#End Region
End Class
