' Builds the list of longitudinal bar entries for one column span in three end-node cases and
' appends each entry as a cls_Steel to clsColumSteel, returning nothing. Each method first asks
' iGetNoDaJieSteelNum how many bars of the given grade (DJ), count (GS) and diameter (ZJ) are
' handled apart from the rest, and records those first. It then records the remaining bars as
' upper and lower pieces, grouped by iDaJieNum (1, 2 or 3 groups), with each group's splice point
' moved further along the span. Lengths come from the span fields (lSpanLen, lDownDaJieLen,
' lTopDaJieLen, lDaJieJianDis, lDownBoardH, iComBaoHuCengDeep) and from setting strings turned
' into lengths by GetDaJieLen for the same grade and diameter, so these fields and clsColumSteel
' must be ready before any of the methods is called.
Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum


    '计算端节点为4和7的情况
    Private Sub CountNodeType4Or7And9(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)


        ' One working object is filled, added, then replaced, so each entry added to clsColumSteel
        ' is a separate instance.
        Dim Stl As New cls_Steel  '临时钢筋信息类
        Dim iLXNum As Integer = iGetNoDaJieSteelNum(3, GS, DJ, ZJ) '没有大节点锚固的非贯通筋根数
        ' GS is ByVal, so this subtraction only changes the local count; from here on GS counts
        ' just the bars that still need spliced pieces.
        GS = GS - iLXNum

        ' These bars are written as a single entry with three lengths instead of being split into
        ' upper and lower pieces.
        If iLXNum > 0 Then '说明有非贯通非双排筋，先将其加入到钢筋信息中去
            Stl.iGrade = DJ
            Stl.iNum = iLXNum
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "纵筋"
            Stl.iSteelType = 1
            ' L2 runs the full span plus the wall anchorage, less the cover depth; L1 and L3 hold
            ' the top-node and base anchorage lengths for the same bar.
            Stl.lLs("L2") = lSpanLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ) - iComBaoHuCengDeep
            Stl.lLs("L1") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            Stl.lLs("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)

            ' The code string is stored exactly as written; the spliced pieces further down use a
            ' different code.
            Stl.sSteelCode = "2020"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            ' Later assignments go to this new object, so the entry just added is not overwritten.
            Stl = New cls_Steel

        End If
        ' When every bar went into the first entry, nothing is left to splice and the method ends.
        If GS <= 0 Then GoTo ExitSub
        ' With one splice group, all remaining GS bars share a single upper piece and a single
        ' wall piece, both added with count GS.
        If iDaJieNum = 1 Then
            Stl.iGrade = DJ
            Stl.iNum = GS
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "纵筋"
            Stl.iSteelType = 1
            ' Upper piece: the span less the splice distance above the lower node and the cover,
            ' e.g. 3000 - 500 - 25 = 2475 when GetDaJieLen gives 500 and the cover is 25.
            Stl.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            


            Stl.iGrade = DJ
            Stl.iNum = GS
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            ' Wall piece: wall anchorage plus the same splice distance plus one splice length, so
            ' it overlaps the upper piece by lDownDaJieLen.
            Stl.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
        ElseIf iDaJieNum = 2 Then
            Stl.iGrade = DJ
            ' GS is passed to CountGJNum here, and this method changes GS in no other place after
            ' the subtraction, so any change seen by the later GS checks comes from that call.
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel

            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel

            ' The second group is written only while GS is still positive.
            If GS <= 0 Then GoTo ExitSub
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "纵筋"
            Stl.iSteelType = 1
            ' The second group's splice sits lDownDaJieLen + lDaJieJianDis higher: with span 3000,
            ' distance 500, splice 400, gap 500 and cover 25, L1 = 3000 - 1425 = 1575, or 900 less
            ' than the first group.
            Stl.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
            Stl.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            '剩下的排数又把双排筋双排了一次
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            ' The wall piece grows by the same lDownDaJieLen + lDaJieJianDis that the upper piece
            ' lost, so for every group upper L1 plus wall L1 stays lSpanLen + wall anchorage +
            ' lDownDaJieLen - cover.
            Stl.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
        ElseIf iDaJieNum = 3 Then
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel

            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            '注意，与墙有关的数据不用变，在下一步的代码中接着用了

            If GS <= 0 Then GoTo skip
            ' Second of three groups: offsets match the second group of the two-group case.
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
            Stl.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            '剩下的排数又把双排筋双排了一次
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
skip:
            ' Jumping to 6666 ends the three-group branch, so the third pair is skipped when no
            ' bars remain.
            If GS <= 0 Then GoTo 6666
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "纵筋"
            Stl.iSteelType = 1
            ' The third group's splice is moved up twice, by 2 * lDownDaJieLen + 2 *
            ' lDaJieJianDis; e.g. with the numbers above, L1 = 3000 - (500 + 800 + 1000 + 25) =
            ' 675.
            Stl.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
            Stl.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            '最后一排的墙内纵筋
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            ' This piece carries three splice lengths and two gaps, so it overlaps the third upper
            ' piece by exactly one lDownDaJieLen, as in the earlier groups.
            Stl.lLs("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
6666:
        End If
' Every early exit jumps here. An iDaJieNum other than 1, 2 or 3 also ends up here after adding
' only the first entry.
ExitSub: Exit Sub
    End Sub
    '-------------------------------------------------------------------------
    '计算端节点为1和8的情况
    Private Sub CountNodeType1And8(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)


        ' Same split as the method above, but here the separately counted bars are also divided
        ' into splice groups, and the main bars get one shared middle piece plus lower pieces
        ' named as inside the beam.
        Dim Stl As New cls_Steel  '临时钢筋信息类
        Dim iLXNum As Integer = iGetNoDaJieSteelNum(3, GS, DJ, ZJ) '没有大节点锚固的非贯通筋根数
        GS = GS - iLXNum
        ' Unlike the first method, these bars get no three-length entry. Each group is a piece
        ' that runs from the lower end through the span and past the top splice.
        If iLXNum > 0 Then '说明有非贯通非双排筋，先将其加人到钢筋信息中去
            If iDaJieNum = 1 Then
                Stl.iGrade = DJ
                Stl.iNum = iLXNum
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1

                ' L1 adds the top splice distance, one top splice length and lDownBoardH to the
                ' span and removes the cover; L2 is the base anchorage.
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iComBaoHuCengDeep
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)

                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel
            ElseIf iDaJieNum = 2 Then
                Stl.iGrade = DJ
                ' Count for the first of two groups; iLXNum is given to CountGJNum the same way GS
                ' is elsewhere.
                Stl.iNum = CountGJNum(iLXNum, 2)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iComBaoHuCengDeep
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel

                ' iLXNum changes nowhere in this method except through CountGJNum, so this test
                ' decides from what that call leaves.
                If iLXNum <= 0 Then GoTo 88

                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 2)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                ' The second group reaches lTopDaJieLen + lDaJieJianDis further past the top than
                ' the first, which keeps the two groups' top splices apart.
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel
88:
            ElseIf iDaJieNum = 3 Then
                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 3)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iComBaoHuCengDeep
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel

                ' When nothing remains after the first of three groups, the jump lands on the next
                ' check, which also finds nothing left and skips the third group.
                If iLXNum <= 0 Then GoTo 99

                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 3)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel
