''' <summary>
''' Holds one circular arc defined by three points (start, a point passed as m_Center, end) and
''' draws it, hit-tests it and scales it for an interactive drawing surface. The constructor stores
''' the points and then InforLines fits a circle through them, storing at most one ARCSEG with
''' centre, radius, start angle and sweep in arrArcs. Draw, MouseMove, OnMeF, OnPointF and
''' OnMeRectangle all loop over arrArcs, and the hit tests write each segment's DrawMode. Draw then
''' reads DrawMode back to pick the pen, so a hover or selection test must run before the next Draw
''' for the highlight to show. Positions passed to the hit tests are in the same units as the stored
''' points, and tolerances shrink as sngScale grows.
''' </summary>
<Serializable()> _
Public Class cls_Arc3P
    Inherits cls_Base
    ''' <summary>
    ''' The three input points. m_Center is only passed to bCocircle as the middle point; the fitted
    ''' circle's actual centre is stored in the ARCSEG's pCenter, not here.
    ''' </summary>
    Public m_Begin As PointF
    Public m_Center As PointF
    Public m_End As PointF
    ''' <summary>
    ''' Filled only by InforLines, so it holds zero or one ARCSEG. When it is empty, Draw draws
    ''' nothing, the hit tests return Nothing and OnMeRectangle returns Nothing.
    ''' </summary>
    Public arrArcs As New ArrayList 'ARCSEG
    Public iNo As Integer
    ''' <summary>
    ''' Multiplies the three points and each stored segment by the same factor, so they stay
    ''' consistent. With sgd = 2, a begin point (3, 4) becomes (6, 8).
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        Me.m_Begin.X = Me.m_Begin.X * sgd
        Me.m_Begin.Y = Me.m_Begin.Y * sgd
        Me.m_End.X = Me.m_End.X * sgd
        Me.m_End.Y = Me.m_End.Y * sgd
        Me.m_Center.X = Me.m_Center.X * sgd
        Me.m_Center.Y = Me.m_Center.Y * sgd
        Dim lr As ARCSEG
        For Each lr In Me.arrArcs
            lr.Scale(sgd)
        Next
    End Sub
    ''' <summary>
    ''' Leaves arrArcs empty, so nothing is drawn or hit until segments are added some other way.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal pStart As PointF, ByVal pCenter As PointF, ByVal pEnd As PointF, ByVal bDrawAux As Boolean)
        Me.m_End = pEnd
        Me.m_Begin = pStart
        Me.m_Center = pCenter
        ' Must run after the three fields are assigned, because InforLines reads them to fit the
        ' circle.
        InforLines(bDrawAux)
    End Sub
    ''' <summary>
    ''' bDrawAux is accepted but not read in this method.
    ''' </summary>
    Private Sub InforLines(ByVal bDrawAux As Boolean)
        Dim pc11 As New ARCSEG
        ' When bCocircle reports no circle through the three points, arrArcs stays empty and the
        ' object draws and hits nothing.
        If bCocircle(Me.m_Begin, Me.m_Center, Me.m_End, pc11.pCenter, pc11.r) = False Then
            Exit Sub
        Else
            If pc11.r <= 0.0001 Then     '两点重合，不画圆
                Exit Sub
            End If
            ' The segment's endpoints are the user's start and end points, so the endpoint
            ' snapping in OnPointF returns these exact points.
            pc11.s = Me.m_Begin
            pc11.e = Me.m_End
            pc11.BeginAngle = GetAngleBegin(pc11.pCenter, Me.m_Begin)
            ' The sweep is the end angle minus the start angle. If GetAngleEnd returns 120 and the
            ' begin angle is 30, AngleLen is 90, which DrawArc then sweeps from 30.
            pc11.AngleLen = GetAngleEnd(pc11.pCenter, Me.m_Begin, Me.m_End) - pc11.BeginAngle
            Me.arrArcs.Add(pc11)
        End If
    End Sub
    Public Sub Draw(ByRef g As Graphics, ByVal gSelMode As SelShowMode, ByVal x As Long, _
                ByVal y As Long)
        Dim pc11 As ARCSEG
        Dim Mode As GraphicDrawMode
        Dim Color1 As Color
        Dim j0 As Integer
        Dim DS As Drawing2D.DashStyle
        ' Color1 and j0 are still unset here, so the colour, width and dash style actually used
        ' are the ones assigned inside the loop.
        Dim Pen1 As New Pen(Color1, j0)
        Pen1.DashStyle = DS
        Dim varitem As Object()
        Dim rect1 As Rectangle
        Dim c1 As ARCSEG
        ' In whole-object mode the mode is worked out once, so if any segment is Selected every
        ' segment is drawn as selected.
        If gSelMode = SelShowMode.AllYiZhi Then    '整体绘制
            Mode = GetZhenTiDrawMode()

        End If
        For Each pc11 In Me.arrArcs
            If gSelMode = SelShowMode.AllYiZhi Then
                varitem = DrawSetting(Mode)
            Else
                ' Otherwise each segment is drawn with its own DrawMode, as last set by the hit
                ' tests.
                Mode = pc11.DrawMode
                varitem = DrawSetting(Mode)
            End If
            Color1 = varitem(0)
            j0 = varitem(1)
            DS = varitem(2)
            Pen1.Color = Color1
            Pen1.Width = j0
            Pen1.DashStyle = DS
            ' The bounding square of the circle, with x subtracted and y added as a view offset.
            ' For centre (100, 50), r = 20, x = 10 and y = 5, the rectangle is (70, 35, 40, 40).
            rect1 = New Rectangle(CInt(pc11.pCenter.X - x - pc11.r), CInt(pc11.pCenter.Y + y - pc11.r), CInt(2 * pc11.r), CInt(2 * pc11.r))
            g.DrawArc(Pen1, rect1, pc11.BeginAngle, pc11.AngleLen)

            '画A轴和B轴拐点的轴线            
            If Mode = GraphicDrawMode.TempZZ1 Or Mode = GraphicDrawMode.TempZZ2 Then
                ' The temporary modes work on a new ARCSEG filled by CopyArc, so the depth,
                ' offset, mode and aux flag below are set on c1 rather than on the stored segment.
                c1 = New ARCSEG
                pc11.CopyArc(c1)
                ' Val returns 0 for text that does not start with a number, so a blank or
                ' non-numeric form value gives zero depth or offset.
                c1.iZhiZhuoDeep = Val(frmZhiZhuo.GetZZDeep)
                c1.iPianXingDis = Val(frmZhiZhuo.GetPianXin)

                c1.DrawMode = Mode
                ' Runs after depth, offset and mode are set on c1, so it sees the current form
                ' values each time the arc is drawn.
                c1.CountAuxL12Dist(sngBiLiChi)
                c1.bShowAux = True
                Me.DrawAux(g, c1, Mode, x, y)
            Else
                Me.DrawAux(g, pc11, Mode, x, y)
            End If

        Next
        ' One pen is reused for all segments and disposed once after the loop.
        Pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the auxiliary arcs Arc1 and Arc2 and the lines lines and linee of a segment, only when
    ''' its bShowAux is True, using the same view offset as Draw.
    ''' </summary>
    Private Sub DrawAux(ByRef g As Graphics, ByRef arc As ARCSEG, ByVal DrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim rect1 As Rectangle
        Dim a0 As ARCSEG
        If arc.bShowAux = True Then
            Dim Color1 As Color
            Dim j0 As Integer
            Dim Pen1 As New Pen(Color1, j0)
            Dim DS As Drawing2D.DashStyle
            Dim varitem As Object()
            Dim p1 As PointF
            Dim p2 As PointF
            varitem = DrawSetting(DrawMode)
            Color1 = varitem(0)
            j0 = varitem(1)
            DS = varitem(2)
            Pen1.Color = Color1
            Pen1.Width = j0
            ' The colour from DrawSetting is replaced by clsAuxLineColor, so only the width from
            ' the setting carries over.
            Pen1.Color = clsAuxLineColor
            If arc.Arc1 Is Nothing = False Then
                ' An auxiliary arc whose sweep is at least 1.5 times the main sweep is dropped. A
                ' sweep of 150 against 90 gives about 1.67, so it is removed. Because ARCSEG is a
                ' reference type, this removal on a stored segment lasts across redraws.
                If Math.Abs(arc.Arc1.AngleLen / arc.AngleLen) >= 1.5 Then
                    arc.Arc1 = Nothing
                Else
                    a0 = arc.Arc1
                    rect1 = New Rectangle(CInt(a0.pCenter.X - x - a0.r), CInt(a0.pCenter.Y + y - a0.r), CInt(2 * a0.r), CInt(2 * a0.r))

                    g.DrawArc(Pen1, rect1, a0.BeginAngle, a0.AngleLen)
                End If

            End If

            If arc.Arc2 Is Nothing = False Then
                If Math.Abs(arc.Arc2.AngleLen / arc.AngleLen) >= 1.5 Then
                    arc.Arc2 = Nothing
                Else
                    a0 = arc.Arc2
                    rect1 = New Rectangle(CInt(a0.pCenter.X - x - a0.r), CInt(a0.pCenter.Y + y - a0.r), CInt(2 * a0.r), CInt(2 * a0.r))
                    g.DrawArc(Pen1, rect1, a0.BeginAngle, a0.AngleLen)
                End If
            End If


            ' Straight auxiliary lines get the same offset as the arcs: X minus x, Y plus y.
            If arc.lines Is Nothing = False Then
                p1.X = arc.lines.s.X - x
                p1.Y = arc.lines.s.Y + y
                p2.X = arc.lines.e.X - x
                p2.Y = arc.lines.e.Y + y
                g.DrawLine(Pen1, p1, p2)
            End If
            If arc.linee Is Nothing = False Then
                p1.X = arc.linee.s.X - x
                p1.Y = arc.linee.s.Y + y
                p2.X = arc.linee.e.X - x
                p2.Y = arc.linee.e.Y + y
                g.DrawLine(Pen1, p1, p2)
            End If
            Pen1.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Returns Selected as soon as any segment is Selected, otherwise Normal, including when the
    ''' list is empty.
    ''' </summary>
    Private Function GetZhenTiDrawMode() As GraphicDrawMode
        Dim xL As ARCSEG

        For Each xL In arrArcs
            If xL.DrawMode = GraphicDrawMode.Selected Then
                Return GraphicDrawMode.Selected
            End If
        Next
        Return GraphicDrawMode.Normal
    End Function
    ''' <summary>
    ''' Hover test. It crosses a short horizontal and a short vertical segment through the cursor,
    ''' intersects each with the circle and accepts a hit only where OnArc confirms the point lies
    ''' on the drawn part.
    ''' </summary>
    Public Sub MouseMove(ByVal aPos As PointF, ByVal sngScale As Single)
        Dim l0 As ARCSEG
        Dim t As LINESEG
        Dim bl As Boolean
        Dim tDis As Single
        Dim iResult As Integer
        Dim p1, p2 As PointF
        t = New LINESEG
        ' The arm half-length is fixed in screen pixels: at sngScale 0.5, tDis is 4 world units,
        ' so each arm is 8 units long.
        tDis = 2 / sngScale
        t.s.X = aPos.X - tDis
        t.s.Y = aPos.Y
        t.e.X = aPos.X + tDis
        t.e.Y = aPos.Y

        Dim t2 As New LINESEG
        t2.s.X = aPos.X
        t2.s.Y = aPos.Y - tDis
        t2.e.X = aPos.X
        t2.e.Y = aPos.Y + tDis
        bl = False
        For Each l0 In arrArcs
            bl = False
            ' ClPoint returns 0 for no intersection and 1 when only p1 is filled; any other result
            ' tests both p1 and p2.
            iResult = ClPoint(l0.pCenter, l0.r, t, p1, p2)

            If iResult = 0 Then
            ElseIf iResult = 1 Then
                If OnArc(l0, p1) = True Then
                    l0.DrawMode = GraphicDrawMode.Selected
                    bl = True
                    ' Leaving the loop on the first hit leaves the modes of later segments as they
                    ' were.
                    Exit For
                End If
            Else
                If OnArc(l0, p1) = True Then
                    l0.DrawMode = GraphicDrawMode.Selected
                    bl = True
                    Exit For
                End If
                If OnArc(l0, p2) = True Then
                    l0.DrawMode = GraphicDrawMode.Selected
                    bl = True
                    Exit For
                End If
            End If

            ' The vertical arm is tried only when the horizontal one found nothing on this
            ' segment.
            If bl = False Then
                iResult = ClPoint(l0.pCenter, l0.r, t2, p1, p2)

                If iResult = 0 Then
                ElseIf iResult = 1 Then
                    If OnArc(l0, p1) = True Then
                        l0.DrawMode = GraphicDrawMode.Selected
                        bl = True
                        Exit For
                    End If
                Else
                    If OnArc(l0, p1) = True Then
                        l0.DrawMode = GraphicDrawMode.Selected
                        bl = True
                        Exit For
                    End If
                    If OnArc(l0, p2) = True Then
                        l0.DrawMode = GraphicDrawMode.Selected
                        bl = True
                        Exit For
                    End If
                End If
            End If
            ' A segment with no hit goes back to Normal, which clears an earlier hover highlight.
            If bl = False Then
                l0.DrawMode = GraphicDrawMode.Normal
            End If
        Next
    End Sub

    ''' <summary>
    ''' Endpoint snap. When the cursor is inside a square around a segment's start or end, aPos is
    ''' overwritten with that endpoint and the segment is returned; the start point wins if both
    ''' squares contain the cursor.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Object
        Dim l0 As ARCSEG
        Dim tDis, tDis2 As Single
        Dim r1 As RectangleF
        ' The square is 10 pixels wide, centred on the endpoint. At sngScale 2, tDis is 2.5 and
        ' the square is 5 by 5 units.
        tDis = 5 / sngScale
        tDis2 = 10 / sngScale
        For Each l0 In arrArcs
            '判断起始点
            r1 = New RectangleF(l0.s.X - tDis, l0.s.Y - tDis, tDis2, tDis2)
            If r1.Contains(aPos) Then
                aPos = l0.s
                Return l0
            End If
            '判断终点
            r1 = New RectangleF(l0.e.X - tDis, l0.e.Y - tDis, tDis2, tDis2)
            If r1.Contains(aPos) Then
                aPos = l0.e
                Return l0
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Works like MouseMove with a 4-pixel arm. On a hit it also moves aPos onto the intersection
    ''' point and returns the segment, otherwise Nothing.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As ARCSEG
        Dim l0 As ARCSEG
        Dim tDis As Single
        Dim iResult As Integer
        Dim lSel As ARCSEG
        Dim p1, p2 As PointF
        Dim t As New LINESEG
        tDis = 4 / sngScale
        t.s.X = aPos.X - tDis
        t.s.Y = aPos.Y
        t.e.X = aPos.X + tDis
        t.e.Y = aPos.Y

        Dim t2 As New LINESEG
        t2.s.X = aPos.X
        t2.s.Y = aPos.Y - tDis
        t2.e.X = aPos.X
        t2.e.Y = aPos.Y + tDis
        For Each l0 In arrArcs
            iResult = ClPoint(l0.pCenter, l0.r, t, p1, p2)

            If iResult = 0 Then
            ElseIf iResult = 1 Then
                If OnArc(l0, p1) = True Then
                    l0.DrawMode = GraphicDrawMode.Selected
                    ' The caller's position is snapped onto the arc, so later code receives a
                    ' point exactly on the circle.
                    aPos = p1
                    lSel = l0
                    Exit For
                End If
            Else
                If OnArc(l0, p1) = True Then
                    l0.DrawMode = GraphicDrawMode.Selected
                    aPos = p1
                    lSel = l0
                    Exit For
                End If
                If OnArc(l0, p2) = True Then
                    l0.DrawMode = GraphicDrawMode.Selected
                    aPos = p2
                    lSel = l0
                    Exit For
                End If
            End If

            If lSel Is Nothing Then
                iResult = ClPoint(l0.pCenter, l0.r, t2, p1, p2)

                If iResult = 0 Then
                ElseIf iResult = 1 Then
                    If OnArc(l0, p1) = True Then
                        l0.DrawMode = GraphicDrawMode.Selected
                        aPos = p1
                        lSel = l0
                        Exit For
                    End If
                Else
                    If OnArc(l0, p1) = True Then
                        l0.DrawMode = GraphicDrawMode.Selected
                        aPos = p1
                        lSel = l0
                        Exit For
                    End If
                    If OnArc(l0, p2) = True Then
                        l0.DrawMode = GraphicDrawMode.Selected
                        aPos = p2
                        lSel = l0
                        Exit For
                    End If
                End If
            End If
            ' A miss resets the segment to Normal, so a stale Selected mode does not stay after
            ' the cursor moves away.
            If lSel Is Nothing Then
                l0.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        Return lSel
    End Function

    '检测item是否在框选区域内
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        ' Box selection. An arc is picked if any rectangle edge crosses it, or else if either
        ' endpoint lies inside the rectangle.
        Dim l0 As ARCSEG
        Dim arr As New ArrayList
        Dim iResult As Integer
        Dim p1, p2 As PointF
        Dim isAdd As ARCSEG '-choose
        Dim l1, l2, l3, l4 As LINESEG

        ' The four edges run top, right, bottom, left, each starting where the previous one ends,
        ' so together they close the rectangle.
        Dim Lc As LINESEG = New LINESEG
        Lc.S.X = Rect.X
        Lc.S.Y = Rect.Y
        Lc.E.X = Rect.X + Rect.Width
        Lc.E.Y = Rect.Y

        Dim Ld As LINESEG = New LINESEG
        Ld.S = Lc.E
        Ld.E.X = Rect.X + Rect.Width
        Ld.E.Y = Rect.Y + Rect.Height

        Dim Le As LINESEG = New LINESEG
        Le.S = Ld.E
        Le.E.X = Rect.X
        Le.E.Y = Rect.Y + Rect.Height

        Dim Lf As LINESEG = New LINESEG
        Lf.S = Le.E
        Lf.E = Lc.S


        '长方形与每段线段的相交
        For Each l0 In arrArcs
            ' Reset for each segment. Once isAdd is set, the remaining edges and the containment
            ' test are skipped, so each segment is added at most once.
            isAdd = Nothing '-choose
            iResult = ClPoint(l0.pCenter, l0.r, Lc, p1, p2)

            If iResult = 0 Then
                '不需处理
            ElseIf iResult = 1 Then
                If OnArc(l0, p1) = True Then
                    isAdd = l0 '-choose
                    arr.Add(l0)
                End If
            Else
                ' With two intersections, p2 is checked only when p1 is not on the arc; one hit is
                ' enough.
                If OnArc(l0, p1) = True Then
                    isAdd = l0 '-choose
                    arr.Add(l0)
                ElseIf OnArc(l0, p2) = True Then
                    isAdd = l0 '-choose
                    arr.Add(l0)
                End If
            End If


            If isAdd Is Nothing Then
                iResult = ClPoint(l0.pCenter, l0.r, Ld, p1, p2)

                If iResult = 0 Then
                    '不需处理
                ElseIf iResult = 1 Then
                    If OnArc(l0, p1) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    End If
                Else
                    If OnArc(l0, p1) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    ElseIf OnArc(l0, p2) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    End If
                End If
            End If
            If isAdd Is Nothing Then
                iResult = ClPoint(l0.pCenter, l0.r, Le, p1, p2)

                If iResult = 0 Then
                    '不需处理
                ElseIf iResult = 1 Then
                    If OnArc(l0, p1) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    End If
                Else
                    If OnArc(l0, p1) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    ElseIf OnArc(l0, p2) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    End If
                End If
            End If
            If isAdd Is Nothing Then
                iResult = ClPoint(l0.pCenter, l0.r, Lf, p1, p2)

                If iResult = 0 Then
                    '不需处理
                ElseIf iResult = 1 Then
                    If OnArc(l0, p1) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    End If
                Else
                    If OnArc(l0, p1) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    ElseIf OnArc(l0, p2) = True Then
                        isAdd = l0 '-choose
                        arr.Add(l0)
                    End If
                End If
            End If

            '弧段在长方形内的情况
            If isAdd Is Nothing Then
                ' Catches arcs that lie inside the box without touching any edge. An arc whose
                ' endpoints are outside and that crosses no edge is not picked.
                If Rect.Contains(l0.s) = True Then
                    isAdd = l0 '-choose
                    arr.Add(l0)
                ElseIf Rect.Contains(l0.e) = True Then
                    isAdd = l0 '-choose
                    arr.Add(l0)
                End If
            End If
            ' Unpicked segments are reset to Normal. Picked ones keep their current DrawMode,
            ' because this method does not set Selected.
            If isAdd Is Nothing Then
                l0.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        ' Callers get Nothing, not an empty list, when nothing is picked, so they must test for
        ' Nothing.
        If arr.Count >= 1 Then
            Return arr
        Else
            Return Nothing
        End If
    End Function


End Class
