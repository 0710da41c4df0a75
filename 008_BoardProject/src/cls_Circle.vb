' Models a circle as a center point plus one point on its rim, so the radius is always derived
' from those two points. The point constructor stores a single full 360° ARCSEG in arrArcs, and
' the other methods work on that list. Draw renders each arc and its auxiliary geometry according
' to the arc's DrawMode. MouseMove, OnMeF and OnMeRectangle hit-test the arcs by intersecting
' short probe segments or rectangle edges with them through ClPoint and OnArc. They set DrawMode
' to Selected or Normal, and the next Draw reads that value.
Imports System.Math
Imports BoardProject.Mdu_Const

<Serializable()> Public Class cls_Circle
    Inherits cls_Base

    ''' <summary>
    ''' mPointCir is any point on the rim, and its distance from mPointCenter is the radius. arrArcs
    ''' holds ARCSEG objects. ARCSEG is compared with Is Nothing elsewhere, so it is a reference
    ''' type, and DrawMode changes made through loop variables persist in the list.
    ''' </summary>
    Public mPointCenter As PointF, mPointCir As PointF, arrArcs As ArrayList, iNo As Integer

    ''' <summary>
    ''' Scales about the origin, not about the center, so both position and radius change. For
    ''' example, with sgd 2 a center at (10,5) moves to (20,10) and the rim point moves the same
    ''' way. Each coordinate is cast back to Single.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)

        Me.mPointCir.X = CType((Me.mPointCir.X * sgd), Single)
        Me.mPointCir.Y = CType((Me.mPointCir.Y * sgd), Single)
        Me.mPointCenter.X = CType((Me.mPointCenter.X * sgd), Single)
        Me.mPointCenter.Y = CType((Me.mPointCenter.Y * sgd), Single)

        Dim obj As ARCSEG

        ' Each stored arc is scaled by its own Scale method, so the arc's cached geometry, such as
        ' r, follows the two points.
        For Each obj In arrArcs
            obj.Scale(sgd)
        Next

    End Sub

    ''' <summary>
    ''' The center and rim point must be set before InforLines runs, because the arc it builds reads
    ''' them and Radius.
    ''' </summary>
    Public Sub New(ByVal pCenter As PointF, ByVal pCircle As PointF, ByVal bDrawAux As Boolean)
        arrArcs = New ArrayList
        mPointCenter = pCenter
        mPointCir = pCircle
        Call InforLines(bDrawAux)

    End Sub
    ''' <summary>
    ''' Leaves arrArcs empty, so Draw, the hit tests and OnMeRectangle find nothing until arcs are
    ''' added.
    ''' </summary>
    Public Sub New()
        arrArcs = New ArrayList
    End Sub
    ''' <summary>
    ''' Builds one closed arc that starts and ends at the rim point and sweeps 0 to 360 degrees. For
    ''' example, a center at (0,0) and a rim point at (3,4) give r = 5.
    ''' </summary>
    Private Sub InforLines(ByVal bDrawAux As Boolean)
        Dim aArc As ARCSEG
        aArc = New ARCSEG
        aArc.pCenter = mPointCenter
        aArc.s = mPointCir
        aArc.e = mPointCir
        aArc.r = Radius
        aArc.BeginAngle = 0
        aArc.AngleLen = 360

        arrArcs.Add(aArc)

    End Sub
    ''' <summary>
    ''' X is subtracted from and Y added to every world coordinate to get screen positions. In
    ''' AllYiZhi mode the whole circle is drawn in one mode, Selected if any arc is selected. In
    ''' other modes each arc uses its own DrawMode.
    ''' </summary>
    Public Sub Draw(ByRef g As Graphics, ByVal gSelMode As SelShowMode, ByVal X As Long, ByVal Y As Long)
        Dim aRect As Rectangle
        Dim pArc As ARCSEG
        Dim DrawMode As GraphicDrawMode
        Dim Pen As Pen
        Dim aColor As Color, iWidth As Integer, DrawStyle As Drawing2D.DashStyle
        Dim o() As Object
        Dim ZhiZuo As ARCSEG
        ' Any exception inside the loop is caught and dropped, which ends drawing of the remaining
        ' arcs for this call, while Finally still disposes the pen.
        Try
            ' One pen is reused for all arcs. Its color, width and dash style are overwritten per
            ' arc from the three-item array returned by DrawSetting.
            Pen = New Pen(aColor, iWidth)
            Pen.DashStyle = DrawStyle
            If gSelMode = SelShowMode.AllYiZhi Then DrawMode = GetZhenTiDrawMode()
            For Each pArc In arrArcs
                ' Arcs with a near-zero radius are skipped. One would occur when the rim point
                ' equals the center.
                If pArc.r > 0.0001 Then
                    If gSelMode = SelShowMode.AllYiZhi Then
                        o = DrawSetting(DrawMode)
                    Else
                        DrawMode = pArc.DrawMode
                        o = DrawSetting(DrawMode)
                    End If
                    aColor = o(0)
                    iWidth = o(1)
                    DrawStyle = o(2)
                    Pen.Color = aColor
                    Pen.Width = iWidth
                    Pen.DashStyle = DrawStyle
                    ' This is the bounding square of the arc in screen space. For example, center
                    ' (50,40), r 10, X 5 and Y 3 give a rectangle at (35,33) with size 20×20.
                    aRect = New Rectangle(CLng(pArc.pCenter.X - X - pArc.r), _
                                     CLng(pArc.pCenter.Y + Y - pArc.r), _
                                     (2 * pArc.r), (2 * pArc.r))
                    g.DrawArc(Pen, aRect, pArc.BeginAngle, pArc.AngleLen)

                    '自动绘制旨在绘制临时的地址露出来
                    If DrawMode = GraphicDrawMode.TempZZ1 Or (DrawMode = GraphicDrawMode.TempZZ2 And pArc.iZhiZhuoDeep <= 0) Then
                        ZhiZuo = New ARCSEG
                        pArc.CopyArc(ZhiZuo)
                        ZhiZuo.iZhiZhuoDeep = Val(frmZhiZhuo.GetZZDeep)
                        ZhiZuo.iPianXingDis = Val(frmZhiZhuo.GetPianXin)
                        ZhiZuo.DrawMode = DrawMode
                        ZhiZuo.CountAuxL12Dist(sngBiLiChi)
                        ' DrawAux draws nothing unless bShowAux is set, so the copy is flagged
                        ' after its auxiliary geometry is computed.
                        ZhiZuo.bShowAux = True
                        Call DrawAux(g, ZhiZuo, DrawMode, X, Y)
                    Else
                        Call DrawAux(g, pArc, DrawMode, X, Y)

                    End If


                End If
            Next pArc

        Catch ex As Exception

        Finally
            ' Pen can still be Nothing here if the constructor call itself threw, hence the check.
            If Not Pen Is Nothing Then Pen.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Draws the auxiliary arcs Arc1 and Arc2 and the segments lines and linee of one arc, using
    ''' the same screen offset rule as Draw. It does nothing unless bShowAux is True.
    ''' </summary>
    Private Sub DrawAux(ByRef g As Graphics, ByRef arc As ARCSEG, ByVal DrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim aRect As Rectangle, p1 As PointF, p2 As PointF
        Dim Pen As Pen, aColor As Color, iWidth As Integer, DrawStyle As Drawing2D.DashStyle
        Dim o() As Object
        If arc.bShowAux = True Then
            Pen = New Pen(aColor, iWidth)
            o = DrawSetting(DrawMode)
            aColor = o(0)
            iWidth = o(1)
            DrawStyle = o(2)
            Pen.Color = aColor
            Pen.Width = iWidth
            ' The DrawSetting color is replaced with clsAuxLineColor, so auxiliary geometry shares
            ' one color while its width still follows the draw mode.
            Pen.Color = clsAuxLineColor

            If Not arc.Arc1 Is Nothing Then
                ' An auxiliary arc that sweeps at least 1.5 times the main arc is discarded on the
                ' arc object itself, so later draws skip it too. For example, against a 360° main
                ' arc, an aux sweep of 540° is dropped and one of 360° is drawn.
                If Abs(arc.Arc1.AngleLen / arc.AngleLen) >= 1.5 Then
                    arc.Arc1 = Nothing
                Else
                    aRect = New Rectangle(CLng(arc.Arc1.pCenter.X - x - arc.Arc1.r), _
                                      CLng(arc.Arc1.pCenter.Y + y - arc.Arc1.r), _
                                      (2 * arc.Arc1.r), (2 * arc.Arc1.r))
                    g.DrawArc(Pen, aRect, arc.Arc1.BeginAngle, arc.Arc1.AngleLen)
                End If
            End If
            If Not arc.Arc2 Is Nothing Then
                If Abs(arc.Arc2.AngleLen / arc.AngleLen) >= 1.5 Then
                    arc.Arc2 = Nothing
                Else
                    aRect = New Rectangle(CLng(arc.Arc2.pCenter.X - x - arc.Arc2.r), _
                                      CLng(arc.Arc2.pCenter.Y + y - arc.Arc2.r), _
                                      (2 * arc.Arc2.r), (2 * arc.Arc2.r))
                    g.DrawArc(Pen, aRect, arc.Arc2.BeginAngle, arc.Arc2.AngleLen)
                End If
            End If

            If Not arc.lines Is Nothing Then
                ' Segment endpoints use the same offset rule as arcs: X is subtracted and Y is
                ' added.
                p1.X = arc.lines.s.X - x
                p1.Y = arc.lines.s.Y + y
                p2.X = arc.lines.e.X - x
                p2.Y = arc.lines.e.Y + y
                g.DrawLine(Pen, p1, p2)
            End If
            If Not arc.linee Is Nothing Then
                p1.X = arc.linee.s.X - x
                p1.Y = arc.linee.s.Y + y
                p2.X = arc.linee.e.X - x
                p2.Y = arc.linee.e.Y + y
                g.DrawLine(Pen, p1, p2)
            End If

            Pen.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns Selected if any arc is Selected and Normal otherwise, including when arrArcs is
    ''' empty.
    ''' </summary>
    Private Function GetZhenTiDrawMode() As GraphicDrawMode
        Dim arc As ARCSEG
        For Each arc In arrArcs
            If arc.DrawMode = GraphicDrawMode.Selected Then
                Return GraphicDrawMode.Selected
            End If
        Next
        Return GraphicDrawMode.Normal
    End Function

    ''' <summary>
    ''' Recomputed on each read from the two points, so it reflects Scale at once. Arcs keep their
    ''' own r value.
    ''' </summary>
    Public ReadOnly Property Radius() As Single
        Get
            Dim r As Single
            r = DistPtoP(mPointCenter, mPointCir)
            Return r
        End Get
    End Property

    ''' <summary>
    ''' Builds a plus-shaped probe around aPos whose half-length is 2/sngScale world units, so the
    ''' pick tolerance stays constant on screen. For example, at scale 4 each arm reaches 0.5 units.
    ''' Each arc is tested first against the horizontal arm and then the vertical one.
    ''' </summary>
    Public Sub MouseMove(ByVal aPos As PointF, ByVal sngScale As Single)
        Dim pArc As ARCSEG, bSel As Boolean

        Dim aLineH As LINESEG, aLineW As LINESEG, N As Integer
        Dim aCross1 As PointF, aCross2 As PointF, sngL As Single

        sngL = 2 / sngScale
        aLineH = New LINESEG
        aLineH.s.X = aPos.X - sngL
        aLineH.s.Y = aPos.Y
        aLineH.e.X = aPos.X + sngL
        aLineH.e.Y = aPos.Y

        aLineW = New LINESEG
        aLineW.s.X = aPos.X
        aLineW.s.Y = aPos.Y - sngL
        aLineW.e.X = aPos.X
        aLineW.e.Y = aPos.Y + sngL

        bSel = False
        For Each pArc In arrArcs
            bSel = False
            ' ClPoint returns how many intersections the circle of pArc has with the segment and
            ' writes them to aCross1 and aCross2. OnArc then checks that a hit lies within the
            ' arc's own sweep.
            N = ClPoint(pArc.pCenter, pArc.r, aLineH, aCross1, aCross2)
            Select Case N
                Case 0 '不相交
                Case 1 '相切 
                    If OnArc(pArc, aCross1) Then
                        pArc.DrawMode = GraphicDrawMode.Selected
                        bSel = True
                        ' Exit For leaves this arc Selected and skips the reset below. Arcs later
                        ' in the list keep whatever DrawMode they had.
                        Exit For
                    End If
                ' Any count other than 0 or 1 is treated as two crossings, and either one counts.
                Case Else
                    If OnArc(pArc, aCross1) Then
                        pArc.DrawMode = GraphicDrawMode.Selected
                        bSel = True
                        Exit For
                    ElseIf OnArc(pArc, aCross2) Then
                        pArc.DrawMode = GraphicDrawMode.Selected
                        bSel = True
                        Exit For
                    End If
            End Select

            If Not bSel Then
                N = ClPoint(pArc.pCenter, pArc.r, aLineW, aCross1, aCross2)
                Select Case N
                    Case 0 '不相交
                    Case 1 '相切 
                        If OnArc(pArc, aCross1) Then
                            pArc.DrawMode = GraphicDrawMode.Selected
                            bSel = True
                            Exit For
                        End If
                    Case Else
                        If OnArc(pArc, aCross1) Then
                            pArc.DrawMode = GraphicDrawMode.Selected
                            bSel = True
                            Exit For
                        ElseIf OnArc(pArc, aCross2) Then
                            pArc.DrawMode = GraphicDrawMode.Selected
                            bSel = True
                            Exit For
                        End If
                End Select
            End If

            ' Only arcs checked before the first hit, or all arcs when nothing is hit, are reset
            ' to Normal.
            If Not bSel Then pArc.DrawMode = GraphicDrawMode.Normal
        Next
    End Sub

    ''' <summary>
    ''' Snaps to an arc endpoint. The test square has side 10/sngScale and is centered on the
    ''' endpoint, for example 5 units wide at scale 2. On a hit, aPos is overwritten with the exact
    ''' endpoint through ByRef. The start point is tested before the end point, and they coincide
    ''' for a full circle. It returns Nothing when no endpoint is near.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Object
        Dim arc As ARCSEG, r As Single, sngR As Single
        Dim aRectS As RectangleF
        Dim aRectE As RectangleF
        sngR = 5 / sngScale
        r = 10 / sngScale
        For Each arc In arrArcs
            aRectS = New RectangleF(arc.s.X - sngR, arc.s.Y - sngR, r, r)
            If aRectS.Contains(aPos) Then
                aPos = arc.s

                Return arc
            End If
            aRectE = New RectangleF(arc.e.X - sngR, arc.e.Y - sngR, r, r)
            If aRectE.Contains(aPos) Then
                aPos = arc.e
                Return arc
            End If
        Next arc
        Return Nothing
    End Function

    ''' <summary>
    ''' Works like MouseMove with a probe twice as long (4/sngScale). It also moves aPos onto the
    ''' intersection found and returns the hit arc, or Nothing.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As ARCSEG

        Dim pArc As ARCSEG, aLineH As LINESEG, aLineW As LINESEG
        Dim aCross1 As PointF, aCross2 As PointF
        Dim N As Integer, sngL As Single
        Dim arc As ARCSEG

        sngL = 4 / sngScale
        aLineH = New LINESEG
        aLineH.s.X = aPos.X - sngL
        aLineH.s.Y = aPos.Y
        aLineH.e.X = aPos.X + sngL
        aLineH.e.Y = aPos.Y

        aLineW = New LINESEG
        aLineW.s.X = aPos.X
        aLineW.s.Y = aPos.Y - sngL
        aLineW.e.X = aPos.X
        aLineW.e.Y = aPos.Y + sngL

        For Each pArc In arrArcs
            N = ClPoint(pArc.pCenter, pArc.r, aLineH, aCross1, aCross2)
            Select Case N
                Case 0 '不相交
                Case 1 '相切 
                    If OnArc(pArc, aCross1) Then
                        pArc.DrawMode = GraphicDrawMode.Selected
                        aPos = aCross1
                        arc = pArc
                        Exit For
                    End If
                Case Else
                    If OnArc(pArc, aCross1) Then
                        pArc.DrawMode = GraphicDrawMode.Selected
                        aPos = aCross1
                        arc = pArc
                        Exit For
                    ElseIf OnArc(pArc, aCross2) Then
                        pArc.DrawMode = GraphicDrawMode.Selected
                        aPos = aCross2
                        arc = pArc
                        Exit For
                    End If
            End Select

            If arc Is Nothing Then
                N = ClPoint(pArc.pCenter, pArc.r, aLineW, aCross1, aCross2)
                Select Case N
                    Case 0 '不相交
                    Case 1 '相切 
                        If OnArc(pArc, aCross1) Then
                            pArc.DrawMode = GraphicDrawMode.Selected
                            aPos = aCross1
                            arc = pArc
                            Exit For
                        End If
                    Case Else
                        If OnArc(pArc, aCross1) Then
                            pArc.DrawMode = GraphicDrawMode.Selected
                            aPos = aCross1
                            arc = pArc
                            Exit For
                        ElseIf OnArc(pArc, aCross2) Then
                            pArc.DrawMode = GraphicDrawMode.Selected
                            aPos = aCross2
                            arc = pArc
                            Exit For
                        End If
                End Select
            End If
            ' arc is assigned only just before Exit For, so any arc that reaches this check had no
            ' hit and is reset to Normal.
            If arc Is Nothing Then
                pArc.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        Return arc
    End Function
    ''' <summary>
    ''' Collects the arcs that touch Rect. Unlike the point hit tests, it never marks hits as
    ''' Selected and only resets misses to Normal. It returns Nothing instead of an empty list when
    ''' no arc qualifies.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        Dim pArc As ARCSEG, aLineH As LINESEG
        Dim aCross1 As PointF, aCross2 As PointF
        Dim N As Integer
        Dim aLine As ArrayList
        Dim arc As ARCSEG
        Dim LineTop As LINESEG, LineRight As LINESEG, LineBottom As LINESEG, LineLeft As LINESEG
        aLine = New ArrayList
        aLineH = New LINESEG


        ' The four segments trace the perimeter corner to corner: (X,Y) to (X+W,Y) to (X+W,Y+H) to
        ' (X,Y+H) and back. Their names do not describe which side each one covers.
        LineLeft = New LINESEG
        LineLeft.s.X = Rect.X
        LineLeft.s.Y = Rect.Y
        LineLeft.e.X = Rect.X + Rect.Width
        LineLeft.e.Y = Rect.Y

        LineTop = New LINESEG
        LineTop.s = LineLeft.e
        LineTop.e.X = Rect.X + Rect.Width
        LineTop.e.Y = Rect.Y + Rect.Height

        LineRight = New LINESEG
        LineRight.s = LineTop.e
        LineRight.e.X = Rect.X
        LineRight.e.Y = Rect.Y + Rect.Height

        LineBottom = New LINESEG
        LineBottom.s = LineRight.e
        LineBottom.e = LineLeft.s

        For Each pArc In arrArcs


            ' arc is reset for each element so that a hit on an earlier arc cannot suppress the
            ' tests for this one. Once an edge matches, the later edges are skipped, so each arc
            ' is added at most once.
            arc = Nothing
            N = ClPoint(pArc.pCenter, pArc.r, LineLeft, aCross1, aCross2)
            Select Case N
                Case 0 '不相交
                Case 1 '相切 
                    If OnArc(pArc, aCross1) Then
                        arc = pArc
                        aLine.Add(pArc)
                    End If
                Case Else
                    If OnArc(pArc, aCross1) Then
                        arc = pArc
                        aLine.Add(pArc)
                    ElseIf OnArc(pArc, aCross2) Then
                        arc = pArc
                        aLine.Add(pArc)
                    End If
            End Select

            If arc Is Nothing Then
                N = ClPoint(pArc.pCenter, pArc.r, LineTop, aCross1, aCross2)
                Select Case N
                    Case 0 '不相交
                    Case 1 '相切 
                        If OnArc(pArc, aCross1) Then
                            arc = pArc
                            aLine.Add(pArc)
                        End If
                    Case Else
                        If OnArc(pArc, aCross1) Then
                            arc = pArc
                            aLine.Add(pArc)
                        ElseIf OnArc(pArc, aCross2) Then
                            arc = pArc
                            aLine.Add(pArc)
                        End If
                End Select
            End If

            If arc Is Nothing Then
                N = ClPoint(pArc.pCenter, pArc.r, LineRight, aCross1, aCross2)
                Select Case N
                    Case 0 '不相交
                    Case 1 '相切 
                        If OnArc(pArc, aCross1) Then
                            arc = pArc
                            aLine.Add(pArc)
                        End If
                    Case Else
                        If OnArc(pArc, aCross1) Then
                            arc = pArc
                            aLine.Add(pArc)
                        ElseIf OnArc(pArc, aCross2) Then
                            arc = pArc
                            aLine.Add(pArc)
                        End If
                End Select
            End If

            If arc Is Nothing Then
                N = ClPoint(pArc.pCenter, pArc.r, LineBottom, aCross1, aCross2)
                Select Case N
                    Case 0 '不相交
                    Case 1 '相切 
                        If OnArc(pArc, aCross1) Then
                            arc = pArc
                            aLine.Add(pArc)
                        End If
                    Case Else
                        If OnArc(pArc, aCross1) Then
                            arc = pArc
                            aLine.Add(pArc)
                        ElseIf OnArc(pArc, aCross2) Then
                            arc = pArc
                            aLine.Add(pArc)
                        End If
                End Select
            End If

            ' An arc that crosses no edge still counts when its start or end lies inside Rect. A
            ' circle wholly inside the rectangle is therefore picked up by its rim point. A circle
            ' that wholly encloses the rectangle crosses no edge, and its rim point lies outside,
            ' so it is not picked.
            If arc Is Nothing Then
                If Rect.Contains(pArc.s) Then
                    arc = pArc
                    aLine.Add(pArc)

                ElseIf Rect.Contains(pArc.e) Then
                    arc = pArc
                    aLine.Add(pArc)
                End If

            End If
            If arc Is Nothing Then pArc.DrawMode = GraphicDrawMode.Normal
        Next
        ' Callers must handle Nothing rather than an empty list.
        If aLine.Count >= 1 Then
            Return aLine
        Else : Return Nothing
        End If

    End Function
End Class
