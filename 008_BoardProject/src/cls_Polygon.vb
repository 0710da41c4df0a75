''' <summary>
''' Holds a polygon as its vertex array plus one LINESEG for each pair of consecutive vertices, and
''' answers drawing and hit-test requests against those segments. The edges are built once in the
''' constructor, and Scale updates both vertices and segments so they stay in step. The hit tests
''' MouseMove, OnMeF and OnMeRectangle set each segment's DrawMode, and Draw reads those modes, so a
''' hit test run before drawing decides what appears highlighted. Tolerances are divided by
''' sngScale, so a larger sngScale gives a smaller tolerance in drawing units.
''' </summary>
<Serializable()> Public Class cls_Polygon
    Inherits cls_Base
    ''' <summary>
    ''' Vertices in order; the constructor keeps the caller's array itself rather than a copy.
    ''' </summary>
    Public mFormPoint() As PointF
    Public iNo As Integer
    ''' <summary>
    ''' LINESEG edges built by InforLines; drawing and every hit test walk this list, not
    ''' mFormPoint.
    ''' </summary>
    Public arrLines As New ArrayList

    '按比例缩小
    Public Sub Scale(ByVal sgd As Double)
        For x As Integer = 0 To mFormPoint.GetLength(0) - 1
            mFormPoint(x) = New PointF(mFormPoint(x).X * sgd, mFormPoint(x).Y * sgd)
        Next
        For Each li As LINESEG In arrLines
            li.Scale(sgd)
        Next
    End Sub

    ''' <summary>
    ''' Stores the point array and derives the edge list from it.
    ''' </summary>
    Public Sub New(ByVal FormP() As PointF, ByVal bDrawAux As Boolean)
        mFormPoint = FormP
        InforLines(bDrawAux)
    End Sub

    ''' <summary>
    ''' Leaves mFormPoint as Nothing and arrLines empty.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Creates n-1 edges for n points, joining each point to the next; no edge runs from the last
    ''' point back to the first, so closure depends on the last point equalling the first, as
    ''' cls_CreatePolygon ensures. Five points p0,p1,p2,p3,p0 give four edges.
    ''' </summary>
    Private Sub InforLines(ByVal bDrawAux As Boolean)
        For x As Integer = 0 To mFormPoint.GetLength(0) - 1
            If x + 1 <= mFormPoint.GetLength(0) - 1 Then
                Dim tLine As New LINESEG
                tLine.s.X = mFormPoint(x).X
                tLine.s.Y = mFormPoint(x).Y
                tLine.e.X = mFormPoint(x + 1).X
                tLine.e.Y = mFormPoint(x + 1).Y
                arrLines.Add(tLine)
                tLine = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws each edge with the colour, width and dash style that DrawSetting returns for its mode.
    ''' In AllYiZhi mode the whole outline shares one mode, which is Selected if any edge is
    ''' selected; otherwise each edge uses its own DrawMode. X is subtracted from and Y added to
    ''' every coordinate.
    ''' </summary>
    Public Sub Draw(ByRef Grap As Graphics, ByVal gSelMode As cls_Base.SelShowMode, ByVal X As Int64, ByVal Y As Int64)
        Dim DrawMode As cls_Base.GraphicDrawMode
        If gSelMode = SelShowMode.AllYiZhi Then
            DrawMode = GetZhenTiDrawMode()
        End If

        For Each l As LINESEG In arrLines
            '画线
            Dim obj As Object()
            If gSelMode = SelShowMode.AllYiZhi Then
                obj = DrawSetting(DrawMode) '取得画的线的属性
            Else
                DrawMode = l.DrawMode
                obj = DrawSetting(DrawMode) '取得画的线的属性
            End If
            Dim line1, line2 As PointF
            line1.X = l.s.X - X
            line1.Y = l.s.Y + Y
            line2.X = l.e.X - X
            line2.Y = l.e.Y + Y
            '集中修改
            Dim clr1 As Color = obj(0)
            Dim w1 As Integer = obj(1)
            Dim DashStyle1 As Drawing.Drawing2D.DashStyle = obj(2)
            Dim p As New Pen(clr1, w1)
            p.DashStyle = DashStyle1
            Grap.DrawLine(p, line1, line2)
            p.Dispose()
            ' For the TempZZ modes the auxiliary lines are worked out on a copy, using depth and
            ' offset read from frmZhiZhuo, so the stored edge is left unchanged; Val gives 0 when
            ' the text does not start with a number. These modes can only come from a single
            ' edge's mode, since GetZhenTiDrawMode returns only Selected or Normal.
            If DrawMode = GraphicDrawMode.TempZZ1 Or DrawMode = GraphicDrawMode.TempZZ2 Then
                Dim lTemp As New LINESEG
                l.CopyLine(lTemp)
                lTemp.iZhiZhuoDeep = Val(frmZhiZhuo.GetZZDeep)
                lTemp.iPianXingDis = Val(frmZhiZhuo.GetPianXin)
                lTemp.DrawMode = DrawMode
                lTemp.CountAuxL12Dist(sngBiLiChi)
                lTemp.bShowAux = True
                DrawAux(Grap, lTemp, DrawMode, X, Y)
            Else
                DrawAux(Grap, l, DrawMode, X, Y)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Draws up to four auxiliary segments of L, skipping any that are Nothing, with the width from
    ''' DrawSetting and the colour clsAuxLineColor; nothing is drawn unless bShowAux is set.
    ''' </summary>
    Private Sub DrawAux(ByRef Grap As Graphics, ByRef L As LINESEG, ByVal DrawMode As cls_Base.GraphicDrawMode, ByVal x As Int64, ByVal y As Int64)
        If L.bShowAux = False Then Exit Sub
        Dim tempP As PointF
        Dim tempP2 As PointF
        Dim pen1 As Pen
        Dim clr1 As Color
        Dim objDrawSetting1 As Object()
        Dim with2 As Int32
        Dim DashStyle1 As Drawing.Drawing2D.DashStyle
        pen1 = New Pen(clr1, with2)
        objDrawSetting1 = DrawSetting(DrawMode)
        clr1 = objDrawSetting1(0)
        with2 = objDrawSetting1(1)
        DashStyle1 = objDrawSetting1(2)
        pen1.Color = clr1
        pen1.Width = with2
        ' This colour replaces the one taken from DrawSetting just above.
        pen1.Color = clsAuxLineColor
        '画线
        If L.line1 IsNot Nothing Then
            tempP.X = L.line1.s.X - x
            tempP.Y = L.line1.s.Y + y
            tempP2.X = L.line1.e.X - x
            tempP2.Y = L.line1.e.Y + y
            Grap.DrawLine(pen1, tempP, tempP2)
        End If
        If L.line2 IsNot Nothing Then
            tempP.X = L.line2.s.X - x
            tempP.Y = L.line2.s.Y + y
            tempP2.X = L.line2.e.X - x
            tempP2.Y = L.line2.e.Y + y
            Grap.DrawLine(pen1, tempP, tempP2)
        End If
        If L.lines IsNot Nothing Then
            tempP.X = L.lines.s.X - x
            tempP.Y = L.lines.s.Y + y
            tempP2.X = L.lines.e.X - x
            tempP2.Y = L.lines.e.Y + y
            Grap.DrawLine(pen1, tempP, tempP2)
        End If
        If L.linee IsNot Nothing Then
            tempP.X = L.linee.s.X - x
            tempP.Y = L.linee.s.Y + y
            tempP2.X = L.linee.e.X - x
            tempP2.Y = L.linee.e.Y + y
            Grap.DrawLine(pen1, tempP, tempP2)
        End If
        pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Selected as soon as any edge is selected, otherwise Normal, including when there are no
    ''' edges.
    ''' </summary>
    Private Function GetZhenTiDrawMode() As cls_Base.GraphicDrawMode
        For Each l As LINESEG In arrLines
            If l.DrawMode = GraphicDrawMode.Selected Then
                GetZhenTiDrawMode = GraphicDrawMode.Selected
                Exit Function
            End If
        Next
        GetZhenTiDrawMode = GraphicDrawMode.Normal
    End Function

    ''' <summary>
    ''' Hover highlight: builds a small cross whose arms reach 2/sngScale on each side of the
    ''' cursor, and marks each edge Selected if it crosses either arm, Normal otherwise. At sngScale
    ''' 4 the arms reach 0.5 units each way.
    ''' </summary>
    Public Sub MouseMove(ByVal aPos As PointF, ByVal sngScale As Single)
        Dim tLine As New LINESEG, tZHLine As New LINESEG, PosInter As PointF, ScaleInter As Single
        '让他的模是不变的
        ScaleInter = 2 / sngScale
        tZHLine.s.X = aPos.X - ScaleInter
        tZHLine.s.Y = aPos.Y
        tZHLine.e.X = aPos.X + ScaleInter
        tZHLine.e.Y = aPos.Y
        Dim tZVLine As New LINESEG

        tZVLine.s.X = aPos.X
        tZVLine.s.Y = aPos.Y - ScaleInter
        tZVLine.e.X = aPos.X
        tZVLine.e.Y = aPos.Y + ScaleInter

        For Each tLine In arrLines

            If Intersection(tLine, tZHLine, PosInter) = True Then
                tLine.DrawMode = GraphicDrawMode.Selected
                Continue For
            End If
            If Intersection(tLine, tZVLine, PosInter) = True Then
                tLine.DrawMode = GraphicDrawMode.Selected
                Continue For
            End If
            tLine.DrawMode = GraphicDrawMode.Normal
        Next
    End Sub

    ''' <summary>
    ''' Vertex snap: tests a square of side 10/sngScale centred on each edge's start and then on its
    ''' end, and returns the first edge hit, with aPos moved onto that endpoint. A shared vertex is
    ''' reported by the earlier edge, e.g. a click near p1 returns edge p0-p1 through its end.
    ''' Returns Nothing when no vertex is near.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Object
        Dim ScaleInterOrg As Single
        Dim ScaleInter As Single
        ScaleInterOrg = 5 / sngScale
        ScaleInter = 10 / sngScale
        For Each tLine As LINESEG In arrLines
            Dim tRectF As New RectangleF(tLine.s.X - ScaleInterOrg, tLine.s.Y - ScaleInterOrg, ScaleInter, ScaleInter)
            If tRectF.Contains(aPos) Then
                aPos = tLine.s
                Return tLine
            End If
            tRectF = New RectangleF(tLine.e.X - ScaleInterOrg, tLine.e.Y - ScaleInterOrg, ScaleInter, ScaleInter)
            If tRectF.Contains(aPos) Then
                aPos = tLine.e
                Return tLine
            End If
        Next
        OnPointF = Nothing
    End Function

    ''' <summary>
    ''' Edge hit test with a cross reaching 4/sngScale on each side of the cursor. Every edge is
    ''' visited and its DrawMode set, so when several edges are crossed the last one in the list is
    ''' returned and aPos ends at its intersection point. The cross is built from the original
    ''' position, so moving aPos does not affect later tests. Returns Nothing when no edge is hit.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As LINESEG
        Dim tLine As New LINESEG, tZHLine As New LINESEG, PosInter As PointF, ScaleInter As Single
        Dim tL As LINESEG
        '让他的模是不变的
        ScaleInter = 4 / sngScale
        tZHLine.s.X = aPos.X - ScaleInter
        tZHLine.s.Y = aPos.Y
        tZHLine.e.X = aPos.X + ScaleInter
        tZHLine.e.Y = aPos.Y
        Dim tZVLine As New LINESEG

        tZVLine.s.X = aPos.X
        tZVLine.s.Y = aPos.Y - ScaleInter
        tZVLine.e.X = aPos.X
        tZVLine.e.Y = aPos.Y + ScaleInter
        For Each tLine In arrLines
            If Intersection(tLine, tZHLine, PosInter) = True Then
                tLine.DrawMode = GraphicDrawMode.Selected
                aPos = PosInter
                tL = tLine
                Continue For
            End If
            If Intersection(tLine, tZVLine, PosInter) = True Then
                tLine.DrawMode = GraphicDrawMode.Selected
                aPos = PosInter
                tL = tLine
                Continue For
            End If
            tLine.DrawMode = GraphicDrawMode.Normal
        Next
        Return tL
    End Function

    ''' <summary>
    ''' Collects edges that cross any side of Rect or have an endpoint inside it, so edges lying
    ''' wholly inside are caught too. Edges not collected are reset to Normal, while collected ones
    ''' keep their mode. Returns Nothing rather than an empty list when no edge qualifies.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As System.Collections.ArrayList
        OnMeRectangle = New System.Collections.ArrayList
        Dim tLine As New LINESEG, aPos As PointF
        Dim tLineT As New LINESEG,
        tLineR As New LINESEG,
        tLineD As New LINESEG,
        tLineL As New LINESEG

        tLineT.s.X = Rect.X
        tLineT.s.Y = Rect.Y
        tLineT.e.X = Rect.X + Rect.Width
        tLineT.e.Y = Rect.Y

        ' The sides run top, right, bottom, left, each starting where the previous one ends.
        tLineR.s = tLineT.e
        tLineR.e.X = Rect.X + Rect.Width
        tLineR.e.Y = Rect.Y + Rect.Height

        tLineD.s = tLineR.e
        tLineD.e.X = Rect.X
        tLineD.e.Y = Rect.Y + Rect.Height

        tLineL.s = tLineD.e
        tLineL.e = tLineT.s

        For Each tLine In arrLines
            If Intersection(tLine, tLineT, aPos) = True Then
                OnMeRectangle.Add(tLine)
                GoTo Loop1
            End If
            If Intersection(tLine, tLineR, aPos) = True Then
                OnMeRectangle.Add(tLine)
                GoTo Loop1
            End If
            If Intersection(tLine, tLineD, aPos) = True Then
                OnMeRectangle.Add(tLine)
                GoTo Loop1
            End If
            If Intersection(tLine, tLineL, aPos) = True Then
                OnMeRectangle.Add(tLine)
                GoTo Loop1
            End If
            If Rect.Contains(tLine.s) Then
                OnMeRectangle.Add(tLine)
                GoTo Loop1
            End If
            If Rect.Contains(tLine.e) Then
                OnMeRectangle.Add(tLine)
                GoTo Loop1
            End If
            tLine.DrawMode = GraphicDrawMode.Normal '不在选择
Loop1:
        Next
        If OnMeRectangle.Count >= 1 Then
            Exit Function
        End If
        OnMeRectangle = Nothing
    End Function

    ''' <summary>
    ''' Shows in a message box what Insidepolygon reports for apos against this polygon's vertices.
    ''' </summary>
    Public Function OnPolygon(ByRef apos As PointF, ByVal sngScale As Single) As Integer
        MsgBox(Insidepolygon(mFormPoint, apos))
        Exit Function '判断这一点是否在区域内
    End Function
End Class
