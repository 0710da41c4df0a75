' Builds the bar records for a column span whose top node type is 10, and also dispatches bars for
' the other top node types. CountNodeType10Steel reads four bar categories and parses each entry
' into a count, a grade and a diameter. It then picks a routine by iDownNodeType. Each routine
' appends cls_Steel records to the shared clsColumSteel collection and reads span geometry
' (lSpanLen, lDownBoardH, iComBaoHuCengDeep and others) from class state, so that state must be
' set before dispatch. Most routines split the count: iGetNoDaJieSteelNum gives how many bars take
' a first shape, and the remaining bars get a shortened upper record, plus a lower record for
' bottom types 5, 8 and 9.
Imports SteelProject.BasicFun
Imports System.Math
Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum

    '-----------------------------------------------------------------------
    '-----------------------------------------------------------------------

    '=====================================================================================================

    Private Function CountWanGouNodeType10And2Or3(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        ' Splits the GS bars of one grade and diameter into two code "2025" records.
        ' iGetNoDaJieSteelNum, given arr10WanGouNoDJSteel and 3, returns how many take the first
        ' shape, whose L1 adds the sDownInsertLen length to the span. The remaining bars get an L1
        ' reduced by the sDownDaJieDis length. Example: with lSpanLen 3000, cover 25, and lengths
        ' of 600 and 500 for those settings, the first L1 is 3575 and the second is 2475. Nothing
        ' is added when both counts are zero.
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10WanGouNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownInsertLen, DJ, ZJ) - iComBaoHuCengDeep
                ' L2 uses SpanW unless it is zero or negative, in which case SpanH is used, and
                ' one cover comes off each side. Example: SpanW 0, SpanH 500, cover 25 gives L2 =
                ' 450.
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                .sSteelCode = "2025"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            ' The remaining group gets its own instance instead of the one already handed to
            ' clsColumSteel. When iGs is zero, the untouched first instance is reused below.
            objSteel = New cls_Steel
        End If
        ' GS is passed ByVal, so this only changes the local count. A result of zero or less skips
        ' the second record.
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                ' Unlike the first group, the remaining bars have the sDownDaJieDis length taken
                ' off the span, and no insert length is added.
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                .sSteelCode = "2025"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' Same split as the type 2/3 case, but the first group runs down through the lower board: L1 =
    ''' lSpanLen + lDownBoardH - (iDownBaseSteelDis + cover). That record switches to code "3009"
    ''' with an extra L4 from sDownBaseAnchorLen. Example: 3000 + 800 - (50 + 25) = 3725. The
    ''' remaining bars produce two records of the same count: a shortened "纵筋" upper piece with code
    ''' 2025 and a "基础纵筋" lower piece with code 1003.
    ''' </summary>
    Private Function CountWanGouNodeType10And5(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10WanGouNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen + lDownBoardH - (iDownBaseSteelDis + iComBaoHuCengDeep)
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                ' L4 appears only on the code "3009" records in this file; code "2025" records
                ' stop at L3.
                .lLs.Item("L4") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "3009"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
        End If
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                .sSteelCode = "2025"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            ' The paired lower piece repeats count GS, so each remaining bar yields one upper and
            ' one lower record.
            objSteel = New cls_Steel
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "基础纵筋"
                .iSteelType = 1
                ' The lower piece sums the board depth, the sDownDaJieDis length, lDownDaJieLen
                ' and GetBaseAppLen(ZJ), less iDownBaseSteelDis. Example: 800 + 500 + 600 - 50 +
                ' 100 = 1950 when GetBaseAppLen returns 100.
                .lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                .lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' Bottom type 8: the first group's L1 spans lSpanLen plus lDownBoardH, with one cover off each
    ''' end, and is stored as code "3009" with an L4 anchor. The remaining bars get the same
    ''' shortened upper piece as the other cases, plus a "梁内纵筋" lower piece.
    ''' </summary>
    Private Function CountWanGouNodeType10And8(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10WanGouNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                ' Example: lSpanLen 3000, lDownBoardH 600, cover 25 gives 3000 + 600 - 50 = 3550.
                .lLs.Item("L1") = lSpanLen + lDownBoardH - 2 * iComBaoHuCengDeep
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                .lLs.Item("L4") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "3009"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
        End If
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                .sSteelCode = "2025"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "梁内纵筋"
                .iSteelType = 1
                ' This lower piece adds three lDownDaJieLen and two lDaJieJianDis to the board
                ' depth and the sDownDaJieDis length, minus one cover. Example: 600 + 500 + 3×400
                ' + 2×300 - 25 = 2875.
                .lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' Bottom type 9: the first group's L1 adds the sDownWallLaeLen length to the span instead of a
    ''' board depth, again as code "3009". The remaining bars get the shortened upper piece plus a
    ''' "墙内纵筋" lower piece.
    ''' </summary>
    Private Function CountWanGouNodeType10And9(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10WanGouNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                .lLs.Item("L4") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "3009"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
        End If
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = IIf(SpanW <= 0, SpanH, SpanW) - 2 * iComBaoHuCengDeep
                .lLs.Item("L3") = GetDaJieLen(sTopShuZhiWGLenB, DJ, ZJ)
                .sSteelCode = "2025"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "墙内纵筋"
                .iSteelType = 1
                ' The wall piece is the sDownWallLaeLen length plus the sDownDaJieDis length plus
                ' lDownDaJieLen, less one cover. Example: 700 + 500 + 600 - 25 = 1775.
                .lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' Bottom type 1 gets no split. All GS bars become one code "1003" record with the shortened L1
    ''' and an L2 from sTopShuiPingWGLenB. Because there is no count check, a record is added even
    ''' when GS is zero.
    ''' </summary>
    Private Function CountShuiPingNodeType10And1(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel
        With objSteel
            .iGrade = DJ
            .iNum = GS
            .sngDiameter = ZJ
            .sSteelName = "纵筋"
            .iSteelType = 1
            .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
            .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
            .sSteelCode = "1003"
        End With
        clsColumSteel.Add(objSteel)
        objSteel = Nothing
    End Function

    ''' <summary>
    ''' Mirrors CountWanGouNodeType10And2Or3 but looks up arr10ShuiPingNoDJSteel. L2 comes from
    ''' sTopShuiPingWGLenB rather than the span width, and both groups are stored as code "1003"
    ''' with two lengths.
    ''' </summary>
    Private Function CountShuiPingNodeType10And2Or3(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        '2.1算不搭接的
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10ShuiPingNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownInsertLen, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            ' A fresh instance for the remaining group, as in the other routines; it is only
            ' replaced when the first record was added.
            objSteel = New cls_Steel
        End If
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' The first group uses the same L1 as the type 5 case in CountWanGouNodeType10And5, but is
    ''' stored as code "2002". L2 comes from sTopShuiPingWGLenB and the anchor moves to L3, since
    ''' there is no width-based length. The remaining bars yield a code "1003" upper piece and a
    ''' "基础纵筋" lower piece.
    ''' </summary>
    Private Function CountShuiPingNodeType10And5(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10ShuiPingNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen + lDownBoardH - (iDownBaseSteelDis + iComBaoHuCengDeep)
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "2002"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
        End If
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "基础纵筋"
                .iSteelType = 1
                ' Same formula as the "基础纵筋" piece in CountWanGouNodeType10And5, so both routine
                ' families give the same lower piece length for bottom type 5.
                .lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
                .lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' Bottom type 8 with the sTopShuiPingWGLenB end: the first group spans span plus board with
    ''' two covers off (code "2002"). The remaining bars get an upper piece and a "梁内纵筋" piece.
    ''' </summary>
    Private Function CountShuiPingNodeType10And8(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10ShuiPingNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen + lDownBoardH - 2 * iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "2002"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
        End If
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "梁内纵筋"
                .iSteelType = 1
                ' Same formula as the "梁内纵筋" piece in CountWanGouNodeType10And8.
                .lLs.Item("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' Bottom type 9 with the sTopShuiPingWGLenB end: the first group adds the sDownWallLaeLen
    ''' length (code "2002"). The remaining bars get an upper piece and a "墙内纵筋" piece.
    ''' </summary>
    Private Function CountShuiPingNodeType10And9(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)
        Dim objSteel As New cls_Steel
        Dim iGs As Integer = iGetNoDaJieSteelNum(arr10ShuiPingNoDJSteel, 3, GS, DJ, ZJ)
        If iGs > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = iGs
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen + GetDaJieLen(sDownWallLaeLen, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .lLs.Item("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "2002"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
        End If
        GS = GS - iGs '算无搭接的，现在求剩余个数
        If GS > 0 Then
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "纵筋"
                .iSteelType = 1
                .lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sTopShuiPingWGLenB, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
            objSteel = New cls_Steel
            With objSteel
                .iGrade = DJ
                .iNum = GS
                .sngDiameter = ZJ
                .sSteelName = "墙内纵筋"
                .iSteelType = 1
                ' Same formula as the "墙内纵筋" piece in CountWanGouNodeType10And9.
                .lLs.Item("L1") = GetDaJieLen(sDownWallLaeLen, DJ, ZJ) + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iComBaoHuCengDeep
                .lLs.Item("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
                .sSteelCode = "1003"
            End With
            clsColumSteel.Add(objSteel)
            objSteel = Nothing
        End If
    End Function

    ''' <summary>
    ''' Handles four bar categories in order: sTMaoGuSteel, sTMaoGuAppendSteel, sTWanGouSteel and
    ''' sTQiTaSteel. The last goes to the CountShuiPing routines. Each category block runs to
    ''' completion before the next starts. No routine runs for an entry when iTopNodeType is not 10,
    ''' or when iDownNodeType is not 1, 2, 3, 5, 8 or 9.
    ''' </summary>
    Private Function CountNodeType10Steel()
        Dim iGs As Integer, iDj As Integer = 0, sngZj As Single = 0
        Dim arr10 As New ArrayList, str1 As String = "", objSteel As New cls_Steel

        'name: sTMaoGuSteel
        If GetSteelTypeNum(sTMaoGuSteel, arr10) = True Then
            For Each str1 In arr10 '1 str1包括每根钢筋的信息
                ' Entries for which GetSteelGsDjZj returns False are skipped. Otherwise the values
                ' left in iGs, iDj and sngZj are forwarded, and the routines take grade before
                ' count.
                If GetSteelGsDjZj(str1, iGs, iDj, sngZj) Then
                    ' The conditions exclude one another, so at most one routine runs per entry
                    ' even without ElseIf. Bottom types 2 and 3 share one routine.
                    If iTopNodeType = 10 And iDownNodeType = 1 Then CountMaoGuNodeType10And1(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountMaoGuNodeType10And2Or3(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 5 Then CountMaoGuNodeType10And5(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 8 Then CountMaoGuNodeType10And8(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 9 Then CountMaoGuNodeType10And9(iDj, iGs, sngZj)
                End If
            Next
        End If

        '==========================================================================================================================
        'name: sTMaoGuAppendSteel
        If GetSteelTypeNum(sTMaoGuAppendSteel, arr10) = True Then
            For Each str1 In arr10 '1 str1包括每根钢筋的信息
                If GetSteelGsDjZj(str1, iGs, iDj, sngZj) Then
                    If iTopNodeType = 10 And iDownNodeType = 1 Then CountMaoGuAppNodeType10And1(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountMaoGuAppNodeType10And2Or3(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 5 Then CountMaoGuAppNodeType10And5(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 8 Then CountMaoGuAppNodeType10And8(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 9 Then CountMaoGuAppNodeType10And9(iDj, iGs, sngZj)
                End If
            Next
        End If
        '==========================================================================================================================
        'name: sTWanGouSteel
        If GetSteelTypeNum(sTWanGouSteel, arr10) = True Then
            ' sTWanGouSteel entries go to the routines above that use arr10WanGouNoDJSteel and a
            ' width-based L2.
            For Each str1 In arr10
                If GetSteelGsDjZj(str1, iGs, iDj, sngZj) Then
                    If iTopNodeType = 10 And iDownNodeType = 1 Then CountWanGouNodeType10And1(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountWanGouNodeType10And2Or3(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 5 Then CountWanGouNodeType10And5(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 8 Then CountWanGouNodeType10And8(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 9 Then CountWanGouNodeType10And9(iDj, iGs, sngZj)
                End If
            Next
        End If
        '========================================================================================================
        'name: sTQiTaSteel

        If GetSteelTypeNum(sTQiTaSteel, arr10) = True Then
            ' sTQiTaSteel entries are routed to the CountShuiPing routines, which use
            ' arr10ShuiPingNoDJSteel and sTopShuiPingWGLenB.
            For Each str1 In arr10
                If GetSteelGsDjZj(str1, iGs, iDj, sngZj) Then
                    If iTopNodeType = 10 And iDownNodeType = 1 Then CountShuiPingNodeType10And1(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountShuiPingNodeType10And2Or3(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 5 Then CountShuiPingNodeType10And5(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 8 Then CountShuiPingNodeType10And8(iDj, iGs, sngZj)
                    If iTopNodeType = 10 And iDownNodeType = 9 Then CountShuiPingNodeType10And9(iDj, iGs, sngZj)
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Applies the same parse-and-dispatch pattern to the single category named by strSteel. It
    ''' covers top node types 1, 2 or 3, 4 or 7, and 6 against the same five bottom cases. Top type
    ''' 10 is handled by CountNodeType10Steel instead.
    ''' </summary>
    Private Function CountSteel(ByVal strSteel As String) As ArrayList
        Dim iGs As Integer, iDj As Integer = 0, sngZj As Single = 0
        Dim arr10 As New ArrayList, str1 As String = "", objSteel As New cls_Steel

        'name: strSteel
        If GetSteelTypeNum(strSteel, arr10) = True Then
            For Each str1 In arr10 '1 str1包括每根钢筋的信息
                If GetSteelGsDjZj(str1, iGs, iDj, sngZj) Then
                    ' Paired types (2 with 3, and 4 with 7) share one routine. Any other
                    ' combination of iTopNodeType and iDownNodeType matches no line, and nothing
                    ' is added for that entry.
                    If iTopNodeType = 1 And iDownNodeType = 1 Then CountNodeType1And1(iDj, iGs, sngZj)
                    If iTopNodeType = 1 And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountNodeType1And2Or3(iDj, iGs, sngZj)
                    If iTopNodeType = 1 And iDownNodeType = 5 Then CountNodeType1And5(iDj, iGs, sngZj)
                    If iTopNodeType = 1 And iDownNodeType = 8 Then CountNodeType1And8(iDj, iGs, sngZj)
                    If iTopNodeType = 1 And iDownNodeType = 9 Then CountNodeType1And9(iDj, iGs, sngZj)
                    If (iTopNodeType = 2 Or iTopNodeType = 3) And iDownNodeType = 1 Then CountNodeType2Or3And1(iDj, iGs, sngZj)
                    If (iTopNodeType = 2 Or iTopNodeType = 3) And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountNodeType2Or3And2Or3(iDj, iGs, sngZj)
                    If (iTopNodeType = 2 Or iTopNodeType = 3) And iDownNodeType = 5 Then CountNodeType2Or3And5(iDj, iGs, sngZj)
                    If (iTopNodeType = 2 Or iTopNodeType = 3) And iDownNodeType = 8 Then CountNodeType2Or3And8(iDj, iGs, sngZj)
                    If (iTopNodeType = 2 Or iTopNodeType = 3) And iDownNodeType = 9 Then CountNodeType2Or3And9(iDj, iGs, sngZj)
                    If (iTopNodeType = 4 Or iTopNodeType = 7) And iDownNodeType = 1 Then CountNodeType4Or7And1(iDj, iGs, sngZj)
                    If (iTopNodeType = 4 Or iTopNodeType = 7) And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountNodeType4Or7And2Or3(iDj, iGs, sngZj)
                    If (iTopNodeType = 4 Or iTopNodeType = 7) And iDownNodeType = 5 Then CountNodeType4Or7And5(iDj, iGs, sngZj)
                    If (iTopNodeType = 4 Or iTopNodeType = 7) And iDownNodeType = 8 Then CountNodeType4Or7And8(iDj, iGs, sngZj)
                    If (iTopNodeType = 4 Or iTopNodeType = 7) And iDownNodeType = 9 Then CountNodeType4Or7And9(iDj, iGs, sngZj)
                    If iTopNodeType = 6 And iDownNodeType = 1 Then CountNodeType6And1(iDj, iGs, sngZj)
                    If iTopNodeType = 6 And (iDownNodeType = 2 Or iDownNodeType = 3) Then CountNodeType6And2Or3(iDj, iGs, sngZj)
                    If iTopNodeType = 6 And iDownNodeType = 5 Then CountNodeType6And5(iDj, iGs, sngZj)
                    If iTopNodeType = 6 And iDownNodeType = 8 Then CountNodeType6And8(iDj, iGs, sngZj)
                    If iTopNodeType = 6 And iDownNodeType = 9 Then CountNodeType6And9(iDj, iGs, sngZj)
                End If
            Next
        End If
    End Function
End Class
