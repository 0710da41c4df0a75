' Builds the list of longitudinal bar pieces for one column span at two node types: one whose
' lower allowance is the board height lDownBoardH, and one whose lower allowance comes from
' GetDaJieLen(sDownWallLaeLen). Each sub takes a grade, a bar count and a diameter and splits the
' count into up to three tiers by calling iGetNoDaJieSteelNum with 3, then 2, then 1; each tier is
' subtracted from the local count, and whatever is left becomes through bars. Every tier appends
' cls_Steel entries to the inherited clsColumSteel collection. Each entry carries a name, a shape
' code and L1/L2/L3 lengths built from lSpanLen, the lap distances and lengths, and
' iComBaoHuCengDeep. When iDaJieNum is 2 or 3, a tier is split into groups with CountGJNum, and
' each later group moves its joint by one lap length plus lDaJieJianDis. The class fields these
' formulas read must be set before either sub runs.
Imports SteelProject.cls_TableInputGraphics
Imports SteelProject.cls_InputGraphics

Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum

    '连梁的各种长度

    '节点类型-23-8
    Private Sub CountNodeType2Or3And8(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        ' A single cls_Steel variable is reused throughout. After each Add it is set to Nothing
        ' and replaced with a New instance. Because the collection holds the reference, writing
        ' the next entry's fields into the same object would overwrite the entry that was just
        ' added.
        Dim clsSteel As New cls_Steel
        Dim GGNum As Integer

        ' First tier, requested with level 3. GS is ByVal, so subtracting each tier here changes
        ' only the local remainder; the caller's count is untouched. Later tiers run only while
        ' the remainder stays positive.
        GGNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        GS -= GGNum
        ' The tier is emitted only for iDaJieNum 1, 2 or 3. For any other value no entry is added
        ' for these GGNum bars, although they have already been taken out of GS.
        If GGNum > 0 Then   '共有GGNum根钢筋-解放出来－为插筋锚入左边暗柱
            ' With one lap seam the whole tier goes into one entry holding all GGNum bars.
            ' CountGJNum is not used in this case.
            If iDaJieNum = 1 Then   '如果需要的搭接缝是１
                clsSteel.iGrade = DJ
                clsSteel.iNum = GGNum
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                ' Worked example: lSpanLen 3000, GetDaJieLen(sTopDaJieDis) 500, lTopDaJieLen 400,
                ' lDownBoardH 600 and cover 25 give L1 = 3000 + 500 + 400 + 600 - 25 = 4475.
                clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iComBaoHuCengDeep
                ' L2 is the lower anchorage only. The board height and the cover are already
                ' included in L1, so they are not repeated here.
                clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                clsSteel.sSteelCode = "1003"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel
            ElseIf iDaJieNum = 2 Then   '如果需要的搭接缝是２
                '一缝的所有钢筋
                clsSteel.iGrade = DJ
                ' With two seams the tier is split with CountGJNum. The first group keeps the same
                ' L1 formula as the single-seam case.
                clsSteel.iNum = CountGJNum(GGNum, 2)
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iComBaoHuCengDeep
                clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                clsSteel.sSteelCode = "1003"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel

                ' This guard reads GGNum after CountGJNum has been called with it. The second
                ' group is added only while that value is still positive, so a small tier can
                ' produce a single entry.
                If GGNum > 0 Then
                    '二缝的所有钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 2)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    ' The second group's joint is moved up by one lap plus the gap between laps.
                    ' With lDaJieJianDis 300 and the example above: 3000 + 500 + 2*400 + 300 + 600
                    ' - 25 = 5175, which is 700 longer than the first group.
                    clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                End If
            ElseIf iDaJieNum = 3 Then   '如果需要的搭接缝是3
                clsSteel.iGrade = DJ
                ' The three-seam case follows the same pattern. Each of up to three groups comes
                ' from CountGJNum(GGNum, 3), and each later group is guarded by GGNum > 0.
                clsSteel.iNum = CountGJNum(GGNum, 3)
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iComBaoHuCengDeep
                clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                clsSteel.sSteelCode = "1003"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel

                If GGNum > 0 Then

                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                End If

                If GGNum > 0 Then
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    ' The third group adds three laps and two gaps. Same example: 3000 + 500 +
                    ' 1200 + 600 + 600 - 25 = 5875, another 700 past the second group.
                    clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                End If
            End If
        End If
        '----------------------------------------------------------------------
        '第二部分一级钢筋锚连梁当中,二级钢筋从梁当中锚到后边
        '----------------------------------------------------------------------
        If GS > 0 Then
            '上部连梁内插筋的根数
            GGNum = iGetNoDaJieSteelNum(2, GS, DJ, ZJ)
            ' Second tier, level 2. Each bar in it is recorded as two entries: an upper 纵筋 piece
            ' ending in a top hook (sTopInsertWanGouLen), and a lower 梁内纵筋 piece anchored below
            ' (sDownBaseAnchorLen).
            GS -= GGNum
            If GGNum > 0 Then   '共有GGNum根钢筋-解放出来－为插筋锚入右边暗柱
                If iDaJieNum = 1 Then   '如果需要的搭接缝是１
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = GGNum
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    ' The upper piece starts above the lower lap distance. So L1 is the span less
                    ' that distance and the cover, and the hook length goes in L2.
                    clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ) '上部的插筋弯勾长度
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                    '梁内的钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = GGNum
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "梁内纵筋"
                    clsSteel.iSteelType = 1
                    ' The lower piece spans the board height plus the lower lap distance and one
                    ' lower lap length, minus cover. It therefore overlaps the upper piece by
                    ' lDownDaJieLen.
                    clsSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)   '锚入下面暗柱的长度
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                ElseIf iDaJieNum = 2 Then   '如果需要的搭接缝是２
                    '一缝的所有钢筋
                    clsSteel.iGrade = DJ
                    ' The two-seam split mirrors the first tier. Both pieces of a group use the
                    ' same CountGJNum result, so upper and lower bar counts match.
                    clsSteel.iNum = CountGJNum(GGNum, 2)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                    '梁内的所有钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 2)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "梁内纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel

                    '二缝的所有钢筋
                    If GGNum > 0 Then
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 2)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "纵筋"
                        clsSteel.iSteelType = 1
                        ' The second group's upper piece gets shorter by lDaJieJianDis +
                        ' lDownDaJieLen. Its lower piece (below) gets longer by the same amount,
                        ' so the joint moves while the pair's total stays fixed.
                        clsSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                        '梁内的所有钢筋
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 2)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "梁内纵筋"
                        clsSteel.iSteelType = 1
                        ' Worked check with lSpanLen 3000, lower lap distance 500, cover 25, board
                        ' 600, lap 400, gap 300. Group one: 2475 + 1475 = 3950. Group two: 1775 +
                        ' 2175 = 3950.
                        clsSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                    End If
                ElseIf iDaJieNum = 3 Then   '如果需要的搭接缝是3
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    ' In the three-seam case, the first group uses the same upper and lower
                    ' formulas as the single-seam case.
                    clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                    '梁内的所有钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "梁内纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel

                    If GGNum > 0 Then
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "纵筋"
                        clsSteel.iSteelType = 1
                        clsSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                        '梁内的所有钢筋
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "梁内纵筋"
                        clsSteel.iSteelType = 1
                        clsSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                    End If
                    If GGNum > 0 Then
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "纵筋"
                        clsSteel.iSteelType = 1
                        ' The third group moves the joint by two gaps and two laps. Same example:
                        ' upper 3000 - (500 + 600 + 800) - 25 = 1075.
                        clsSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDaJieJianDis + 2 * lDownDaJieLen) - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                        '梁内的所有钢筋
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "梁内纵筋"
                        clsSteel.iSteelType = 1
                        ' The lower piece grows by the same 2 gaps + 2 laps. Same example: 600 +
                        ' 500 + 1200 + 600 - 25 = 2875, and 1075 + 2875 = 3950, matching the other
                        ' groups.
                        clsSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                    End If
                End If
            End If
        End If
        ' Third tier, level 1. These bars are not split at a joint. Each becomes one code 2020
        ' entry with a top hook, a straight run and a lower anchorage.
        If GS > 0 Then   '三级钢筋
            '上部连梁内插筋的根数
            GGNum = iGetNoDaJieSteelNum(1, GS, DJ, ZJ)
            GS -= GGNum
            If GGNum > 0 Then   '共有GGNum根钢筋-解放出来－为插筋锚入左边暗柱
                clsSteel.iGrade = DJ
                clsSteel.iNum = GGNum
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                ' For this shape, L2 is the straight run and L1 and L3 are the end lengths. The
                ' keys, not the order of assignment, decide each length's role. Example: 3000 +
                ' 600 - 2*25 = 3550.
                clsSteel.lLs("L2") = lSpanLen + lDownBoardH - 2 * iComBaoHuCengDeep
                clsSteel.lLs("L1") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)    '上部弯勾长度
                clsSteel.lLs("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面暗柱的长度
                clsSteel.sSteelCode = "2020"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel
            End If
        End If

        ' Any bars left after the three tiers continue as through bars. They get one code 0001
        ' upper entry and one lower 梁内纵筋 entry, both with count GS.
        If GS > 0 Then      '钢筋直通
            clsSteel.iGrade = DJ
            clsSteel.iNum = GS
            clsSteel.sngDiameter = ZJ
            clsSteel.sSteelName = "纵筋"
            clsSteel.iSteelType = 1
            ' The through-bar upper piece runs from the lower lap point to the upper lap end, with
            ' no cover term and no L2. Example: 3000 - 500 + 500 + 400 = 3400.
            clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen
            clsSteel.sSteelCode = "0001"
            clsColumSteel.Add(clsSteel)
            clsSteel = Nothing
            clsSteel = New cls_Steel

            clsSteel.iGrade = DJ
            clsSteel.iNum = GS
            clsSteel.sngDiameter = ZJ
            clsSteel.sSteelName = "梁内纵筋"
            clsSteel.iSteelType = 1
            ' The lower piece has the same formula as the single-seam lower piece in the second
            ' tier, so the through bars lap at the same height as that group.
            clsSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
            clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
            clsSteel.sSteelCode = "1003"
            clsColumSteel.Add(clsSteel)
            ' No new instance is created here because this is the sub's last entry.
            clsSteel = Nothing
        End If
    End Sub

    '节点类型-23-9
    Private Sub CountNodeType2Or3And9(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        ' Node type 9 has the same tier order and grouping as node type 8. Wherever node 8 uses
        ' lDownBoardH, this sub uses GetDaJieLen(sDownWallLaeLen), and lower pieces are named
        ' 墙内纵筋.
        Dim clsSteel As New cls_Steel
        Dim GGNum As Integer

        GGNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        GS -= GGNum
        If GGNum > 0 Then   '共有GGNum根钢筋-解放出来－为插筋锚入左边暗柱
            If iDaJieNum = 1 Then   '如果需要的搭接缝是１
                clsSteel.iGrade = DJ
                clsSteel.iNum = GGNum
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                ' Unlike node 8, this L1 has no cover subtraction, and the wall anchorage length
                ' replaces the board height. Example with wall length 700: 3000 + 500 + 400 + 700
                ' = 4600.
                clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                clsSteel.sSteelCode = "1003"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel
            ElseIf iDaJieNum = 2 Then   '如果需要的搭接缝是２
                clsSteel.iGrade = DJ
                clsSteel.iNum = CountGJNum(GGNum, 2)
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                clsSteel.sSteelCode = "1003"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel

                If GGNum > 0 Then
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 2)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    ' The second group adds one more lap and a gap, as in node 8. Example: 3000 +
                    ' 500 + 800 + 300 + 700 = 5300.
                    clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                End If
            ElseIf iDaJieNum = 3 Then   '如果需要的搭接缝是3
                clsSteel.iGrade = DJ
                clsSteel.iNum = CountGJNum(GGNum, 3)
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                clsSteel.sSteelCode = "1003"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel

                If GGNum > 0 Then

                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                End If

                If GGNum > 0 Then
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    ' The third group adds three laps and two gaps. Example: 3000 + 500 + 1200 +
                    ' 600 + 700 = 6000.
                    clsSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                End If
            End If
        End If

        '第二部分一级钢筋锚连梁当中,二级钢筋从梁当中锚到后边
        If GS > 0 Then
            '上部连梁内插筋的根数
            GGNum = iGetNoDaJieSteelNum(2, GS, DJ, ZJ)
            ' Second tier, level 2. Each bar again becomes an upper piece with a top hook and a
            ' lower piece anchored below. Here the lower piece runs through the wall anchorage
            ' length instead of the board height.
            GS -= GGNum

            If GGNum > 0 Then   '共有GGNum根钢筋-解放出来－为插筋锚入左边暗柱
                If iDaJieNum = 1 Then   '如果需要的搭接缝是１
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = GGNum
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ) '上部的插筋弯勾长度
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                    '墙内的钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = GGNum
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "墙内纵筋"
                    clsSteel.iSteelType = 1
                    ' The wall piece overlaps the upper piece by lDownDaJieLen. Example: 700 + 500
                    ' + 400 - 25 = 1575, and with the upper 2475 the pair totals 4050.
                    clsSteel.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)   '锚入下面暗柱的长度
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                ElseIf iDaJieNum = 2 Then   '如果需要的搭接缝是２
                    '一缝的所有钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 2)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                    '墙内的所有钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 2)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "墙内纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel

                    '二缝的所有钢筋
                    If GGNum > 0 Then
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 2)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "纵筋"
                        clsSteel.iSteelType = 1
                        ' The second group's upper piece shortens by gap + lap. The wall piece
                        ' below lengthens by the same amount, so the pair still totals the same as
                        ' the first group.
                        clsSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                        '墙内的所有钢筋
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 2)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "墙内纵筋"
                        clsSteel.iSteelType = 1
                        ' Check with the same values: wall piece 700 + 500 + 800 + 300 - 25 =
                        ' 2275, upper 1775, total 4050.
                        clsSteel.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                    End If
                ElseIf iDaJieNum = 3 Then   '如果需要的搭接缝是3
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel
                    '墙内的所有钢筋
                    clsSteel.iGrade = DJ
                    clsSteel.iNum = CountGJNum(GGNum, 3)
                    clsSteel.sngDiameter = ZJ
                    clsSteel.sSteelName = "墙内纵筋"
                    clsSteel.iSteelType = 1
                    clsSteel.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                    clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    clsSteel.sSteelCode = "1003"
                    clsColumSteel.Add(clsSteel)
                    clsSteel = Nothing
                    clsSteel = New cls_Steel

                    If GGNum > 0 Then
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "纵筋"
                        clsSteel.iSteelType = 1
                        clsSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                        '墙内的所有钢筋
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "墙内纵筋"
                        clsSteel.iSteelType = 1
                        clsSteel.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                    End If
                    If GGNum > 0 Then
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "纵筋"
                        clsSteel.iSteelType = 1
                        ' The third group moves the joint by two gaps and two laps. Upper example:
                        ' 3000 - (500 + 600 + 800) - 25 = 1075.
                        clsSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDaJieJianDis + 2 * lDownDaJieLen) - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                        '墙内的所有钢筋
                        clsSteel.iGrade = DJ
                        clsSteel.iNum = CountGJNum(GGNum, 3)
                        clsSteel.sngDiameter = ZJ
                        clsSteel.sSteelName = "墙内纵筋"
                        clsSteel.iSteelType = 1
                        ' Wall piece example: 700 + 500 + 1200 + 600 - 25 = 2875. With the upper
                        ' 1075 the total is again 4050.
                        clsSteel.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
                        clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                        clsSteel.sSteelCode = "1003"
                        clsColumSteel.Add(clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_Steel
                    End If
                End If
            End If
        End If
        ' Third tier, level 1. These bars become one code 2020 entry each, with hook, straight run
        ' and lower anchorage, as in node 8.
        If GS > 0 Then   '三级钢筋
            '上部连梁内插筋的根数
            GGNum = iGetNoDaJieSteelNum(1, GS, DJ, ZJ)
            GS -= GGNum
            If GGNum > 0 Then   '共有GGNum根钢筋-解放出来－为插筋锚入左边暗柱
                clsSteel.iGrade = DJ
                clsSteel.iNum = GGNum
                clsSteel.sngDiameter = ZJ
                clsSteel.sSteelName = "纵筋"
                clsSteel.iSteelType = 1
                ' The straight run here subtracts the cover once, where node 8 subtracts it twice.
                ' Example: 3000 + 700 - 25 = 3675.
                clsSteel.lLs("L2") = lSpanLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ) - iComBaoHuCengDeep
                clsSteel.lLs("L1") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)    '上部弯勾长度
                clsSteel.lLs("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面暗柱的长度
                clsSteel.sSteelCode = "2020"
                clsColumSteel.Add(clsSteel)
                clsSteel = Nothing
                clsSteel = New cls_Steel

            End If
        End If

        If GS > 0 Then      '钢筋直通
            clsSteel.iGrade = DJ
            clsSteel.iNum = GS
            clsSteel.sngDiameter = ZJ
            clsSteel.sSteelName = "纵筋"
            clsSteel.iSteelType = 1
            ' The upper through piece uses the same formula as node 8 and does not depend on the
            ' wall length.
            clsSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen
            clsSteel.sSteelCode = "0001"
            clsColumSteel.Add(clsSteel)
            clsSteel = Nothing
            clsSteel = New cls_Steel

            clsSteel.iGrade = DJ
            clsSteel.iNum = GS
            clsSteel.sngDiameter = ZJ
            clsSteel.sSteelName = "墙内纵筋"
            clsSteel.iSteelType = 1
            ' The lower through piece matches the single-seam wall piece of the second tier, so
            ' its lap sits at the same height.
            clsSteel.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
            clsSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ) '锚入下面的距离
            clsSteel.sSteelCode = "1003"
            clsColumSteel.Add(clsSteel)
            ' As in node 8, the final entry is released without creating a new instance.
            clsSteel = Nothing
        End If
    End Sub
End Class
