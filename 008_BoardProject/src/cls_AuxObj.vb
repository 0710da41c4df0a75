' Joins two neighbouring profile segments, each a straight line or an arc, at a common corner.
' CountAuxIniter checks the runtime types of the two segments and of their two companion objects,
' then hands them to one of four private routines. Each routine moves the free end of both
' segments to a shared point; the end is chosen by the segment's bse flag (start when True, end
' when False). When no crossing point exists, the routines restore those ends from the stored bsP
' or beP points, and all except the equal-circle arc case attach a new bridging LINESEG to a
' companion's lines or linee field. Every arc endpoint change is followed by CountBeginAngleLen.
Imports System.Drawing.Drawing2D
<Serializable()> _
Public Class cls_AuxObj
    Inherits cls_Base

#Region "使能线及辅助坐标系"
    ''' <summary>
    ''' Joins a line followed by a line. On failure the bridge is stored on psl.
    ''' </summary>
    Private Sub CountLineToLine(ByRef sl As LINESEG, ByRef el As LINESEG, ByRef psl As LINESEG, ByRef pel As LINESEG)

        If sl Is Nothing Or el Is Nothing Then
            Exit Sub
        End If

        Dim bslp As PointF

        sl.MakeLine()
        el.MakeLine()

        ' On success the moving end of each line is set to the same point, so the corner closes
        ' with no gap. For example, if LineIntersect reports (12,0) with sl.bse False and el.bse
        ' True, both sl.e and el.s become (12,0).
        If LineIntersect(sl, el, bslp) Then
            If sl.bse Then
                sl.s = bslp
            Else
                sl.e = bslp
            End If

            If el.bse Then
                el.s = bslp
            Else
                el.e = bslp
            End If

        Else
            ' Both moving ends go back to their stored positions before the bridge is built, so
            ' the bridge joins the restored points rather than any earlier trimmed ones.
            If sl.bse Then
                sl.s = sl.bsP
            Else
                sl.e = sl.beP
            End If


            If el.bse Then
                el.s = el.bsP
            Else
                el.e = el.beP
            End If


            ' The bridge runs from sl's moving end to el's moving end. It is stored in psl.lines
            ' when sl moves its start, otherwise in psl.linee, and it replaces any earlier bridge
            ' in that field.
            If sl.bse Then
                psl.lines = New LINESEG
                psl.lines.s = sl.s
                If el.bse Then
                    psl.lines.e = el.s
                Else
                    psl.lines.e = el.e
                End If
            Else
                psl.linee = New LINESEG
                psl.linee.s = sl.e
                If el.bse Then
                    psl.linee.e = el.s
                Else
                    psl.linee.e = el.e
                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' Joins a line followed by an arc. ClPoint1 receives the arc's centre and radius plus the
    ''' line, and fills bslp and bslp1 with the candidate crossing points; the code treats a return
    ''' of 2 as two candidates and 1 as one.
    ''' </summary>
    Private Sub CountLineToArc(ByRef sl As LINESEG, ByRef ea As ARCSEG, ByRef psl As LINESEG, ByRef pea As ARCSEG)
        Dim lnType As Integer
        Dim bslp, bslp1 As PointF

        lnType = ClPoint1(ea.pCenter, ea.r, sl, bslp, bslp1)

        If lnType = 2 Then
            ' With two candidates, one must be chosen. If companions psl and pea share both
            ' endpoints within 1 unit (in either orientation), or both candidates lie on the line
            ' and on the arc, the candidate nearer the line's moving end wins. For example, a
            ' moving start at (0,0) with candidates (3,0) and (8,0) keeps (3,0).
            If (DistPtoP(psl.s, pea.s) <= 1 And DistPtoP(psl.e, pea.e) <= 1) Or (DistPtoP(psl.s, pea.e) <= 1 And DistPtoP(psl.e, pea.s) <= 1) Or _
                    (OnArc(ea, bslp) And OnLine(sl.s, sl.e, bslp) And OnArc(ea, bslp1) And OnLine(sl.s, sl.e, bslp1)) Then
                If sl.bse Then
                    If DistPtoP(bslp, sl.s) > DistPtoP(bslp1, sl.s) Then
                        bslp = bslp1
                    End If
                Else
                    If DistPtoP(bslp, sl.e) > DistPtoP(bslp1, sl.e) Then
                        bslp = bslp1
                    End If
                End If
            Else

                ' Otherwise, a candidate lying on both the line segment and the arc is preferred,
                ' checking bslp first (the empty branch keeps it). Only when neither candidate
                ' qualifies does nearness to the line's moving end decide.
                If OnArc(ea, bslp) And OnLine(sl.s, sl.e, bslp) Then

                ElseIf OnArc(ea, bslp1) And OnLine(sl.s, sl.e, bslp1) Then
                    bslp = bslp1

                Else
                    If sl.bse Then
                        If DistPtoP(bslp, sl.s) > DistPtoP(bslp1, sl.s) Then
                            bslp = bslp1
                        End If
                    Else
                        If DistPtoP(bslp, sl.e) > DistPtoP(bslp1, sl.e) Then
                            bslp = bslp1
                        End If
                    End If
                End If
            End If


            ' Both moving ends take the chosen point. The arc's angles are then recomputed so its
            ' start angle and length agree with the new endpoint.
            If sl.bse Then
                sl.s = bslp
            Else
                sl.e = bslp
            End If


            If ea.bse Then
                ea.s = bslp
            Else
                ea.e = bslp
            End If
            ea.CountBeginAngleLen()
        ElseIf lnType = 1 Then
            If sl.bse Then
                sl.s = bslp
            Else
                sl.e = bslp
            End If


            If ea.bse Then
                ea.s = bslp
            Else
                ea.e = bslp
            End If
            ea.CountBeginAngleLen()

        Else
            ' No crossing: restore both moving ends, recompute the arc, and bridge the gap. Unlike
            ' the line-to-line case, the bridge is stored on pea and runs from the arc's moving
            ' end to the line's moving end.
            If sl.bse Then
                sl.s = sl.bsP
            Else
                sl.e = sl.beP
            End If

            If ea.bse Then
                ea.s = ea.bsP

            Else
                ea.e = ea.beP
            End If
            ea.CountBeginAngleLen()


            If ea.bse Then
                pea.lines = New LINESEG
                pea.lines.s = ea.s
                If sl.bse Then
                    pea.lines.e = sl.s
                Else
                    pea.lines.e = sl.e
                End If
            Else
                pea.linee = New LINESEG
                pea.linee.s = ea.e
                If sl.bse Then
                    pea.linee.e = sl.s
                Else
                    pea.linee.e = sl.e
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CountLineToArc for an arc followed by a line. Candidates come from the arc's
    ''' circle and line el, and ties are broken by distance to el's moving end. On failure the
    ''' bridge goes on psa, running from the arc's moving end to the line's.
    ''' </summary>
    Private Sub CountArcToLine(ByRef sa As ARCSEG, ByRef el As LINESEG, ByRef psa As ARCSEG, ByRef pel As LINESEG)
        Dim lnType As Integer
        Dim bslp, bslp1 As PointF

        lnType = ClPoint1(sa.pCenter, sa.r, el, bslp, bslp1)

        If lnType = 2 Then
            If (DistPtoP(psa.s, pel.s) <= 1 And DistPtoP(psa.e, pel.e) <= 1) Or (DistPtoP(psa.s, pel.e) <= 1 And DistPtoP(psa.e, pel.s) <= 1) Or _
                        (OnArc(sa, bslp) And OnLine(el.s, el.e, bslp) And OnArc(sa, bslp1) And OnLine(el.s, el.e, bslp1)) Then
                If el.bse Then
                    If DistPtoP(bslp, el.s) > DistPtoP(bslp1, el.s) Then
                        bslp = bslp1
                    End If
                Else
                    If DistPtoP(bslp, el.e) > DistPtoP(bslp1, el.e) Then
                        bslp = bslp1
                    End If
                End If
            Else

                If OnArc(sa, bslp) And OnLine(el.s, el.e, bslp) Then

                ElseIf OnArc(sa, bslp1) And OnLine(el.s, el.e, bslp1) Then
                    bslp = bslp1

                Else
                    If el.bse Then
                        If DistPtoP(bslp, el.s) > DistPtoP(bslp1, el.s) Then
                            bslp = bslp1
                        End If
                    Else
                        If DistPtoP(bslp, el.e) > DistPtoP(bslp1, el.e) Then
                            bslp = bslp1
                        End If
                    End If
                End If
            End If


            If sa.bse Then
                sa.s = bslp
            Else
                sa.e = bslp
            End If

            If el.bse Then
                el.s = bslp
            Else
                el.e = bslp
            End If
            ' Only sa is an arc, so only it needs CountBeginAngleLen after its endpoint moves.
            sa.CountBeginAngleLen()
        ElseIf lnType = 1 Then
            If sa.bse Then
                sa.s = bslp
            Else
                sa.e = bslp
            End If

            If el.bse Then
                el.s = bslp
            Else
                el.e = bslp
            End If
            sa.CountBeginAngleLen()

        Else
            If sa.bse Then
                sa.s = sa.bsP
            Else
                sa.e = sa.beP
            End If

            sa.CountBeginAngleLen()


            If el.bse Then
                el.s = el.bsP
            Else
                el.e = el.beP
            End If

            If sa.bse Then
                psa.lines = New LINESEG
                psa.lines.s = sa.s
                If el.bse Then
                    psa.lines.e = el.s
                Else
                    psa.lines.e = el.e
                End If
            Else
                psa.linee = New LINESEG
                psa.linee.s = sa.e

                If el.bse Then
                    psa.linee.e = el.s
                Else
                    psa.linee.e = el.e
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Joins two arcs. c2point receives both centres and radii and fills bslp and bslp1 with
    ''' candidate points. The candidate choice mirrors the line cases, but every distance test is
    ''' measured to ea's moving end.
    ''' </summary>
    Private Sub CountArcToArc(ByRef sa As ARCSEG, ByRef ea As ARCSEG, ByRef psa As ARCSEG, ByRef pea As ARCSEG)
        Dim lnType As Integer
        Dim bslp, bslp1 As PointF

        If sa Is Nothing Or ea Is Nothing Then
            Exit Sub
        End If

        lnType = c2point(sa.pCenter, sa.r, ea.pCenter, ea.r, bslp, bslp1)


        ' Centres within 1 unit on each axis and radii within 1 count as the same circle, e.g.
        ' centres (10,10) and (10.5,10) with radii 50 and 50.8. In that case the candidates are
        ' ignored, both moving ends are restored, and no bridge is built.
        If Math.Abs(sa.pCenter.X - ea.pCenter.X) <= 1 And Math.Abs(sa.pCenter.Y - ea.pCenter.Y) <= 1 And Math.Abs(sa.r - ea.r) <= 1 Then
            If sa.bse Then
                sa.s = sa.bsP
            Else
                sa.e = sa.beP
            End If

            If ea.bse Then
                ea.s = ea.bsP
            Else
                ea.e = ea.beP
            End If

            sa.CountBeginAngleLen()
            ea.CountBeginAngleLen()
        Else

            If lnType = 2 Then
                If (DistPtoP(psa.s, pea.s) <= 1 And DistPtoP(psa.e, pea.e) <= 1) Or (DistPtoP(psa.s, pea.e) <= 1 And DistPtoP(psa.e, pea.s) <= 1) Or _
                    (OnArc(sa, bslp) And OnArc(ea, bslp) And OnArc(sa, bslp1) And OnArc(ea, bslp1)) Then
                    If ea.bse Then
                        If DistPtoP(bslp, ea.s) > DistPtoP(bslp1, ea.s) Then
                            bslp = bslp1
                        End If
                    Else
                        If DistPtoP(bslp, ea.e) > DistPtoP(bslp1, ea.e) Then
                            bslp = bslp1
                        End If
                    End If
                Else

                    If OnArc(sa, bslp) And OnArc(ea, bslp) Then

                    ElseIf OnArc(sa, bslp1) And OnArc(ea, bslp1) Then
                        bslp = bslp1

                    Else
                        If ea.bse Then
                            If DistPtoP(bslp, ea.s) > DistPtoP(bslp1, ea.s) Then
                                bslp = bslp1
                            End If
                        Else
                            If DistPtoP(bslp, ea.e) > DistPtoP(bslp1, ea.e) Then
                                bslp = bslp1
                            End If
                        End If
                    End If
                End If

                If sa.bse Then
                    sa.s = bslp
                Else
                    sa.e = bslp
                End If


                sa.CountBeginAngleLen()

                If ea.bse Then
                    ea.s = bslp
                Else
                    ea.e = bslp
                End If

                ea.CountBeginAngleLen()

            ElseIf lnType = 1 Then
                If sa.bse Then
                    sa.s = bslp
                Else
                    sa.e = bslp
                End If


                sa.CountBeginAngleLen()

                If ea.bse Then
                    ea.s = bslp
                Else
                    ea.e = bslp
                End If

                ea.CountBeginAngleLen()

            Else
                ' No crossing: restore both ends and recompute both arcs. Then put a bridge on psa
                ' from sa's moving end to ea's moving end, in lines or linee according to sa.bse.
                If sa.bse Then
                    sa.s = sa.bsP
                Else
                    sa.e = sa.beP
                End If

                sa.CountBeginAngleLen()

                If ea.bse Then
                    ea.s = ea.bsP

                Else
                    ea.e = ea.beP
                End If
                ea.CountBeginAngleLen()

                If sa.bse Then
                    psa.lines = New LINESEG
                    psa.lines.s = sa.s
                    If ea.bse Then
                        psa.lines.e = ea.s
                    Else
                        psa.lines.e = ea.e

                    End If
                Else
                    psa.linee = New LINESEG
                    psa.linee.s = sa.e

                    If ea.bse Then
                        psa.linee.e = ea.s
                    Else
                        psa.linee.e = ea.e

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Entry point; only the two segments are checked for Nothing. The join routine is picked from
    ''' the exact runtime types, so a subclass of LINESEG or ARCSEG matches no branch and nothing
    ''' happens. Companions are cast to the same types as their segments: a companion of the other
    ''' kind raises InvalidCastException, while Nothing passes through the cast.
    ''' </summary>
    Public Sub CountAuxIniter(ByRef sObj1 As Object, ByRef eObj2 As Object, ByRef sZhouObj1 As Object, ByRef eZhouObj2 As Object)

        Dim HeadLine, GLine As LINESEG
        Dim HeadArc, GArc As ARCSEG
        Dim sZhouLine, eZhouLine As LINESEG
        Dim sZhouArc, eZhouArc As ARCSEG

        If sObj1 Is Nothing Or eObj2 Is Nothing Then Exit Sub

        If sObj1.GetType Is GetType(LINESEG) And eObj2.GetType Is GetType(LINESEG) Then
            HeadLine = CType(sObj1, LINESEG)
            GLine = CType(eObj2, LINESEG)
            sZhouLine = CType(sZhouObj1, LINESEG)
            eZhouLine = CType(eZhouObj2, LINESEG)
            Call CountLineToLine(HeadLine, GLine, sZhouLine, eZhouLine)
        ElseIf sObj1.GetType Is GetType(LINESEG) And eObj2.GetType Is GetType(ARCSEG) Then
            HeadLine = CType(sObj1, LINESEG)
            GArc = CType(eObj2, ARCSEG)
            sZhouLine = CType(sZhouObj1, LINESEG)
            eZhouArc = CType(eZhouObj2, ARCSEG)
            Call CountLineToArc(HeadLine, GArc, sZhouLine, eZhouArc)
        ElseIf sObj1.GetType Is GetType(ARCSEG) And eObj2.GetType Is GetType(LINESEG) Then
            HeadArc = CType(sObj1, ARCSEG)
            GLine = CType(eObj2, LINESEG)
            sZhouArc = CType(sZhouObj1, ARCSEG)
            eZhouLine = CType(eZhouObj2, LINESEG)
            Call CountArcToLine(HeadArc, GLine, sZhouArc, eZhouLine)
        ElseIf sObj1.GetType Is GetType(ARCSEG) And eObj2.GetType Is GetType(ARCSEG) Then
            HeadArc = CType(sObj1, ARCSEG)
            GArc = CType(eObj2, ARCSEG)
            sZhouArc = CType(sZhouObj1, ARCSEG)
            eZhouArc = CType(eZhouObj2, ARCSEG)
            Call CountArcToArc(HeadArc, GArc, sZhouArc, eZhouArc)
        End If

    End Sub
#End Region


End Class
