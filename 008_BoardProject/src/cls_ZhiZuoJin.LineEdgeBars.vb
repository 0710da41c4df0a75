' Lays out a row of parallel bars across a region bounded by a left edge and a right edge, in
' three variants: an arc on the left with straight pieces on the right, straight pieces on the
' left with an arc on the right, and straight pieces on both sides. Each variant first reduces
' each edge to one trimmed segment or arc and takes the bounding box of that geometry. It then
' sweeps a line with direction LPos - RPos along one edge or diagonal of the box, in steps derived
' from iJMDis. Wherever the swept line crosses both edges, the crossings are extended by
' iLeftLenght and iRigthLenght and handed to AddGangJin, provided GetInterP finds the bar meeting
' both arrObjLeft and arrObjRight. The first and last accepted crossings are left in the class
' fields m_Ls, m_Rs, m_Le and m_Re.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.Drawing.Drawing2D
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base



#Region "变量定义"

    '==============================================================
    '变量定义
    '==============================================================
#Region " 变量定义 "


    '基本数据定义

#End Region

#End Region



    '计算钢筋
    '左侧弧右侧直线计算钢筋
    Private Sub CountGangJinArcLine1()
        ' arrSteels is emptied first, so nothing from an earlier call survives into this layout.
        arrSteels.Clear()
        Dim AdLine As LINESEG
        Dim arrLine As LINESEG
        Dim ArcLeft As ARCSEG
        Dim GGR, GGL As cls_GangJinInterP
        Dim assistline As LINESEG
        Dim m, n, i As Integer
        Dim AngR, AngLen As Single
        Dim j, k As Integer
        Dim m_assistLine, m_LineLeft, m_LineRigth As LINESEG
        Dim LPos1, RPos1, PosInter, PosArc, PosEnd As PointF
        Dim maxx, maxy, minx, miny As Single
        Dim Pts() As PointF
        Dim arrItem As Object
        Dim SPS, EPS, Zero, Zero1, zero2, s11, s12 As PointF
        Dim dis1, dis2 As Single
        Dim IRCount As Single
        Dim L1d1, L1d2, l2d1, l2d2 As Integer
        Dim il1d1, il1d2, il2d1, il2d2 As Integer
        Dim iMin1, imin2, iMax As Integer
        Dim aglengtharc As Single

        ' The right edge must hold at least one item, and only LINESEG items. All their endpoints
        ' are sorted with clsSortPointF, and the first and last sorted points become the ends of
        ' one straight segment that stands for the whole edge.
        Dim arrpoints As New ArrayList
        For Each arrItem In arrObjRight
            arrpoints.Add(CType(arrItem, LINESEG).s)
            arrpoints.Add(CType(arrItem, LINESEG).e)

        Next
        arrpoints.Sort(New clsSortPointF)
        SPS = arrpoints.Item(0)
        EPS = arrpoints.Item(arrpoints.Count - 1)

        AdLine = New LINESEG
        AdLine.s = SPS
        AdLine.e = EPS

        ' The left edge is rebuilt as a single arc. Its ends come from GetArcsStartP and
        ' GetArcsEndP over all pieces, but its radius and centre come from the first piece only,
        ' so arrObjLeft must start with an ARCSEG.
        ArcLeft = New ARCSEG
        ArcLeft.s = GetArcsStartP(arrObjLeft)
        ArcLeft.e = GetArcsEndP(arrObjLeft)
        ArcLeft.r = CType(arrObjLeft.Item(0), ARCSEG).r
        ArcLeft.pCenter = CType(arrObjLeft.Item(0), ARCSEG).pCenter
        ArcLeft.BeginAngle = GetAngleBegin(ArcLeft.pCenter, ArcLeft.s)
        ArcLeft.AngleLen = GetAngleEnd(ArcLeft.pCenter, ArcLeft.s, ArcLeft.e) - ArcLeft.BeginAngle
        ' dis1 (edge cover from GetZhiZhuoBianDis) and dis2 (bar spacing from iJMDis) are both
        ' multiplied by sngBiLiChi, so they are in drawing units before any geometry uses them.
        dis1 = GetZhiZhuoBianDis() * sngBiLiChi
        dis2 = (iJMDis * sngBiLiChi)
        ' Trims dis1 off the segment's start. ClPoint1 gives the two points at distance dis1 from
        ' AdLine.s along the line, and the one nearer AdLine.e is the inward one. Example: a
        ' segment from 0 to 100 with dis1 = 5 gives candidates -5 and 5; 5 is closer to 100, so
        ' the start moves to 5.
        If ClPoint1(AdLine.s, dis1, AdLine, Zero, Zero1) Then
            If DistPtoP(AdLine.e, Zero) < DistPtoP(AdLine.e, Zero1) Then
                AdLine.s = Zero
            Else
                AdLine.s = Zero1
            End If
        End If
        ' Applies the same trim at the other end, using distance to the already trimmed start to
        ' pick the inward candidate. After both steps the 0-100 segment becomes 5-95.
        If ClPoint1(AdLine.e, dis1, AdLine, Zero, Zero1) Then
            If DistPtoP(AdLine.s, Zero) < DistPtoP(AdLine.s, Zero1) Then
                AdLine.e = Zero
            Else
                AdLine.e = Zero1
            End If
        End If

        ' c2point intersects a circle of radius dis1 around the arc end with the arc's own circle,
        ' and the intersection still on the arc is the inward one. The trim is therefore a chord
        ' of length dis1, not an arc length. If neither candidate lies on the arc, the end stays
        ' where it was.
        If c2point(ArcLeft.s, dis1, ArcLeft.pCenter, ArcLeft.r, Zero, Zero1) Then
            If OnArc(ArcLeft, Zero) Then
                ArcLeft.s = Zero
            ElseIf OnArc(ArcLeft, Zero1) Then
                ArcLeft.s = Zero1
            End If
        End If
        If c2point(ArcLeft.e, dis1, ArcLeft.pCenter, ArcLeft.r, Zero, Zero1) Then
            If OnArc(ArcLeft, Zero) Then
                ArcLeft.e = Zero
            ElseIf OnArc(ArcLeft, Zero1) Then
                ArcLeft.e = Zero1
            End If
        End If

        ' The begin angle and sweep are recomputed because the ends moved. aglengtharc is half the
        ' sweep because the arc is sampled every 2 angle units.
        ArcLeft.BeginAngle = GetAngleBegin(ArcLeft.pCenter, ArcLeft.s)
        ArcLeft.AngleLen = GetAngleEnd(ArcLeft.pCenter, ArcLeft.s, ArcLeft.e) - ArcLeft.BeginAngle
        aglengtharc = ArcLeft.AngleLen / 2
        ' Pts gathers the geometry whose bounding box limits the sweep: both segment ends, both
        ' arc ends and interior arc points, since an arc can bulge past its own ends.
        ReDim Preserve Pts(3)
        Pts(0) = AdLine.s
        Pts(1) = AdLine.e
        Pts(2) = ArcLeft.s
        Pts(3) = ArcLeft.e
        j = 4
        ' Example: a sweep of 90 gives aglengtharc = 45 and rotations of 2, 4, ... 88 from the
        ' start, so Pts ends with 48 points. A sweep of 2 or less adds no interior points.
        For i = 1 To aglengtharc - 1
            ReDim Preserve Pts(j)
            Pts(j) = Rotate(ArcLeft.pCenter, ArcLeft.s, i * 2)
            j = j + 1
        Next
        ' Only the X of the max-X point, the Y of the max-Y point and so on are kept, which gives
        ' the limits of the axis-aligned bounding box.
        s11 = GetMaxX(Pts)
        maxx = s11.X
        s11 = GetMaxY(Pts)
        maxy = s11.Y
        s11 = GetMinX(Pts)
        minx = s11.X
        s11 = GetMinY(Pts)
        miny = s11.Y

        ' k is the bar direction from LPos to RPos as returned by alpha180Angle. Because k is an
        ' Integer, it is held as a whole number.
        assistLine = New LINESEG
        assistLine.s = LPos
        assistLine.e = RPos
        k = alpha180Angle(assistLine)
        m_assistLine = New LINESEG
        ' The sweep path m_assistLine is chosen from that angle. Within 1 of 90, it runs along the
        ' bottom box edge (minx to maxx at miny). Within 1 of 180, or at most 1, it runs up the
        ' left edge. Any other angle uses a box diagonal.
        If Abs(k - 90) <= 1 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = miny
        ElseIf Abs(k - 180) <= 1 Or k <= 1 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = minx
            m_assistLine.e.Y = maxy

        ElseIf k < 90 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = maxy
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = miny
            il1d1 = alpha180Angle(m_assistLine)
            il1d2 = 90 - Abs(il1d1 - k)
            dis2 = dis2 / Cos(il1d2 * (Pi / 180))
        ElseIf k > 90 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = maxy
            il1d1 = alpha180Angle(m_assistLine)
            il1d2 = Abs(k - 90 - il1d1)
            dis2 = dis2 / Cos(il1d2 * (Pi / 180))
        End If

        ' IRCount is the length of the sweep path, and it bounds the loop: sweeping stops once the
        ' current point is farther than this from the path start.
        IRCount = DistPtoP(m_assistLine.s, m_assistLine.e)

        ' The swept line passes through the current path point with direction LPos - RPos, and its
        ' length equals the LPos-RPos distance.
        assistLine.s = m_assistLine.s
        assistLine.e.X = assistLine.s.X + LPos.X - RPos.X
        assistLine.e.Y = assistLine.s.Y + LPos.Y - RPos.Y
        arrLine = New LINESEG
        m_LineLeft = New LINESEG
        m_LineRigth = New LINESEG
        ' m counts accepted bars. The first bar's ends go to m_Ls and m_Rs, and every later bar
        ' overwrites m_Le and m_Re, so the last bar is left there when the loop ends.
        m = 1
        While DistPtoP(assistLine.s, m_assistLine.s) <= IRCount
            ' A bar is formed only where the swept line meets the trimmed arc and also crosses the
            ' trimmed right segment within its ends. Steps that fail either test add nothing but
            ' still advance the sweep.
            If ClPoint1(ArcLeft.pCenter, ArcLeft.r, assistLine, LPos1, RPos1) And (OnArc(ArcLeft, LPos1) Or OnArc(ArcLeft, RPos1)) Then
                If LineIntersect(assistLine, AdLine, PosInter) = True And OnLine(AdLine.s, AdLine.e, PosInter) Then
                    ' When both circle crossings lie on the arc, LPos1 is taken.
                    If OnArc(ArcLeft, LPos1) Then
                        PosArc = LPos1
                    Else
                        PosArc = RPos1
                    End If
                    If m = 1 Then
                        m_Ls = PosArc
                        m_Rs = PosInter
                    Else
                        m_Le = PosArc
                        m_Re = PosInter
                    End If
                    m = m + 1
                    ' With a left extension, ClPoint1 gives the two points at that distance from
                    ' the arc crossing along the bar. Without one, both candidates are the
                    ' crossing itself.
                    If iLeftLenght > 0 Then
                        m_LineLeft.s = PosArc
                        m_LineLeft.e = PosInter
                        ClPoint1(PosArc, iLeftLenght * sngBiLiChi, m_LineLeft, LPos1, RPos1)
                    Else
                        zero2 = PosArc
                        LPos1 = zero2
                        RPos1 = zero2
                    End If
                    ' Does the same for the right end around the segment crossing, leaving the
                    ' candidates in Zero and Zero1.
                    If iRigthLenght > 0 Then
                        m_LineRigth.s = PosArc
                        m_LineRigth.e = PosInter
                        ClPoint1(PosInter, iRigthLenght * sngBiLiChi, m_LineRigth, Zero, Zero1)
                    Else
                        PosEnd = PosInter
                        Zero = PosEnd
                        Zero1 = PosEnd
                    End If
                    ' The extended bar uses whichever candidate pair is farthest apart, so each
                    ' end goes outward past its edge. Example: crossings at 10 and 90 with
                    ' extensions of 5 give candidates 5/15 and 85/95; 5 to 95 is the largest
                    ' distance (90) and is taken. The distances are compared as rounded Integers.
                    If iLeftLenght > 0 And iRigthLenght > 0 Then
                        L1d1 = DistPtoP(LPos1, Zero)
                        L1d2 = DistPtoP(LPos1, Zero1)
                        il2d1 = DistPtoP(RPos1, Zero)
                        il2d2 = DistPtoP(RPos1, Zero1)
                        If L1d1 > L1d2 And L1d1 > il2d1 And L1d1 > il2d2 Then
                            zero2 = LPos1
                            PosEnd = Zero

                        ElseIf L1d2 > L1d1 And L1d2 > il2d1 And L1d2 > il2d2 Then
                            zero2 = LPos1
                            PosEnd = Zero1
                        ElseIf il2d1 > L1d1 And il2d1 > L1d2 And il2d1 > il2d2 Then
                            zero2 = RPos1
                            PosEnd = Zero
                        ElseIf il2d2 > L1d1 And il2d2 > L1d2 And il2d2 > il2d1 Then
                            zero2 = RPos1
                            PosEnd = Zero1
                        End If
                    ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                        L1d1 = DistPtoP(LPos1, Zero)
                        il2d1 = DistPtoP(RPos1, Zero)
                        If L1d1 > il2d1 Then
                            zero2 = LPos1
                        Else
                            zero2 = RPos1
                        End If
                    ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                        il1d1 = DistPtoP(LPos1, Zero)
                        il1d2 = DistPtoP(LPos1, Zero1)
                        If il1d1 > il1d2 Then
                            PosEnd = Zero
                        Else
                            PosEnd = Zero1
                        End If
                    End If
                    arrLine.s = zero2
                    arrLine.e = PosEnd
                    ' The bar is kept only if GetInterP finds it meeting both the left pieces and
                    ' the right pieces. Both results go to AddGangJin along with the bar's ends.
                    GGL = GetInterP(arrLine, arrObjLeft)
                    GGR = GetInterP(arrLine, arrObjRight)
                    If Not GGL Is Nothing And Not GGR Is Nothing Then
                        AddGangJin(zero2, PosEnd, GGL, GGR)
                    End If
                End If
            End If

            ' Advances the current path point by dis2 along m_assistLine, taking the ClPoint1
            ' candidate closer to the path end so the sweep moves forward.
            If ClPoint1(assistLine.s, dis2, m_assistLine, Zero, Zero1) Then
                If DistPtoP(m_assistLine.e, Zero) < DistPtoP(m_assistLine.e, Zero1) Then
                    assistLine.s = Zero
                Else
                    assistLine.s = Zero1
                End If
            End If
            ' Rebuilds the swept line through the new point with the unchanged direction.
            assistLine.e.X = assistLine.s.X + LPos.X - RPos.X
            assistLine.e.Y = assistLine.s.Y + LPos.Y - RPos.Y

        End While
    End Sub

    ''' <summary>
    ''' Mirrors the arc-line variant with the sides swapped: the left edge is straight and the right
    ''' edge is the arc, so segment crossings become left bar ends and arc crossings become right
    ''' ones.
    ''' </summary>
    Private Sub CountGangJinLineArc1()
        arrSteels.Clear()
        Dim ArcRight As ARCSEG
        Dim A_Right_Arrline1, A_Right_Arrline2 As New ArrayList
        Dim arrLine As LINESEG
        Dim GGR, GGL As cls_GangJinInterP
        Dim assistline As LINESEG
        Dim m, i As Integer
        Dim AngR, AngLen As Single
        Dim j, k As Integer
        Dim m_assistLine, m_LineLeft, m_LineRigth As LINESEG
        Dim LPos1, RPos1, PosInter, PosArc, PosEnd As PointF
        Dim maxx, maxy, minx, miny As Single
        Dim Pts() As PointF
        Dim arrItem As Object
        Dim SPS, EPS, Zero, Zero1, zero2, s11, s12 As PointF
        Dim dis1, dis2 As Single
        Dim IRCount As Single
        Dim L1d1, L1d2, l2d1, l2d2 As Integer
        Dim il1d1, il1d2, il2d1, il2d2 As Integer
        Dim iMin1, imin2, iMax As Integer
        Dim aglengtharc As Single


        Dim AdLine As LINESEG

        ' Applies the same edge reduction to arrObjLeft, which must hold only LINESEG items.
        ' arrObjRight must start with an ARCSEG that supplies the circle.
        Dim arrpoints As New ArrayList
        For Each arrItem In arrObjLeft
            arrpoints.Add(CType(arrItem, LINESEG).s)
            arrpoints.Add(CType(arrItem, LINESEG).e)


        Next
        arrpoints.Sort(New clsSortPointF)
        SPS = arrpoints.Item(0)
        EPS = arrpoints.Item(arrpoints.Count - 1)

        AdLine = New LINESEG
        AdLine.s = SPS
        AdLine.e = EPS

        ArcRight = New ARCSEG
        ArcRight.s = GetArcsStartP(arrObjRight)
        ArcRight.e = GetArcsEndP(arrObjRight)
        ArcRight.r = CType(arrObjRight.Item(0), ARCSEG).r
        ArcRight.pCenter = CType(arrObjRight.Item(0), ARCSEG).pCenter
        ArcRight.BeginAngle = GetAngleBegin(ArcRight.pCenter, ArcRight.s)
        ArcRight.AngleLen = GetAngleEnd(ArcRight.pCenter, ArcRight.s, ArcRight.e) - ArcRight.BeginAngle

        dis1 = GetZhiZhuoBianDis() * sngBiLiChi
        dis2 = (iJMDis * sngBiLiChi)
        If ClPoint1(AdLine.s, dis1, AdLine, Zero, Zero1) Then
            If DistPtoP(AdLine.e, Zero) < DistPtoP(AdLine.e, Zero1) Then
                AdLine.s = Zero
            Else
                AdLine.s = Zero1
            End If
        End If
        If ClPoint1(AdLine.e, dis1, AdLine, Zero, Zero1) Then
            If DistPtoP(AdLine.s, Zero) < DistPtoP(AdLine.s, Zero1) Then
                AdLine.e = Zero
            Else
                AdLine.e = Zero1
            End If
        End If

        If c2point(ArcRight.s, dis1, ArcRight.pCenter, ArcRight.r, Zero, Zero1) Then
            If OnArc(ArcRight, Zero) Then
                ArcRight.s = Zero
            ElseIf OnArc(ArcRight, Zero1) Then
                ArcRight.s = Zero1
            End If
        End If
        If c2point(ArcRight.e, dis1, ArcRight.pCenter, ArcRight.r, Zero, Zero1) Then
            If OnArc(ArcRight, Zero) Then
                ArcRight.e = Zero
            ElseIf OnArc(ArcRight, Zero1) Then
                ArcRight.e = Zero1
            End If
        End If
        ArcRight.BeginAngle = GetAngleBegin(ArcRight.pCenter, ArcRight.s)
        ArcRight.AngleLen = GetAngleEnd(ArcRight.pCenter, ArcRight.s, ArcRight.e) - ArcRight.BeginAngle
        ' Samples the arc every 2 angle units for the bounding box, exactly as in the arc-line
        ' variant.
        aglengtharc = ArcRight.AngleLen / 2
        ReDim Preserve Pts(3)
        Pts(0) = AdLine.s
        Pts(1) = AdLine.e
        Pts(2) = ArcRight.s
        Pts(3) = ArcRight.e
        j = 4
        For i = 1 To aglengtharc - 1
            ReDim Preserve Pts(j)
            Pts(j) = Rotate(ArcRight.pCenter, ArcRight.s, i * 2)
            j = j + 1
        Next
        s11 = GetMaxX(Pts)
        maxx = s11.X
        s11 = GetMaxY(Pts)
        maxy = s11.Y
        s11 = GetMinX(Pts)
        minx = s11.X
        s11 = GetMinY(Pts)
        miny = s11.Y

        assistLine = New LINESEG
        assistLine.s = LPos
        assistLine.e = RPos
        k = alpha180Angle(assistLine)
        m_assistLine = New LINESEG
        If Abs(k - 90) <= 1 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = miny
        ElseIf Abs(k - 180) <= 1 Or k <= 1 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = minx
            m_assistLine.e.Y = maxy
        ElseIf k < 90 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = maxy
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = miny
            il1d1 = alpha180Angle(m_assistLine)
            il1d2 = 90 - Abs(il1d1 - k)
            dis2 = dis2 / Cos(il1d2 * (Pi / 180))
        ElseIf k > 90 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = maxy
            il1d1 = alpha180Angle(m_assistLine)
            il1d2 = Abs(k - 90 - il1d1)
            dis2 = dis2 / Cos(il1d2 * (Pi / 180))
        End If

        IRCount = DistPtoP(m_assistLine.s, m_assistLine.e)

        assistLine.s = m_assistLine.s
        assistLine.e.X = assistLine.s.X + LPos.X - RPos.X
        assistLine.e.Y = assistLine.s.Y + LPos.Y - RPos.Y
        arrLine = New LINESEG
        m_LineLeft = New LINESEG
        m_LineRigth = New LINESEG
        m = 1
        While DistPtoP(assistLine.s, m_assistLine.s) <= IRCount

            ' Here the segment crossing is tested first and the arc second; a bar still needs
            ' both. When both circle crossings lie on the arc, Zero is taken.
            If LineIntersect(assistLine, AdLine, PosInter) = True And OnLine(AdLine.s, AdLine.e, PosInter) Then
                If ClPoint1(ArcRight.pCenter, ArcRight.r, assistLine, Zero, Zero1) And (OnArc(ArcRight, Zero) Or OnArc(ArcRight, Zero1)) Then
                    If OnArc(ArcRight, Zero) Then
                        PosArc = Zero
                    Else
                        PosArc = Zero1
                    End If
                    ' m_Ls and m_Le receive the segment crossing, and m_Rs and m_Re the arc
                    ' crossing, so left and right stay as drawn.
                    If m = 1 Then
                        m_Ls = PosInter
                        m_Rs = PosArc
                    Else
                        m_Le = PosInter
                        m_Re = PosArc
                    End If
                    m = m + 1
                    ' Extensions are measured from the segment crossing on the left and from the
                    ' arc crossing on the right. The same farthest-pair rule then picks the
                    ' outward ends.
                    If iLeftLenght > 0 Then
                        m_LineLeft.s = PosInter
                        m_LineLeft.e = PosArc
                        ClPoint1(PosInter, iLeftLenght * sngBiLiChi, m_LineLeft, LPos1, RPos1)
                    Else
                        zero2 = PosInter
                        LPos1 = zero2
                        RPos1 = zero2
                    End If
                    If iRigthLenght > 0 Then
                        m_LineRigth.s = PosInter
                        m_LineRigth.e = PosArc
                        ClPoint1(PosArc, iRigthLenght * sngBiLiChi, m_LineRigth, Zero, Zero1)
                    Else
                        PosEnd = PosArc
                        Zero = PosEnd
                        Zero1 = PosEnd
                    End If
                    If iLeftLenght > 0 And iRigthLenght > 0 Then
                        L1d1 = DistPtoP(LPos1, Zero)
                        L1d2 = DistPtoP(LPos1, Zero1)
                        il2d1 = DistPtoP(RPos1, Zero)
                        il2d2 = DistPtoP(RPos1, Zero1)
                        If L1d1 > L1d2 And L1d1 > il2d1 And L1d1 > il2d2 Then
                            zero2 = LPos1
                            PosEnd = Zero
                        ElseIf L1d2 > L1d1 And L1d2 > il2d1 And L1d2 > il2d2 Then
                            zero2 = LPos1
                            PosEnd = Zero1
                        ElseIf il2d1 > L1d1 And il2d1 > L1d2 And il2d1 > il2d2 Then
                            zero2 = RPos1
                            PosEnd = Zero
                        ElseIf il2d2 > L1d1 And il2d2 > L1d2 And il2d2 > il2d1 Then
                            zero2 = RPos1
                            PosEnd = Zero1
                        End If
                    ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                        L1d1 = DistPtoP(LPos1, Zero)
                        il2d1 = DistPtoP(RPos1, Zero)
                        If L1d1 > il2d1 Then
                            zero2 = LPos1
                        Else
                            zero2 = RPos1
                        End If
                    ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                        il1d1 = DistPtoP(LPos1, Zero)
                        il1d2 = DistPtoP(LPos1, Zero1)
                        If il1d1 > il1d2 Then
                            PosEnd = Zero
                        Else
                            PosEnd = Zero1
                        End If
                    End If
                    arrLine.s = zero2
                    arrLine.e = PosEnd
                    A_Right_Arrline1.Add(zero2)
                    A_Right_Arrline2.Add(PosEnd)
                    GGL = GetInterP(arrLine, arrObjLeft)
                    GGR = GetInterP(arrLine, arrObjRight)
                    If Not GGL Is Nothing And Not GGR Is Nothing Then
                        AddGangJin(zero2, PosEnd, GGL, GGR)
                    End If
                End If
            End If

            ' Makes the same forward step of dis2 along the sweep path.
            If ClPoint1(assistLine.s, dis2, m_assistLine, Zero, Zero1) Then
                If DistPtoP(m_assistLine.e, Zero) < DistPtoP(m_assistLine.e, Zero1) Then
                    assistLine.s = Zero
                Else
                    assistLine.s = Zero1
                End If
            End If
            assistLine.e.X = assistLine.s.X + LPos.X - RPos.X
            assistLine.e.Y = assistLine.s.Y + LPos.Y - RPos.Y
        End While

    End Sub

    '计算钢筋_直线直线
    Private Sub CountGangJinLineLine1()
        arrSteels.Clear()

        ' Without a left edge nothing is laid out. With a left edge but no right one, the work
        ' goes to CountGangJin0 instead.
        If arrObjLeft.Count <= 0 Then
            Exit Sub
        End If
        If arrObjRight.Count <= 0 Then
            CountGangJin0()
            Exit Sub
        End If
        Dim A_Right_Arrline1, A_Right_Arrline2 As New ArrayList
        Dim A_Left_Arrline1, A_Left_Arrline2 As New ArrayList

        Dim arrLine As LINESEG
        Dim GGR, GGL As cls_GangJinInterP
        Dim assistline As LINESEG
        Dim m, i As Integer
        Dim AngR, AngLen As Single
        Dim j, k As Integer
        Dim m_assistLine As LINESEG
        Dim m_LineLeft, m_LineRigth As LINESEG
        Dim LPos1, RPos1, PosInter, PosInter1, PosEnd As PointF
        Dim maxx, maxy, minx, miny As Single
        Dim Pts() As PointF
        Dim arrItem As Object
        Dim SPS, EPS, Zero, Zero1, zero2, s11, s12 As PointF
        Dim dis1, dis2 As Single
        Dim IRCount As Single
        Dim L1d1, L1d2, l2d1, l2d2 As Integer
        Dim il1d1, il1d2, il2d1, il2d2 As Integer
        Dim iMin1, imin2, iMax As Integer
        Dim aglengtharc As Integer
        ' Both edges are reduced to single segments: AdLine from the left pieces, then AdLine1
        ' from the right pieces, reusing arrpoints after clearing it.
        Dim arrpoints As New ArrayList
        For Each arrItem In arrObjLeft
            arrpoints.Add(CType(arrItem, LINESEG).s)
            arrpoints.Add(CType(arrItem, LINESEG).e)
        Next
        arrpoints.Sort(New clsSortPointF)
        SPS = arrpoints.Item(0)
        EPS = arrpoints.Item(arrpoints.Count - 1)
        Dim AdLine, AdLine1 As LINESEG
        AdLine = New LINESEG
        AdLine.s = SPS
        AdLine.e = EPS
        arrpoints.Clear()
        For Each arrItem In arrObjRight
            arrpoints.Add(CType(arrItem, LINESEG).s)
            arrpoints.Add(CType(arrItem, LINESEG).e)
        Next
        arrpoints.Sort(New clsSortPointF)
        SPS = arrpoints.Item(0)
        EPS = arrpoints.Item(arrpoints.Count - 1)
        AdLine1 = New LINESEG
        AdLine1.s = SPS
        AdLine1.e = EPS
        dis1 = GetZhiZhuoBianDis() * sngBiLiChi
        dis2 = (iJMDis * sngBiLiChi)
        If ClPoint1(AdLine.s, dis1, AdLine, Zero, Zero1) Then
            If DistPtoP(AdLine.e, Zero) < DistPtoP(AdLine.e, Zero1) Then
                AdLine.s = Zero
            Else
                AdLine.s = Zero1
            End If
        End If
        If ClPoint1(AdLine.e, dis1, AdLine, Zero, Zero1) Then
            If DistPtoP(AdLine.s, Zero) < DistPtoP(AdLine.s, Zero1) Then
                AdLine.e = Zero
            Else
                AdLine.e = Zero1
            End If
        End If

        ' Trims the right segment by dis1 at both ends with the same inward rule.
        If ClPoint1(AdLine1.s, dis1, AdLine1, Zero, Zero1) Then
            If DistPtoP(AdLine1.e, Zero) < DistPtoP(AdLine1.e, Zero1) Then
                AdLine1.s = Zero
            Else
                AdLine1.s = Zero1
            End If
        End If
        If ClPoint1(AdLine1.e, dis1, AdLine1, Zero, Zero1) Then
            If DistPtoP(AdLine1.s, Zero) < DistPtoP(AdLine1.s, Zero1) Then
                AdLine1.e = Zero
            Else
                AdLine1.e = Zero1
            End If
        End If

        ' With no arc, the bounding box comes from the four trimmed ends alone.
        ReDim Pts(3)
        Pts(0) = AdLine1.s
        Pts(1) = AdLine1.e
        Pts(2) = AdLine.s
        Pts(3) = AdLine.e
        s11 = GetMaxX(Pts)
        maxx = s11.X
        s11 = GetMaxY(Pts)
        maxy = s11.Y
        s11 = GetMinX(Pts)
        minx = s11.X
        s11 = GetMinY(Pts)
        miny = s11.Y
        assistLine = New LINESEG
        assistLine.s = LPos
        assistLine.e = RPos
        k = alpha180Angle(assistLine)
        m_assistLine = New LINESEG
        If Abs(k - 90) <= 1 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = miny
        ElseIf Abs(k - 180) <= 1 Or k <= 1 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = minx
            m_assistLine.e.Y = maxy
        ElseIf k < 90 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = maxy
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = miny
            il1d1 = alpha180Angle(m_assistLine)
            il1d2 = 90 - Abs(il1d1 - k)
            dis2 = dis2 / Cos(il1d2 * (Pi / 180))
        ElseIf k > 90 Then
            m_assistLine.s.X = minx
            m_assistLine.s.Y = miny
            m_assistLine.e.X = maxx
            m_assistLine.e.Y = maxy
            il1d1 = alpha180Angle(m_assistLine)
            il1d2 = Abs(k - 90 - il1d1)
            dis2 = dis2 / Cos(il1d2 * (Pi / 180))
        End If
        IRCount = DistPtoP(m_assistLine.s, m_assistLine.e)
        assistLine.s = m_assistLine.s
        assistLine.e.X = assistLine.s.X + LPos.X - RPos.X
        assistLine.e.Y = assistLine.s.Y + LPos.Y - RPos.Y
        arrLine = New LINESEG
        m_LineLeft = New LINESEG
        m_LineRigth = New LINESEG
        m = 1
        Dim bstop As Boolean
        bstop = False
        ' A bar needs the swept line to cross both trimmed segments within their ends.
        While DistPtoP(assistLine.s, m_assistLine.s) <= IRCount
            If LineIntersect(assistLine, AdLine, PosInter) = True And OnLine(AdLine.s, AdLine.e, PosInter) Then
                If LineIntersect(assistLine, AdLine1, PosInter1) = True And OnLine(AdLine1.s, AdLine1.e, PosInter1) Then
                    If m = 1 Then
                        m_Ls = PosInter
                        m_Rs = PosInter1
                    Else
                        m_Le = PosInter
                        m_Re = PosInter1
                    End If
                    m = m + 1
                    ' Extends from PosInter on the left and PosInter1 on the right, then resolves
                    ' the ends by the farthest-pair rule.
                    If iLeftLenght > 0 Then
                        m_LineLeft.s = PosInter
                        m_LineLeft.e = PosInter1
                        ClPoint1(PosInter, iLeftLenght * sngBiLiChi, m_LineLeft, LPos1, RPos1)
                    Else
                        zero2 = PosInter
                        LPos1 = zero2
                        RPos1 = zero2
                    End If
                    If iRigthLenght > 0 Then
                        m_LineRigth.s = PosInter
                        m_LineRigth.e = PosInter1
                        ClPoint1(PosInter1, iRigthLenght * sngBiLiChi, m_LineRigth, Zero, Zero1)
                    Else
                        PosEnd = PosInter1
                        Zero = PosEnd
                        Zero1 = PosEnd
                    End If
                    If iLeftLenght > 0 And iRigthLenght > 0 Then
                        L1d1 = DistPtoP(LPos1, Zero)
                        L1d2 = DistPtoP(LPos1, Zero1)
                        il2d1 = DistPtoP(RPos1, Zero)
                        il2d2 = DistPtoP(RPos1, Zero1)
                        If L1d1 > L1d2 And L1d1 > il2d1 And L1d1 > il2d2 Then
                            zero2 = LPos1
                            PosEnd = Zero
                        ElseIf L1d2 > L1d1 And L1d2 > il2d1 And L1d2 > il2d2 Then
                            zero2 = LPos1
                            PosEnd = Zero1
                        ElseIf il2d1 > L1d1 And il2d1 > L1d2 And il2d1 > il2d2 Then
                            zero2 = RPos1
                            PosEnd = Zero
                        ElseIf il2d2 > L1d1 And il2d2 > L1d2 And il2d2 > il2d1 Then
                            zero2 = RPos1
                            PosEnd = Zero1
                        End If
                    ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                        L1d1 = DistPtoP(LPos1, Zero)
                        il2d1 = DistPtoP(RPos1, Zero)
                        If L1d1 > il2d1 Then
                            zero2 = LPos1
                        Else
                            zero2 = RPos1
                        End If
                    ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                        il1d1 = DistPtoP(LPos1, Zero)
                        il1d2 = DistPtoP(LPos1, Zero1)
                        If il1d1 > il1d2 Then
                            PosEnd = Zero
                        Else
                            PosEnd = Zero1
                        End If
                    End If
                    arrLine.s = zero2
                    arrLine.e = PosEnd
                    A_Right_Arrline1.Add(zero2)
                    A_Right_Arrline2.Add(PosEnd)
                    A_Left_Arrline1.Add(zero2)
                    A_Left_Arrline2.Add(PosEnd)

                    GGL = GetInterP(arrLine, arrObjLeft)
                    GGR = GetInterP(arrLine, arrObjRight)
                    If Not GGL Is Nothing And Not GGR Is Nothing Then
                        AddGangJin(zero2, PosEnd, GGL, GGR)
                    End If
                End If
            End If

            If ClPoint1(assistLine.s, dis2, m_assistLine, Zero, Zero1) Then
                If DistPtoP(m_assistLine.e, Zero) < DistPtoP(m_assistLine.e, Zero1) Then
                    assistLine.s = Zero
                Else
                    assistLine.s = Zero1
                End If
            End If
            assistLine.e.X = assistLine.s.X + LPos.X - RPos.X
            assistLine.e.Y = assistLine.s.Y + LPos.Y - RPos.Y
            ' bstop ends the loop right after the extra pass set up below.
            If bstop Then
                Exit While
            End If
            'CountGsFs
            If iCountGsFs = 2 Or iCountGsFs = 3 Then
                If (DistPtoP(assistLine.s, m_assistLine.s) > IRCount) Then
                    assistLine.s = m_assistLine.e
                    assistLine.e.X = assistLine.s.X + LPos.X - RPos.X
                    assistLine.e.Y = assistLine.s.Y + LPos.Y - RPos.Y
                    bstop = True
                End If
            End If
        End While

    End Sub


End Class