99:
                If iLXNum <= 0 Then GoTo 666
                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 3)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                ' The third group extends three top splice lengths and two gaps past the span, two
                ' steps beyond the first group.
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel

            End If
666:
        End If
        ' The main bars start only after the separately counted bars have been handled, and only
        ' if some remain.
        If GS <= 0 Then GoTo ExitSub
        Stl.iGrade = DJ
        Stl.iNum = GS
        Stl.sngDiameter = ZJ
        Stl.sSteelName = "纵筋"
        Stl.iSteelType = 1
        ' One middle piece covers all GS bars whatever iDaJieNum is, with no L2: e.g. 3000 - 500 +
        ' 500 + 400 = 3400 for span 3000, both distances 500 and top splice 400.
        Stl.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen
        Stl.sSteelCode = "0001"
        Me.clsColumSteel.Add(Stl)
        Stl = Nothing
        Stl = New cls_Steel
        ' Lower pieces are split by iDaJieNum. For any other value only the middle piece above is
        ' recorded.
        If iDaJieNum = 1 Then
            Stl.iGrade = DJ
            Stl.iNum = GS
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "梁内纵筋"
            Stl.iSteelType = 1
            ' Lower piece: splice distance, one splice length and the board height, less cover,
            ' then the base anchorage in L2.
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDownBoardH - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
        ElseIf iDaJieNum = 2 Then
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "梁内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDownBoardH - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "梁内纵筋"
            Stl.iSteelType = 1
            ' The second group's lower piece reaches lDownDaJieLen + lDaJieJianDis higher than the
            ' first.
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
        ElseIf iDaJieNum = 3 Then
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "梁内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDownBoardH - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "梁内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "梁内纵筋"
            Stl.iSteelType = 1
            ' Third lower group: three splice lengths and two gaps, the largest of the three
            ' offsets.
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis + lDownBoardH - iComBaoHuCengDeep
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
        End If
