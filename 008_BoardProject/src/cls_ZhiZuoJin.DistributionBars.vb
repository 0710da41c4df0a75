' Lays out the distribution bars of a cls_ZhiZuoJin bar in plan, as line or arc pieces offset from
' the supports it crosses. The two CountFenBuGangJin entry points intersect the segment between
' the class fields LPos and RPos with one or two supports. They then pass each support, its
' crossing point and an end point to CountFenBuGangJinLineZZ or CountFenBuGangJinArcZZ. Those take
' the bar count from the real distance and the spacing in clsZhiZhuoJinPara.sFenBuJin. Per the
' length mode in sFenBuJinJSLen, they either lay whole bars or split each bar against the other
' bars' ranges and lap it into them. Drawing distances are divided or multiplied by sngBiLiChi to
' convert to and from real lengths, and every finished piece goes to AddGangJin.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base

    ''' <summary>
    ''' Two-support case, where each support gets bars on its own side. The crossing nearer LPos is
    ''' paired with LPos and the other crossing with RPos, so each support's bars run outward toward
    ''' its nearer end, not across the gap. Example: LPos (0,0), RPos (3000,0), left crossing at
    ''' x=500 and right crossing at x=2500. The left support lays bars over 500 toward LPos and the
    ''' right support over 500 toward RPos.
    ''' </summary>
    Private Sub CountFenBuGangJin(ByRef ZhiZhuoObjL As Object, ByRef ZhiZhuoObjR As Object)
        Dim P, P2, PL, PR As PointF
        If ZhiZhuoObjL.GetType Is GetType(LINESEG) Then
            '如果为线段
            Dim L As LINESEG = DirectCast(ZhiZhuoObjL, LINESEG)
            Dim LTemp As New LINESEG
            LTemp.s = LPos
            LTemp.e = RPos
            ' When the left line does not cross the LPos–RPos line, nothing is laid for either
            ' support.
            If Not LineIntersect(LTemp, L, PL) Then
                Exit Sub
            End If
            If ZhiZhuoObjR.GetType Is GetType(LINESEG) Then
                If Not LineIntersect(LTemp, DirectCast(ZhiZhuoObjR, LINESEG), PR) Then
                    Exit Sub
                End If
            Else
                ' For an arc support, the first circle crossing is kept when OnArc accepts it,
                ' otherwise the second.
                If ClPoint1(DirectCast(ZhiZhuoObjR, ARCSEG).pCenter, DirectCast(ZhiZhuoObjR, ARCSEG).r, LTemp, P, P2) <> 0 Then
                    If OnArc(DirectCast(ZhiZhuoObjR, ARCSEG), P) Then
                        PR = P
                    Else
                        PR = P2
                    End If
                End If
            End If
            If DistPtoP(LPos, PL) < DistPtoP(LPos, PR) Then
                ' A crossing within 1 drawing unit of its end point leaves no room for bars and is
                ' skipped.
                If DistPtoP(PL, LPos) > 1 Then
                    CountFenBuGangJinLineZZ(L, PL, LPos)
                End If
                If DistPtoP(PR, RPos) > 1 Then
                    CountFenBuGangJinZZ(ZhiZhuoObjR, PR, RPos)
                End If
            Else
                If DistPtoP(PR, LPos) > 1 Then
                    CountFenBuGangJinZZ(ZhiZhuoObjR, PR, LPos)
                End If
                If DistPtoP(PL, RPos) > 1 Then
                    CountFenBuGangJinLineZZ(L, PL, RPos)
                End If
            End If
        ElseIf ZhiZhuoObjL.GetType Is GetType(ARCSEG) Then
            ' Same pairing as the line branch, with the left crossing taken from the arc; a left
            ' support of any other type lays nothing.
            Dim Arc As ARCSEG = DirectCast(ZhiZhuoObjL, ARCSEG)
            Dim LTemp As New LINESEG
            LTemp.s = LPos
            LTemp.e = RPos
            If ClPoint1(Arc.pCenter, Arc.r, LTemp, P, P2) <> 0 Then
                If OnArc(Arc, P) Then PL = P Else PL = P2
            End If
            If ZhiZhuoObjR.GetType Is GetType(LINESEG) Then
                If Not LineIntersect(LTemp, DirectCast(ZhiZhuoObjR, LINESEG), PR) Then Exit Sub
            Else
                If ClPoint1(DirectCast(ZhiZhuoObjR, ARCSEG).pCenter, DirectCast(ZhiZhuoObjR, ARCSEG).r, LTemp, P, P2) <> 0 Then
                    If OnArc(DirectCast(ZhiZhuoObjR, ARCSEG), P) Then
                        PR = P
                    Else
                        PR = P2
                    End If
                End If
            End If
            If DistPtoP(LPos, PL) < DistPtoP(LPos, PR) Then
                If DistPtoP(PL, LPos) > 1 Then
                    CountFenBuGangJinArcZZ(Arc, PL, LPos)
                End If
                If DistPtoP(PR, RPos) > 1 Then
                    CountFenBuGangJinZZ(ZhiZhuoObjR, PR, RPos)
                End If
            Else
                If DistPtoP(PR, LPos) > 1 Then
                    CountFenBuGangJinZZ(ZhiZhuoObjR, PR, LPos)
                End If
                If DistPtoP(PL, RPos) > 1 Then
                    CountFenBuGangJinArcZZ(Arc, PL, RPos)
                End If
            End If
        End If
    End Sub
    ' The distribution bars along one support, a line or an arc, from sp toward ep.
    Private Sub CountFenBuGangJinZZ(ByVal ZhiZhuoObj As Object, ByVal sp As PointF, ByVal ep As PointF)
        ' Any support that is not a LINESEG is cast to ARCSEG.
        If ZhiZhuoObj.GetType Is GetType(LINESEG) Then
            CountFenBuGangJinLineZZ(DirectCast(ZhiZhuoObj, LINESEG), sp, ep)
        Else
            CountFenBuGangJinArcZZ(DirectCast(ZhiZhuoObj, ARCSEG), sp, ep)
        End If
    End Sub
    ''' <summary>
    ''' Single-support case: bars are laid on both sides of the support's crossing with the
    ''' LPos–RPos segment, once toward LPos and once toward RPos. Each side is skipped when it is 1
    ''' drawing unit or shorter.
    ''' </summary>
    Private Sub CountFenBuGangJin(ByRef ZhiZhuoObj As Object)
        Dim PL As PointF
        If ZhiZhuoObj.GetType Is GetType(LINESEG) Then
            '如果为线段
            Dim L As LINESEG = DirectCast(ZhiZhuoObj, LINESEG)
            Dim LTemp As New LINESEG
            LTemp.s = LPos
            LTemp.e = RPos
            If Not LineIntersect(L, LTemp, PL) Then Exit Sub
            If DistPtoP(PL, LTemp.s) > 1 Then
                CountFenBuGangJinLineZZ(L, PL, LTemp.s)
            End If
            If DistPtoP(PL, LTemp.e) > 1 Then
                CountFenBuGangJinLineZZ(L, PL, LTemp.e)
            End If
        ElseIf ZhiZhuoObj.GetType Is GetType(ARCSEG) Then
            Dim Arc As ARCSEG = DirectCast(ZhiZhuoObj, ARCSEG)
            Dim LTemp As New LINESEG
            Dim P, P1, P2 As PointF
            LTemp.s = LPos
            LTemp.e = RPos
            ' The first circle crossing is used when it lies on the arc, else the second; with no
            ' crossing nothing is laid.
            If ClPoint1(Arc.pCenter, Arc.r, LTemp, P1, P2) <> 0 Then
                If OnArc(Arc, P1) Then
                    P = P1
                Else
                    P = P2
                End If
            Else
                Exit Sub
            End If
            If DistPtoP(P, LTemp.s) > 1 Then
                CountFenBuGangJinArcZZ(Arc, P, LTemp.s)
            End If
            If DistPtoP(P, LTemp.e) > 1 Then
                CountFenBuGangJinArcZZ(Arc, P, LTemp.e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lays distribution bars as arcs concentric with the support Arc, stepping from sp toward ep.
    ''' The count comes from the real sp–ep distance divided by the spacing. Each step offsets the
    ''' arc by one more spacing via PingXingArc, and the offset arc is then cut between guide lines
    ''' through Arc's two ends in one of three length modes.
    ''' </summary>
    Private Function CountFenBuGangJinArcZZ(ByRef Arc As ARCSEG, ByVal sp As PointF, ByVal ep As PointF)
        ' With no distribution-bar text set, no bars are laid.
        If clsZhiZhuoJinPara.sFenBuJin.Length <= 0 Then Exit Function

        Dim vzzj As Integer
        Dim pdif1, pdif2 As PointF
        ' The drawing distance is divided by sngBiLiChi to give a real length comparable with the
        ' spacing.
        Dim vdistance = DistPtoP(sp, ep) / sngBiLiChi

        Dim v As Integer
        If vdistance > 0 Then
            ' The text after the first "-" is the spacing; without a "-" v stays 0. Val's result
            ' is stored in an Integer, so a fractional spacing is rounded, and a spacing that
            ' rounds to 0 lays no bars.
            If clsZhiZhuoJinPara.sFenBuJin.Contains("-") Then v = Val(clsZhiZhuoJinPara.sFenBuJin.Split("-")(1))
            If v > 0 Then
                ' The count is the whole number of spacings in the distance, plus one in the
                ' second mode. With spacing 250, a distance of 1000 gives 4 or 5, and 1100 also
                ' gives 4 or 5 because Floor drops the remainder. Any other mode text leaves vzzj
                ' at 0, so the loops below lay nothing.
                If clsZhiZhuoJinPara.sFenBuJinJSgs = "向上取整" Then
                    vzzj = Floor(vdistance / v)
                ElseIf clsZhiZhuoJinPara.sFenBuJinJSgs = "向上取整加一" Then
                    vzzj = Floor(vdistance / v) + 1
                End If
            Else
                Exit Function
            End If
        Else
            Exit Function
        End If

        Dim i As Integer, j As Integer
        ' When ep lies inside the support's circle the step is negated, so the offset sign follows
        ' the side of the arc that ep is on.
        If DistPtoP(Arc.pCenter, ep) < Arc.r Then
            v = v * (-1)
        End If
        ' The step is converted back to drawing units for PingXingArc.
        Dim sngVZZJ As Single = v * sngBiLiChi
        Dim arrPH As System.Collections.ArrayList
        ' Lap mode: each offset arc is split where it crosses the other bars' ranges. Only the
        ' pieces bFenBuJin accepts at their midpoint are laid, and ends inside the span are
        ' extended by the lap length.
        If clsZhiZhuoJinPara.sFenBuJinJSLen = "和负筋搭接计算" Then
            arrPH = GetAllZZJPolyHome()
            Dim sngFenBuDaJieLe As Single = GetFenBuDaJieLen() * sngBiLiChi
            Dim arrInterp As New ArrayList
            Dim sngLen As Single = DistPtoP(sp, ep)
            Dim LTemp As New LINESEG
            Dim LOnObj As New LINESEG
            Dim peps() As PointF
            ' This bar's own range is required; without it the lap mode lays nothing.
            Dim mPolyZZJ As POLYEHOME = GetFenBuJinFanWei()
            If Not mPolyZZJ Is Nothing Then
                mPolyZZJ.GetPolygonPoints(peps, 1)
            Else
                Exit Function
            End If
            ' One offset arc per bar; i starts at 1, so the first bar sits one spacing from the
            ' support.
            For i = 1 To vzzj
                Dim ARCTemp As ARCSEG = PingXingArc(Arc, i * sngVZZJ)
                If Not ARCTemp Is Nothing Then
                    ' The radius is held within sngLen of Arc.r, with 1 unit of slack. With Arc.r
                    ' 5000 and sngLen 1200, a radius above 6199 becomes 6200 and one below 3801
                    ' becomes 3800.
                    If ARCTemp.r > (sngLen + Arc.r - 1) Then
                        ARCTemp.r = sngLen + Arc.r
                    ElseIf ARCTemp.r < (Arc.r - sngLen + 1) Then
                        ARCTemp.r = Arc.r - sngLen
                    End If

                    Dim pStart1, pStart2, p1, p2 As PointF
                    ' pStart1 is where the offset circle meets a guide line from Arc.s. The line
                    ' runs toward the centre when arrObjRight is empty, otherwise in the direction
                    ' from ep to sp. Of the two crossings, the one nearer Arc.s is kept.
                    LOnObj.s = Arc.s
                    If arrObjRight.Count <= 0 Then
                        LOnObj.e = Arc.pCenter
                    Else
                        LOnObj.e.X = LOnObj.s.X + (sp.X - ep.X)
                        LOnObj.e.Y = LOnObj.s.Y + (sp.Y - ep.Y)
                    End If
                    If ClPoint1(ARCTemp.pCenter, ARCTemp.r, LOnObj, pStart1, p2) <> 0 Then
                        If DistPtoP(pStart1, Arc.s) < DistPtoP(p2, Arc.s) Then
                            pStart1 = pStart1
                        Else
                            pStart1 = p2
                        End If
                    Else
                        ' If a guide line misses the offset circle, this offset and all further
                        ' ones are abandoned.
                        Exit For
                    End If
                    ' pStart2 is found the same way from Arc.e, with the guide line built backward
                    ' so that it ends at Arc.e.
                    LOnObj.e = Arc.e
                    If arrObjRight.Count <= 0 Then
                        LOnObj.s = Arc.pCenter
                    Else
                        LOnObj.s.X = LOnObj.e.X + (sp.X - ep.X)
                        LOnObj.s.Y = LOnObj.e.Y + (sp.Y - ep.Y)
                    End If

                    If ClPoint1(ARCTemp.pCenter, ARCTemp.r, LOnObj, pStart2, p2) <> 0 Then
                        If DistPtoP(pStart2, Arc.e) < DistPtoP(p2, Arc.e) Then
                            pStart2 = pStart2
                        Else
                            pStart2 = p2
                        End If
                    Else
                        Exit For
                    End If


                    ' Piece boundaries are the crossings with all other ranges plus the two end
                    ' points, sorted by angle about the centre.
                    arrInterp = GetAllPolyeHomeInter(arrPH, ARCTemp)

                    arrInterp.Add(pStart1)
                    arrInterp.Add(pStart2)
                    Call SortArcPointF(Arc.pCenter, arrInterp)
                    ' Consecutive sorted points form the pieces, and the last point pairs with the
                    ' first, closing the circle. A pair closer than 1 drawing unit is skipped.
                    For j = 0 To arrInterp.Count - 1
                        p1 = DirectCast(arrInterp.Item(j), PointF)

                        If j <= arrInterp.Count - 2 Then
                            p2 = DirectCast(arrInterp.Item(j + 1), PointF)
                        Else
                            p2 = DirectCast(arrInterp.Item(0), PointF)
                        End If
                        If DistPtoP(p1, p2) > 1 Then

                            Dim ang1 As Integer = GetAngleBegin(Arc.pCenter, p1)
                            Dim ang2 As Integer = GetAngleBegin(Arc.pCenter, p2)

                            Dim pMid As PointF
                            ' The midpoint is p1 rotated by half the angle gap. For the
                            ' wrap-around pair 360 is added, so angles 350 and 10 give
                            ' (10+360-350)/2 = 10 and a midpoint at 0. Both angles are stored as
                            ' Integer, so they are rounded first.
                            If j = arrInterp.Count - 1 Then
                                pMid = Rotate(Arc.pCenter, p1, (ang2 + 360 - ang1) / 2)
                            Else
                                pMid = Rotate(Arc.pCenter, p1, (ang2 - ang1) / 2)
                            End If

                            ' Only pieces whose midpoint bFenBuJin accepts are laid.
                            If bFenBuJin(arrPH, peps, pMid) Then
                                ' An end that is neither pStart1 nor pStart2 lies on another
                                ' range's boundary, so it is moved the lap length outward along
                                ' the offset circle. Of the two candidates c2point gives, the one
                                ' farther from the piece's other end is kept.
                                If DistPtoP(p1, pStart1) > 1 And DistPtoP(p1, pStart2) > 1 Then
                                    If c2point(p1, sngFenBuDaJieLe, ARCTemp.pCenter, ARCTemp.r, pdif1, pdif2) <> 0 Then
                                        If DistPtoP(p2, pdif1) > DistPtoP(p2, pdif2) Then
                                            p1 = pdif1
                                        Else
                                            p1 = pdif2
                                        End If
                                    End If
                                End If
                                If DistPtoP(p2, pStart1) > 1 And DistPtoP(p2, pStart2) > 1 Then
                                    If c2point(p2, sngFenBuDaJieLe, ARCTemp.pCenter, ARCTemp.r, pdif1, pdif2) <> 0 Then
                                        If DistPtoP(p1, pdif1) > DistPtoP(p1, pdif2) Then
                                            p2 = pdif1
                                        Else
                                            p2 = pdif2
                                        End If
                                    End If
                                End If
                                Call AddGangJin(p1, p2, Arc.pCenter, 2)
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf clsZhiZhuoJinPara.sFenBuJinJSLen = "按轴线长度计算" Then
            ' Axis-length mode: each offset arc is laid whole between its two guide-line
            ' crossings, with no splitting or lap.
            Dim LOnObj As New LINESEG
            For i = 1 To vzzj
                Dim ARCTemp As ARCSEG = PingXingArc(Arc, i * sngVZZJ)
                If Not ARCTemp Is Nothing Then

                    Dim pStart1, pStart2, p2 As PointF
                    LOnObj.s = Arc.s
                    If arrObjRight.Count <= 0 Then
                        LOnObj.e = Arc.pCenter
                    Else
                        LOnObj.e.X = LOnObj.s.X + (sp.X - ep.X)
                        LOnObj.e.Y = LOnObj.s.Y + (sp.Y - ep.Y)
                    End If

                    If ClPoint1(ARCTemp.pCenter, ARCTemp.r, LOnObj, pStart1, p2) <> 0 Then
                        If DistPtoP(pStart1, Arc.s) < DistPtoP(p2, Arc.s) Then
                            pStart1 = pStart1
                        Else
                            pStart1 = p2
                        End If
                    Else
                        Exit For
                    End If
                    LOnObj.e = Arc.e
                    If arrObjRight.Count <= 0 Then
                        LOnObj.s = Arc.pCenter
                    Else
                        LOnObj.s.X = LOnObj.e.X + (sp.X - ep.X)
                        LOnObj.s.Y = LOnObj.e.Y + (sp.Y - ep.Y)
                    End If
                    If ClPoint1(ARCTemp.pCenter, ARCTemp.r, LOnObj, pStart2, p2) <> 0 Then
                        If DistPtoP(pStart2, Arc.e) < DistPtoP(p2, Arc.e) Then
                            pStart2 = pStart2
                        Else
                            pStart2 = p2
                        End If
                    Else
                        Exit For
                    End If
                    Call AddGangJin(pStart1, pStart2, Arc.pCenter, 2)

                End If
            Next
        ElseIf clsZhiZhuoJinPara.sFenBuJinJSLen = "按负筋布置长度计算" Then
            ' Negative-bar layout mode: a copy of the arc is shortened by GetZhiZhuoBianDis at
            ' each end, then laid as in axis-length mode. Only the copy Arc1 is changed.
            Dim sngZhiZhuoBianDis As Single = GetZhiZhuoBianDis() * sngBiLiChi
            Dim LZZJ As New LINESEG
            Dim Arc1 As New ARCSEG
            Arc.CopyArc(Arc1)
            ' Of the two points at that distance on the circle, the one OnArc accepts becomes the
            ' new end, which moves the end inward.
            If c2point(Arc1.s, sngZhiZhuoBianDis, Arc1.pCenter, Arc1.r, pdif1, pdif2) <> 0 Then
                If OnArc(Arc1, pdif1) Then
                    Arc1.s = pdif1
                Else
                    Arc1.s = pdif2
                End If
            End If
            If c2point(Arc1.e, sngZhiZhuoBianDis, Arc1.pCenter, Arc1.r, pdif1, pdif2) <> 0 Then
                If OnArc(Arc1, pdif1) Then
                    Arc1.e = pdif1
                Else
                    Arc1.e = pdif2
                End If
            End If
            ' The copy's angle fields are recomputed from its moved ends before it is offset.
            Arc1.BeginAngle = GetAngleBegin(Arc1.pCenter, Arc1.s)
            Arc1.AngleLen = GetAngleEnd(Arc1.pCenter, Arc1.s, Arc1.e) - Arc1.BeginAngle
            For i = 1 To vzzj
                Dim ARCTemp1 As ARCSEG = PingXingArc(Arc1, i * sngVZZJ)

                If Not ARCTemp1 Is Nothing Then

                    Dim p1, p2 As PointF
                    LZZJ.s = Arc1.s
                    If arrObjRight.Count <= 0 Then
                        LZZJ.e = Arc1.pCenter
                    Else
                        LZZJ.e.X = LZZJ.s.X + (sp.X - ep.X)
                        LZZJ.e.Y = LZZJ.s.Y + (sp.Y - ep.Y)
                    End If
                    If ClPoint1(ARCTemp1.pCenter, ARCTemp1.r, LZZJ, pdif1, pdif2) <> 0 Then
                        If DistPtoP(pdif1, Arc1.s) < DistPtoP(pdif2, Arc1.s) Then
                            p1 = pdif1
                        Else
                            p1 = pdif2
                        End If
                    Else
                        Exit For
                    End If
                    LZZJ.e = Arc1.e
                    If arrObjRight.Count <= 0 Then
                        LZZJ.s = Arc1.pCenter
                    Else
                        LZZJ.s.X = LZZJ.e.X + (sp.X - ep.X)
                        LZZJ.s.Y = LZZJ.e.Y + (sp.Y - ep.Y)
                    End If
                    If ClPoint1(ARCTemp1.pCenter, ARCTemp1.r, LZZJ, pdif1, pdif2) <> 0 Then
                        If DistPtoP(pdif1, Arc1.e) < DistPtoP(pdif2, Arc1.e) Then
                            p2 = pdif1
                        Else
                            p2 = pdif2
                        End If
                    Else
                        Exit For
                    End If
                    Call AddGangJin(p1, p2, Arc.pCenter, 2)
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Selection sort by the angle GetAngleBegin gives about o, smallest first. Each pass finds the
    ''' minimum, appends it to a new list and removes it from arrP. With equal angles the earlier
    ''' point wins. Callers add two points first, so the list is never empty here. Equal duplicate
    ''' points all survive, because Remove takes out one match per pass.
    ''' </summary>
    Private Sub SortArcPointF(ByRef o As PointF, ByRef arrP As ArrayList)
        Dim dblang As Single = Single.MaxValue
        Dim v As Integer = 1
        Dim arrNew As New ArrayList
        Dim Angle As Single
        Dim PointCur As PointF
        Do
            For Each P As PointF In arrP
                Angle = GetAngleBegin(o, P)
                If dblang > Angle Then
                    dblang = Angle
                    PointCur = P
                End If
            Next
            arrNew.Add(PointCur)
            arrP.Remove(PointCur)
            dblang = Single.MaxValue
            If arrP.Count <= 0 Then
                Exit Do
            End If
        Loop
        ' ByRef lets this replace the caller's list with the sorted one.
        arrP = arrNew
    End Sub
    ''' <summary>
    ''' Lays straight distribution bars parallel to support L, stepping from sp toward ep by the
    ''' spacing, with the same count rule and three length modes as the arc version. Here the
    ''' distance must exceed 1 real unit (zzjjuli). Bar ends are where guide lines through L's ends,
    ''' drawn in the ep-to-sp direction, meet each offset line.
    ''' </summary>
    Private Function CountFenBuGangJinLineZZ(ByRef L As LINESEG, ByVal sp As PointF, ByVal ep As PointF)
        If clsZhiZhuoJinPara.sFenBuJin.Length <= 0 Then Exit Function
        Dim vzzj As Integer
        Dim vdistance = DistPtoP(sp, ep) / sngBiLiChi
        Dim v As Integer
        Const zzjjuli As Integer = 1
        If vdistance > zzjjuli Then
            If clsZhiZhuoJinPara.sFenBuJin.Contains("-") Then v = Val(clsZhiZhuoJinPara.sFenBuJin.Split("-")(1))
            If v > 0 Then
                If clsZhiZhuoJinPara.sFenBuJinJSgs = "向上取整" Then
                    vzzj = Floor(vdistance / v)
                ElseIf clsZhiZhuoJinPara.sFenBuJinJSgs = "向上取整加一" Then
                    vzzj = Floor(vdistance / v) + 1
                End If
            Else
                Exit Function
            End If
        Else
            Exit Function
        End If

        Dim i As Integer, j As Integer
        Dim sngVZZJ As Single = v * sngBiLiChi
        Dim arrPH As System.Collections.ArrayList
        ' Lap mode works as in the arc version, but with straight pieces and no wrap-around.
        If clsZhiZhuoJinPara.sFenBuJinJSLen = "和负筋搭接计算" Then
            arrPH = GetAllZZJPolyHome()
            Dim LZZJ1 As New LINESEG
            Dim sngFenBuDaJieLe As Single = GetFenBuDaJieLen() * sngBiLiChi
            Dim arrInterp As New ArrayList
            Dim LOnObj As New LINESEG
            Dim pStart1, pStart2, PInterp, p1, pdif1, pdif2 As PointF
            Dim peps() As PointF
            Dim mPolyZZJ As POLYEHOME = GetFenBuJinFanWei()
            If Not mPolyZZJ Is Nothing Then
                mPolyZZJ.GetPolygonPoints(peps, 2)
            Else
                Exit Function
            End If
            For i = 1 To vzzj
                ' Offset line i spacings from L toward ep; a Nothing result skips that step only.
                Dim LOnp As LINESEG = PingXingLine(L, sp, ep, i * sngVZZJ)
                If Not LOnp Is Nothing Then
                    LOnObj.s = L.s
                    ' The guide line from L.s meets the offset line at the bar's first end; if it
                    ' misses, all further bars are stopped.
                    LOnObj.e.X = LOnObj.s.X + (sp.X - ep.X)
                    LOnObj.e.Y = LOnObj.s.Y + (sp.Y - ep.Y)
                    If Not LineIntersect(LOnObj, LOnp, pStart1) Then Exit For
                    LOnObj.e = L.e
                    LOnObj.s.X = LOnObj.e.X + (sp.X - ep.X)
                    LOnObj.s.Y = LOnObj.e.Y + (sp.Y - ep.Y)
                    If Not LineIntersect(LOnObj, LOnp, pStart2) Then Exit For
                    arrInterp = GetAllPolyeHomeInter(arrPH, LOnp)
                    arrInterp.Add(pStart1)
                    arrInterp.Add(pStart2)
                    ' Points are ordered by clsSortPointF, and neighbours form pieces; the last
                    ' point does not pair back to the first.
                    arrInterp.Sort(New clsSortPointF)
                    For j = 0 To arrInterp.Count - 2
                        PInterp = DirectCast(arrInterp.Item(j), PointF)
                        p1 = DirectCast(arrInterp.Item(j + 1), PointF)
                        Dim pmid As New PointF
                        ' The plain average of the two ends decides whether the piece is laid.
                        pmid.X = (PInterp.X + p1.X) / 2
                        pmid.Y = (PInterp.Y + p1.Y) / 2
                        If bFenBuJin(arrPH, peps, pmid) Then
                            LZZJ1.s = PInterp
                            LZZJ1.e = p1
                            ' An interior start is pushed the lap length outward along the piece.
                            ' ClPoint1 crosses a circle of that radius about the end with the
                            ' piece's line, and the point farther from the other end is kept.
                            ' Example: piece (1000,0)-(2000,0) with lap 250 moves the start to
                            ' (750,0).
                            If DistPtoP(PInterp, pStart1) > 1 And DistPtoP(PInterp, pStart2) > 1 Then
                                If ClPoint1(PInterp, sngFenBuDaJieLe, LZZJ1, pdif1, pdif2) <> 0 Then
                                    If DistPtoP(p1, pdif1) > DistPtoP(p1, pdif2) Then
                                        PInterp = pdif1
                                    Else
                                        PInterp = pdif2
                                    End If
                                End If
                            End If
                            ' The far end is moved the same way, measured against the already
                            ' moved start, so (2000,0) becomes (2250,0).
                            If DistPtoP(p1, pStart1) > 1 And DistPtoP(p1, pStart2) > 1 Then
                                If ClPoint1(p1, sngFenBuDaJieLe, LZZJ1, pdif1, pdif2) <> 0 Then
                                    If DistPtoP(PInterp, pdif1) > DistPtoP(PInterp, pdif2) Then
                                        p1 = pdif1
                                    Else
                                        p1 = pdif2
                                    End If
                                End If
                            End If
                            LZZJ1.s = PInterp
                            LZZJ1.e = p1
                            Call AddGangJin(PInterp, p1, 2)
                        End If
                    Next
                End If
            Next
        ElseIf clsZhiZhuoJinPara.sFenBuJinJSLen = "按轴线长度计算" Then
            ' Axis-length mode: each offset line is laid whole between its two guide-line
            ' crossings.
            Dim LOnObj As New LINESEG
            Dim pStart1, pStart2 As PointF
            For i = 1 To vzzj
                Dim LOnp As LINESEG = PingXingLine(L, sp, ep, i * sngVZZJ)
                LOnObj.s = L.s
                LOnObj.e.X = LOnObj.s.X + (sp.X - ep.X)
                LOnObj.e.Y = LOnObj.s.Y + (sp.Y - ep.Y)
                If Not LineIntersect(LOnObj, LOnp, pStart1) Then Exit For
                LOnObj.e = L.e
                LOnObj.s.X = LOnObj.e.X + (sp.X - ep.X)
                LOnObj.s.Y = LOnObj.e.Y + (sp.Y - ep.Y)
                If Not LineIntersect(LOnObj, LOnp, pStart2) Then Exit For
                Call AddGangJin(pStart1, pStart2, 2)
            Next
        ElseIf clsZhiZhuoJinPara.sFenBuJinJSLen = "按负筋布置长度计算" Then
            ' Negative-bar layout mode: a copy of L is shortened by GetZhiZhuoBianDis at each end,
            ' then laid as in axis-length mode.
            Dim sngZhiZhuoBianDis As Single = GetZhiZhuoBianDis() * sngBiLiChi
            Dim L1 As New LINESEG
            Dim p1, p2 As PointF
            L.CopyLine(L1)
            ' The start moves to the crossing nearer the far end, which is inward. L
            ' (0,0)-(1000,0) with distance 50 gives a start of (50,0). The end then picks (950,0)
            ' over (1050,0) as nearer the new start.
            If ClPoint1(L1.s, sngZhiZhuoBianDis, L1, p1, p2) <> 0 Then
                If DistPtoP(L1.e, p1) < DistPtoP(L1.e, p2) Then
                    L1.s = p1
                Else
                    L1.s = p2
                End If
            End If
            If ClPoint1(L1.e, sngZhiZhuoBianDis, L1, p1, p2) <> 0 Then
                If DistPtoP(L1.s, p1) < DistPtoP(L1.s, p2) Then
                    L1.e = p1
                Else
                    L1.e = p2
                End If
            End If
            Dim LOnObj As New LINESEG
            Dim pStart1, pStart2 As PointF
            For i = 1 To vzzj
                Dim LOnp As LINESEG = PingXingLine(L1, sp, ep, i * sngVZZJ)
                LOnObj.s = L1.s
                LOnObj.e.X = LOnObj.s.X + (sp.X - ep.X)
                LOnObj.e.Y = LOnObj.s.Y + (sp.Y - ep.Y)
                If Not LineIntersect(LOnObj, LOnp, pStart1) Then Exit For
                LOnObj.e = L1.e
                LOnObj.s.X = LOnObj.e.X + (sp.X - ep.X)
                LOnObj.s.Y = LOnObj.e.Y + (sp.Y - ep.Y)
                If Not LineIntersect(LOnObj, LOnp, pStart2) Then Exit For
                Call AddGangJin(pStart1, pStart2, 2)
            Next
        End If
    End Function
    ''' <summary>
    ''' Decides whether a piece midpoint P gets a bar. It returns False when Insidepolygon gives 2
    ''' for this bar's own range meps. It also returns False when Insidepolygon gives anything but 2
    ''' for any other range. Otherwise it returns True, including when arrQiTaZZJ is empty.
    ''' </summary>
    Private Function bFenBuJin(ByRef arrQiTaZZJ As ArrayList, ByRef meps() As PointF, ByVal P As PointF) As Boolean
        If Insidepolygon(meps, P) = 2 Then Return False
        For Each objZZJ As POLYEHOME In arrQiTaZZJ
            Dim peps() As PointF
            objZZJ.GetPolygonPoints(peps, 2)
            If Insidepolygon(peps, P) <> 2 Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Collects, in list order, every point where obj crosses any of the given ranges, as reported
    ''' by each range's GetObjInterp. Points shared between ranges appear once per range.
    ''' </summary>
    Private Function GetAllPolyeHomeInter(ByRef arrZZJHome As ArrayList, ByVal obj As Object) As ArrayList
        Dim arrTemp As New ArrayList
        Dim arrInterp As New ArrayList
        Dim PTemp As PointF
        For Each Home As POLYEHOME In arrZZJHome
            arrTemp = Home.GetObjInterp(obj)
            For Each PTemp In arrTemp
                arrInterp.Add(PTemp)
            Next
        Next
        Return arrInterp
    End Function
    ''' <summary>
    ''' 获取所有的正负筋范围家
    ''' </summary>
    Private Function GetAllZZJPolyHome() As ArrayList
        ' Gathers the distribution-bar range of every other cls_ZhiZuoJin in Mdu_Data.arrGangJin.
        ' The exact type check skips derived types, the identity check skips this bar, and bars
        ' with no range add nothing.
        Dim arrPH As New ArrayList
        Dim objOnHome As Object
        For Each obj As Object In Mdu_Data.arrGangJin
            objOnHome = obj
            If objOnHome.GetType Is GetType(cls_ZhiZuoJin) Then
                If objOnHome Is Me Then
                    Continue For
                End If
                Dim objgjhome As POLYEHOME = DirectCast(objOnHome, cls_ZhiZuoJin).GetFenBuJinFanWei
                If Not objgjhome Is Nothing Then
                    arrPH.Add(objgjhome)
                End If
            End If
        Next
        Return arrPH
    End Function
    ''' <summary>
    ''' 获取分布筋搭接长度
    ''' </summary>
    Private Function GetFenBuDaJieLen()
        ' The lap length is in real units, and callers scale it by sngBiLiChi. The system-defined
        ' setting gives 250; any other text goes through Val, so non-numeric text gives 0.
        Dim stmp As String = clsZhiZhuoJinPara.sFenBuDaJieLen
        If stmp = "根据系统定义" Then
            GetFenBuDaJieLen = 250
        Else
            GetFenBuDaJieLen = Val(stmp)
        End If
    End Function
    ''' <summary>
    ''' 判断两条线段是否有交点
    ''' </summary>
    Private Function GetOnObjInterp(ByRef objGJ As Object, ByRef objOn As Object, ByRef interP As PointF) As Boolean
        ' Only line-on-line and line-on-arc are handled, with objGJ a LINESEG; every other pairing
        ' returns False. Line-on-line also requires OnLine to place the crossing on objOn.
        If objGJ.GetType Is GetType(LINESEG) And objOn.GetType Is GetType(LINESEG) Then
            If LineIntersect(objGJ, objOn, interP) And OnLine(DirectCast(objOn, LINESEG).s, DirectCast(objOn, LINESEG).e, interP) Then
                Return True
            Else
                Return False
            End If
        ElseIf objGJ.GetType Is GetType(LINESEG) And objOn.GetType Is GetType(ARCSEG) Then
            Dim p1, p2 As PointF
            ' For an arc, the first circle crossing on the arc is returned, else the second; if
            ' neither is on the arc the result is False.
            If ClPoint1(DirectCast(objOn, ARCSEG).pCenter, DirectCast(objOn, ARCSEG).r, objGJ, p1, p2) <> 0 Then
                If OnArc(objOn, p1) Then
                    interP = p1 : Return True
                ElseIf OnArc(objOn, p2) Then
                    interP = p2 : Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
End Class
