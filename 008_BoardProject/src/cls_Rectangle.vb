' Models an axis-aligned rectangle as four line segments and handles its scaling, copying,
' drawing, dimension labels and mouse hit-testing. The two stored corners are normalised through
' pointLT and pointRB, and InforLines turns them into the segments in arrLines; every later
' operation works on those segments. Hit-testing methods write DrawMode into each segment, and
' Draw then reads those modes (or one mode for the whole shape) to pick pen settings. Coordinates
' are drawn with X shifted by -x and Y by +y, and labels additionally negate Y.
Imports System.Drawing.Drawing2D
Imports System.Math
<Serializable()> Public Class cls_Rectangle : Inherits cls_Base
    ''' <summary>
    ''' Corners kept exactly as passed, so either may be the larger one; pointLT and pointRB give
    ''' the ordered corners.
    ''' </summary>
    Public mRectStartP As PointF
    Public mRectEndP As PointF
    ''' <summary>
    ''' Holds LINESEG edges; InforLines fills it with four, while the parameterless constructor
    ''' leaves it empty, in which case the drawing and hit-test loops do nothing.
    ''' </summary>
    Public arrLines As New ArrayList
    Public iNo As Integer

    ''' <summary>
    ''' Multiplies both corners and every segment by the same factor, e.g. sgd 2 turns corner (10,5)
    ''' into (20,10), so corners and segments stay consistent.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        mRectStartP.X *= sgd
        mRectStartP.Y *= sgd
        mRectEndP.X *= sgd
        mRectEndP.Y *= sgd
        For Each aLine As LINESEG In arrLines
            Call aLine.Scale(sgd)
        Next
    End Sub

    ''' <summary>
    ''' The segments are derived from the corners at construction only; changing mRectStartP or
    ''' mRectEndP later does not rebuild arrLines.
    ''' </summary>
    Public Sub New(ByVal pStart As PointF, ByVal pEnd As PointF, ByVal bDrawAux As Boolean)
        mRectStartP = pStart
        mRectEndP = pEnd
        Call InforLines(bDrawAux)
    End Sub

    ''' <summary>
    ''' Adds edges from the min corner p1 and max corner p2 in this order: along Y=p1.Y left to
    ''' right, down X=p2.X, back along Y=p2.Y right to left, then X=p1.X from p1.Y to p2.Y; adjacent
    ''' edges share corner points.
    ''' </summary>
    Private Sub InforLines(ByVal bDrawAux As Boolean)
        Dim p1 As PointF
        Dim p2 As PointF
        Dim aLine As LINESEG
        p1 = Me.pointLT
        p2 = Me.pointRB
        aLine = New LINESEG
        aLine.s.X = p1.X
        aLine.s.Y = p1.Y
        aLine.e.X = p2.X
        aLine.e.Y = p1.Y
        Me.arrLines.Add(aLine)
        aLine = Nothing
        aLine = New LINESEG
        aLine.s.X = p2.X
        aLine.s.Y = p1.Y
        aLine.e.X = p2.X
        aLine.e.Y = p2.Y
        Me.arrLines.Add(aLine)
        aLine = Nothing
        aLine = New LINESEG
        aLine.s.X = p2.X
        aLine.s.Y = p2.Y
        aLine.e.X = p1.X
        aLine.e.Y = p2.Y
        Me.arrLines.Add(aLine)
        aLine = Nothing
        aLine = New LINESEG
        aLine.s.X = p1.X
        aLine.s.Y = p1.Y
        aLine.e.X = p1.X
        aLine.e.Y = p2.Y
        Me.arrLines.Add(aLine)
        aLine = Nothing
    End Sub

    ''' <summary>
    ''' Each source segment is copied through CopyLine into a new LINESEG rather than shared, so
    ''' changing a segment of the copy does not touch the source rectangle.
    ''' </summary>
    Public Sub New(ByVal arectangle As cls_Rectangle)
        Me.mRectStartP = arectangle.mRectStartP
        Me.mRectEndP = arectangle.mRectEndP
        For Each srcLine As LINESEG In arectangle.arrLines
            Dim newLine As New LINESEG
            srcLine.CopyLine(newLine)
            Me.arrLines.Add(newLine)
        Next
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Draws each segment with a pen built from DrawSetting, then its auxiliary lines and, when
    ''' enabled, the labels.
    ''' </summary>
    Public Sub Draw(ByRef Grap As Graphics, ByVal gSelMode As cls_Base.SelShowMode, ByVal x As Long, ByVal y As Long)
        Dim DrawMode As cls_Base.GraphicDrawMode
        ' In AllYiZhi mode one mode is chosen for the whole shape from GetZhenTiDrawMode;
        ' otherwise each segment is drawn with its own DrawMode.
        If gSelMode = cls_Base.SelShowMode.AllYiZhi Then DrawMode = GetZhenTiDrawMode()
        For Each aLine As LINESEG In arrLines
            Dim sPointtemp As PointF
            Dim ePointTemp As PointF
            Dim bTemp As Color
            Dim tempIN() As Object
            Dim isdashstyle As Drawing2D.DashStyle
            Dim thick As Integer

            If gSelMode = cls_Base.SelShowMode.AllYiZhi Then
                tempIN = Me.DrawSetting(DrawMode)
            Else
                DrawMode = aLine.DrawMode
                tempIN = Me.DrawSetting(DrawMode)
            End If
            ' Screen position is the model point with X reduced by x and Y increased by y; DrawAux
            ' applies the same offsets so auxiliary lines line up.
            sPointtemp.X = aLine.s.X - x
            sPointtemp.Y = aLine.s.Y + y
            ePointTemp.X = aLine.e.X - x
            ePointTemp.Y = aLine.e.Y + y
            ' DrawSetting's result is read as colour at index 0, thickness at 1 and dash style at
            ' 2.
            bTemp = tempIN(0)
            thick = tempIN(1)
            isdashstyle = tempIN(2)
            Dim aPen As New Pen(bTemp, thick)
            aPen.DashStyle = isdashstyle
            Grap.DrawLine(aPen, sPointtemp, ePointTemp)
            aPen.Dispose()
            ' For the two temporary modes a copy of the segment receives values from frmZhiZhuo
            ' and recomputes its auxiliary lines, so the stored segment keeps its own auxiliary
            ' data; the copy always has bShowAux set so DrawAux draws it.
            If DrawMode = cls_Base.GraphicDrawMode.TempZZ1 Or DrawMode = cls_Base.GraphicDrawMode.TempZZ2 Then
                Dim aline1 As New LINESEG
                aLine.CopyLine(aline1)
                ' Val returns 0 for text that does not start with a number, so an empty field
                ' yields depth or offset 0.
                aline1.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep())
                aline1.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin())
                aline1.DrawMode = DrawMode
                aline1.CountAuxL12Dist(sngBiLiChi)
                aline1.bShowAux = True
                Me.DrawAux(Grap, aline1, DrawMode, x, y)
            Else
                Me.DrawAux(Grap, aLine, DrawMode, x, y)
            End If

            ' Label drawing sits between two SetGraphicsLabelOrg calls that differ only in the
            ' fourth argument, 1 before and -1 after, and the second call runs before the next
            ' segment is drawn.
            If bShowLabelArc Or bShowLabel Then
                Call SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
                If bShowLabel Then Call DrawLabel(Grap, x, y)
                If bShowLabelArc Then Call DrawArcLabel(Grap, x, y)
                Call SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns at once unless bShowAux is set; otherwise draws whichever of line1, line2, lines and
    ''' linee are not Nothing, with thickness from DrawSetting and colour clsAuxLineColor.
    ''' </summary>
    Private Sub DrawAux(ByRef Grap As Graphics, ByRef L As LINESEG, ByVal DrawMode As cls_Base.GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim s As PointF
        Dim e As PointF
        Dim bTemp As Color
        Dim tempIN() As Object
        Dim isdashstyle As Drawing2D.DashStyle
        Dim thick As Integer
        Dim aPen As Pen
        If L.bShowAux = False Then Exit Sub
        aPen = New Pen(bTemp, thick)
        tempIN = Me.DrawSetting(DrawMode)
        bTemp = tempIN(0)
        thick = tempIN(1)
        isdashstyle = tempIN(2)
        aPen.Color = bTemp
        aPen.Width = thick
        ' This assignment replaces the colour taken from DrawSetting, so auxiliary lines always
        ' use clsAuxLineColor.
        aPen.Color = clsAuxLineColor
        If Not L.line1 Is Nothing Then
            s.X = L.line1.s.X - x
            s.Y = L.line1.s.Y + y
            e.X = L.line1.e.X - x
            e.Y = L.line1.e.Y + y
            Grap.DrawLine(aPen, s, e)
        End If
        If Not L.line2 Is Nothing Then
            s.X = L.line2.s.X - x
            s.Y = L.line2.s.Y + y
            e.X = L.line2.e.X - x
            e.Y = L.line2.e.Y + y
            Grap.DrawLine(aPen, s, e)
        End If
        If Not L.lines Is Nothing Then
            s.X = L.lines.s.X - x
            s.Y = L.lines.s.Y + y
            e.X = L.lines.e.X - x
            e.Y = L.lines.e.Y + y
            Grap.DrawLine(aPen, s, e)
        End If
        If Not L.linee Is Nothing Then
            s.X = L.linee.s.X - x
            s.Y = L.linee.s.Y + y
            e.X = L.linee.e.X - x
            e.Y = L.linee.e.Y + y
            Grap.DrawLine(aPen, s, e)
        End If
        aPen.Dispose()
    End Sub
    '************************************************************
    '功能:画圆弧标注
    '************************************************************
    Private Sub DrawArcLabel(ByRef Grap As Graphics, ByVal x As Long, ByVal y As Long)
        ' For each segment draws a reference line of the segment's length from its s point along
        ' the X axis, an arc of that radius centred on s, and the angle text from alpha90Angle.
        Dim aPen As New Pen(txtLabelLineColor, 1)
        aPen.DashStyle = txtLabelLineStyle
        Dim aFont As Font = New Font("宋体", CSng(txtLabelSize), FontStyle.Regular)
        Dim aBrush As New SolidBrush(txtLabelColor)
        Dim aLine As LINESEG
        Dim sPointtemp As PointF
        Dim ePoint As PointF
        Dim center As PointF
        Dim ang As Single
        Dim angVal As Double
        Dim printpoint As PointF
        Dim dist As Single
        For Each aLine In Me.arrLines
            dist = DistPtoP(aLine.s, aLine.e)
            angVal = Val(Me.alpha90Angle(aLine))
            ' The angle is rounded to two decimals through a formatted string, so the arc sweep
            ' and the printed value agree.
            ang = CType(angVal.ToString("0.00"), Single)
            sPointtemp.X = aLine.e.X - aLine.s.X
            sPointtemp.Y = aLine.e.Y - aLine.s.Y
            ' The branch follows the segment direction: e.g. s (0,0), e (100,0) gives dx 100, dy
            ' 0, the first branch, so the reference line runs right and the arc sweeps -ang from
            ' 0; dx 0 with dy>0 takes the third branch, dy<0 the second, and a zero-length segment
            ' matches no branch and draws nothing.
            If (sPointtemp.X > 0 And sPointtemp.Y > 0) Or (sPointtemp.Y = 0 And sPointtemp.X > 0) Then
                ePoint.X = aLine.s.X + dist - x
                ' Y is negated here and in DrawLabel, unlike in Draw, to match the label setting
                ' applied by Draw around these calls.
                ePoint.Y = -(aLine.s.Y + y)
                center.X = aLine.s.X - x
                center.Y = -(aLine.s.Y + y)
                Grap.DrawLine(aPen, center, ePoint)
                Grap.DrawArc(aPen, center.X - dist, center.Y - dist, 2 * dist, 2 * dist, 0, -ang)
                printpoint.X = ePoint.X + 10
                printpoint.Y = ePoint.Y - 20
                Grap.DrawString(ang.ToString("0.00") + "°", aFont, aBrush, printpoint)
            ElseIf (sPointtemp.X > 0 And sPointtemp.Y < 0) Or (sPointtemp.X = 0 And sPointtemp.Y < 0) Then
                ePoint.X = aLine.s.X + dist - x
                ePoint.Y = -(aLine.s.Y + y)
                center.X = aLine.s.X - x
                center.Y = -(aLine.s.Y + y)
                Grap.DrawLine(aPen, center, ePoint)
                Grap.DrawArc(aPen, center.X - dist, center.Y - dist, 2 * dist, 2 * dist, 0, ang)
                printpoint.X = ePoint.X + 10
                printpoint.Y = ePoint.Y + 20
                Grap.DrawString(ang.ToString("0.00") + "°", aFont, aBrush, printpoint)
            ElseIf (sPointtemp.X < 0 And sPointtemp.Y > 0) Or (sPointtemp.X = 0 And sPointtemp.Y > 0) Then
                ePoint.X = aLine.s.X - dist - x
                ePoint.Y = -(aLine.s.Y + y)
                center.X = aLine.s.X - x
                center.Y = -(aLine.s.Y + y)
                Grap.DrawLine(aPen, center, ePoint)
                Grap.DrawArc(aPen, center.X - dist, center.Y - dist, 2 * dist, 2 * dist, 180, ang)
                ' Text for reference lines pointing left is moved 50 further left so it sits
                ' beyond the line's end.
                printpoint.X = ePoint.X - 50
                printpoint.Y = ePoint.Y - 20
                Grap.DrawString(ang.ToString("0.00") + "°", aFont, aBrush, printpoint)
            ElseIf (sPointtemp.X < 0 And sPointtemp.Y < 0) Or (sPointtemp.Y = 0 And sPointtemp.X < 0) Then
                ePoint.X = aLine.s.X - dist - x
                ePoint.Y = -(aLine.s.Y + y)
                center.X = aLine.s.X - x
                center.Y = -(aLine.s.Y + y)
                Grap.DrawLine(aPen, center, ePoint)
                Grap.DrawArc(aPen, center.X - dist, center.Y - dist, 2 * dist, 2 * dist, 180, -ang)
                printpoint.X = ePoint.X - 50
                printpoint.Y = ePoint.Y + 20
                Grap.DrawString(ang.ToString("0.00") + "°", aFont, aBrush, printpoint)
            End If
        Next
        aPen.Dispose()
        aFont.Dispose()
        aBrush.Dispose()
    End Sub
    '***********************************************************
    '功能:画长度标注
    '***********************************************************
    Private Sub DrawLabel(ByRef Grap As Graphics, ByVal x As Long, ByVal y As Long)
        ' For each segment draws two extension lines, a dimension line between them and the
        ' segment length as text.
        Dim aPen As New Pen(txtLabelLineColor, 1)
        aPen.DashStyle = txtLabelLineStyle
        Dim aFont As Font = New Font("宋体", CSng(txtLabelSize), FontStyle.Regular)
        Dim aBrush As New SolidBrush(txtLabelColor)
        Dim aLine As LINESEG
        Dim sPoint As PointF
        Dim ePoint As PointF
        Dim sPointtemp As PointF
        Dim ePointTemp As PointF
        Dim newSPoint As PointF
        Dim newEPoint As PointF
        Dim dist As Single
        Dim getAngle1 As Integer
        Dim line1 As PointF
        Dim line2 As PointF
        For Each aLine In Me.arrLines
            ' The points from ClPoint1 with 15, passed to Rotate with 90, give the outer ends of
            ' the extension lines drawn back to s and e.
            getAngle1 = ClPoint1(aLine.s, 15, aLine, line1, line2)
            newSPoint = Rotate(aLine.s, line1, 90)
            getAngle1 = ClPoint1(aLine.e, 15, aLine, line1, line2)
            newEPoint = Rotate(aLine.e, line1, 90)
            sPointtemp.X = newSPoint.X - x
            sPointtemp.Y = -(newSPoint.Y + y)
            ePointTemp.X = aLine.s.X - x
            ePointTemp.Y = -(aLine.s.Y + y)
            Grap.DrawLine(aPen, sPointtemp, ePointTemp)
            sPointtemp.X = newEPoint.X - x
            sPointtemp.Y = -(newEPoint.Y + y)
            ePointTemp.X = aLine.e.X - x
            ePointTemp.Y = -(aLine.e.Y + y)
            Grap.DrawLine(aPen, sPointtemp, ePointTemp)
            ' The same construction with 10 instead of 15 gives the ends of the dimension line.
            getAngle1 = ClPoint1(aLine.s, 10, aLine, line1, line2)
            sPoint = Rotate(aLine.s, line1, 90)
            getAngle1 = ClPoint1(aLine.e, 10, aLine, line1, line2)
            ePoint = Rotate(aLine.e, line1, 90)
            sPointtemp.X = sPoint.X - x
            sPointtemp.Y = -(sPoint.Y + y)
            ePointTemp.X = ePoint.X - x
            ePointTemp.Y = -(ePoint.Y + y)
            Grap.DrawLine(aPen, sPointtemp, ePointTemp)
            Dim newPoint As PointF
            ' Length is divided by sngBiLiChi before printing, e.g. a model length of 200 with
            ' sngBiLiChi 2 prints "100.00"; the text sits at the segment midpoint moved 50 left
            ' and 20 along Y.
            dist = DistPtoP(aLine.s, aLine.e) / sngBiLiChi
            newPoint.X = aLine.s.X + (aLine.e.X - aLine.s.X) / 2 - x - 50
            newPoint.Y = -(aLine.s.Y + (aLine.e.Y - aLine.s.Y) / 2 + y + 20)
            Grap.DrawString(dist.ToString("0.00"), aFont, aBrush, newPoint)
        Next
        aPen.Dispose()
        aFont.Dispose()
        aBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Scans segments in arrLines order and returns the first Selected or SelRect found, so SelRect
    ''' on the first edge wins over Selected on the second; Normal when neither occurs, including
    ''' with no segments.
    ''' </summary>
    Private Function GetZhenTiDrawMode() As cls_Base.GraphicDrawMode
        For Each aLine As LINESEG In arrLines
            If aLine.DrawMode = cls_Base.GraphicDrawMode.Selected Then
                Return cls_Base.GraphicDrawMode.Selected
            ElseIf aLine.DrawMode = cls_Base.GraphicDrawMode.SelRect Then
                Return cls_Base.GraphicDrawMode.SelRect
            End If
        Next
        Return cls_Base.GraphicDrawMode.Normal
    End Function

    ''' <summary>
    ''' Sets each segment to Selected if it meets a short horizontal or vertical probe through aPos
    ''' and to Normal otherwise, so every call resets earlier highlights.
    ''' </summary>
    Public Sub MouseMove(ByVal aPos As PointF, ByVal sngScale As Single)
        Dim aLine As New LINESEG
        Dim dPoint As PointF
        Dim XLine As New LINESEG
        Dim YLine As New LINESEG
        Dim sngDetX As Single
        Dim sngDetY As Single
        ' Probe half-length is 2 divided by sngScale, e.g. sngScale 0.5 gives probes 8 units long
        ' centred on aPos.
        sngDetX = 2 / sngScale
        sngDetY = 2 / sngScale
        YLine.s.X = aPos.X - sngDetX
        YLine.s.Y = aPos.Y
        YLine.e.X = aPos.X + sngDetX
        YLine.e.Y = aPos.Y
        XLine.s.X = aPos.X
        XLine.s.Y = aPos.Y - sngDetY
        XLine.e.X = aPos.X
        XLine.e.Y = aPos.Y + sngDetY
        For Each aLine In arrLines
            If Intersection(aLine, YLine, dPoint) Then
                aLine.DrawMode = cls_Base.GraphicDrawMode.Selected
            ElseIf Intersection(aLine, XLine, dPoint) Then
                aLine.DrawMode = cls_Base.GraphicDrawMode.Selected
            Else
                aLine.DrawMode = cls_Base.GraphicDrawMode.Normal
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes the smaller X and smaller Y separately, e.g. start (50,10) and end (20,40) give
    ''' (20,10), whatever direction the corners were given in.
    ''' </summary>
    Public ReadOnly Property pointLT() As PointF
        Get
            Dim p1 As New PointF
            p1.X = Min(Me.mRectStartP.X, Me.mRectEndP.X)
            p1.Y = Min(Me.mRectStartP.Y, Me.mRectEndP.Y)
            Return p1
        End Get
    End Property
    ''' <summary>
    ''' Larger X and Y of the two corners, e.g. (50,40) for the corners above.
    ''' </summary>
    Public ReadOnly Property pointRB() As PointF
        Get
            Dim p1 As New PointF
            p1.X = Max(Me.mRectStartP.X, Me.mRectEndP.X)
            p1.Y = Max(Me.mRectStartP.Y, Me.mRectEndP.Y)
            Return p1
        End Get
    End Property
    ''' <summary>
    ''' Snaps aPos to a segment endpoint when it falls in a box around one and returns that segment,
    ''' or Nothing when no endpoint is near.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Object
        Dim aLine As LINESEG
        Dim pr1 As RectangleF
        Dim pr2 As RectangleF
        Dim sng1 As Single
        Dim sng2 As Single
        ' The box is 10/sngScale wide with its corner 5/sngScale before the endpoint, so it is
        ' centred on the endpoint; sngScale 2 gives 2.5 units either way.
        sng1 = 5 / sngScale
        sng2 = 10 / sngScale
        For Each aLine In Me.arrLines
            pr1 = New RectangleF(aLine.s.X - sng1, aLine.s.Y - sng1, sng2, sng2)
            If pr1.Contains(aPos) Then
                ' s is tested before e and segments in list order, so at a shared corner the
                ' earlier segment is returned.
                aPos = aLine.s
                Return aLine
            End If
            pr2 = New RectangleF(aLine.e.X - sng1, aLine.e.Y - sng1, sng2, sng2)
            If pr2.Contains(aPos) Then
                aPos = aLine.e
                Return aLine
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Like MouseMove with a wider probe, but also moves aPos to the hit point and returns the hit
    ''' segment.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As LINESEG
        Dim XLine As New LINESEG
        Dim YLine As New LINESEG
        Dim aLine As New LINESEG
        Dim res As LINESEG = Nothing
        Dim dPoint As PointF
        Dim sngDet As Single
        ' Probe half-length is 4/sngScale, twice the MouseMove margin, so snapping reaches further
        ' than highlighting.
        sngDet = 4 / sngScale
        YLine.s.X = aPos.X - sngDet
        YLine.s.Y = aPos.Y
        YLine.e.X = aPos.X + sngDet
        YLine.e.Y = aPos.Y
        XLine.s.X = aPos.X
        XLine.s.Y = aPos.Y - sngDet
        XLine.e.X = aPos.X
        XLine.e.Y = aPos.Y + sngDet
        For Each aLine In arrLines
            If Intersection(aLine, YLine, dPoint) Then
                aLine.DrawMode = cls_Base.GraphicDrawMode.Selected
                ' Later hits overwrite aPos and res, so the last hit segment in list order is
                ' returned; the probes were built before the loop, so later tests still use the
                ' original position.
                aPos = dPoint
                res = aLine
            ElseIf Intersection(aLine, XLine, dPoint) Then
                aLine.DrawMode = cls_Base.GraphicDrawMode.Selected
                aPos = dPoint
                res = aLine
            Else
                aLine.DrawMode = cls_Base.GraphicDrawMode.Normal
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Collects segments that cross any edge of Rect or have an endpoint inside it; segments not
    ''' collected are reset to Normal, while collected ones keep their DrawMode.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        Dim res As New ArrayList
        Dim aLine As New LINESEG
        Dim dPoint As PointF
        Dim Line1 As New LINESEG
        Dim Line2 As New LINESEG
        Dim Line3 As New LINESEG
        Dim Line4 As New LINESEG
        ' The four edges run around Rect as a closed loop, each starting where the previous one
        ' ended.
        Line1.s.X = Rect.X
        Line1.s.Y = Rect.Y
        Line1.e.X = Rect.X + Rect.Width
        Line1.e.Y = Rect.Y
        Line2.s = Line1.e
        Line2.e.X = Rect.X + Rect.Width
        Line2.e.Y = Rect.Y + Rect.Height
        Line3.s = Line2.e
        Line3.e.X = Rect.X
        Line3.e.Y = Rect.Y + Rect.Height
        Line4.s = Line3.e
        Line4.e = Line1.s
        For Each aLine In arrLines
            If Intersection(aLine, Line1, dPoint) Then
                res.Add(aLine)
            ElseIf Intersection(aLine, Line2, dPoint) Then
                res.Add(aLine)
            ElseIf Intersection(aLine, Line3, dPoint) Then
                res.Add(aLine)
            ElseIf Intersection(aLine, Line4, dPoint) Then
                res.Add(aLine)
            ElseIf Rect.Contains(aLine.s) Then
                res.Add(aLine)
            ElseIf Rect.Contains(aLine.e) Then
                res.Add(aLine)
            Else
                aLine.DrawMode = cls_Base.GraphicDrawMode.Normal
            End If
        Next
        ' Returns Nothing instead of an empty list, so callers must check for Nothing.
        If res.Count >= 1 Then
            Return res
        Else
            Return Nothing
        End If
    End Function
End Class
