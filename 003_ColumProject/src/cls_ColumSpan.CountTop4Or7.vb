' Turns a grade DJ, a bar count GS and a diameter ZJ into cls_Steel records for a column span's
' vertical bars, and appends them to the shared clsColumSteel collection. Three of the four
' routines first ask iGetNoDaJieSteelNum how many bars run unspliced and emit those. All four then
' split the remaining bars into iDaJieNum groups (1, 2 or 3), where each later group is shifted by
' one more lDownDaJieLen plus lDaJieJianDis. Lengths come from span fields such as lSpanLen,
' iComBaoHuCengDeep and lDownBoardH, and from GetDaJieLen applied to the string fields holding
' splice distance and anchor settings. The routines assign no class fields themselves; their only
' effect is the records they add, in code order.
Imports System.Math

Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum

    ''' <summary>
    ''' Emits only spliced bars, with no unspliced share taken out first. Every record gets L1, the
    ''' straight length inside the span below the top, and L2, the top-node anchor from
    ''' sTopNodeAnchorLen. Any iDaJieNum other than 1, 2 or 3 adds nothing.
    ''' </summary>
    Private Sub CountNodeType4Or7And1(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel()
        ' With a single group, one record carries all GS bars directly, without going through
        ' CountGJNum, and GS is not tested first.
        If iDaJieNum = 1 Then
            objSteel.iGrade = DJ
            objSteel.iNum = GS
            objSteel.sngDiameter = ZJ
            objSteel.sSteelName = "纵筋"
            objSteel.iSteelType = 1
            ' The bar starts at the splice point set by sDownDaJieDis above the bottom and stops
            ' at the cover depth below the top. For example, lSpanLen 3000, a splice distance of
            ' 500 and cover 20 give L1 = 2480.
            objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            ' L2 is the same for every group in this file because all groups end at the same top
            ' node.
            objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            objSteel.sSteelCode = "1003"
            clsColumSteel.Add(objSteel)
            ' A new cls_Steel is created after each Add, so the next record's fields are set on a
            ' fresh object. If the collection keeps the reference, reusing the old object would
            ' overwrite the record just added.
            objSteel = Nothing
            objSteel = New cls_Steel()
        ElseIf iDaJieNum = 2 Then
            objSteel.iGrade = DJ
            ' With two groups, each record's bar count is what CountGJNum returns for GS and a
            ' group total of 2, instead of GS itself.
            objSteel.iNum = CountGJNum(GS, 2)
            objSteel.sngDiameter = ZJ
            objSteel.sSteelName = "纵筋"
            objSteel.iSteelType = 1
            objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            objSteel.sSteelCode = "1003"
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel()
            ' The second group is emitted only while GS is still positive here. With a small bar
            ' count it can be skipped, leaving only the first record.
            If GS > 0 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 2)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                ' The second group's splice sits one splice length plus one gap higher, so its
                ' upper bar is shorter by lDownDaJieLen + lDaJieJianDis. With 3000, 500, 700, 300
                ' and 20, L1 = 3000 − 1520 = 1480, against 2480 for the first group.
                objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
            End If
        ElseIf iDaJieNum = 3 Then
            objSteel.iGrade = DJ
            ' Three groups each take their count from CountGJNum with a group total of 3.
            objSteel.iNum = CountGJNum(GS, 3)
            objSteel.sngDiameter = ZJ
            objSteel.sSteelName = "纵筋"
            objSteel.iSteelType = 1
            objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            objSteel.sSteelCode = "1003"
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel()
            If GS > 0 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 3)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
            End If
            ' The third group is tested on GS independently of the second test, so the same GS
            ' value decides both.
            If GS > 0 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 3)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                ' The third group is shifted by two splice lengths and two gaps. With the numbers
                ' above, L1 = 3000 − (500 + 1400 + 600 + 20) = 480. A large lDownDaJieLen or
                ' lDaJieJianDis can drive this below zero, because no bound is applied.
                objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like the previous routine, but it first removes the unspliced bars from GS and gives them
    ''' their own record. L1 for those bars extends below the span by sDownInsertLen instead of
    ''' stopping at a splice point.
    ''' </summary>
    Private Sub CountNodeType4Or7And2Or3(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel()
        ' The first argument 3 is passed unchanged to iGetNoDaJieSteelNum, together with the full
        ' GS, the grade and the diameter. The returned count is treated as the bars that need no
        ' splice.
        Dim iNoDaJieNum As Integer = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        ' GS is reduced before the splice groups are built, so the groups share out only the
        ' remaining bars. If the unspliced count equals GS, no spliced record is produced.
        GS = GS - iNoDaJieNum
        If iNoDaJieNum > 0 Then
            objSteel.iGrade = DJ
            objSteel.iNum = iNoDaJieNum
            objSteel.sngDiameter = ZJ
            objSteel.sSteelName = "纵筋"
            objSteel.iSteelType = 1
            ' The unspliced bar runs the full span less the top cover and continues down by the
            ' insert length. With lSpanLen 3000, cover 20 and an insert length of 400, L1 = 3380.
            objSteel.lLs("L1") = lSpanLen - iComBaoHuCengDeep + GetDaJieLen(sDownInsertLen, DJ, ZJ)
            objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            objSteel.sSteelCode = "1003"
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel()
        End If
        ' The remaining bars are grouped exactly as in CountNodeType4Or7And1, with the same L1 and
        ' L2 formulas and offsets per group.
        If GS > 0 Then
            If iDaJieNum = 1 Then
                objSteel.iGrade = DJ
                objSteel.iNum = GS
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
            ElseIf iDaJieNum = 2 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 2)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 2)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    ' The second group's L1 is again reduced by lDownDaJieLen + lDaJieJianDis
                    ' relative to the first group.
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
            ElseIf iDaJieNum = 3 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 3)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    ' The third group's offset is twice the per-group shift, matching the first
                    ' routine.
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles a lower end that needs a separate lower bar for every spliced group. Each 纵筋 record
    ''' in the span is followed by a 基础纵筋 record with the same count, running down into the base and
    ''' ending in the sDownBaseAnchorLen anchor. Unspliced bars run from top anchor to base anchor
    ''' in one piece, with three lengths.
    ''' </summary>
    Private Sub CountNodeType4Or7And5(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel()
        Dim iNoDaJieNum As Integer = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        GS = GS - iNoDaJieNum
        If iNoDaJieNum > 0 Then
            objSteel.iGrade = DJ
            objSteel.iNum = iNoDaJieNum
            objSteel.sngDiameter = ZJ
            objSteel.sSteelName = "纵筋"
            objSteel.iSteelType = 1
            ' The unspliced record's layout depends on TopNodeType. When it is 4, the through
            ' length is L1 and the code is 2002. Otherwise the through length moves to L2, the top
            ' anchor to L1, and the code is 2020. Anything reading these records must interpret L1
            ' and L2 by sSteelCode.
            If TopNodeType = 4 Then
                ' The through length covers the span plus lDownBoardH, less the base steel
                ' distance and the top cover. For example, 3000 + 600 − (40 + 20) = 3540.
                objSteel.lLs("L1") = lSpanLen + lDownBoardH - (iDownBaseSteelDis + iComBaoHuCengDeep)
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.lLs("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "2002"
            Else
                ' The same through length as the TopNodeType 4 branch, stored under L2 instead of
                ' L1.
                objSteel.lLs("L2") = lSpanLen + lDownBoardH - (iDownBaseSteelDis + iComBaoHuCengDeep)
                objSteel.lLs("L1") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                ' L3 is the base anchor in both branches, so only L1 and L2 swap.
                objSteel.lLs("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "2020"
            End If
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel()
        End If
        If GS > 0 Then
            If iDaJieNum = 1 Then
                objSteel.iGrade = DJ
                objSteel.iNum = GS
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                ' The lower piece for group one has the same grade, count and diameter as the
                ' upper piece just added, so the two records always describe the same bars.
                objSteel.iGrade = DJ
                objSteel.iNum = GS
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "基础纵筋"
                objSteel.iSteelType = 1
                ' The lower piece runs from the base, up past the splice point, and on by one
                ' lDownDaJieLen of overlap, plus GetBaseAppLen(ZJ). With lDownBoardH 600, splice
                ' distance 500, lDownDaJieLen 700, base distance 40 and an extra 150, L1 = 1910.
                ' Added to the upper 2480, that totals 4390.
                objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
            ElseIf iDaJieNum = 2 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 2)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 2)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "基础纵筋"
                objSteel.iSteelType = 1
                ' For each group the lower piece mirrors the upper piece at the same splice level,
                ' so both records share the count from CountGJNum for that group.
                objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 2)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 2)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "基础纵筋"
                    objSteel.iSteelType = 1
                    ' The second group's lower piece is longer by lDownDaJieLen + lDaJieJianDis,
                    ' the same amount its upper piece lost. With the numbers above, 2910 + 1480
                    ' still totals 4390. Changing one offset without the other breaks this
                    ' pairing.
                    objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                    objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
            ElseIf iDaJieNum = 3 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 3)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 3)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "基础纵筋"
                objSteel.iSteelType = 1
                ' Group one in the three-group case uses the same lower formula as the one- and
                ' two-group cases.
                objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "基础纵筋"
                    objSteel.iSteelType = 1
                    ' The middle group's lower piece carries two splice lengths and one gap,
                    ' matching the upper piece's single shift.
                    objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                    objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "基础纵筋"
                    objSteel.iSteelType = 1
                    ' The third lower piece adds three splice lengths and two gaps: one
                    ' lDownDaJieLen for the overlap, plus two shifts. With the numbers above, 3910
                    ' pairs with the upper 480 for the same 4390 total.
                    objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                    objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like CountNodeType4Or7And5, but the lower pieces are named 梁内纵筋 and are cut at the cover
    ''' depth instead of at iDownBaseSteelDis. GetBaseAppLen is not added. The unspliced record
    ''' always uses code 2020, whatever TopNodeType is.
    ''' </summary>
    Private Sub CountNodeType4Or7And8(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel()
        Dim iNoDaJieNum As Integer = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
        GS = GS - iNoDaJieNum
        If iNoDaJieNum > 0 Then
            objSteel.iGrade = DJ
            objSteel.iNum = iNoDaJieNum
            objSteel.sngDiameter = ZJ
            objSteel.sSteelName = "纵筋"
            objSteel.iSteelType = 1
            ' The through length loses the cover at both ends. For example, 3000 + 600 − 2 × 20 =
            ' 3560. As in the 2020 branch above, the top anchor is stored in L1 and this length in
            ' L2.
            objSteel.lLs("L2") = lSpanLen + lDownBoardH - 2 * iComBaoHuCengDeep
            objSteel.lLs("L1") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
            objSteel.lLs("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
            objSteel.sSteelCode = "2020"
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel()
        End If
        If GS > 0 Then
            If iDaJieNum = 1 Then
                objSteel.iGrade = DJ
                objSteel.iNum = GS
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                ' Each spliced group again produces an upper 纵筋 record followed by a lower record
                ' with the same grade, count and diameter.
                objSteel.iGrade = DJ
                objSteel.iNum = GS
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "梁内纵筋"
                objSteel.iSteelType = 1
                ' The lower piece reaches from the cover depth at the bottom up to the splice
                ' point plus one overlap. With 600 + 500 + 700 − 20 = 1780, the pair with the
                ' upper 2480 totals 4260, which is lSpanLen + lDownBoardH + lDownDaJieLen − 2 ×
                ' cover.
                objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
            ElseIf iDaJieNum = 2 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 2)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 2)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "梁内纵筋"
                objSteel.iSteelType = 1
                ' The same lower formula as the single-group case, with the count split by
                ' CountGJNum into halves.
                objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 2)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 2)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "梁内纵筋"
                    objSteel.iSteelType = 1
                    ' The second lower piece grows by lDownDaJieLen + lDaJieJianDis, keeping the
                    ' pair total at 4260 in the example.
                    objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                    objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
            ElseIf iDaJieNum = 3 Then
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 3)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "纵筋"
                objSteel.iSteelType = 1
                objSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                objSteel.iGrade = DJ
                objSteel.iNum = CountGJNum(GS, 3)
                objSteel.sngDiameter = ZJ
                objSteel.sSteelName = "梁内纵筋"
                objSteel.iSteelType = 1
                ' The first of three lower pieces starts from the same base formula, so every
                ' group shares one bottom end and differs only in where it meets its upper piece.
                objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                objSteel.sSteelCode = "1003"
                clsColumSteel.Add(objSteel)
                objSteel = Nothing
                objSteel = New cls_Steel()
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen + lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "梁内纵筋"
                    objSteel.iSteelType = 1
                    ' The middle group's lower piece has two splice lengths and one gap, mirroring
                    ' the upper piece's single shift.
                    objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iComBaoHuCengDeep
                    objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
                ' The last group is tested on GS independently of the second-group test, so both
                ' depend on the same current GS value.
                If GS > 0 Then
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "纵筋"
                    objSteel.iSteelType = 1
                    objSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + 2 * lDaJieJianDis + iComBaoHuCengDeep)
                    objSteel.lLs("L2") = GetDaJieLen(sTopNodeAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                    objSteel.iGrade = DJ
                    objSteel.iNum = CountGJNum(GS, 3)
                    objSteel.sngDiameter = ZJ
                    objSteel.sSteelName = "梁内纵筋"
                    objSteel.iSteelType = 1
                    ' The top group's lower piece adds three splice lengths and two gaps. In the
                    ' example, 600 + 500 + 2100 + 600 − 20 = 3780, which pairs with the upper 480
                    ' to give the same 4260 total.
                    objSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
                    objSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                    objSteel.sSteelCode = "1003"
                    clsColumSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New cls_Steel()
                End If
            End If
        End If
    End Sub

End Class
