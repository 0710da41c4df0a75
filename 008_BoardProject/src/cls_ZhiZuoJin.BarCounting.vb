' Lays out bars along a left outline (arrObjLeft) and, when present, a right outline
' (arrObjRight). Each outline is a list of LINESEG or ARCSEG pieces, and the first element's type
' selects the routine. Each routine merges the pieces into one line extent or one arc and trims
' GetZhiZhuoBianDis() off both ends. It then steps along at iJMDis spacing, both scaled by
' sngBiLiChi. At each station it builds a segment stretched by iLeftLenght and iRigthLenght and
' records it through AddGangJin only when GetInterP reports a hit, after arrSteels has been
' cleared. iCountGsFs values 2 and 3 force one last bar exactly at the far end.
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base
    '**************************************************
    '本过程用于计算汉王高帮钢筋
    '**************************************************
    Private Sub CountGangJin1()
        ' An empty left list lays nothing. An empty right list falls back to the left-only path in
        ' CountGangJin0.
        If arrObjLeft.Count <= 0 Then Exit Sub
        If arrObjRight.Count <= 0 Then CountGangJin0() : Exit Sub
        ' Only element 0 of each list is examined to choose the routine.
        If arrObjLeft(0).GetType Is GetType(LINESEG) And arrObjRight(0).GetType Is GetType(LINESEG) Then
            CountGangJinLineLine1()
        ElseIf arrObjLeft(0).GetType Is GetType(LINESEG) And arrObjRight(0).GetType Is GetType(ARCSEG) Then
            CountGangJinLineArc1()
        ElseIf arrObjLeft(0).GetType Is GetType(ARCSEG) And arrObjRight(0).GetType Is GetType(LINESEG) Then
            CountGangJinArcLine1()
        ElseIf arrObjLeft(0).GetType Is GetType(ARCSEG) Or arrObjRight(0).GetType Is GetType(ARCSEG) Then
            CountGangJinArcArc1()
        End If
    End Sub
    ''' <summary>
    ''' Left-only dispatch. A first element that is neither ARCSEG nor LINESEG lays nothing.
    ''' </summary>
    Private Sub CountGangJin0()
        If arrObjLeft.Count <= 0 Then Exit Sub
        If arrObjLeft(0).GetType Is GetType(ARCSEG) Then
            CountGangJinArc0()
        ElseIf arrObjLeft(0).GetType Is GetType(LINESEG) Then
            CountGangJinLine0()
        End If
    End Sub
    ''' <summary>
    ''' Lays bars across a single arc, running radially from the trimmed start to the trimmed end,
    ''' one step of constant central angle at a time.
    ''' </summary>
    Private Sub CountGangJinArc0()
        arrSteels.Clear()
        If arrObjLeft.Count <= 0 Then Exit Sub
        ' The pieces are merged into one arc. Its ends come from chaining the pieces, and its
        ' radius and centre come from the first piece, so all pieces are treated as lying on one
        ' circle.
        Dim arc As New ARCSEG
        arc.s = GetArcsStartP(arrObjLeft)
        arc.e = GetArcsEndP(arrObjLeft)
        arc.r = CType(arrObjLeft(0), ARCSEG).r
        arc.pCenter = CType(arrObjLeft(0), ARCSEG).pCenter
        arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
        ' The span is the end angle minus the begin angle, as GetAngleBegin and GetAngleEnd report
        ' them about the centre.
        arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle
        Dim dis As Single = GetZhiZhuoBianDis() * sngBiLiChi
        Dim jmdis As Single = iJMDis * sngBiLiChi
        ' This is the central angle in degrees whose chord equals the spacing, 2·asin(c/2r). For
        ' example, jmdis 100 and r 100 give asin(0.5) = 30°, so bars are 60° apart.
        Dim angle As Single = Math.Asin(jmdis / (2 * arc.r)) * 2 / (Math.PI / 180)
        Dim ok As Integer = 0
        Dim sp1 As PointF, sp2 As PointF
        ' c2point gives two candidate points at distance dis on the circle around the start. The
        ' one OnArc accepts becomes the new start; otherwise sp2 is used.
        ok = c2point(arc.s, dis, arc.pCenter, arc.r, sp1, sp2)
        If ok Then
            If OnArc(arc, sp1) Then
                arc.s = sp1
            Else
                arc.s = sp2
            End If
        End If
        ' The same trimming is applied at the end point.
        ok = c2point(arc.e, dis, arc.pCenter, arc.r, sp1, sp2)
        If ok Then
            If OnArc(arc, sp1) Then
                arc.e = sp1
            Else
                arc.e = sp2
            End If
        End If
        ' The angles must be recomputed after trimming, or the sweep would still cover the
        ' untrimmed span.
        arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
        arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle
        '------------------------------------
        Dim CurPos As PointF = arc.s
        Dim RotateAngle As Single = arc.AngleLen
        Dim sglcurangle1 As Single = 0
        Dim line As New LINESEG, l1 As New LINESEG
        Dim ip As cls_GangJinInterP
        l1.e = arc.pCenter
        Dim bOk As Boolean = False
        Dim LPos As PointF, RPos As PointF
        ' Worked example: with a span of 100° and a 30° step, bars fall at 0, 30, 60 and 90°. At
        ' 120° the loop stops unless iCountGsFs is 2 or 3. In that case the angle is clamped to
        ' 100 and CurPos is set to arc.e, so one more bar is laid at the end, and bOk ends the
        ' loop on the following pass.
        While sglcurangle1 <= RotateAngle
            l1.s = CurPos
            ' l1 runs from the current point to the centre. Of the two ClPoint1 candidates at the
            ' left length, the one nearer the centre is LPos. If ClPoint1 does not return 2, LPos
            ' keeps its value from the previous pass.
            If iLeftLenght > 0 Then
                Dim ok1 As Integer = ClPoint1(CurPos, iLeftLenght * sngBiLiChi, l1, sp1, sp2)
                If ok1 = 2 Then
                    If DistPtoP(sp1, arc.pCenter) < DistPtoP(sp2, arc.pCenter) Then
                        LPos = sp1
                    Else
                        LPos = sp2
                    End If
                End If
            Else
                LPos = CurPos
            End If

            ' The right end takes the candidate farther from the centre, so the bar straddles the
            ' arc radially.
            If iRigthLenght > 0 Then
                Dim ok2 As Integer = ClPoint1(CurPos, iRigthLenght * sngBiLiChi, l1, sp1, sp2)
                If ok2 = 2 Then
                    If DistPtoP(sp1, arc.pCenter) > DistPtoP(sp2, arc.pCenter) Then
                        RPos = sp1
                    Else
                        RPos = sp2
                    End If
                End If
            Else
                RPos = CurPos
            End If
            line.s = LPos
            line.e = RPos
            '查找相交的钢筋
            ip = GetInterP(line, arrObjLeft)
            If Not ip Is Nothing Then
                AddGangJin(LPos, RPos, ip)
            End If
            sglcurangle1 += angle
            ' Rotation is about l1.e, which is the arc centre, by the same step angle that was
            ' just added to the counter.
            CurPos = Rotate(l1.e, CurPos, angle)
            ' bOk is tested before the clamp, so the pass that lays the clamped end bar is the
            ' last one.
            If bOk = True Then Exit While
            If iCountGsFs = 2 Or iCountGsFs = 3 Then
                If sglcurangle1 > RotateAngle Then
                    sglcurangle1 = RotateAngle
                    CurPos = arc.e
                    bOk = True
                End If
            End If
        End While
    End Sub
    ''' <summary>
    ''' Walks the list once in stored order, starting from the first arc's start. When another arc's
    ''' end lies within 1 unit of the current point, the point jumps to that arc's start; when that
    ''' arc's start matches instead, it jumps to its end. An arc is therefore chained only if it
    ''' touches the current point at the moment it is reached. An empty list or a non-arc first
    ''' element returns the default PointF.
    ''' </summary>
    Private Function GetArcsStartP(ByRef arrObj As ArrayList) As PointF
        If arrObj.Count <= 0 Then Exit Function
        If Not arrObj(0).GetType Is GetType(ARCSEG) Then Exit Function
        Dim arc As ARCSEG = arrObj(0)
        Dim s As PointF = arc.s
        Dim tempobj As Object
        For Each tempobj In arrObj
            If tempobj Is arc Then Continue For
            If DistPtoP(CType(tempobj, ARCSEG).e, s) <= 1 Then
                s = CType(tempobj, ARCSEG).s
            ElseIf DistPtoP(CType(tempobj, ARCSEG).s, s) <= 1 Then
                s = CType(tempobj, ARCSEG).e
            End If
        Next
        Return s
    End Function
    ''' <summary>
    ''' Mirror of GetArcsStartP, chaining forward from the first arc's end instead of backward from
    ''' its start.
    ''' </summary>
    Private Function GetArcsEndP(ByRef arrObj As ArrayList) As PointF
        If arrObj.Count <= 0 Then Exit Function
        If Not arrObj(0).GetType Is GetType(ARCSEG) Then Exit Function
        Dim arc As ARCSEG = arrObj(0)
        Dim e As PointF = arc.e
        For Each tempobj In arrObj
            If tempobj Is arc Then Continue For
            If DistPtoP(CType(tempobj, ARCSEG).s, e) <= 1 Then
                e = CType(tempobj, ARCSEG).e
            ElseIf DistPtoP(CType(tempobj, ARCSEG).e, e) <= 1 Then
                e = CType(tempobj, ARCSEG).s
            End If
        Next
        Return e
    End Function
    ''' <summary>
    ''' Sums AngleLen over every element, with no chaining or check of adjacency. An empty list or a
    ''' non-arc first element returns 0.
    ''' </summary>
    Private Function GetArcsAngle(ByRef arrObj As ArrayList) As Single
        If arrObj.Count <= 0 Then Exit Function
        If Not arrObj(0).GetType Is GetType(ARCSEG) Then Exit Function
        Dim angle As Single
        For Each tempobj In arrObj
            angle += CType(tempobj, ARCSEG).AngleLen
        Next
        Return angle
    End Function
    ''' <summary>
    ''' When iBuZhiFanWei is any value other than 0 or 1, no bars are laid.
    ''' </summary>
    Public Sub CountFenBuJin() '分布筋
        If arrObjLeft.Count <= 0 Then Exit Sub
        If iBuZhiFanWei = 0 Then '只在左连接上布置分布筋
            CountFenBuGangJin0()
        ElseIf iBuZhiFanWei = 1 Then '在左右连接上布置分布筋
            CountFenBuGangJin1()

        End If
    End Sub
    ''' <summary>
    ''' Reduces each side to one representative shape, a line extent or a merged arc, and passes the
    ''' pair to the matching CountFenBuGangJin overload. An empty right side falls back to the
    ''' left-only version.
    ''' </summary>
    Private Sub CountFenBuGangJin1()
        If arrObjLeft.Count <= 0 Then Exit Sub
        If arrObjRight.Count <= 0 Then CountFenBuGangJin0() : Exit Sub
        If arrObjLeft(0).GetType Is GetType(LINESEG) And arrObjRight(0).GetType Is GetType(LINESEG) Then
            Dim arrtemp As New ArrayList, arrtemp1 As New ArrayList
            ' For Each with As LINESEG casts every element, so the list must hold only lines here.
            For Each l As LINESEG In arrObjLeft
                arrtemp.Add(l.s)
                arrtemp.Add(l.e)
            Next
            ' After sorting all endpoints with clsSortPointF, the first and last points are taken
            ' as the outline's two extremes under that comparer's order, and they form one chord.
            arrtemp.Sort(New clsSortPointF)
            Dim ps As PointF = arrtemp(0)
            Dim pE As PointF = arrtemp(arrtemp.Count - 1)
            Dim l1 As New LINESEG
            l1.s = ps
            l1.e = pE
            For Each l As LINESEG In arrObjRight
                arrtemp1.Add(l.s)
                arrtemp1.Add(l.e)
            Next
            arrtemp1.Sort(New clsSortPointF)
            ps = arrtemp1(0)
            pE = arrtemp1(arrtemp1.Count - 1)
            Dim l2 As New LINESEG
            l2.s = ps
            l2.e = pE
            CountFenBuGangJin(l1, l2)
        ElseIf arrObjLeft(0).GetType Is GetType(LINESEG) And arrObjRight(0).GetType Is GetType(ARCSEG) Then
            Dim arrtemp As New ArrayList
            For Each l As LINESEG In arrObjLeft
                arrtemp.Add(l.s)
                arrtemp.Add(l.e)
            Next
            arrtemp.Sort(New clsSortPointF)
            Dim ps As PointF = arrtemp(0)
            Dim pE As PointF = arrtemp(arrtemp.Count - 1)
            Dim l1 As New LINESEG
            l1.s = ps
            l1.e = pE
            Dim arc As New ARCSEG
            arc.s = GetArcsStartP(arrObjRight)
            arc.e = GetArcsEndP(arrObjRight)
            arc.r = CType(arrObjRight(0), ARCSEG).r
            arc.pCenter = CType(arrObjRight(0), ARCSEG).pCenter
            arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
            arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle
            CountFenBuGangJin(l1, arc)
        ElseIf arrObjLeft(0).GetType Is GetType(ARCSEG) And arrObjRight(0).GetType Is GetType(LINESEG) Then
            Dim arrtemp As New ArrayList, l1 As New LINESEG, arc As New ARCSEG
            Dim arrtemp1 As New ArrayList
            For Each l As LINESEG In arrObjRight
                arrtemp1.Add(l.s)
                arrtemp1.Add(l.e)
            Next
            arrtemp1.Sort(New clsSortPointF)
            Dim ps1 As PointF = arrtemp1(0)
            Dim pe1 As PointF = arrtemp1(arrtemp1.Count - 1)
            Dim l2 As New LINESEG
            l2.s = ps1
            l2.e = pe1
            arc.s = GetArcsStartP(arrObjLeft)
            arc.e = GetArcsEndP(arrObjLeft)
            arc.r = CType(arrObjLeft(0), ARCSEG).r
            arc.pCenter = CType(arrObjLeft(0), ARCSEG).pCenter
            arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
            arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle
            CountFenBuGangJin(arc, l2)
        ElseIf arrObjLeft(0).GetType Is GetType(ARCSEG) Or arrObjRight(0).GetType Is GetType(ARCSEG) Then
            Dim arc As New ARCSEG
            arc.s = GetArcsStartP(arrObjLeft)
            arc.e = GetArcsEndP(arrObjLeft)
            arc.r = CType(arrObjLeft(0), ARCSEG).r
            arc.pCenter = CType(arrObjLeft(0), ARCSEG).pCenter
            arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
            arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle

            Dim arcR As New ARCSEG
            arcR.s = GetArcsStartP(arrObjRight)
            arcR.e = GetArcsEndP(arrObjRight)
            arcR.r = CType(arrObjRight(0), ARCSEG).r
            arcR.pCenter = CType(arrObjRight(0), ARCSEG).pCenter
            arcR.BeginAngle = GetAngleBegin(arcR.pCenter, arcR.s)
            arcR.AngleLen = GetAngleEnd(arcR.pCenter, arcR.s, arcR.e) - arcR.BeginAngle
            CountFenBuGangJin(arc, arcR)
        End If

    End Sub
    ''' <summary>
    ''' Left-only version: builds a merged arc or a sorted-endpoint chord from arrObjLeft and passes
    ''' it to the single-argument overload.
    ''' </summary>
    Private Sub CountFenBuGangJin0()
        If arrObjLeft.Count <= 0 Then Exit Sub
        If arrObjLeft(0).GetType Is GetType(ARCSEG) Then
            If arrObjLeft.Count <= 0 Then Exit Sub
            Dim arc As New ARCSEG
            arc.s = GetArcsStartP(arrObjLeft)
            arc.e = GetArcsEndP(arrObjLeft)
            arc.r = CType(arrObjLeft(0), ARCSEG).r
            arc.pCenter = CType(arrObjLeft(0), ARCSEG).pCenter
            arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
            arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle
            CountFenBuGangJin(arc)
        ElseIf arrObjLeft(0).GetType Is GetType(LINESEG) Then
            If arrObjLeft.Count <= 0 Then Exit Sub

            Dim arrtemp As New ArrayList
            Dim l As LINESEG
            For Each l In arrObjLeft
                arrtemp.Add(l.s)
                arrtemp.Add(l.e)
            Next
            arrtemp.Sort(New clsSortPointF)
            Dim ps As PointF = arrtemp(0)
            Dim pE As PointF = arrtemp(arrtemp.Count - 1)
            l = New LINESEG
            l.s = ps
            l.e = pE
            CountFenBuGangJin(l)
        End If
    End Sub
    '**************************************************
    '本过程用于计算左右连接内线或外线起始端为直线时的线外钢筋
    '**************************************************
    Private Sub CountGangJinLine0()
        ' arrSteels is cleared first, so each call replaces any earlier result.
        arrSteels.Clear()
        If arrObjLeft.Count <= 0 Then Exit Sub
        Dim arrtemp As New ArrayList
        For Each l As LINESEG In arrObjLeft
            arrtemp.Add(l.s)
            arrtemp.Add(l.e)
        Next
        ' The chord between the first and last sorted endpoints stands in for the whole chain of
        ' left lines.
        arrtemp.Sort(New clsSortPointF)
        Dim ps As PointF = arrtemp(0)
        Dim pE As PointF = arrtemp(arrtemp.Count - 1)
        Dim l1 As New LINESEG
        l1.s = ps
        l1.e = pE
        Dim dis As Single = GetZhiZhuoBianDis() * sngBiLiChi
        Dim jmdis As Single = iJMDis * sngBiLiChi
        Dim sp1 As PointF, sp2 As PointF
        ' Of the two points at distance dis from the start along the chord, the one nearer the end
        ' is kept, which moves the start inward. The end is trimmed the same way toward the start.
        If ClPoint1(l1.s, dis, l1, sp1, sp2) <> 0 Then
            If DistPtoP(l1.e, sp1) < DistPtoP(l1.e, sp2) Then
                l1.s = sp1
            Else
                l1.s = sp2
            End If
        End If
        If ClPoint1(l1.e, dis, l1, sp1, sp2) <> 0 Then
            If DistPtoP(l1.s, sp1) < DistPtoP(l1.s, sp2) Then
                l1.e = sp1
            Else
                l1.e = sp2
            End If
        End If
        '------------------------------------
        Dim CurPos As PointF = l1.s
        Dim sglLen As Single = DistPtoP(l1.s, l1.e)
        Dim line As New LINESEG
        Dim ip As cls_GangJinInterP
        Dim bOk As Boolean = False
        Dim LPos As PointF, RPos As PointF
        ' The loop runs while the length covered is no more than the trimmed length sglLen.
        While DistPtoP(l1.s, CurPos) <= sglLen
            Dim l2 As New LINESEG
            l2.s = l1.s
            ' Rotating the end point 90° about l1.s gives a perpendicular through the current
            ' station. Once l1.s has been clamped onto l1.e the chord has no length, so CurPos is
            ' rotated instead to keep a valid direction.
            If DistPtoP(l1.s, l1.e) >= 1 Then
                l2.e = Rotate(l1.s, l1.e, 90)
            Else
                l2.e = Rotate(l1.s, CurPos, 90)
            End If
            If iLeftLenght > 0 Then
                Dim ok1 As Integer = ClPoint1(l1.s, iLeftLenght * sngBiLiChi, l2, sp1, sp2)
                If ok1 = 2 Then
                    Dim v1 As Double = Val(alpha180Angle(l2))
                    ' The angle is rounded to a whole number: 45.6 formats as "45.60" and CInt
                    ' gives 46. Below 90° the left end is the candidate with the smaller X;
                    ' otherwise it is the one with the larger Y.
                    Dim a1 As Integer = CInt(v1.ToString("0.00"))
                    If a1 < 90 Then
                        If sp1.X < sp2.X Then
                            LPos = sp1
                        Else
                            LPos = sp2
                        End If
                    Else
                        If sp1.Y > sp2.Y Then
                            LPos = sp1
                        Else
                            LPos = sp2
                        End If
                    End If
                End If
            Else
                LPos = l1.s
            End If

            ' The right end uses the opposite test, larger X below 90° and smaller Y otherwise, so
            ' the two ends lie on opposite sides of the chord.
            If iRigthLenght > 0 Then
                Dim ok2 As Integer = ClPoint1(l1.s, iRigthLenght * sngBiLiChi, l2, sp1, sp2)
                If ok2 = 2 Then
                    Dim v2 As Double = Val(alpha180Angle(l2))
                    Dim a2 As Integer = CInt(v2.ToString("0.00"))
                    If a2 < 90 Then
                        If sp1.X > sp2.X Then
                            RPos = sp1
                        Else
                            RPos = sp2
                        End If
                    Else
                        If sp1.Y < sp2.Y Then
                            RPos = sp1
                        Else
                            RPos = sp2
                        End If
                    End If
                End If
            Else
                RPos = l1.s
            End If
            line.s = LPos
            line.e = RPos
            '查找相交的钢筋
            ip = GetInterP(line, arrObjLeft)
            If Not ip Is Nothing Then
                AddGangJin(LPos, RPos, ip)
            End If
            ' The station moves by jmdis along the chord, toward its end.
            If ClPoint1(l1.s, jmdis, l1, sp1, sp2) <> 0 Then
                If DistPtoP(l1.e, sp1) < DistPtoP(l1.e, sp2) Then
                    l1.s = sp1
                Else
                    l1.s = sp2
                End If
            Else
                ' l1.s has reached l1.e, so the last bar is laid.
                Exit While
            End If
            If bOk = True Then Exit While
            ' For iCountGsFs 2 or 3, an overshoot snaps the station onto the end point, so one
            ' final bar is laid there. bOk then ends the loop on the next pass.
            If iCountGsFs = 2 Or iCountGsFs = 3 Then
                If DistPtoP(l1.s, CurPos) > sglLen Then
                    l1.s = l1.e
                    bOk = True
                End If
            End If
        End While
    End Sub
    ''' <summary>
    ''' Lays bars that cross both the left and right arcs. The bars run parallel to the LPos–RPos
    ''' direction and are spaced along a base line drawn across the bounding box of both trimmed
    ''' arcs.
    ''' </summary>
    Private Sub CountGangJinArcArc1()
        arrSteels.Clear()
        Dim arc As New ARCSEG
        arc.s = GetArcsStartP(arrObjLeft)
        arc.e = GetArcsEndP(arrObjLeft)
        arc.r = CType(arrObjLeft(0), ARCSEG).r
        arc.pCenter = CType(arrObjLeft(0), ARCSEG).pCenter
        arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
        arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle
        Dim arcR As New ARCSEG
        arcR.s = GetArcsStartP(arrObjRight)
        arcR.e = GetArcsEndP(arrObjRight)
        arcR.r = CType(arrObjRight(0), ARCSEG).r
        arcR.pCenter = CType(arrObjRight(0), ARCSEG).pCenter
        arcR.BeginAngle = GetAngleBegin(arcR.pCenter, arcR.s)
        arcR.AngleLen = GetAngleEnd(arcR.pCenter, arcR.s, arcR.e) - arcR.BeginAngle
        Dim ipL As cls_GangJinInterP, ipR As cls_GangJinInterP
        Dim line As LINESEG, line1 As LINESEG
        Dim i As Integer
        Dim sglAngle As Single, sglLen As Single
        Dim iCount As Integer, iAngle As Integer
        Dim lineL As LINESEG, lineR As LINESEG, lineBase As LINESEG
        Dim pArcL As PointF, pL1 As PointF, pL2 As PointF, pLeft As PointF
        Dim sglMaxX As Single, sglMaxY As Single, sglMinX As Single, sglMinY As Single
        Dim arrP() As PointF
        Dim pArcR As PointF, sp1 As PointF, sp2 As PointF, pRight As PointF
        Dim dis As Single = GetZhiZhuoBianDis() * sngBiLiChi
        Dim jmdis As Single = iJMDis * sngBiLiChi
        ' Unlike CountGangJinArc0, an endpoint is moved only when a candidate lies on the arc. If
        ' neither does, it stays where it was.
        If c2point(arc.s, dis, arc.pCenter, arc.r, sp1, sp2) <> 0 Then
            If OnArc(arc, sp1) Then
                arc.s = sp1
            ElseIf OnArc(arc, sp2) Then
                arc.s = sp2
            End If
        End If
        If c2point(arc.e, dis, arc.pCenter, arc.r, sp1, sp2) <> 0 Then
            If OnArc(arc, sp1) Then
                arc.e = sp1
            ElseIf OnArc(arc, sp2) Then
                arc.e = sp2
            End If
        End If
        arc.BeginAngle = GetAngleBegin(arc.pCenter, arc.s)
        arc.AngleLen = GetAngleEnd(arc.pCenter, arc.s, arc.e) - arc.BeginAngle
        If c2point(arcR.s, dis, arcR.pCenter, arcR.r, sp1, sp2) <> 0 Then
            If OnArc(arcR, sp1) Then
                arcR.s = sp1
            ElseIf OnArc(arcR, sp2) Then
                arcR.s = sp2
            End If
        End If
        If c2point(arcR.e, dis, arcR.pCenter, arcR.r, sp1, sp2) <> 0 Then
            If OnArc(arcR, sp1) Then
                arcR.e = sp1
            ElseIf OnArc(arcR, sp2) Then
                arcR.e = sp2
            End If
        End If
        arcR.BeginAngle = GetAngleBegin(arcR.pCenter, arcR.s)
        arcR.AngleLen = GetAngleEnd(arcR.pCenter, arcR.s, arcR.e) - arcR.BeginAngle
        '取两段圆弧上的点
        sglAngle = arc.AngleLen / 2
        ReDim Preserve arrP(3)
        arrP(0) = arc.s
        arrP(1) = arc.e
        arrP(2) = arcR.s
        arrP(3) = arcR.e
        iCount = 4
        For i = 1 To sglAngle - 1
            ReDim Preserve arrP(iCount)
            arrP(iCount) = Rotate(arc.pCenter, arc.s, i * 2)
            iCount += 1
        Next
        sglAngle = arcR.AngleLen / 2
        For i = 1 To sglAngle - 1
            ReDim Preserve arrP(iCount)
            arrP(iCount) = Rotate(arcR.pCenter, arcR.s, i * 2)
            iCount += 1
        Next
        sglMaxX = GetMaxX(arrP).X
        sglMaxY = GetMaxY(arrP).Y
        sglMinX = GetMinX(arrP).X
        sglMinY = GetMinY(arrP).Y
        line = New LINESEG
        ' LPos and RPos are not declared in this method, so their current values from shared state
        ' set the direction of every bar in this routine.
        line.s = LPos
        line.e = RPos
        iAngle = CInt(alpha180Angle(line))
        lineBase = New LINESEG
        ' If the bars are near 90°, the base runs along the minimum-Y edge. If they are near 0° or
        ' 180°, it runs up the minimum-X edge. Other angles use a box diagonal.
        If Math.Abs(iAngle - 90) <= 1 Then
            lineBase.s.X = sglMinX
            lineBase.s.Y = sglMinY
            lineBase.e.X = sglMaxX
            lineBase.e.Y = sglMinY
        ElseIf Math.Abs(iAngle - 180) <= 1 Or iAngle <= 1 Then
            lineBase.s.X = sglMinX
            lineBase.s.Y = sglMinY
            lineBase.e.X = sglMinX
            lineBase.e.Y = sglMaxY
        ElseIf iAngle < 90 Then
            lineBase.s.X = sglMinX
            lineBase.s.Y = sglMaxY
            lineBase.e.X = sglMaxX
            lineBase.e.Y = sglMinY
            Dim a1 As Integer = CInt(alpha180Angle(lineBase))
            Dim a2 As Integer = 90 - Math.Abs(a1 - iAngle)
            ' Steps along a slanted base are lengthened so that the perpendicular gap between bars
            ' stays jmdis. If the base is 60° off the bars' normal, cos 60° = 0.5 and a spacing of
            ' 100 becomes 200.
            jmdis = jmdis / Math.Cos(a2 * (Math.PI / 180))
        ElseIf iAngle > 90 Then
            lineBase.s.X = sglMinX
            lineBase.s.Y = sglMinY
            lineBase.e.X = sglMaxX
            lineBase.e.Y = sglMaxY
            Dim a3 As Integer = CInt(alpha180Angle(lineBase))
            Dim a4 As Integer = Math.Abs(iAngle - 90 - a3)
            jmdis = jmdis / Math.Cos(a4 * (Math.PI / 180))
        End If
        ' The sweep covers the full base length, starting at lineBase.s.
        sglLen = DistPtoP(lineBase.s, lineBase.e)
        line.s = lineBase.s
        ' line.e is offset from line.s by LPos − RPos, so each sweep line through the current
        ' station is parallel to the chosen bar direction.
        line.e.X = line.s.X + LPos.X - RPos.X
        line.e.Y = line.s.Y + LPos.Y - RPos.Y
        line1 = New LINESEG
        lineL = New LINESEG
        lineR = New LINESEG
        i = 1
        While DistPtoP(line.s, lineBase.s) <= sglLen
            ' A bar is built only when the sweep line meets each circle at a point accepted by
            ' OnArc for that arc. The accepted point on each side becomes pArcL or pArcR.
            If ClPoint1(arc.pCenter, arc.r, line, pL1, pL2) And (OnArc(arc, pL1) Or OnArc(arc, pL2)) Then
                If ClPoint1(arcR.pCenter, arcR.r, line, sp1, sp2) And (OnArc(arcR, sp1) Or OnArc(arcR, sp2)) Then
                    If OnArc(arc, pL1) Then
                        pArcL = pL1
                    Else
                        pArcL = pL2
                    End If
                    If OnArc(arcR, sp1) Then
                        pArcR = sp1
                    Else
                        pArcR = sp2
                    End If
                    ' The first bar's arc points go to m_Ls and m_Rs. Every later bar overwrites
                    ' m_Le and m_Re, which therefore end up holding the last bar's points.
                    If i = 1 Then
                        m_Ls = pArcL
                        m_Rs = pArcR
                    Else
                        m_Le = pArcL
                        m_Re = pArcR
                    End If
                    i += 1
                    ' Candidates for the extended ends lie on the line through both arc points, at
                    ' the scaled left and right lengths from each arc point.
                    If iLeftLenght > 0 Then
                        lineL.s = pArcL
                        lineL.e = pArcR
                        ClPoint1(pArcL, iLeftLenght * sngBiLiChi, lineL, pL1, pL2)
                    Else
                        pLeft = pArcL
                        pL1 = pLeft
                        pL2 = pLeft
                    End If
                    If iRigthLenght > 0 Then
                        lineR.s = pArcL
                        lineR.e = pArcR
                        ClPoint1(pArcR, iRigthLenght * sngBiLiChi, lineR, sp1, sp2)
                    Else
                        pRight = pArcR
                        sp1 = pRight
                        sp2 = pRight
                    End If
                    ' Choosing the pair with the largest separation pushes both ends outward past
                    ' the arcs. Distances are rounded to integers, and if no single distance is
                    ' strictly largest, pLeft and pRight keep their values from the previous bar.
                    If iLeftLenght > 0 And iRigthLenght > 0 Then
                        Dim d1 As Integer = CInt(DistPtoP(pL1, sp1))
                        Dim d2 As Integer = CInt(DistPtoP(pL1, sp2))
                        Dim d3 As Integer = CInt(DistPtoP(pL2, sp1))
                        Dim d4 As Integer = CInt(DistPtoP(pL2, sp2))
                        If d1 > d2 And d1 > d3 And d1 > d4 Then
                            pLeft = pL1
                            pRight = sp1
                        ElseIf d2 > d1 And d2 > d3 And d2 > d4 Then
                            pLeft = pL1
                            pRight = sp2
                        ElseIf d3 > d1 And d3 > d2 And d3 > d4 Then
                            pLeft = pL2
                            pRight = sp1
                        ElseIf d4 > d1 And d4 > d2 And d4 > d3 Then
                            pLeft = pL2
                            pRight = sp2
                        End If
                    ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                        Dim d5 As Integer = CInt(DistPtoP(pL1, sp1))
                        Dim d6 As Integer = CInt(DistPtoP(pL2, sp1))
                        If d5 > d6 Then
                            pLeft = pL1
                        Else
                            pLeft = pL2
                        End If
                    ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                        Dim d7 As Integer = CInt(DistPtoP(pL1, sp1))
                        Dim d8 As Integer = CInt(DistPtoP(pL1, sp2))
                        If d7 > d8 Then
                            pRight = sp1
                        Else
                            pRight = sp2
                        End If
                    End If
                    line1.s = pLeft
                    line1.e = pRight
                    '查找相交的钢筋
                    ipL = GetInterP(line1, arrObjLeft)
                    ipR = GetInterP(line1, arrObjRight)
                    ' The bar is recorded only when it intersects both the left and the right
                    ' pieces. Its two intersection results are passed to AddGangJin together.
                    If Not ipL Is Nothing And Not ipR Is Nothing Then
                        AddGangJin(pLeft, pRight, ipL, ipR)
                    End If
                End If
            End If
            ' The station advances by the adjusted jmdis along lineBase, choosing the candidate
            ' nearer lineBase.e.
            If ClPoint1(line.s, jmdis, lineBase, sp1, sp2) <> 0 Then
                If DistPtoP(lineBase.e, sp1) < DistPtoP(lineBase.e, sp2) Then
                    line.s = sp1
                Else
                    line.s = sp2
                End If
            End If
            ' line.e is rebuilt from the new station, so the next sweep line keeps the same
            ' direction.
            line.e.X = line.s.X + LPos.X - RPos.X
            line.e.Y = line.s.Y + LPos.Y - RPos.Y
        End While
    End Sub

End Class