' The main bars are skipped when GS is not positive.
ExitSub: Exit Sub

    End Sub

    '-------------------------------------------------------------------------
    '计算端节点为1和9的情况
    Private Sub CountNodeType1And9(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)


        ' Same structure as CountNodeType1And8; the lower end is anchored with the wall anchorage
        ' from GetDaJieLen instead of board height less cover.
        Dim Stl As New cls_Steel  '临时钢筋信息类
        Dim iLXNum As Integer = iGetNoDaJieSteelNum(3, GS, DJ, ZJ) '没有大节点锚固的非贯通筋根数
        GS = GS - iLXNum
        If iLXNum > 0 Then '说明有非贯通非双排筋，先将其加人到钢筋信息中去
            If iDaJieNum = 1 Then
                Stl.iGrade = DJ
                Stl.iNum = iLXNum
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                ' L1 here adds the wall anchorage and subtracts no cover, unlike the board-height
                ' form used in the previous method.
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel
            ElseIf iDaJieNum = 2 Then
                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 2)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel

                If iLXNum <= 0 Then GoTo 88

                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 2)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                ' The second group extends lTopDaJieLen + lDaJieJianDis past the first, which
                ' spreads the top splices as in the previous method.
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel
88:
            ElseIf iDaJieNum = 3 Then
                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 3)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel

                If iLXNum <= 0 Then GoTo 99

                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 3)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel
99:
                ' This check also catches the jump from the label above, so the third group needs
                ' bars left after the second.
                If iLXNum <= 0 Then GoTo 666
                Stl.iGrade = DJ
                Stl.iNum = CountGJNum(iLXNum, 3)
                Stl.sngDiameter = ZJ
                Stl.sSteelName = "纵筋"
                Stl.iSteelType = 1
                Stl.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
                Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                Stl.sSteelCode = "1003"
                Me.clsColumSteel.Add(Stl)
                Stl = Nothing
                Stl = New cls_Steel
            End If
666:
        End If
        ' The main bars are added only if bars remain after the separately counted ones.
        If GS <= 0 Then GoTo ExitSub

        Stl.iGrade = DJ
        Stl.iNum = GS
        Stl.sngDiameter = ZJ
        Stl.sSteelName = "纵筋"
        Stl.iSteelType = 1
        ' This middle-piece length matches the previous method's exactly; only the lower pieces
        ' differ.
        Stl.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen
        Stl.sSteelCode = "0001"
        Me.clsColumSteel.Add(Stl)
        Stl = Nothing
        Stl = New cls_Steel
        ' The lower pieces are named as being in the wall and grouped by iDaJieNum. Any other
        ' value leaves only the middle piece.
        If iDaJieNum = 1 Then
            Stl.iGrade = DJ
            Stl.iNum = GS
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            ' The wall anchorage takes the place of lDownBoardH - iComBaoHuCengDeep used in the
            ' beam version.
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
        ElseIf iDaJieNum = 2 Then
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 2)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            ' Second wall group, offset by lDownDaJieLen + lDaJieJianDis from the first.
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
        ElseIf iDaJieNum = 3 Then
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
            Stl = New cls_Steel
            Stl.iGrade = DJ
            Stl.iNum = CountGJNum(GS, 3)
            Stl.sngDiameter = ZJ
            Stl.sSteelName = "墙内纵筋"
            Stl.iSteelType = 1
            ' Third wall group, offset by two splice lengths and two gaps from the first.
            Stl.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis + GetDaJieLen(sDownWallLaeLen, DJ, ZJ)
            Stl.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            Stl.sSteelCode = "1003"
            Me.clsColumSteel.Add(Stl)
            Stl = Nothing
        End If
' Every path out of this method passes through this label.
ExitSub: Exit Sub

    End Sub
End Class
