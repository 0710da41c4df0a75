' Represents an arc given by two endpoints and its angle in degrees, and handles its scaling,
' drawing and mouse hit testing. The constructor stores the endpoints and angle, derives the
' radius and center from them, and adds one ARCSEG built from those values to arrArcs. Drawing and
' hit testing work on the ARCSEG entries in that list, not on the endpoint fields. Draw reads each
' entry's DrawMode, which MouseMove, OnMeF and OnMeRectangle set to Selected or reset to Normal,
' so a hit test has to run before the next Draw for the highlighting to change.
Imports System.Drawing.Drawing2D
Imports System.Drawing

<Serializable()> _
Public Class cls_Arc2P
    Inherits cls_Base

    Public mStartP As PointF        '线段的起点；
    Public mEndP As PointF          '线段的终点；
    ''' <summary>
    ''' Read in degrees: Radius converts it with PI/180, and pCenter treats values up to 180
    ''' differently from larger ones.
    ''' </summary>
    Public mJD As Integer           '圆弧的角度；
    ''' <summary>
    ''' Holds ARCSEG objects; the two-point constructor adds exactly one and the parameterless
    ''' constructor leaves the list empty.
    ''' </summary>
    Public arrArcs As New ArrayList()  '分割后的圆弧;
    Public iNo As Integer

    ''' <summary>
    ''' Leaves both endpoints at (0,0), mJD at 0 and arrArcs empty, so Draw and the hit tests have
    ''' nothing to process.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Multiplies both endpoints and every ARCSEG by sgd about the origin, e.g. sgd 2 turns (1,1)
    ''' and (4,5) into (2,2) and (8,10). mJD is left alone because a uniform scale keeps the angle,
    ''' and Radius, derived from the chord, grows by the same factor.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        Me.mStartP.X = mStartP.X * sgd
        Me.mStartP.Y = mStartP.Y * sgd
        Me.mEndP.X = mEndP.X * sgd
        Me.mEndP.Y = mEndP.Y * sgd
        Dim arc As ARCSEG
        For Each arc In arrArcs
            arc.Scale(sgd)
        Next
    End Sub

    ''' <summary>
    ''' Uses r = (chord/2) / sin(angle/2): a chord of 10 with mJD 60 gives 5 / sin 30° = 10, and mJD
    ''' 180 gives 5, half the chord. Results below 1 are raised to 1, so with a nonzero angle
    ''' coincident endpoints still give radius 1.
    ''' </summary>
    Private ReadOnly Property Radius() As Single
        Get
            Dim length As Single = DistPtoP(mStartP, mEndP)
            Dim r As Single
            r = length / 2 / Math.Sin(mJD / 2 * (Math.PI / 180))
            If r < 1 Then
                r = 1
            End If
            Return r
        End Get
    End Property

    ''' <summary>
    ''' Treats both endpoints as centers of circles of radius Radius. Only when CircleRelation
    ''' returns 2 or 3 does c2point supply two candidate points; otherwise the default PointF (0,0)
    ''' is returned. The branches pick one candidate from the chord direction and from whether mJD
    ''' is at most 180, so changing either one switches to the other candidate.
    ''' </summary>
    Public ReadOnly Property pCenter() As PointF
        Get
            Dim prilineRela As Integer
            Dim prrCenter As PointF
            Dim pr2Center As PointF
            Dim pr2Center2 As PointF
            Dim r As Single = Radius
            prilineRela = CircleRelation(mStartP, r, mEndP, r)
            If prilineRela = 2 Or prilineRela = 3 Then
                c2point(mStartP, r, mEndP, r, pr2Center, pr2Center2)
                ' For a chord running toward +X, mJD ≤ 180 takes the candidate with the larger Y
                ' and larger angles take the smaller one. For example, start (0,0), end (10,0) and
                ' mJD 60 with candidates (5,8.66) and (5,-8.66) give (5,8.66), while mJD 300 gives
                ' (5,-8.66).
                If mStartP.X < mEndP.X Then
                    If pr2Center.Y > pr2Center2.Y Then
                        If mJD <= 180 Then
                            prrCenter = pr2Center
                        Else
                            prrCenter = pr2Center2
                        End If
                    Else
                        If mJD <= 180 Then
                            prrCenter = pr2Center2
                        Else
                            prrCenter = pr2Center
                        End If
                    End If
                ElseIf mStartP.X > mEndP.X Then
                    If pr2Center.Y > pr2Center2.Y Then
                        If mJD <= 180 Then
                            prrCenter = pr2Center2
                        Else
                            prrCenter = pr2Center
                        End If
                    Else
                        If mJD <= 180 Then
                            prrCenter = pr2Center
                        Else
                            prrCenter = pr2Center2
                        End If
                    End If
                ElseIf mStartP.X = mEndP.X Then
                    ' When start.Y is greater than end.Y, mJD ≤ 180 takes the candidate with the
                    ' larger X and larger angles take the smaller one.
                    If mStartP.Y > mEndP.Y Then
                        If pr2Center.X < pr2Center2.X Then
                            If mJD <= 180 Then
                                prrCenter = pr2Center2
                            Else
                                prrCenter = pr2Center
                            End If
                        Else
                            If mJD <= 180 Then
                                prrCenter = pr2Center
                            Else
                                prrCenter = pr2Center2
                            End If
                        End If
                    Else
                        ' This branch covers start.Y ≤ end.Y, coincident endpoints included, and
                        ' the rule flips: mJD ≤ 180 takes the smaller X.
                        If pr2Center.X < pr2Center2.X Then
                            If mJD <= 180 Then
                                prrCenter = pr2Center
                            Else
                                prrCenter = pr2Center2
                            End If
                        Else
                            If mJD <= 180 Then
                                prrCenter = pr2Center2
                            Else
                                prrCenter = pr2Center
                            End If
                        End If
                    End If
                End If
            End If
            Return prrCenter
        End Get
    End Property


    ''' <summary>
    ''' The fields have to be set before InforLines because it reads them through Radius and
    ''' pCenter; otherwise the arc would be built from zero endpoints and a zero angle.
    ''' </summary>
    Sub New(ByVal pStart As PointF, ByVal pEnd As PointF, ByVal iJD As Integer, ByVal bDrawAux As Boolean)
        mEndP = pEnd
        mStartP = pStart
        mJD = iJD
        '圆弧起始位置;
        InforLines(bDrawAux)
    End Sub

    ''' <summary>
    ''' BeginAngle runs from the center to the start point, and AngleLen is GetAngleEnd minus
    ''' BeginAngle, so the pair can be passed directly to Graphics.DrawArc as start and sweep.
    ''' </summary>
    Private Sub InforLines(ByVal bDrawAux As Boolean)
        Dim arc As New ARCSEG
        arc.pCenter = pCenter
        arc.s = Me.mStartP
        arc.e = Me.mEndP
        arc.r = Radius
        arc.BeginAngle = GetAngleBegin(arc.pCenter, Me.mStartP)
        arc.AngleLen = GetAngleEnd(arc.pCenter, Me.mStartP, mEndP) - arc.BeginAngle
        arrArcs.Add(arc)
    End Sub

    ''' <summary>
    ''' Draws each ARCSEG with one reused pen, then its auxiliary geometry through DrawAux. The x
    ''' offset is subtracted and the y offset added to stored coordinates. Any exception stops
    ''' drawing of the remaining arcs without being reported.
    ''' </summary>
    Public Sub Draw(ByRef g As Graphics, ByVal gSelMode As SelShowMode, ByVal x As Long, ByVal y As Long)
        Try
            Dim arc As ARCSEG
            Dim mGDM As GraphicDrawMode
            Dim drawpen As Pen
            Dim ArcColor As Color
            Dim WidthParameter As Integer
            Dim DashStyleParameter As DashStyle
            Dim tmpObj() As Object
            drawpen = New Pen(ArcColor, WidthParameter)
            drawpen.DashStyle = DashStyleParameter

            ' In AllYiZhi mode one mode is taken for the whole object, so every segment is drawn
            ' Selected when any one of them is.
            If gSelMode = SelShowMode.AllYiZhi Then
                mGDM = GetZhenTiDrawMode()
            End If

            For Each arc In Me.arrArcs
                If gSelMode = SelShowMode.AllYiZhi Then
                    tmpObj = DrawSetting(mGDM)
                Else
                    mGDM = arc.DrawMode
                    tmpObj = DrawSetting(mGDM)
                End If
                ' The DrawSetting array is read by position: color at 0, width at 1, dash style at
                ' 2.
                ArcColor = tmpObj(0)
                WidthParameter = tmpObj(1)
                DashStyleParameter = tmpObj(2)
                With drawpen
                    .Color = ArcColor
                    .Width = WidthParameter
                    .DashStyle = DashStyleParameter
                End With
                ' This is the bounding square of the full circle, with side 2r. Rectangle holds
                ' integers, so the Single values are rounded: center (10.4, 20), r 3.2 and zero
                ' offsets give corner (7, 17) and side 6.
                Dim Rectx As New Rectangle(arc.pCenter.X - x - arc.r, arc.pCenter.Y + y - arc.r, 2 * arc.r, 2 * arc.r)
                g.DrawArc(drawpen, Rectx, arc.BeginAngle, arc.AngleLen)
                ' For the two TempZZ modes, a separate ARCSEG gets the depth and offset read with
                ' Val from frmZhiZhuo, the mode and bShowAux = True. Its auxiliary distances are
                ' then computed with sngBiLiChi, and none of these values are set on the stored
                ' arc.
                If mGDM = GraphicDrawMode.TempZZ1 Or mGDM = GraphicDrawMode.TempZZ2 Then
                    Dim arcTemp As New ARCSEG
                    arc.CopyArc(arcTemp)
                    arcTemp.iZhiZhuoDeep = Val(frmZhiZhuo.GetZZDeep)
                    arcTemp.iPianXingDis = Val(frmZhiZhuo.GetPianXin)
                    arcTemp.DrawMode = mGDM
                    arcTemp.CountAuxL12Dist(sngBiLiChi)
                    arcTemp.bShowAux = True
                    DrawAux(g, arcTemp, mGDM, x, y)
                Else
                    DrawAux(g, arc, mGDM, x, y)
                End If
            Next
            drawpen.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws nothing unless bShowAux is set. The width comes from DrawSetting, but the color is
    ''' then replaced by clsAuxLineColor.
    ''' </summary>
    Private Sub DrawAux(ByRef g As Graphics, ByRef arc As ARCSEG, ByVal DrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim ptStart As PointF
        Dim ptOver As PointF
        If arc.bShowAux = False Then Exit Sub
        Dim drawpen As Pen
        Dim ArcColor As Color
        Dim WidthParameter As Integer
        Dim DashStyleParameter As DashStyle
        Dim tmpObj() As Object
        drawpen = New Pen(ArcColor, WidthParameter)
        tmpObj = DrawSetting(DrawMode)
        ArcColor = tmpObj(0)
        WidthParameter = tmpObj(1)
        DashStyleParameter = tmpObj(2)
        With drawpen
            .Color = ArcColor
            .Width = WidthParameter
            .Color = clsAuxLineColor
        End With

        Dim RectArc As Rectangle

        If Not arc.Arc1 Is Nothing Then
            ' An auxiliary arc whose sweep is at least 1.5 times the main sweep in absolute value
            ' is removed instead of drawn, e.g. 95° against 60° gives 1.58. Because ARCSEG is a
            ' reference type, the removal stays on that object.
            If Math.Abs(arc.Arc1.AngleLen / arc.AngleLen) >= 1.5 Then
                arc.Arc1 = Nothing
            Else
                Dim RectArcx As New Rectangle(arc.Arc1.pCenter.X - x - arc.Arc1.r, arc.Arc1.pCenter.Y + y - arc.Arc1.r, 2 * arc.Arc1.r, 2 * arc.Arc1.r)
                RectArc = RectArcx
                g.DrawArc(drawpen, RectArc, arc.Arc1.BeginAngle, arc.Arc1.AngleLen)
            End If
        End If

        If Not arc.Arc2 Is Nothing Then
            If Math.Abs(arc.Arc2.AngleLen / arc.AngleLen) >= 1.5 Then
                arc.Arc2 = Nothing
            Else
                Dim RectArcx As New Rectangle(arc.Arc2.pCenter.X - x - arc.Arc2.r, arc.Arc2.pCenter.Y + y - arc.Arc2.r, 2 * arc.Arc2.r, 2 * arc.Arc2.r)
                RectArc = RectArcx
                g.DrawArc(drawpen, RectArc, arc.Arc2.BeginAngle, arc.Arc2.AngleLen)
            End If
        End If

        ' lines and linee are straight auxiliary segments, offset the same way as the arcs.
        If Not arc.lines Is Nothing Then
            ptStart = New PointF(arc.lines.s.X - x, arc.lines.s.Y + y)
            ptOver = New PointF(arc.lines.e.X - x, arc.lines.e.Y + y)
            g.DrawLine(drawpen, ptStart, ptOver)
        End If

        If Not arc.linee Is Nothing Then
            ptStart = New PointF(arc.linee.s.X - x, arc.linee.s.Y + y)
            ptOver = New PointF(arc.linee.e.X - x, arc.linee.e.Y + y)
            g.DrawLine(drawpen, ptStart, ptOver)
        End If
        drawpen.Dispose()
    End Sub

    ''' <summary>
    ''' Returns Selected as soon as any ARCSEG is Selected and Normal otherwise, so other modes such
    ''' as TempZZ1 collapse to Normal; an empty list gives Normal.
    ''' </summary>
    Private Function GetZhenTiDrawMode() As GraphicDrawMode
        Dim arc As ARCSEG
        Dim p As GraphicDrawMode
        For Each arc In arrArcs
            p = arc.DrawMode
            If p = GraphicDrawMode.Selected Then
                GetZhenTiDrawMode = GraphicDrawMode.Selected
                Exit Function
            End If
        Next
        GetZhenTiDrawMode = GraphicDrawMode.Normal
    End Function

    ''' <summary>
    ''' Builds a horizontal and a vertical segment through the cursor, each 4/sngScale long, so the
    ''' tolerance shrinks as sngScale grows. For example, sngScale 2 gives segments from X−1 to X+1
    ''' and from Y−1 to Y+1.
    ''' </summary>
    Public Sub MouseMove(ByVal aPos As PointF, ByVal sngScale As Single)
        Dim arc As ARCSEG
        Dim bRet As Boolean
        '分离处理起始位置;
        Dim LinePoint5 As New LINESEG
        Dim sngLenDis As Single = 2 / sngScale
        LinePoint5.s.X = aPos.X - sngLenDis
        LinePoint5.s.Y = aPos.Y
        LinePoint5.e.X = aPos.X + sngLenDis
        LinePoint5.e.Y = aPos.Y
        Dim LinePoint6 As New LINESEG
        LinePoint6.s.X = aPos.X
        LinePoint6.s.Y = aPos.Y - sngLenDis
        LinePoint6.e.X = aPos.X
        LinePoint6.e.Y = aPos.Y + sngLenDis
        bRet = False
        Dim pOne As PointF, pTwo As PointF
        Dim iRet As Integer
        ' A ClPoint result of 0 is treated as no crossing, 1 as one point in pOne, and any other
        ' value as two points; OnArc decides whether a crossing lies on the arc. The first hit
        ' becomes Selected and ends the loop, so later arcs keep their previous DrawMode.
        For Each arc In arrArcs
            bRet = False
            iRet = ClPoint(arc.pCenter, arc.r, LinePoint5, pOne, pTwo) '横线;
            If iRet = 0 Then
            ElseIf iRet = 1 Then
                If OnArc(arc, pOne) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    bRet = True
                    Exit For
                End If
            Else
                If OnArc(arc, pOne) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    bRet = True
                    Exit For
                End If
                If OnArc(arc, pTwo) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    bRet = True
                    Exit For
                End If
            End If
            '第二次
            If bRet = False Then
                ' The vertical segment is tried only when the horizontal one found no hit on this
                ' arc.
                iRet = ClPoint(arc.pCenter, arc.r, LinePoint6, pOne, pTwo)
                If iRet = 0 Then
                ElseIf iRet = 1 Then
                    If OnArc(arc, pOne) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        bRet = True
                        Exit For
                    End If
                Else
                    If OnArc(arc, pOne) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        bRet = True
                        Exit For
                    End If
                    If OnArc(arc, pTwo) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        bRet = True
                        Exit For
                    End If
                End If
            End If
            If bRet = False Then
                arc.DrawMode = GraphicDrawMode.Normal
            End If
        Next
    End Sub

    ''' <summary>
    ''' Tests a square of side 10/sngScale centered on each start point and then on each end point.
    ''' The first hit moves aPos onto that endpoint and returns its ARCSEG. For example, sngScale 1
    ''' accepts a cursor within about 5 units on each axis.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Object
        Dim arc As ARCSEG
        Dim rectSeg As RectangleF
        Dim sngLenDis As Single = 5 / sngScale
        Dim sngLen As Single = 10 / sngScale
        For Each arc In arrArcs
            rectSeg = New RectangleF(arc.s.X - sngLenDis, arc.s.Y - sngLenDis, sngLen, sngLen)
            If rectSeg.Contains(aPos) Then
                aPos = arc.s
                Return arc
            End If
            rectSeg = New RectangleF(arc.e.X - sngLenDis, arc.e.Y - sngLenDis, sngLen, sngLen)
            If rectSeg.Contains(aPos) Then
                aPos = arc.e
                Return arc
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Works like MouseMove with segments 8/sngScale long, but it also moves aPos onto the crossing
    ''' found and returns that arc marked Selected. Nothing means no hit, and aPos is then
    ''' unchanged.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As ARCSEG
        Dim arc As ARCSEG

        Dim mfARCSEG As ARCSEG = Nothing

        '分离处理起始位置;
        Dim LinePoint5 As New LINESEG
        Dim sngLenDis As Single = 4 / sngScale
        LinePoint5.s.X = aPos.X - sngLenDis
        LinePoint5.s.Y = aPos.Y
        LinePoint5.e.X = aPos.X + sngLenDis
        LinePoint5.e.Y = aPos.Y
        Dim LinePoint6 As New LINESEG
        LinePoint6.s.X = aPos.X
        LinePoint6.s.Y = aPos.Y - sngLenDis
        LinePoint6.e.X = aPos.X
        LinePoint6.e.Y = aPos.Y + sngLenDis
        Dim pOne As PointF, pTwo As PointF
        Dim iRet As Integer
        For Each arc In arrArcs
            iRet = ClPoint(arc.pCenter, arc.r, LinePoint5, pOne, pTwo) '横线;
            If iRet = 0 Then
            ElseIf iRet = 1 Then
                If OnArc(arc, pOne) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    aPos = pOne
                    mfARCSEG = arc
                    Exit For
                End If
            Else
                If OnArc(arc, pOne) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    aPos = pOne
                    mfARCSEG = arc
                    Exit For
                End If
                If OnArc(arc, pTwo) Then
                    arc.DrawMode = GraphicDrawMode.Selected
                    aPos = pTwo
                    mfARCSEG = arc
                    Exit For
                End If
            End If
            '第二次
            If mfARCSEG Is Nothing Then
                iRet = ClPoint(arc.pCenter, arc.r, LinePoint6, pOne, pTwo)
                If iRet = 0 Then
                ElseIf iRet = 1 Then
                    If OnArc(arc, pOne) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        aPos = pOne
                        mfARCSEG = arc
                        Exit For
                    End If
                Else
                    If OnArc(arc, pOne) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        aPos = pOne
                        mfARCSEG = arc
                        Exit For
                    End If
                    If OnArc(arc, pTwo) Then
                        arc.DrawMode = GraphicDrawMode.Selected
                        aPos = pTwo
                        mfARCSEG = arc
                        Exit For
                    End If
                End If
            End If
            If mfARCSEG Is Nothing Then
                arc.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        Return mfARCSEG
    End Function

    ''' <summary>
    ''' Returns each ARCSEG that crosses an edge of Rect or has an endpoint inside it, or Nothing
    ''' instead of an empty list. Arcs that miss are reset to Normal, while arcs that qualify keep
    ''' their DrawMode.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        Dim arc As ARCSEG

        Dim mReArraylist As New ArrayList

        Dim mfARCSEG As ARCSEG = Nothing

        '四边;
        Dim LineS1 As New LINESEG
        Dim LineS2 As New LINESEG
        Dim LineS3 As New LINESEG
        Dim LineS4 As New LINESEG

        ' Each edge starts where the previous one ends: (X,Y) to (X+W,Y), then to (X+W,Y+H), then
        ' to (X,Y+H), and back to the start.
        LineS1.s.X = Rect.X
        LineS1.s.Y = Rect.Y
        LineS1.e.X = Rect.X + Rect.Width
        LineS1.e.Y = Rect.Y

        LineS2.s = LineS1.e
        LineS2.e.X = Rect.X + Rect.Width
        LineS2.e.Y = Rect.Y + Rect.Height

        LineS3.s = LineS2.e
        LineS3.e.X = Rect.X
        LineS3.e.Y = Rect.Y + Rect.Height

        LineS4.s = LineS3.e
        LineS4.e = LineS1.s


        Dim pOne As PointF, pTwo As PointF
        Dim iRet As Integer
        ' An edge is tested only while the arc has not yet qualified, and ElseIf checks pTwo only
        ' when pOne fails, so each arc is added at most once.
        For Each arc In arrArcs
            mfARCSEG = Nothing
            '第一条：
            iRet = ClPoint(arc.pCenter, arc.r, LineS1, pOne, pTwo)
            If iRet = 0 Then
            ElseIf iRet = 1 Then
                If OnArc(arc, pOne) Then
                    mfARCSEG = arc
                    mReArraylist.Add(arc)
                End If
            Else
                If OnArc(arc, pOne) Then
                    mfARCSEG = arc
                    mReArraylist.Add(arc)
                ElseIf OnArc(arc, pTwo) Then
                    mfARCSEG = arc
                    mReArraylist.Add(arc)
                End If
            End If
            '第二条：
            If mfARCSEG Is Nothing Then
                iRet = ClPoint(arc.pCenter, arc.r, LineS2, pOne, pTwo)
                If iRet = 0 Then
                ElseIf iRet = 1 Then
                    If OnArc(arc, pOne) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    End If
                Else
                    If OnArc(arc, pOne) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    ElseIf OnArc(arc, pTwo) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    End If
                End If
            End If
            '第三条：
            If mfARCSEG Is Nothing Then
                iRet = ClPoint(arc.pCenter, arc.r, LineS3, pOne, pTwo)
                If iRet = 0 Then

                ElseIf iRet = 1 Then
                    If OnArc(arc, pOne) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    End If
                Else
                    If OnArc(arc, pOne) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    ElseIf OnArc(arc, pTwo) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    End If
                End If
            End If
            '第四条：
            If mfARCSEG Is Nothing Then
                iRet = ClPoint(arc.pCenter, arc.r, LineS4, pOne, pTwo)
                If iRet = 0 Then

                ElseIf iRet = 1 Then
                    If OnArc(arc, pOne) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    End If
                Else
                    If OnArc(arc, pOne) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    ElseIf OnArc(arc, pTwo) Then
                        mfARCSEG = arc
                        mReArraylist.Add(arc)
                    End If
                End If
            End If

            '第五步：判断起止点在不在框内
            If mfARCSEG Is Nothing Then
                ' An arc lying wholly inside the box crosses no edge, so its endpoints are tested
                ' last.
                If Rect.Contains(arc.s) Then
                    mfARCSEG = arc
                    mReArraylist.Add(arc)
                ElseIf Rect.Contains(arc.e) Then
                    mfARCSEG = arc
                    mReArraylist.Add(arc)
                End If
            End If
            If mfARCSEG Is Nothing Then
                arc.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        If mReArraylist.Count >= 1 Then
            OnMeRectangle = mReArraylist
        Else
            OnMeRectangle = Nothing
        End If
    End Function
End Class
