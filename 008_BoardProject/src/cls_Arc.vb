''' <summary>
''' Models an arc defined by a center, a start point and an end point, and stores it as a list of
''' ARCSEG segments that drawing, scaling and hit-testing all walk. The four-argument constructor
''' fixes the radius as the center-to-start distance, moves the end point onto that circle, then
''' builds one segment in InforLines. Draw renders each segment with a pen chosen from its DrawMode,
''' then hands it to DrawAux for auxiliary arcs and lines. MouseMove, OnMeF and OnMeRectangle test
''' segments against small probe crosses or rectangle edges through ClPoint and OnArc, marking hits
''' Selected and misses Normal, which is the state Draw later reads.
''' </summary>
<Serializable()> Public Class cls_Arc
    Inherits cls_Base

    Public mPointCenter As PointF           '圆弧的圆心
    Public mStartP As PointF                '圆弧的起始点
    Public mEndP As PointF                  '圆弧的终止点
    ''' <summary>
    ''' Holds the ARCSEG segments that Draw, Scale and every hit test iterate; the four-argument
    ''' constructor adds exactly one through InforLines.
    ''' </summary>
    Public arrArcs As New ArrayList
    Public iNo As Integer        '线圈编号
    Public Sub New(ByVal pCenter As System.Drawing.PointF, ByVal pStart As System.Drawing.PointF, ByVal pEnd As System.Drawing.PointF, ByVal bDrawAux As Boolean)
        mPointCenter = pCenter
        mStartP = pStart
        ' mPointCenter and mStartP must already be set here, because Radius is computed from them
        ' on every read.
        Dim fAngle As Single
        fAngle = GetAngle(mPointCenter, pEnd)
        ' pEnd only supplies a direction: the end point is placed at distance Radius from the
        ' center along the angle GetAngle returns. Example: with Radius 10 and an angle of 0
        ' radians, mEndP becomes center + (10, 0), however far pEnd was from the center.
        mEndP.X = Radius * Math.Cos(fAngle) + mPointCenter.X
        mEndP.Y = Radius * Math.Sin(fAngle) + mPointCenter.Y
        InforLines(bDrawAux)
    End Sub
    ''' <summary>
    ''' Leaves arrArcs empty, so drawing and hit tests find no segments until some are added.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Multiplies every stored point by sgd about the origin, including each segment's points
    ''' through ARCSEG.Scale; Radius needs no update because it is recomputed from the scaled
    ''' points. Example: sgd 2 turns center (3,4) and start (6,4) into (6,8) and (12,8), and Radius
    ''' goes from 3 to 6.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        mStartP.X = mStartP.X * sgd
        mStartP.Y = mStartP.Y * sgd
        mEndP.X = mEndP.X * sgd
        mEndP.Y = mEndP.Y * sgd
        mPointCenter.X = mPointCenter.X * sgd
        mPointCenter.Y = mPointCenter.Y * sgd
        Dim arc As ARCSEG
        For Each arc In arrArcs
            arc.Scale(sgd)
        Next
    End Sub
    ''' <summary>
    ''' Builds the arc's single segment from the current center, start, end and Radius; the sweep is
    ''' GetAngleEnd minus BeginAngle, so it is measured from the start point's angle, and both
    ''' values go to Graphics.DrawArc, which reads them as degrees.
    ''' </summary>
    Private Sub InforLines(ByVal bDrawAux As Boolean)
        Dim arc As ARCSEG
        arc = New ARCSEG
        arc.pCenter = mPointCenter
        arc.s = mStartP
        arc.e = mEndP
        arc.r = Radius
        arc.BeginAngle = GetAngleBegin(mPointCenter, mStartP)
        arc.AngleLen = GetAngleEnd(mPointCenter, mStartP, mEndP) - arc.BeginAngle
        arrArcs.Add(arc)
    End Sub
    ''' <summary>
    ''' x is subtracted from X coordinates and y added to Y coordinates; DrawAux applies the same
    ''' offset so auxiliary geometry stays aligned with the arc.
    ''' </summary>
    Public Sub Draw(ByRef g As Graphics, ByVal gSelMode As SelShowMode, ByVal x As Long, ByVal y As Long)
        Dim arc As ARCSEG
        Dim pen As Pen
        Dim DrawAttr() As Object, DrawColor As Color, DrawMode As GraphicDrawMode, LineWidth As Integer, DashStyle As Drawing2D.DashStyle
        pen = New Pen(DrawColor, LineWidth)
        pen.DashStyle = DashStyle
        ' In AllYiZhi mode the whole arc is drawn in one mode from GetZhenTiDrawMode, computed
        ' once before the loop; otherwise each segment uses its own DrawMode.
        If gSelMode = SelShowMode.AllYiZhi Then            '所有移植
            DrawMode = GetZhenTiDrawMode()
        End If
        Dim rect As Rectangle
        For Each arc In arrArcs
            If gSelMode = SelShowMode.AllYiZhi Then            '所有移植
                DrawAttr = DrawSetting(DrawMode)
            Else
                DrawMode = arc.DrawMode
                DrawAttr = DrawSetting(DrawMode)
            End If
            ' DrawSetting returns color, width and dash style at indexes 0, 1 and 2; the one pen
            ' is restyled per segment and disposed after the loop.
            DrawColor = DrawAttr(0)
            LineWidth = DrawAttr(1)
            DashStyle = DrawAttr(2)
            pen.Color = DrawColor
            pen.Width = LineWidth
            pen.DashStyle = DashStyle
            ' Bounding square of the segment's circle after the offset. Example: center (100,50),
            ' r 20, x 10, y 5 gives Rectangle(70, 35, 40, 40); fractional coordinates are
            ' converted to whole numbers.
            rect = New Rectangle(arc.pCenter.X - x - arc.r, arc.pCenter.Y + y - arc.r, 2 * arc.r, 2 * arc.r)

            g.DrawArc(pen, rect, arc.BeginAngle, arc.AngleLen)

            ' In the two temporary modes the auxiliary geometry is built on a fresh ARCSEG filled
            ' by CopyArc, using the depth and offset read from frmZhiZhuo and the scale
            ' sngBiLiChi, with bShowAux forced on so DrawAux draws it; in every other mode the
            ' stored segment itself goes to DrawAux.
            If DrawMode = GraphicDrawMode.TempZZ1 Or DrawMode = GraphicDrawMode.TempZZ2 Then    '表示划制正值
                Dim arc1 As ARCSEG
                arc1 = New ARCSEG
                arc.CopyArc(arc1)
                arc1.iZhiZhuoDeep = Val(frmZhiZhuo.GetZZDeep())
                arc1.iPianXingDis = Val(frmZhiZhuo.GetPianXin())
                arc1.DrawMode = DrawMode
                arc1.CountAuxL12Dist(sngBiLiChi)        '生成辅助线
                arc1.bShowAux = True
                DrawAux(g, arc1, DrawMode, x, y)
            Else
                DrawAux(g, arc, DrawMode, x, y)
            End If
        Next
        pen.Dispose()
    End Sub
    ''' <summary>
    ''' Draws nothing unless bShowAux is set. The width comes from DrawSetting, but the color is
    ''' then replaced by clsAuxLineColor, so all auxiliary arcs and lines share one color.
    ''' </summary>
    Private Sub DrawAux(ByRef g As Graphics, ByRef arc As ARCSEG, ByVal DrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        If arc.bShowAux = True Then
            Dim p1 As PointF, p2 As PointF
            Dim pen As Pen
            Dim DrawAttr() As Object, DrawColor As Color, LineWidth As Integer, DashStyle As Drawing2D.DashStyle
            pen = New Pen(DrawColor, LineWidth)
            DrawAttr = DrawSetting(DrawMode)
            DrawColor = DrawAttr(0)
            LineWidth = DrawAttr(1)
            DashStyle = DrawAttr(2)
            pen.Color = DrawColor
            pen.Width = LineWidth
            pen.Color = clsAuxLineColor
            Dim rect As Rectangle
            If Not arc.Arc1 Is Nothing Then
                ' An auxiliary arc whose sweep is 1.5 times the main sweep or more is cleared from
                ' the segment instead of drawn, so it stays gone on later draws. Example: main
                ' AngleLen 90 with Arc1 AngleLen 140 gives 1.56 and clears Arc1; 120 gives 1.33
                ' and is drawn.
                If Math.Abs(arc.Arc1.AngleLen / arc.AngleLen) >= 1.5 Then
                    arc.Arc1 = Nothing
                Else
                    rect = New Rectangle(arc.Arc1.pCenter.X - x - arc.Arc1.r, arc.Arc1.pCenter.Y + y - arc.Arc1.r, 2 * arc.Arc1.r, 2 * arc.Arc1.r)
                    g.DrawArc(pen, rect, arc.Arc1.BeginAngle, arc.Arc1.AngleLen)
                End If
            End If
            If Not arc.Arc2 Is Nothing Then
                If Math.Abs(arc.Arc2.AngleLen / arc.AngleLen) >= 1.5 Then
                    arc.Arc2 = Nothing
                Else
                    rect = New Rectangle(arc.Arc2.pCenter.X - x - arc.Arc2.r, arc.Arc2.pCenter.Y + y - arc.Arc2.r, 2 * arc.Arc2.r, 2 * arc.Arc2.r)
                    g.DrawArc(pen, rect, arc.Arc2.BeginAngle, arc.Arc2.AngleLen)
                End If
            End If
            ' lines and linee are straight auxiliary lines, shifted by the same x and y offsets as
            ' the arcs.
            If Not arc.lines Is Nothing Then
                p1.X = arc.lines.s.X - x
                p1.Y = arc.lines.s.Y + y
                p2.X = arc.lines.e.X - x
                p2.Y = arc.lines.e.Y + y
                g.DrawLine(pen, p1, p2)
            End If
            If Not arc.linee Is Nothing Then
                p1.X = arc.linee.s.X - x
                p1.Y = arc.linee.s.Y + y
                p2.X = arc.linee.e.X - x
                p2.Y = arc.linee.e.Y + y
                g.DrawLine(pen, p1, p2)
            End If
            pen.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns Selected if any segment is Selected, else Normal; other segment modes do not affect
    ''' the result.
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
    ''' Hover test with a small cross centered on aPos: a horizontal and a vertical probe reaching
    ''' 2/sngScale to each side, so the probe keeps a fixed on-screen size as zoom changes. Example:
    ''' sngScale 4 gives probes 0.5 units each way.
    ''' </summary>
    Public Sub MouseMove(ByVal aPos As PointF, ByVal sngScale As Single)
        Dim arc As ARCSEG
        Dim blnSel As Boolean
        Dim l As LINESEG, L1 As LINESEG
        Dim sngLen As Single
        Dim lTemp As Integer
        Dim pp1 As PointF, pp2 As PointF
        l = New LINESEG
        sngLen = 2 / sngScale
        l.s.X = aPos.X - sngLen
        l.s.Y = aPos.Y
        l.e.X = aPos.X + sngLen
        l.e.Y = aPos.Y
        L1 = New LINESEG
        L1.s.X = aPos.X
        L1.s.Y = aPos.Y - sngLen
        L1.e.X = aPos.X
        L1.e.Y = aPos.Y + sngLen
        blnSel = False
        ' ClPoint's result is read as the number of crossings with the segment's circle: 0 skips,
        ' 1 uses pp1, anything else tests pp1 and pp2, and OnArc decides whether a crossing lies
        ' within the arc's span. The first hit marks that segment Selected and leaves at once, so
        ' later segments keep their mode while earlier misses were already reset to Normal.
        For Each arc In arrArcs
            blnSel = False
            lTemp = ClPoint(arc.pCenter, arc.r, l, pp1, pp2)
            If lTemp = 0 Then
            ElseIf lTemp = 1 Then
                If OnArc(arc, pp1) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    blnSel = True
                    Exit Sub
                End If
            Else
                If OnArc(arc, pp1) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    blnSel = True
                    Exit Sub
                End If
                If OnArc(arc, pp2) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    blnSel = True
                    Exit Sub
                End If
            End If
            ' The vertical probe is tried only when the horizontal probe found no hit on this
            ' segment.
            If blnSel = False Then
                lTemp = ClPoint(arc.pCenter, arc.r, L1, pp1, pp2)
                If lTemp = 0 Then
                ElseIf lTemp = 1 Then
                    If OnArc(arc, pp1) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        blnSel = True
                        Exit Sub
                    End If
                Else
                    If OnArc(arc, pp1) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        blnSel = True
                        Exit Sub
                    End If
                    If OnArc(arc, pp2) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        blnSel = True
                        Exit Sub
                    End If
                End If
            End If
            If blnSel = False Then
                arc.DrawMode = GraphicDrawMode.Normal
            End If
        Next
    End Sub

    ''' <summary>
    ''' Not stored: recomputed on each read as the center-to-start distance, so it follows any
    ''' change to mPointCenter or mStartP, including Scale.
    ''' </summary>
    Public ReadOnly Property Radius() As Single
        Get
            Radius = DistPtoP(mPointCenter, mStartP)
        End Get
    End Property

    ''' <summary>
    ''' Endpoint snap: a square of side 10/sngScale is centered on each segment's start and end,
    ''' start checked first. On a hit aPos is replaced through ByRef by the exact endpoint and the
    ''' segment is returned; otherwise Nothing. Example: sngScale 2 accepts points within 2.5 units
    ''' of an endpoint on both axes.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single)
        Dim sngLen As Single, sngLen2 As Single
        Dim r1 As RectangleF, r2 As RectangleF
        Dim arc As ARCSEG
        sngLen = 5 / sngScale
        sngLen2 = 10 / sngScale
        For Each arc In arrArcs
            r1 = New RectangleF(arc.s.X - sngLen, arc.s.Y - sngLen, sngLen2, sngLen2)
            If r1.Contains(aPos) Then
                aPos = arc.s
                Return arc
            Else
                r2 = New RectangleF(arc.e.X - sngLen, arc.e.Y - sngLen, sngLen2, sngLen2)
                If r2.Contains(aPos) Then
                    aPos = arc.e
                    Return arc
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same cross test as MouseMove, but with probes 4/sngScale each way; on a hit the segment is
    ''' marked Selected, aPos is moved through ByRef to the crossing on the arc, and the loop stops,
    ''' leaving later segments' modes untouched.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As ARCSEG
        Dim arc As ARCSEG
        Dim l As LINESEG, L1 As LINESEG
        Dim sngLen As Single
        Dim lTemp As Integer
        Dim pp1 As PointF, pp2 As PointF
        Dim ar As ARCSEG = Nothing
        l = New LINESEG
        sngLen = 4 / sngScale
        l.s.X = aPos.X - sngLen
        l.s.Y = aPos.Y
        l.e.X = aPos.X + sngLen
        l.e.Y = aPos.Y
        L1 = New LINESEG
        L1.s.X = aPos.X
        L1.s.Y = aPos.Y - sngLen
        L1.e.X = aPos.X
        L1.e.Y = aPos.Y + sngLen
        For Each arc In arrArcs
            lTemp = ClPoint(arc.pCenter, arc.r, l, pp1, pp2)
            If lTemp = 0 Then
            ElseIf lTemp = 1 Then
                If OnArc(arc, pp1) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    aPos = pp1
                    ar = arc
                    Exit For
                End If
            Else
                If OnArc(arc, pp1) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    aPos = pp1
                    ar = arc
                    Exit For
                End If
                If OnArc(arc, pp2) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    aPos = pp2
                    ar = arc
                    Exit For
                End If
            End If
            If ar Is Nothing Then
                lTemp = ClPoint(arc.pCenter, arc.r, L1, pp1, pp2)
                If lTemp = 0 Then
                ElseIf lTemp = 1 Then
                    If OnArc(arc, pp1) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        aPos = pp1
                        ar = arc
                        Exit For
                    End If
                Else
                    If OnArc(arc, pp1) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        aPos = pp1
                        ar = arc
                        Exit For
                    End If
                    If OnArc(arc, pp2) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        aPos = pp2
                        ar = arc
                        Exit For
                    End If
                End If
            End If
            If ar Is Nothing Then
                arc.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        Return ar
    End Function
    ''' <summary>
    ''' The four edges form a closed loop, each starting where the previous one ends, and are tried
    ''' top, right, bottom, left; the first edge whose crossing lies on the arc collects the segment
    ''' and skips the rest, so each segment is added at most once.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        Dim arc As ARCSEG
        Dim arr As New ArrayList
        Dim l As LINESEG
        Dim lineTopL As LINESEG, lineRightL As LINESEG, lineBottomL As LINESEG, lineLeftL As LINESEG
        Dim lTemp As Integer
        Dim pp1 As PointF, pp2 As PointF
        l = New LINESEG
        Dim ar As ARCSEG

        lineTopL = New LINESEG
        lineTopL.s.X = Rect.X
        lineTopL.s.Y = Rect.Y
        lineTopL.e.X = Rect.X + Rect.Width
        lineTopL.e.Y = Rect.Y

        lineRightL = New LINESEG
        lineRightL.s = lineTopL.e
        lineRightL.e.X = Rect.X + Rect.Width
        lineRightL.e.Y = Rect.Y + Rect.Height

        lineBottomL = New LINESEG
        lineBottomL.s = lineRightL.e
        lineBottomL.e.X = Rect.X
        lineBottomL.e.Y = Rect.Y + Rect.Height

        lineLeftL = New LINESEG
        lineLeftL.s = lineBottomL.e
        lineLeftL.e = lineTopL.s
        For Each arc In arrArcs
            ar = Nothing
            lTemp = ClPoint(arc.pCenter, arc.r, lineTopL, pp1, pp2)
            If lTemp = 0 Then
            ElseIf lTemp = 1 Then
                If OnArc(arc, pp1) Then
                    ar = arc
                    arr.Add(arc)
                End If
            Else
                If OnArc(arc, pp1) Then
                    ar = arc
                    arr.Add(arc)
                ElseIf OnArc(arc, pp2) Then
                    ar = arc
                    arr.Add(arc)
                End If
            End If
            If ar Is Nothing Then
                lTemp = ClPoint(arc.pCenter, arc.r, lineRightL, pp1, pp2)
                If lTemp = 0 Then
                ElseIf lTemp = 1 Then
                    If OnArc(arc, pp1) Then
                        ar = arc
                        arr.Add(arc)
                    End If
                Else
                    If OnArc(arc, pp1) Then
                        ar = arc
                        arr.Add(arc)
                    ElseIf OnArc(arc, pp2) Then
                        ar = arc
                        arr.Add(arc)
                    End If
                End If
            End If
            If ar Is Nothing Then
                lTemp = ClPoint(arc.pCenter, arc.r, lineBottomL, pp1, pp2)
                If lTemp = 0 Then
                ElseIf lTemp = 1 Then
                    If OnArc(arc, pp1) Then
                        ar = arc
                        arr.Add(arc)
                    End If
                Else
                    If OnArc(arc, pp1) Then
                        ar = arc
                        arr.Add(arc)
                    ElseIf OnArc(arc, pp2) Then
                        ar = arc
                        arr.Add(arc)
                    End If
                End If
            End If
            If ar Is Nothing Then
                lTemp = ClPoint(arc.pCenter, arc.r, lineLeftL, pp1, pp2)
                If lTemp = 0 Then
                ElseIf lTemp = 1 Then
                    If OnArc(arc, pp1) Then
                        ar = arc
                        arr.Add(arc)
                    End If
                Else
                    If OnArc(arc, pp1) Then
                        ar = arc
                        arr.Add(arc)
                    ElseIf OnArc(arc, pp2) Then
                        ar = arc
                        arr.Add(arc)
                    End If
                End If
            End If
            ' With no edge crossing, a segment still counts when its start or end lies inside the
            ' rectangle, which catches arcs lying wholly inside it.
            If ar Is Nothing Then
                If Rect.Contains(arc.s) Then
                    ar = arc
                    arr.Add(arc)
                ElseIf Rect.Contains(arc.e) Then
                    ar = arc
                    arr.Add(arc)
                End If
            End If
            ' Segments not collected are reset to Normal; collected ones keep whatever mode they
            ' already had.
            If ar Is Nothing Then
                arc.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        ' An empty result comes back as Nothing rather than an empty list, so callers must test
        ' for Nothing.
        If arr.Count >= 1 Then
            Return arr
        Else
            Return Nothing
        End If
    End Function


End Class
