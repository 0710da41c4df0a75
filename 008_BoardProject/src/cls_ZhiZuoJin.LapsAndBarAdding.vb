' Finds the cls_ZhiZuoJin in the shared Mdu_Data.arrGangJin list that holds a given object,
' measures how far that bar's LPos–RPos segment runs past a crossing line or arc, and turns bar
' endpoints into DrawSteelClass records appended to arrSteels. The two-pointer AddGangJin
' functions may first move the ends through GetLeftLenPointF and GetRigthLenPointF, drop bars no
' longer than sgMixCountDis, then pass the bar to the straight Sub. That Sub, like the arc Sub,
' splits the bar at every crossing with a hollow in Mdu_Data.clsHollows. Both splitters use a
' GetMinDis overload to consume the crossing points nearest-first from the current end, and keep
' only pieces whose midpoint lies outside every hollow. GetInterP separately returns where a line
' first meets a list of line or arc objects, together with the matching points on their auxiliary
' line1/line2 or Arc1/Arc2.
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base

    ''' <summary>
    ''' Makes two passes so that a bar with iBuZhiFanWei = 0 always wins over one with iBuZhiFanWei
    ''' = 1, whatever their order in the list. Bars with any other iBuZhiFanWei value are never
    ''' returned. The exact-type test means subclasses of cls_ZhiZuoJin are skipped.
    ''' </summary>
    Private Function GetZhiZhuoJin(ByRef obj As Object) As cls_ZhiZuoJin
        ' First pass checks only arrObjLeft, and only for bars with iBuZhiFanWei = 0.
        For Each item In Mdu_Data.arrGangJin
            If item.GetType Is GetType(cls_ZhiZuoJin) Then
                If DirectCast(item, cls_ZhiZuoJin).iBuZhiFanWei = 0 Then
                    If DirectCast(item, cls_ZhiZuoJin).arrObjLeft.Contains(obj) Then Return DirectCast(item, cls_ZhiZuoJin)
                End If
            End If
        Next
        ' Second pass accepts the object on either side, and checks arrObjLeft before arrObjRight
        ' on each bar.
        For Each item In Mdu_Data.arrGangJin
            If item.GetType Is GetType(cls_ZhiZuoJin) Then
                If DirectCast(item, cls_ZhiZuoJin).iBuZhiFanWei = 1 Then
                    If DirectCast(item, cls_ZhiZuoJin).arrObjLeft.Contains(obj) Then Return DirectCast(item, cls_ZhiZuoJin)
                    If DirectCast(item, cls_ZhiZuoJin).arrObjRight.Contains(obj) Then Return DirectCast(item, cls_ZhiZuoJin)
                End If
            End If
        Next
        ' No bar holds obj. Callers such as GetZhiZhuoJinDaJieLen return 0 when they receive
        ' Nothing.
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the length, divided by sngBiLiChi, from the point where obj (a LINESEG or ARCSEG)
    ''' crosses clsZZJ's LPos–RPos segment to one end of that segment. It returns 0 when there is no
    ''' crossing, when the side that qualifies is too short, or when obj is any other type. A side
    ''' qualifies when a probe point 2 units from the crossing toward that end falls in a POLYEHOME
    ''' region whose arrObj contains ZhiZhuoObj. The LPos side is tested first.
    ''' </summary>
    Private Function GetZhiZhuoJinDaJieLen(ByRef obj As Object, ByRef ZhiZhuoObj As Object, ByRef clsZZJ As cls_ZhiZuoJin) As Single
        Dim InterP As PointF
        Dim TInterP As PointF
        Dim pLeft, pRight As PointF
        Dim tempLine As New LINESEG
        Dim tLine As New LINESEG
        Dim tArc As ARCSEG

        Dim tAux As PointF
        Dim Tlen As Single = 0

        ' Guards against GetZhiZhuoJin finding no bar. The later code reads LPos and RPos from
        ' clsZZJ.
        If clsZZJ Is Nothing Then Return 0

        If obj.GetType Is GetType(LINESEG) Then
            tLine.s = clsZZJ.LPos
            tLine.e = clsZZJ.RPos

            Dim objLine As LINESEG = obj
            ' If obj's line does not meet the bar's line, there is no length to measure.
            If LineIntersect(objLine, tLine, InterP) = False Then Return 0


            ' The side is skipped when the crossing is within 1 unit of LPos. A span that short
            ' would leave the 2-unit probe outside the segment.
            If DistPtoP(InterP, tLine.s) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.s
                ' The circle of radius 2 around InterP cuts tempLine in two points. The one that
                ' OnLine places on the segment is the probe on the LPos side of the crossing.
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    ' The region found at the probe decides which side of the crossing lies inside
                    ' the ZhiZhuoObj area. If there is no region, or the region does not contain
                    ' ZhiZhuoObj, the RPos side is tried next.
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        If tP.arrObj.Contains(ZhiZhuoObj) Then
                            ' Worked example: with a crossing 300 units from LPos and sngBiLiChi =
                            ' 0.5, Tlen = 600. That returns 600 when iZhiZhuoDeep is 400, and
                            ' returns 0 when it is 700.
                            Tlen = DistPtoP(tLine.s, InterP) / sngBiLiChi
                            ' Once a side has qualified by region, a length not above iZhiZhuoDeep
                            ' returns 0 straight away, and the other side is not tried.
                            If Tlen > objLine.iZhiZhuoDeep Then
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            ' The same test is repeated toward RPos. It is reached only when the LPos side was too
            ' short or its probe region did not contain ZhiZhuoObj.
            If DistPtoP(InterP, tLine.e) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.e
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        If tP.arrObj.Contains(ZhiZhuoObj) Then
                            Tlen = DistPtoP(tLine.e, InterP) / sngBiLiChi
                            If Tlen > objLine.iZhiZhuoDeep Then
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            ' Neither side's probe landed in a region containing ZhiZhuoObj.
            Return 0
        ElseIf obj.GetType Is GetType(ARCSEG) Then


            tLine.s = clsZZJ.LPos
            tLine.e = clsZZJ.RPos

            tArc = obj
            ' For an arc, the crossing is taken from the arc's full circle cut by the bar line.
            ' pLeft is kept if it lies on the arc; otherwise pRight is used without an on-arc
            ' check.
            If ClPoint1(tArc.pCenter, tArc.r, tLine, pLeft, pRight) Then
                If OnArc(tArc, pLeft) Then
                    InterP = pLeft
                Else
                    InterP = pRight
                End If
            End If
            ' From here on, the arc branch runs the same two side tests as the line branch, but
            ' compares against tArc.iZhiZhuoDeep.
            If DistPtoP(InterP, tLine.s) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.s
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        If tP.arrObj.Contains(ZhiZhuoObj) Then
                            Tlen = DistPtoP(tLine.s, InterP) / sngBiLiChi
                            If Tlen > tArc.iZhiZhuoDeep Then
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            If DistPtoP(InterP, tLine.e) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.e
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        If tP.arrObj.Contains(ZhiZhuoObj) Then
                            Tlen = DistPtoP(tLine.e, InterP) / sngBiLiChi
                            If Tlen > tArc.iZhiZhuoDeep Then
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            ' Types other than LINESEG and ARCSEG reach the end of the function, so it returns the
            ' default Single value, 0.
            Return 0
        Else
        End If
    End Function
    ''' <summary>
    ''' Works like GetZhiZhuoJinDaJieLen, with two differences. The probe region must contain both
    ''' ZhiZhuoObj and ZhiZhuoObj1. On success, the measured span is also written out: sP is the
    ''' crossing and eP is the chosen bar end. sP and eP keep their incoming values whenever 0 is
    ''' returned.
    ''' </summary>
    Private Function GetZhiZhuoJinDaJieLenStartEndPointF(ByRef obj As Object, ByRef ZhiZhuoObj As Object, ByRef ZhiZhuoObj1 As Object, ByRef clsZZJ As cls_ZhiZuoJin, ByRef sP As PointF, ByRef eP As PointF) As Single
        Dim InterP As PointF
        Dim TInterP As PointF
        Dim pLeft, pRight As PointF
        Dim tempLine As New LINESEG
        Dim tLine As New LINESEG
        Dim tArc As ARCSEG

        Dim tAux As PointF
        Dim Tlen As Single = 0

        ' Without a bar there are no LPos and RPos ends to measure toward.
        If clsZZJ Is Nothing Then Return 0

        If obj.GetType Is GetType(LINESEG) Then
            tLine.s = clsZZJ.LPos
            tLine.e = clsZZJ.RPos

            Dim objLine As LINESEG = obj
            ' Lines that never meet the bar give no span, and sP and eP are left untouched.
            If LineIntersect(objLine, tLine, InterP) = False Then Return 0

            If DistPtoP(InterP, tLine.s) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.s
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        ' Both objects must share the region on the LPos side; one alone is not
                        ' enough to accept this side.
                        If (tP.arrObj.Contains(ZhiZhuoObj)) And (tP.arrObj.Contains(ZhiZhuoObj1)) Then
                            Tlen = DistPtoP(tLine.s, InterP) / sngBiLiChi
                            If Tlen > objLine.iZhiZhuoDeep Then
                                ' The span runs from the crossing to LPos. Callers get its
                                ' endpoints in drawing units, while the return value is scaled by
                                ' sngBiLiChi.
                                sP = InterP
                                eP = tLine.s
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            ' The RPos side is tried only if the LPos side was too short or failed the
            ' shared-region test.
            If DistPtoP(InterP, tLine.e) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.e
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        If (tP.arrObj.Contains(ZhiZhuoObj)) And (tP.arrObj.Contains(ZhiZhuoObj1)) Then
                            Tlen = DistPtoP(tLine.e, InterP) / sngBiLiChi
                            If Tlen > objLine.iZhiZhuoDeep Then
                                sP = InterP
                                eP = tLine.e
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            ' Neither side lies in a region containing both objects.
            Return 0
        ElseIf obj.GetType Is GetType(ARCSEG) Then

            tLine.s = clsZZJ.LPos
            tLine.e = clsZZJ.RPos

            tArc = obj
            ' The arc crossing is chosen as in GetZhiZhuoJinDaJieLen. pRight is used without
            ' checking that it lies on the arc.
            If ClPoint1(tArc.pCenter, tArc.r, tLine, pLeft, pRight) Then
                If OnArc(tArc, pLeft) Then
                    InterP = pLeft
                Else
                    InterP = pRight
                End If
            End If
            If DistPtoP(InterP, tLine.s) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.s
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        If (tP.arrObj.Contains(ZhiZhuoObj)) And (tP.arrObj.Contains(ZhiZhuoObj1)) Then
                            Tlen = DistPtoP(tLine.s, InterP) / sngBiLiChi
                            If Tlen > tArc.iZhiZhuoDeep Then
                                sP = InterP
                                eP = tLine.s
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            If DistPtoP(InterP, tLine.e) > 1 Then
                tempLine.s = InterP
                tempLine.e = tLine.e
                If ClPoint1(InterP, 2, tempLine, pLeft, pRight) Then
                    If OnLine(tempLine.s, tempLine.e, pLeft) Then
                        TInterP = pLeft
                    Else
                        TInterP = pRight
                    End If
                    Dim tP As POLYEHOME = OnPolygonHome(TInterP)
                    If (Not tP Is Nothing) Then
                        If (tP.arrObj.Contains(ZhiZhuoObj)) And (tP.arrObj.Contains(ZhiZhuoObj1)) Then
                            Tlen = DistPtoP(tLine.e, InterP) / sngBiLiChi
                            If Tlen > tArc.iZhiZhuoDeep Then
                                sP = InterP
                                eP = tLine.e
                                Return Tlen
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If
            End If
            Return 0
        Else
        End If
    End Function
    ''' <summary>
    ''' Returns the first object in arrObj that L actually crosses, so list order decides ties
    ''' between several hits. It returns Nothing if no object is crossed. The result carries the
    ''' crossing, the object's iPianXingDis and iZhiZhuoDeep, and left and right auxiliary points
    ''' from line1/line2 or Arc1/Arc2. Each auxiliary point falls back to the crossing itself when
    ''' that helper is absent.
    ''' </summary>
    Private Function GetInterP(ByVal L As LINESEG, ByRef arrObj As ArrayList) As cls_GangJinInterP
        Dim obj As Object
        Dim InterP As PointF
        Dim pa, pb As PointF
        Dim paL, pbL, paR, pbR As PointF

        For Each obj In arrObj
            If obj.GetType Is GetType(LINESEG) Then
                ' LineIntersect works on the infinite lines, so the OnLine check below rejects
                ' crossings that fall outside obj's segment.
                If LineIntersect(L, obj, InterP) Then
                    If OnLine(DirectCast(obj, LINESEG).s, DirectCast(obj, LINESEG).e, InterP) Then
                        Dim clsIP As New cls_GangJinInterP
                        clsIP.pInter = InterP
                        clsIP.iPianXin = DirectCast(obj, LINESEG).iPianXingDis
                        clsIP.iZhiZuoKuan = DirectCast(obj, LINESEG).iZhiZhuoDeep

                        ' The auxiliary crossing is taken on the infinite line1. If line1 exists
                        ' but is parallel to L, pLAux is never assigned here.
                        If Not DirectCast(obj, LINESEG).line1 Is Nothing Then
                            If LineIntersect(L, DirectCast(obj, LINESEG).line1, InterP) = True Then
                                clsIP.pLAux = InterP
                            End If
                        Else
                            clsIP.pLAux = clsIP.pInter
                        End If

                        ' Same rule for the right side, using line2 and pRAux.
                        If Not DirectCast(obj, LINESEG).line2 Is Nothing Then
                            If LineIntersect(L, DirectCast(obj, LINESEG).line2, InterP) = True Then
                                clsIP.pRAux = InterP
                            End If
                        Else
                            clsIP.pRAux = clsIP.pInter
                        End If

                        Return clsIP
                    End If
                End If
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                ' The arc's circle can cut L in two points. pa is preferred when it lies on the
                ' arc.
                If ClPoint1(DirectCast(obj, ARCSEG).pCenter, DirectCast(obj, ARCSEG).r, L, pa, pb) Then
                    If Me.OnArc(DirectCast(obj, ARCSEG), pa) Then
                        Dim clsIP1 As New cls_GangJinInterP
                        clsIP1.pInter = pa
                        clsIP1.iZhiZuoKuan = DirectCast(obj, ARCSEG).iZhiZhuoDeep
                        clsIP1.iPianXin = DirectCast(obj, ARCSEG).iPianXingDis


                        If Not DirectCast(obj, ARCSEG).Arc1 Is Nothing Then
                            If ClPoint1(DirectCast(obj, ARCSEG).Arc1.pCenter, DirectCast(obj, ARCSEG).Arc1.r, L, paL, pbL) Then
                                ' An auxiliary circle also gives two crossings. The one nearer the
                                ' main crossing is kept, so pLAux sits on the same side of the bar
                                ' as pInter.
                                If DistPtoP(clsIP1.pInter, paL) < DistPtoP(clsIP1.pInter, pbL) Then
                                    clsIP1.pLAux = paL
                                Else
                                    clsIP1.pLAux = pbL
                                End If
                            Else
                                clsIP1.pLAux = clsIP1.pInter
                            End If
                        Else
                            clsIP1.pLAux = clsIP1.pInter
                        End If


                        If Not DirectCast(obj, ARCSEG).Arc2 Is Nothing Then
                            If ClPoint1(DirectCast(obj, ARCSEG).Arc2.pCenter, DirectCast(obj, ARCSEG).Arc2.r, L, paR, pbR) Then
                                If DistPtoP(clsIP1.pInter, paR) < DistPtoP(clsIP1.pInter, pbR) Then
                                    clsIP1.pRAux = paR
                                Else
                                    clsIP1.pRAux = pbR
                                End If
                            Else
                                clsIP1.pRAux = clsIP1.pInter
                            End If
                        Else
                            clsIP1.pRAux = clsIP1.pInter
                        End If
                        Return clsIP1
                    ElseIf DistPtoP(pa, pb) > 1 Then
                        If Me.OnArc(DirectCast(obj, ARCSEG), pb) Then
                            Dim clsIP2 As New cls_GangJinInterP
                            clsIP2.pInter = pb
                            clsIP2.iZhiZuoKuan = DirectCast(obj, ARCSEG).iZhiZhuoDeep
                            clsIP2.iPianXin = DirectCast(obj, ARCSEG).iPianXingDis
                            If Not DirectCast(obj, ARCSEG).Arc1 Is Nothing Then
                                If ClPoint1(DirectCast(obj, ARCSEG).Arc1.pCenter, DirectCast(obj, ARCSEG).Arc1.r, L, paL, pbL) Then
                                    If DistPtoP(clsIP2.pInter, paL) < DistPtoP(clsIP2.pInter, pbL) Then
                                        clsIP2.pLAux = paL
                                    Else
                                        clsIP2.pLAux = pbL
                                    End If
                                Else
                                    clsIP2.pLAux = clsIP2.pInter
                                End If
                            Else
                                clsIP2.pLAux = clsIP2.pInter
                            End If
                            If Not DirectCast(obj, ARCSEG).Arc2 Is Nothing Then
                                If ClPoint1(DirectCast(obj, ARCSEG).Arc2.pCenter, DirectCast(obj, ARCSEG).Arc2.r, L, paR, pbR) Then
                                    If DistPtoP(clsIP2.pInter, paR) < DistPtoP(clsIP2.pInter, pbR) Then
                                        clsIP2.pRAux = paR
                                    Else
                                        clsIP2.pRAux = pbR
                                    End If
                                Else
                                    clsIP2.pRAux = clsIP2.pInter
                                End If
                            Else
                                clsIP2.pRAux = clsIP2.pInter
                            End If
                            Return clsIP2
                        End If
                    End If
                End If
            End If
        Next
        ' No line or arc in arrObj is crossed by L within its own extent.
        Return Nothing
    End Function
    ''' <summary>
    ''' Left end first: when iLeftLenght is 0, Lp is recomputed from clsGJInter. Rp is then
    ''' recomputed from the already-moved Lp, so the two steps must stay in this order. The function
    ''' declares no return type and returns nothing.
    ''' </summary>
    Private Function AddGangJin(ByVal Lp As PointF, ByVal Rp As PointF, ByRef clsGJInter As cls_GangJinInterP)
        Dim tDraw As New DrawSteelClass
        If iLeftLenght = 0 Then
            Lp = GetLeftLenPointF(Lp, Rp, clsGJInter)
        End If
        If iRigthLenght = 0 Then
            Rp = GetRigthLenPointF(Lp, Rp, clsGJInter)
        End If
        ' Bars no longer than sgMixCountDis, as measured by GetShiJiLen, are dropped without
        ' adding anything to arrSteels.
        If GetShiJiLen(Lp, Rp) <= cls_Base.sgMixCountDis Then
            Exit Function
        End If
        ' Calls the straight-bar Sub overload with iType 0, which splits the bar around hollows.
        AddGangJin(Lp, Rp, 0)
    End Function
    ''' <summary>
    ''' Same as the overload above, except that the right end is recomputed from its own crossing
    ''' record, clsGJInter1.
    ''' </summary>
    Private Function AddGangJin(ByVal Lp As PointF, ByVal Rp As PointF, ByRef clsGJInter As cls_GangJinInterP, ByRef clsGJInter1 As cls_GangJinInterP)
        Dim tDraw As New DrawSteelClass
        If iLeftLenght = 0 Then
            Lp = GetLeftLenPointF(Lp, Rp, clsGJInter)
        End If
        If iRigthLenght = 0 Then
            ' Uses the Lp that may already have been moved on the line above.
            Rp = GetRigthLenPointF(Lp, Rp, clsGJInter1)
        End If
        If GetShiJiLen(Lp, Rp) <= cls_Base.sgMixCountDis Then
            Exit Function
        End If
        AddGangJin(Lp, Rp, 0)
    End Function
    ''' <summary>
    ''' Appends straight DrawSteelClass records for the bar pL–pR, leaving out every stretch that
    ''' lies inside a hollow. Each piece gets its own bend lengths from GetLeftWanZheLen and
    ''' GetRigthWanZheLen, computed on that piece's own ends.
    ''' </summary>
    Private Sub AddGangJin(ByVal pL As PointF, ByVal pR As PointF, ByVal iType As Integer)
        Dim Lline As New LINESEG
        Lline.s = pL
        Lline.e = pR
        Dim TinterP As PointF
        Dim arrInters As New ArrayList
        Dim tarr As New ArrayList
        ' Gathers every crossing between the bar and the rectangle and circle hollows into one
        ' list. Other hollow types are ignored.
        For Each Hollowitem As Object In Mdu_Data.clsHollows.arrHollows
            If Hollowitem.GetType Is GetType(cls_RectHollow) Then
                Dim clsrect As cls_RectHollow = DirectCast(Hollowitem, cls_RectHollow)
                tarr = clsrect.OnInterp(Lline)
                If tarr.Count >= 1 Then

                    For Each tItem As PointF In tarr
                        Call arrInters.Add(tItem)
                    Next
                End If
            ElseIf Hollowitem.GetType Is GetType(cls_CirlceHollow) Then
                Dim clsCirlce As cls_CirlceHollow = DirectCast(Hollowitem, cls_CirlceHollow)
                tarr = clsCirlce.OnInterp(Lline)
                If tarr.Count >= 1 Then

                    For Each tItem As PointF In tarr
                        Call arrInters.Add(tItem)
                    Next
                End If
            End If
        Next
        ' Worked example: pL = (0,0), pR = (100,0) and a hollow spanning x = 40 to 60 give
        ' crossings 40 and 60, plus pR. The walk then cuts 0–40, 40–60 and 60–100. The middle
        ' piece's midpoint (50,0) lies in the hollow, so only 0–40 and 60–100 are added.
        If arrInters.Count >= 1 Then
            ' Adding pR as the last target makes the final piece run from the last crossing to the
            ' bar's right end.
            Call arrInters.Add(pR)
            Dim tpp As New PointF
            Dim t As PointF
            Dim TT As PointF
            Dim L As LINESEG
            tpp = pL
            ' Each turn takes the remaining point nearest to tpp as the piece end. GetMinDis
            ' removes it, plus any point within 1 unit of tpp, so the list shrinks until GetMinDis
            ' returns False.
            While True


                If GetMinDis(tpp, arrInters, t) = True Then
                    L = New LINESEG
                    L.s.X = tpp.X
                    L.s.Y = tpp.Y
                    L.e.X = t.X
                    L.e.Y = t.Y
                    TT.X = (L.s.X + L.e.X) / 2
                    TT.Y = (L.s.Y + L.e.Y) / 2
                    ' The piece is tested only at its midpoint. If a hollow is found there, the
                    ' whole piece is skipped but the walk still advances.
                    Dim o As Object = GetOnHollowPointF(TT, sngScale)
                    If o Is Nothing Then
                        Dim tDraw As New DrawSteelClass
                        tDraw.LPos = tpp
                        tDraw.RPos = t
                        Dim tZ As Integer
                        Dim tY As Integer
                        tZ = GetLeftWanZheLen(tpp, t)
                        tY = GetRigthWanZheLen(tpp, t)
                        tDraw.iLH = tZ
                        tDraw.iRH = tY
                        tDraw.iTDtype = iType

                        arrSteels.Add(tDraw)
                    End If
                    L = Nothing
                    ' The next piece starts where this one ended, whether or not this one was
                    ' kept.
                    tpp = t
                Else
                    Exit While
                End If
            End While
        Else
            ' With no hollow crossings, the whole bar becomes a single record.
            Dim tDraw As New DrawSteelClass
            tDraw.LPos = pL
            tDraw.RPos = pR
            Dim tZ As Integer
            Dim tY As Integer
            tZ = GetLeftWanZheLen(pL, pR)
            tY = GetRigthWanZheLen(pL, pR)
            tDraw.iLH = tZ
            tDraw.iRH = tY
            tDraw.iTDtype = iType

            arrSteels.Add(tDraw)
        End If
    End Sub
    ''' <summary>
    ''' Arc counterpart of the straight splitter. The bar runs around pCenter from PL to PR with the
    ''' radius taken from PL. It is cut at hollow crossings, and pieces whose angular midpoint lies
    ''' outside every hollow are added with iGJyangShi = 1.
    ''' </summary>
    Private Sub AddGangJin(ByVal PL As PointF, ByVal PR As PointF, ByVal pCenter As PointF, ByVal itype As Integer)
        Dim uArc As New ARCSEG
        uArc.pCenter = pCenter
        uArc.s = PL
        uArc.e = PR
        ' The radius comes from PL alone, so PR is assumed to lie on the same circle.
        uArc.r = DistPtoP(pCenter, PL)
        uArc.CountBeginAngleLen()
        Dim TinterP As PointF
        Dim arrInters As New ArrayList
        Dim tarr As New ArrayList

        ' Crossings are found against the full arc uArc, after CountBeginAngleLen has set its
        ' angles.
        For Each Hollowitem As Object In Mdu_Data.clsHollows.arrHollows
            If Hollowitem.GetType Is GetType(cls_RectHollow) Then
                Dim clsrect As cls_RectHollow = DirectCast(Hollowitem, cls_RectHollow)
                tarr = clsrect.OnInterp(uArc)
                If tarr.Count >= 1 Then

                    For Each tItem As PointF In tarr
                        Call arrInters.Add(tItem)
                    Next
                End If
            ElseIf Hollowitem.GetType Is GetType(cls_CirlceHollow) Then
                Dim clsCirlce As cls_CirlceHollow = DirectCast(Hollowitem, cls_CirlceHollow)
                tarr = clsCirlce.OnInterp(uArc)
                If tarr.Count >= 1 Then

                    For Each tItem As PointF In tarr
                        Call arrInters.Add(tItem)
                    Next
                End If
            End If
        Next

        ' PR is added as the last target so the final arc piece ends at the bar's right end.
        If arrInters.Count >= 1 Then
            Call arrInters.Add(PR)
            Dim tpp, t2 As New PointF
            Dim t As PointF
            Dim TT As PointF
            Dim L As ARCSEG
            Dim tC As Single
            tpp = PL
            While True


                ' Points are taken in order of angle from tpp around pCenter, not by straight-line
                ' distance. Points at tpp or too close to it in angle are discarded.
                If GetMinDis(pCenter, tpp, arrInters, t2) = True Then
                    L = New ARCSEG
                    L.pCenter = pCenter
                    L.s.X = tpp.X
                    L.s.Y = tpp.Y
                    L.e.X = t2.X
                    L.e.Y = t2.Y
                    ' Each piece uses the radius at its own start point.
                    L.r = DistPtoP(pCenter, tpp)
                    L.CountBeginAngleLen()
                    ' Rotating the start point by half the absolute swept angle gives a point
                    ' partway around the piece, which is used for the hollow test.
                    tC = angle(L.pCenter, L.s, L.e)
                    TT = Rotate(L.pCenter, L.s, System.Math.Abs(tC) / 2)
                    Dim o As Object = GetOnHollowPointF(TT, sngScale)
                    If o Is Nothing Then
                        Dim tDraw As New DrawSteelClass
                        tDraw.ArcGJ.pCenter = pCenter
                        Dim tZ As Integer
                        Dim tY As Integer
                        tZ = GetLeftWanZheLen(L.s, L.e)
                        tY = GetRigthWanZheLen(L.s, L.e)
                        tDraw.ArcGJ.s = L.s
                        tDraw.ArcGJ.e = L.e
                        tDraw.ArcGJ.r = L.r
                        tDraw.iLH = tZ
                        tDraw.iRH = tY
                        tDraw.ArcGJ.CountBeginAngleLen()
                        tDraw.iTDtype = itype
                        ' Arc pieces set iGJyangShi to 1. The straight overload never sets this
                        ' field.
                        tDraw.iGJyangShi = 1
                        arrSteels.Add(tDraw)
                    End If
                    L = Nothing
                    tpp = t2
                Else
                    Exit While
                End If
            End While
        Else
            ' With no hollow crossings, the whole arc becomes a single record.
            Dim tDraw As New DrawSteelClass
            tDraw.ArcGJ.pCenter = pCenter
            Dim tZ As Integer
            Dim tY As Integer
            tZ = GetLeftWanZheLen(PL, PR)
            tY = GetRigthWanZheLen(PL, PR)
            tDraw.ArcGJ.s = PL
            tDraw.ArcGJ.e = PR
            tDraw.ArcGJ.r = DistPtoP(pCenter, PL)

            tDraw.iLH = tZ
            tDraw.iRH = tY
            tDraw.ArcGJ.CountBeginAngleLen()
            tDraw.iTDtype = itype
            tDraw.iGJyangShi = 1
            arrSteels.Add(tDraw)
        End If
    End Sub
    ''' <summary>
    ''' Finds the point in arrps nearest to p and removes it from the list. Points within 1 unit of
    ''' p are also removed, since they would give zero-length pieces. Returns False when no other
    ''' point remains.
    ''' </summary>
    Private Function GetMinDis(ByVal p As PointF, ByRef arrps As ArrayList, ByRef MinP As PointF) As Boolean
        Dim arrRemove As New ArrayList
        Dim sdis As Single = -1
        Dim tdis As Single = -1
        Dim tp As PointF
        Dim blh As Boolean = False
        For Each tp In arrps
            tdis = DistPtoP(p, tp)
            ' A point effectively at p is never chosen. It is queued for removal so later calls do
            ' not see it.
            If tdis <= 1 Then
                arrRemove.Add(tp)
                GoTo ss
            End If
            ' sdis = -1 marks that no candidate has been seen yet.
            If sdis = -1 Then
                blh = True
                sdis = tdis
                MinP.X = tp.X
                MinP.Y = tp.Y
            ElseIf sdis > tdis Then
                sdis = tdis
                blh = True
                MinP.X = tp.X
                MinP.Y = tp.Y
            End If
ss:
        Next
        ' Only the first point equal to MinP is removed, so a duplicate stays for a later call.
        ' That call will then drop it as lying within 1 unit.
        If blh Then
            For Each t As PointF In arrps
                If MinP.X = t.X And MinP.Y = t.Y Then
                    arrps.Remove(t)
                    Exit For
                End If
            Next
        End If
        ' Example: p = (0,0) with [(0.5,0), (40,0), (100,0)] drops (0.5,0), returns (40,0) and
        ' leaves [(100,0)].
        For Each t As PointF In arrRemove
            If arrps.Contains(t) Then
                arrps.Remove(t)
            End If
        Next

        Return blh
    End Function
    ''' <summary>
    ''' Angular form of GetMinDis for arcs about centre p starting at s. It picks the point with the
    ''' smallest GetAngleEnd(p, s, tp) minus the start angle of s. Points within 1 unit of s, or
    ''' whose angular difference is 1 or less, are removed without being chosen.
    ''' </summary>
    Private Function GetMinDis(ByVal p As PointF, ByVal s As PointF, ByRef arrps As ArrayList, ByRef MinP As PointF) As Boolean
        Dim arrRemove As New ArrayList
        Dim sdis As Single = -1
        Dim tdis As Single = -1
        Dim tp As PointF
        Dim blh As Boolean = False
        Dim C_B As Single
        ' The start angle is computed once, and every candidate is measured from it.
        C_B = GetAngleBegin(p, s)

        For Each tp In arrps
            If DistPtoP(tp, s) > 1 Then
                ' The difference is taken in whatever angular unit GetAngleEnd and GetAngleBegin
                ' return. Points whose difference comes out at 1 or less, including negative
                ' values, are discarded.
                tdis = GetAngleEnd(p, s, tp) - C_B
                If tdis <= 1 Then
                    arrRemove.Add(tp)
                    GoTo ss
                End If
                If sdis = -1 Then
                    sdis = tdis
                    blh = True
                    MinP.X = tp.X
                    MinP.Y = tp.Y
                ElseIf sdis > tdis Then
                    sdis = tdis
                    blh = True
                    MinP.X = tp.X
                    MinP.Y = tp.Y
                End If
            Else
                ' Points sitting on the start point are dropped, so the walk cannot produce a
                ' zero-length arc piece.
                arrRemove.Add(tp)
            End If
ss:
        Next
        ' As in the distance overload, only the first point matching MinP is removed. Queued near
        ' points are then cleared.
        If blh Then
            For Each t As PointF In arrps
                If MinP.X = t.X And MinP.Y = t.Y Then
                    arrps.Remove(t)
                    Exit For
                End If
            Next
        End If
        For Each t As PointF In arrRemove
            If arrps.Contains(t) Then
                arrps.Remove(t)
            End If
        Next

        Return blh
    End Function
End Class
