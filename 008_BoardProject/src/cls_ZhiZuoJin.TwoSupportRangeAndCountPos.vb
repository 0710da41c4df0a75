' Computes a closed outline between a left and a right boundary element, formats a bar
' specification string, and places the member from picked points. The element lists arrObjLeft and
' arrObjRight decide every path: each method looks only at the type (LINESEG or ARCSEG) of the
' first item on each side. If the right list is empty, each path drops to the single-side
' routines. The outline builder reads m_Ls/m_Le and m_Rs/m_Re and may swap each pair in place, so
' those fields stay ordered along their arc afterwards. The CountPos overloads that take points
' store them in m_Lpos/m_Rpos, and the parameterless overload later reuses those stored values.
Option Strict Off
Option Explicit On
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base


    '按照分布筋区要求生成
    '//////////////////////////////////////////////////////////////////////////
    ' 函数：     CountShuangZhiZuoFenBuJinFanWei
    ' 功能：     生成双支座分布筋范围
    '//////////////////////////////////////////////////////////////////////////
    Private Function CountShuangZhiZuoFenBuJinFanWei() As POLYEHOME
        '判断元素类型是直线或弧线

        Dim ObjArray As ArrayList
        Dim PolyHome As POLYEHOME

        Dim LeftL As LINESEG
        Dim RightL As LINESEG
        Dim LeftA As ARCSEG
        Dim RightA As ARCSEG

        Dim linetmp As LINESEG
        Dim linetmp1 As LINESEG
        Dim linetmp2 As LINESEG
        Dim arctmp As ARCSEG

        ' ptOutL1..ptOutL4 hold the corners of the all-line case. ptOutA1..ptOutA4 receive the two
        ' candidate crossings that ClPoint1 reports for each circle and edge line. These are
        ' reused across the branches below.
        Dim ptOutL1 As PointF
        Dim ptOutL2 As PointF
        Dim ptOutL3 As PointF
        Dim ptOutL4 As PointF

        Dim ptOutA1 As PointF
        Dim ptOutA2 As PointF
        Dim ptOutA3 As PointF
        Dim ptOutA4 As PointF

        Dim ptInL1 As PointF
        Dim ptInL2 As PointF

        ' With no right element, the single-side outline is returned. This test must come before
        ' the arrObjRight.Item(0) accesses below. If the first items form none of the four handled
        ' type pairs, no branch returns and the function yields Nothing.
        If arrObjRight.Count <= 0 Then
            Return CountDanZhiZuoFenBuJinFanWei()
        End If

        ObjArray = New ArrayList

        '左边为直线右边为直线
        If arrObjLeft.Item(0).GetType Is GetType(LINESEG) And arrObjRight.Item(0).GetType Is GetType(LINESEG) Then
            ' Line–line case: the result is a four-edge region bounded by the two cross edges
            ' through the left element's ends and by lines through LPos and RPos parallel to the
            ' two elements. Example, when the lines carrying these segments are intersected: left
            ' (0,0)-(0,10), right (100,0)-(100,10), LPos (20,5), RPos (80,5). The region comes out
            ' as the rectangle with corners (20,0), (80,0), (20,10) and (80,10).
            LeftL = New LINESEG
            RightL = New LINESEG
            LeftL.s = m_Ls
            LeftL.e = m_Le
            RightL.s = m_Rs
            RightL.e = m_Re
            linetmp = New LINESEG
            linetmp1 = New LINESEG
            Dim LL As New LINESEG
            Dim LL1 As New LINESEG
            '-----------------取几条线段----------------'
            linetmp.s = LeftL.s
            ' The cross edges only need a direction, LPos−RPos, so their far end is the start
            ' point shifted by that vector. In the example this gives (0,0)→(-60,0) and
            ' (0,10)→(-60,10).
            linetmp.e.X = linetmp.s.X + LPos.X - RPos.X
            linetmp.e.Y = linetmp.s.Y + LPos.Y - RPos.Y
            linetmp1.s = LeftL.e
            linetmp1.e.X = linetmp1.s.X + LPos.X - RPos.X
            linetmp1.e.Y = linetmp1.s.Y + LPos.Y - RPos.Y

            LL.s = LPos
            ' LL passes through LPos parallel to the left element (direction s−e). LL1 passes
            ' through RPos parallel to the right element. These become the two side edges cut at
            ' the picked points.
            LL.e.X = LL.s.X + LeftL.s.X - LeftL.e.X
            LL.e.Y = LL.s.Y + LeftL.s.Y - LeftL.e.Y

            LL1.s = RPos
            LL1.e.X = LL1.s.X + RightL.s.X - RightL.e.X
            LL1.e.Y = LL1.s.Y + RightL.s.Y - RightL.e.Y
            '求与左边的直线交点
            If Not LineIntersect(linetmp, LL, ptOutL1) Or Not LineIntersect(linetmp, LL1, ptOutL2) Then
                Return Nothing
            End If
            If Not LineIntersect(linetmp1, LL, ptOutL3) Or Not LineIntersect(linetmp1, LL1, ptOutL4) Then
                Return Nothing
            End If

            PolyHome = New POLYEHOME
            ' The four temporaries are reused as the final edges. Each corner is shared by exactly
            ' two edges (L1–L2, L3–L1, L4–L3, L2–L4), so the outline closes.
            linetmp.s = ptOutL1
            linetmp.e = ptOutL2

            LL.s = ptOutL3
            LL.e = ptOutL1

            linetmp1.s = ptOutL4
            linetmp1.e = ptOutL3

            LL1.s = ptOutL2
            LL1.e = ptOutL4

            linetmp.DrawMode = cls_Base.GraphicDrawMode.Selected
            linetmp1.DrawMode = cls_Base.GraphicDrawMode.Selected
            LL.DrawMode = cls_Base.GraphicDrawMode.Selected
            LL1.DrawMode = cls_Base.GraphicDrawMode.Selected
            ' Stored as linetmp, linetmp1, LL1, LL, so neighbouring list items are not always
            ' adjoining edges.
            PolyHome.arrObj.Add(linetmp)
            PolyHome.arrObj.Add(linetmp1)
            PolyHome.arrObj.Add(LL1)
            PolyHome.arrObj.Add(LL)
            Return PolyHome
        ElseIf arrObjLeft.Item(0).GetType Is GetType(ARCSEG) And arrObjRight.Item(0).GetType Is GetType(LINESEG) Then   '左边为弧线右边为直线
            ' LeftA spans the whole left element list, from GetArcsStartP to GetArcsEndP. It
            ' serves only as the reference start for measuring where m_Ls and m_Le lie along the
            ' arc.
            LeftA = New ARCSEG
            LeftA.s = Me.GetArcsStartP(arrObjLeft)
            LeftA.e = Me.GetArcsEndP(arrObjLeft)
            LeftA.r = CType(arrObjLeft.Item(0), ARCSEG).r
            LeftA.pCenter = CType(arrObjLeft.Item(0), ARCSEG).pCenter
            LeftA.BeginAngle = Me.GetAngleBegin(LeftA.pCenter, LeftA.s)
            Dim m_l1 As Integer
            Dim m_l2 As Integer
            ' Angular offsets of the two left points from the arc start, held as Integer, so
            ' fractions are rounded. Example: BeginAngle 30, m_Ls at 120 and m_Le at 60 give m_l1
            ' = 90 and m_l2 = 30, which triggers the swap.
            m_l1 = Me.GetAngleEnd(LeftA.pCenter, LeftA.s, m_Ls) - LeftA.BeginAngle
            m_l2 = Me.GetAngleEnd(LeftA.pCenter, LeftA.s, m_Le) - LeftA.BeginAngle
            Dim arcL As New ARCSEG
            ' The swap writes back to the fields, so after this call m_Ls always precedes m_Le
            ' along the left arc. This matters to any later code that reads them.
            If m_l1 > m_l2 Then
                Dim Ptmp As PointF
                Ptmp = m_Ls
                m_Ls = m_Le
                m_Le = Ptmp
            End If
            arcL.s = m_Ls
            arcL.e = m_Le

            arcL.r = CType(arrObjLeft.Item(0), ARCSEG).r
            arcL.pCenter = CType(arrObjLeft.Item(0), ARCSEG).pCenter
            ' arcL is the part of the left circle between the ordered points. Its AngleLen is
            ' measured with GetAngleEnd from its own start angle.
            arcL.BeginAngle = Me.GetAngleBegin(arcL.pCenter, arcL.s)
            arcL.AngleLen = Me.GetAngleEnd(arcL.pCenter, arcL.s, arcL.e) - arcL.BeginAngle

            RightL = New LINESEG
            RightL.s = m_Rs
            RightL.e = m_Re
            '计算分布筋的轮廓点
            linetmp = New LINESEG
            linetmp1 = New LINESEG
            arctmp = New ARCSEG
            linetmp.s = arcL.s
            ' As in the line case, the cross edges leave the arc's two ends in direction
            ' LPos−RPos.
            linetmp.e.X = linetmp.s.X + LPos.X - RPos.X
            linetmp.e.Y = linetmp.s.Y + LPos.Y - RPos.Y

            linetmp1.s = arcL.e
            linetmp1.e.X = linetmp1.s.X + LPos.X - RPos.X
            linetmp1.e.Y = linetmp1.s.Y + LPos.Y - RPos.Y

            arctmp.pCenter = arcL.pCenter

            ' arctmp is concentric with the left arc, and its radius is the distance from the
            ' centre to LPos, so the curved edge of the outline passes through LPos.
            arctmp.r = cls_Base.DistPtoP(LPos, arcL.pCenter)
            linetmp2 = New LINESEG
            linetmp2.s = RPos
            ' linetmp2 passes through RPos parallel to the right element. It is the straight side
            ' that closes the outline on the right.
            linetmp2.e.X = linetmp2.s.X + RightL.s.X - RightL.e.X
            linetmp2.e.Y = linetmp2.s.Y + RightL.s.Y - RightL.e.Y
            '轮廓的线与圆的圆心到距离小于半径时
            If arctmp.r < arcL.r Then
                '左边
                Dim ptLocal1 As PointF
                Dim ptLocal2 As PointF
                ' ClPoint1 returns nonzero when the circle meets the edge line, and it fills two
                ' candidate points. The one nearer linetmp.s, the edge's end on the left arc, is
                ' kept, which discards the crossing on the far side of the circle.
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp, ptOutA1, ptOutA2) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA1, linetmp.s) < cls_Base.DistPtoP(ptOutA2, linetmp.s) Then '靠近基准点的那个点
                        ptLocal1 = ptOutA1
                    Else
                        ptLocal1 = ptOutA2
                    End If
                Else
                    Return Nothing
                End If
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp1, ptOutA3, ptOutA4) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA3, linetmp1.s) < cls_Base.DistPtoP(ptOutA4, linetmp1.s) Then '靠近基准点的那个点
                        ptLocal2 = ptOutA3
                    Else
                        ptLocal2 = ptOutA4
                    End If
                Else
                    Return Nothing
                End If

                '右边
                If Not LineIntersect(linetmp, linetmp2, ptInL1) Or Not LineIntersect(linetmp1, linetmp2, ptInL2) Then
                    ' Both cross edges must meet the line through RPos; otherwise no outline is
                    ' returned.
                    Return Nothing
                End If
                '-----------------
                arctmp.s = ptLocal1
                ' The outline becomes: the concentric arc ptLocal1→ptLocal2, the two cross edges
                ' from the arc to ptInL1/ptInL2, and the right side ptInL1→ptInL2.
                arctmp.e = ptLocal2
                arctmp.BeginAngle = Me.GetAngleBegin(arctmp.pCenter, arctmp.s)
                arctmp.AngleLen = Me.GetAngleEnd(arctmp.pCenter, arctmp.s, arctmp.e) - arctmp.BeginAngle
                linetmp2.s = ptInL1
                linetmp2.e = ptInL2
                linetmp.s = ptLocal1
                linetmp.e = ptInL1
                linetmp1.s = ptLocal2
                linetmp1.e = ptInL2

                Dim polyhome1 As New POLYEHOME
                linetmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp1.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp2.DrawMode = cls_Base.GraphicDrawMode.Selected
                arctmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                ' Stored as the two cross edges, then the right side, then the arc.
                polyhome1.arrObj.Add(linetmp)
                polyhome1.arrObj.Add(linetmp1)
                polyhome1.arrObj.Add(linetmp2)
                polyhome1.arrObj.Add(arctmp)
                Return polyhome1
            Else
                '左边
                Dim ptLocal1 As PointF
                Dim ptLocal2 As PointF
                ' The same crossing and closing steps are applied when the concentric circle is at
                ' least as large as the left arc.
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp, ptOutA1, ptOutA2) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA1, linetmp.s) < cls_Base.DistPtoP(ptOutA2, linetmp.s) Then '靠近基准点的那个点
                        ptLocal1 = ptOutA1
                    Else
                        ptLocal1 = ptOutA2
                    End If
                Else
                    Return Nothing
                End If
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp1, ptOutA3, ptOutA4) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA3, linetmp1.s) < cls_Base.DistPtoP(ptOutA4, linetmp1.s) Then '靠近基准点的那个点
                        ptLocal2 = ptOutA3
                    Else
                        ptLocal2 = ptOutA4
                    End If
                Else
                    Return Nothing
                End If

                '右边
                If Not LineIntersect(linetmp, linetmp2, ptInL1) Or Not LineIntersect(linetmp1, linetmp2, ptInL2) Then
                    Return Nothing
                End If
                '-----------------
                arctmp.s = ptLocal1
                arctmp.e = ptLocal2
                arctmp.BeginAngle = Me.GetAngleBegin(arctmp.pCenter, arctmp.s)
                arctmp.AngleLen = Me.GetAngleEnd(arctmp.pCenter, arctmp.s, arctmp.e) - arctmp.BeginAngle
                linetmp2.s = ptInL1
                linetmp2.e = ptInL2
                linetmp.s = ptLocal1
                linetmp.e = ptInL1
                linetmp1.s = ptLocal2
                linetmp1.e = ptInL2

                Dim polyhome1 As New POLYEHOME
                linetmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp1.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp2.DrawMode = cls_Base.GraphicDrawMode.Selected
                arctmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                polyhome1.arrObj.Add(linetmp)
                polyhome1.arrObj.Add(linetmp1)
                polyhome1.arrObj.Add(linetmp2)
                polyhome1.arrObj.Add(arctmp)
                Return polyhome1
            End If
        ElseIf arrObjLeft.Item(0).GetType Is GetType(LINESEG) And _
            arrObjRight.Item(0).GetType Is GetType(ARCSEG) Then ' 左边为直线右边为弧
            ' Line–arc case: this mirrors the arc–line case, with the right arc ordering m_Rs/m_Re
            ' and the curved edge passing through RPos.
            RightA = New ARCSEG
            RightA.s = Me.GetArcsStartP(arrObjRight)
            RightA.e = Me.GetArcsEndP(arrObjRight)
            RightA.r = CType(arrObjRight.Item(0), ARCSEG).r
            RightA.pCenter = CType(arrObjRight.Item(0), ARCSEG).pCenter
            RightA.BeginAngle = Me.GetAngleBegin(RightA.pCenter, RightA.s)
            Dim m_l1 As Integer
            Dim m_l2 As Integer
            ' These are Integer angle offsets of m_Rs and m_Re from the right arc's start. The
            ' pair is swapped in the fields if m_Rs comes later.
            m_l1 = Me.GetAngleEnd(RightA.pCenter, RightA.s, m_Rs) - RightA.BeginAngle
            m_l2 = Me.GetAngleEnd(RightA.pCenter, RightA.s, m_Re) - RightA.BeginAngle
            Dim arcR As New ARCSEG
            If m_l1 > m_l2 Then
                Dim Ptmp As PointF
                Ptmp = m_Rs
                m_Rs = m_Re
                m_Re = Ptmp
            End If
            arcR.s = m_Rs
            arcR.e = m_Re

            arcR.r = CType(arrObjRight.Item(0), ARCSEG).r
            arcR.pCenter = CType(arrObjRight.Item(0), ARCSEG).pCenter
            arcR.BeginAngle = Me.GetAngleBegin(arcR.pCenter, arcR.s)
            arcR.AngleLen = Me.GetAngleEnd(arcR.pCenter, arcR.s, arcR.e) - arcR.BeginAngle
            '计算分布筋的轮廓点
            linetmp = New LINESEG
            linetmp1 = New LINESEG
            arctmp = New ARCSEG
            LeftL = New LINESEG
            LeftL.s = m_Ls
            LeftL.e = m_Le
            ' The cross edges now start at the right arc's ends but still point along LPos−RPos.
            linetmp.s = arcR.s
            linetmp.e.X = linetmp.s.X + LPos.X - RPos.X
            linetmp.e.Y = linetmp.s.Y + LPos.Y - RPos.Y

            linetmp1.s = arcR.e
            linetmp1.e.X = linetmp1.s.X + LPos.X - RPos.X
            linetmp1.e.Y = linetmp1.s.Y + LPos.Y - RPos.Y

            arctmp.pCenter = arcR.pCenter

            ' The concentric circle around the right centre passes through RPos.
            arctmp.r = cls_Base.DistPtoP(RPos, arcR.pCenter)
            linetmp2 = New LINESEG
            linetmp2.s = LPos
            ' linetmp2 passes through LPos parallel to the left element, closing the outline on
            ' the left.
            linetmp2.e.X = linetmp2.s.X + LeftL.s.X - LeftL.e.X
            linetmp2.e.Y = linetmp2.s.Y + LeftL.s.Y - LeftL.e.Y
            '轮廓的线与圆的圆心到距离小于半径时
            If arctmp.r < arcR.r Then
                '左边
                Dim ptLocal1 As PointF
                Dim ptLocal2 As PointF
                ' The kept crossing is the one nearer linetmp.s, which in this case lies on the
                ' right arc.
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp, ptOutA1, ptOutA2) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA1, linetmp.s) < cls_Base.DistPtoP(ptOutA2, linetmp.s) Then '靠近基准点的那个点
                        ptLocal1 = ptOutA1
                    Else
                        ptLocal1 = ptOutA2
                    End If
                Else
                    Return Nothing
                End If
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp1, ptOutA3, ptOutA4) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA3, linetmp1.s) < cls_Base.DistPtoP(ptOutA4, linetmp1.s) Then '靠近基准点的那个点
                        ptLocal2 = ptOutA3
                    Else
                        ptLocal2 = ptOutA4
                    End If
                Else
                    Return Nothing
                End If

                '右边
                If Not LineIntersect(linetmp, linetmp2, ptInL1) Or Not LineIntersect(linetmp1, linetmp2, ptInL2) Then
                    ' Both cross edges must meet the line through LPos.
                    Return Nothing
                End If
                '-----------------
                arctmp.s = ptLocal1
                arctmp.e = ptLocal2
                arctmp.BeginAngle = Me.GetAngleBegin(arctmp.pCenter, arctmp.s)
                arctmp.AngleLen = Me.GetAngleEnd(arctmp.pCenter, arctmp.s, arctmp.e) - arctmp.BeginAngle
                linetmp2.s = ptInL1
                linetmp2.e = ptInL2
                linetmp.s = ptLocal1
                linetmp.e = ptInL1
                linetmp1.s = ptLocal2
                linetmp1.e = ptInL2

                Dim polyhome1 As New POLYEHOME
                linetmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp1.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp2.DrawMode = cls_Base.GraphicDrawMode.Selected
                arctmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                polyhome1.arrObj.Add(linetmp)
                polyhome1.arrObj.Add(linetmp1)
                polyhome1.arrObj.Add(linetmp2)
                polyhome1.arrObj.Add(arctmp)
                Return polyhome1
            Else
                '左边
                Dim ptLocal1 As PointF
                Dim ptLocal2 As PointF
                ' The same steps are applied when the concentric circle is at least as large as
                ' the right arc.
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp, ptOutA1, ptOutA2) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA1, linetmp.s) < cls_Base.DistPtoP(ptOutA2, linetmp.s) Then '靠近基准点的那个点
                        ptLocal1 = ptOutA1
                    Else
                        ptLocal1 = ptOutA2
                    End If
                Else
                    Return Nothing
                End If
                If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp1, ptOutA3, ptOutA4) <> 0 Then
                    If cls_Base.DistPtoP(ptOutA3, linetmp1.s) < cls_Base.DistPtoP(ptOutA4, linetmp1.s) Then '靠近基准点的那个点
                        ptLocal2 = ptOutA3
                    Else
                        ptLocal2 = ptOutA4
                    End If
                Else
                    Return Nothing
                End If

                '右边
                If Not LineIntersect(linetmp, linetmp2, ptInL1) Or Not LineIntersect(linetmp1, linetmp2, ptInL2) Then
                    Return Nothing
                End If
                '-----------------
                arctmp.s = ptLocal1
                arctmp.e = ptLocal2
                arctmp.BeginAngle = Me.GetAngleBegin(arctmp.pCenter, arctmp.s)
                arctmp.AngleLen = Me.GetAngleEnd(arctmp.pCenter, arctmp.s, arctmp.e) - arctmp.BeginAngle
                linetmp2.s = ptInL1
                linetmp2.e = ptInL2
                linetmp.s = ptLocal1
                linetmp.e = ptInL1
                linetmp1.s = ptLocal2
                linetmp1.e = ptInL2

                Dim polyhome1 As New POLYEHOME
                linetmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp1.DrawMode = cls_Base.GraphicDrawMode.Selected
                linetmp2.DrawMode = cls_Base.GraphicDrawMode.Selected
                arctmp.DrawMode = cls_Base.GraphicDrawMode.Selected
                polyhome1.arrObj.Add(linetmp)
                polyhome1.arrObj.Add(linetmp1)
                polyhome1.arrObj.Add(linetmp2)
                polyhome1.arrObj.Add(arctmp)
                Return polyhome1
            End If
        ElseIf arrObjLeft.Item(0).GetType Is GetType(ARCSEG) And _
            arrObjRight.Item(0).GetType Is GetType(ARCSEG) Then ' 左边为弧右边为弧
            ' Arc–arc case: both sides are ordered before any edge is built. The right side goes
            ' first, and m_l1/m_l2 are then reused for the left.
            LeftA = New ARCSEG
            RightA = New ARCSEG
            RightA.s = Me.GetArcsStartP(arrObjRight)
            RightA.e = Me.GetArcsEndP(arrObjRight)
            RightA.r = CType(arrObjRight.Item(0), ARCSEG).r
            RightA.pCenter = CType(arrObjRight.Item(0), ARCSEG).pCenter
            RightA.BeginAngle = Me.GetAngleBegin(RightA.pCenter, RightA.s)
            Dim m_l1 As Integer
            Dim m_l2 As Integer
            ' Right offsets are measured from the right arc's start. m_Rs and m_Re are swapped in
            ' the fields if they are out of order.
            m_l1 = Me.GetAngleEnd(RightA.pCenter, RightA.s, m_Rs) - RightA.BeginAngle
            m_l2 = Me.GetAngleEnd(RightA.pCenter, RightA.s, m_Re) - RightA.BeginAngle
            Dim arcR As New ARCSEG
            If m_l1 > m_l2 Then
                Dim Ptmp As PointF
                Ptmp = m_Rs
                m_Rs = m_Re
                m_Re = Ptmp
            End If
            arcR.s = m_Rs
            arcR.e = m_Re

            arcR.r = CType(arrObjRight.Item(0), ARCSEG).r
            arcR.pCenter = CType(arrObjRight.Item(0), ARCSEG).pCenter
            arcR.BeginAngle = Me.GetAngleBegin(arcR.pCenter, arcR.s)
            arcR.AngleLen = Me.GetAngleEnd(arcR.pCenter, arcR.s, arcR.e) - arcR.BeginAngle

            LeftA.s = Me.GetArcsStartP(arrObjLeft)
            LeftA.e = Me.GetArcsEndP(arrObjLeft)
            LeftA.r = CType(arrObjLeft.Item(0), ARCSEG).r
            LeftA.pCenter = CType(arrObjLeft.Item(0), ARCSEG).pCenter
            LeftA.BeginAngle = Me.GetAngleBegin(LeftA.pCenter, LeftA.s)
            ' Left offsets are measured from the left arc's start. m_Ls and m_Le are swapped in
            ' the fields if they are out of order.
            m_l1 = Me.GetAngleEnd(LeftA.pCenter, LeftA.s, m_Ls) - LeftA.BeginAngle
            m_l2 = Me.GetAngleEnd(LeftA.pCenter, LeftA.s, m_Le) - LeftA.BeginAngle
            Dim arcL As New ARCSEG
            If m_l1 > m_l2 Then
                Dim Ptmp As PointF
                Ptmp = m_Ls
                m_Ls = m_Le
                m_Le = Ptmp
            End If
            arcL.s = m_Ls
            arcL.e = m_Le

            arcL.r = CType(arrObjLeft.Item(0), ARCSEG).r
            arcL.pCenter = CType(arrObjLeft.Item(0), ARCSEG).pCenter
            arcL.BeginAngle = Me.GetAngleBegin(arcL.pCenter, arcL.s)
            arcL.AngleLen = Me.GetAngleEnd(arcL.pCenter, arcL.s, arcL.e) - arcL.BeginAngle

            '计算分布筋的轮廓点
            linetmp = New LINESEG
            linetmp1 = New LINESEG
            arctmp = New ARCSEG
            Dim arctmpL As New ARCSEG
            ' Both cross edges start at the left arc's ends and point along LPos−RPos. No straight
            ' sides are built in this case.
            linetmp.s = arcL.s
            linetmp.e.X = linetmp.s.X + LPos.X - RPos.X
            linetmp.e.Y = linetmp.s.Y + LPos.Y - RPos.Y

            linetmp1.s = arcL.e
            linetmp1.e.X = linetmp1.s.X + LPos.X - RPos.X
            linetmp1.e.Y = linetmp1.s.Y + LPos.Y - RPos.Y

            arctmp.pCenter = arcR.pCenter

            ' There are two concentric circles: arctmp around the right centre through RPos, and
            ' arctmpL around the left centre through LPos.
            arctmp.r = cls_Base.DistPtoP(RPos, arcR.pCenter)

            arctmpL.pCenter = arcL.pCenter
            arctmpL.r = cls_Base.DistPtoP(LPos, arcL.pCenter)

            '---------------左边----------------'
            Dim ptLocal1 As PointF
            Dim ptLocal2 As PointF
            ' On the left circle, each edge keeps the crossing nearer its start on the left arc.
            If Me.ClPoint1(arctmpL.pCenter, arctmpL.r, linetmp, ptOutA1, ptOutA2) <> 0 Then
                If cls_Base.DistPtoP(ptOutA1, linetmp.s) < cls_Base.DistPtoP(ptOutA2, linetmp.s) Then '靠近基准点的那个点
                    ptLocal1 = ptOutA1
                Else
                    ptLocal1 = ptOutA2
                End If
            Else
                Return Nothing
            End If
            If Me.ClPoint1(arctmpL.pCenter, arctmpL.r, linetmp1, ptOutA3, ptOutA4) <> 0 Then
                If cls_Base.DistPtoP(ptOutA3, linetmp1.s) < cls_Base.DistPtoP(ptOutA4, linetmp1.s) Then '靠近基准点的那个点
                    ptLocal2 = ptOutA3
                Else
                    ptLocal2 = ptOutA4
                End If
            Else
                Return Nothing
            End If

            Dim ptLocalR1 As PointF
            Dim ptLocalR2 As PointF
            If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp, ptOutA1, ptOutA2) <> 0 Then
                ' On the right circle, the crossing nearer the edge's other end, linetmp.e, is
                ' kept instead. ptOutA1..ptOutA4 are overwritten here, since the left results are
                ' already copied into ptLocal1/ptLocal2.
                If cls_Base.DistPtoP(ptOutA1, linetmp.e) < cls_Base.DistPtoP(ptOutA2, linetmp.e) Then '靠近基准点的那个点
                    ptLocalR1 = ptOutA1
                Else
                    ptLocalR1 = ptOutA2
                End If
            Else
                Return Nothing
            End If
            If Me.ClPoint1(arctmp.pCenter, arctmp.r, linetmp1, ptOutA3, ptOutA4) <> 0 Then
                If cls_Base.DistPtoP(ptOutA3, linetmp1.e) < cls_Base.DistPtoP(ptOutA4, linetmp1.e) Then '靠近基准点的那个点
                    ptLocalR2 = ptOutA3
                Else
                    ptLocalR2 = ptOutA4
                End If
            Else
                Return Nothing
            End If

            ' The outline is two arcs joined by two straight edges: ptLocal1→ptLocalR1 and
            ' ptLocal2→ptLocalR2.
            arctmpL.s = ptLocal1
            arctmpL.e = ptLocal2
            arctmpL.BeginAngle = Me.GetAngleBegin(arctmpL.pCenter, arctmpL.s)
            arctmpL.AngleLen = Me.GetAngleEnd(arctmpL.pCenter, arctmpL.s, arctmpL.e) - arctmpL.BeginAngle

            arctmp.s = ptLocalR1
            arctmp.e = ptLocalR2
            arctmp.BeginAngle = Me.GetAngleBegin(arctmp.pCenter, arctmp.s)
            arctmp.AngleLen = Me.GetAngleEnd(arctmp.pCenter, arctmp.s, arctmp.e) - arctmp.BeginAngle

            linetmp.s = ptLocal1
            linetmp.e = ptLocalR1
            linetmp1.s = ptLocal2
            linetmp1.e = ptLocalR2

            Dim polyhome1 As New POLYEHOME
            linetmp.DrawMode = cls_Base.GraphicDrawMode.Selected
            linetmp1.DrawMode = cls_Base.GraphicDrawMode.Selected
            arctmpL.DrawMode = cls_Base.GraphicDrawMode.Selected
            arctmp.DrawMode = cls_Base.GraphicDrawMode.Selected
            ' Stored as the two straight edges, then the left arc, then the right arc.
            polyhome1.arrObj.Add(linetmp)
            polyhome1.arrObj.Add(linetmp1)
            polyhome1.arrObj.Add(arctmpL)
            polyhome1.arrObj.Add(arctmp)
            Return polyhome1
            '-----------------------------------'
        End If
    End Function

    '得到纲筋的钢筋信息
    Public Function GetGangJinStr() As String
        '如果级别不在A,B,C,D时返回空字符表示没有不需要绘制该筋
        If iGrade < 1 Or iGrade > 4 Then Return ""
        '如果直径为0，也表示没有该筋
        If sngDia <= 0 Then Return ""
        '如果间距为0，也表示没有该筋
        If iJMDis <= 0 Then Return ""
        ' An empty string means no bar. This applies to a grade outside 1..4, or to a diameter or
        ' spacing that is not positive. Otherwise the text is the grade text, then the diameter, a
        ' dash and the spacing. Example: iGrade 2, sngDia 8, iJMDis 200 gives GetGradeString(2)
        ' followed by "8-200".
        Return Me.GetGradeString(iGrade) & CStr(sngDia) & "-" & CStr(iJMDis)
    End Function

    ''' <summary>
    ''' Re-runs placement from the stored m_Lpos/m_Rpos, so it relies on an earlier CountPos call
    ''' with points having set them. The result is returned as Object, either a boxed Boolean or
    ''' whatever the called routine returns.
    ''' </summary>
    Public Overloads Function CountPos() As Object
        '表示根据两个选择点在墙内的左右位置定位构件,传回构件的两个结束点
        If arrObjLeft.Count <= 0 And arrObjRight.Count <= 0 Then
            ' Returns False when nothing is selected on either side.
            Return (False)
            '如果只选择了一个图元
        ElseIf arrObjRight.Count <= 0 Then
            ' A single element uses only the stored left point.
            Return (Me.CountDanZhiZhuoPos(m_Lpos))
        End If

        '同时选择了两个图元
        '左边为直线右边为直线
        If arrObjLeft.Item(0).GetType Is GetType(LINESEG) And arrObjRight.Item(0).GetType Is GetType(LINESEG) Then
            ' Both line/arc mixes go to CountShuangZhiZhuoPosLineArc, so that routine must tell
            ' for itself which side holds the arc.
            Return (Me.CountShuangZhiZhuoPosLineLine(m_Lpos, m_Rpos))
        ElseIf arrObjLeft.Item(0).GetType Is GetType(LINESEG) And arrObjRight.Item(0).GetType Is GetType(ARCSEG) Then '左边直线右边弧线
            Return (Me.CountShuangZhiZhuoPosLineArc(m_Lpos, m_Rpos))
        ElseIf arrObjLeft.Item(0).GetType Is GetType(ARCSEG) And arrObjRight.Item(0).GetType Is GetType(LINESEG) Then '左边弧线右边直线
            Return (Me.CountShuangZhiZhuoPosLineArc(m_Lpos, m_Rpos))
        ElseIf arrObjLeft.Item(0).GetType Is GetType(ARCSEG) Or arrObjRight.Item(0).GetType Is GetType(ARCSEG) Then  '左右全部为圆弧
            ' This test is reached only after the line/arc mixes are handled. If no test matches,
            ' the function ends without a Return and yields Nothing.
            Return (Me.CountShuangZhiZhuoPosArcArc(m_Lpos, m_Rpos))
        End If

    End Function

    ''' <summary>
    ''' Handles only the single-element case. With no left element, or with a right element also
    ''' selected, it returns False without touching m_Lpos.
    ''' </summary>
    Public Overloads Function CountPos(ByVal pL As PointF) As Boolean
        '表示根据一个选择点在墙内的左右位置定位构件,传回构件的两个结束点
        If arrObjLeft.Count <= 0 Then
            Return (False)
        End If

        '如果只选择了一个图元
        If arrObjRight.Count <= 0 Then
            ' The point is stored before computing, so the parameterless CountPos can repeat this
            ' placement.
            m_Lpos = pL
            Return (Me.CountDanZhiZhuoPos(pL))
        End If

        Return (False)
    End Function

    ''' <summary>
    ''' Placement from two picked points, for one or two selected elements.
    ''' </summary>
    Public Overloads Function CountPos(ByVal pL As PointF, ByVal pR As PointF) As Boolean
        If arrObjLeft.Count <= 0 And arrObjRight.Count <= 0 Then
            Return (False)
        ElseIf arrObjRight.Count <= 0 Then
            ' In the single-element case, only pL is stored and used; pR is ignored.
            m_Lpos = pL
            Return (Me.CountDanZhiZhuoPos(pL))
        End If
        ' Both points are stored before dispatch, so the parameterless overload can later
        ' recompute the same placement.
        m_Lpos = pL : m_Rpos = pR

        '表示根据两个选择点在墙内的左右位置定位构件,传回构件的两个结束点
        '同时选择了两个图元 
        '左边为直线右边为直线
        If arrObjLeft.Item(0).GetType Is GetType(LINESEG) And arrObjRight.Item(0).GetType Is GetType(LINESEG) Then
            ' The dispatch is the same as in the parameterless overload, but it uses the passed
            ' points directly.
            Return (Me.CountShuangZhiZhuoPosLineLine(pL, pR))
        ElseIf arrObjLeft.Item(0).GetType Is GetType(LINESEG) And arrObjRight.Item(0).GetType Is GetType(ARCSEG) Then '左边直线右边弧线
            Return (Me.CountShuangZhiZhuoPosLineArc(pL, pR))
        ElseIf arrObjLeft.Item(0).GetType Is GetType(ARCSEG) And arrObjRight.Item(0).GetType Is GetType(LINESEG) Then '左边弧线右边直线
            Return (Me.CountShuangZhiZhuoPosLineArc(pL, pR))
        ElseIf arrObjLeft.Item(0).GetType Is GetType(ARCSEG) Or arrObjRight.Item(0).GetType Is GetType(ARCSEG) Then  '左右全部为圆弧
            Return (Me.CountShuangZhiZhuoPosArcArc(pL, pR))
        End If
        ' False is returned when the type pair matches no branch.
        Return (False)
    End Function

End Class
