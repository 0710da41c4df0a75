' Holds an outline made of LINESEG and ARCSEG segments, drawn as edges over a gray hatched fill.
' The constructor rebuilds each incoming segment into mArrObj, Scale changes those segments in
' place, and Draw outlines them and fills the polygon that GetPolygonPoints traces.
' GetPolygonPoints walks the boundary from the first segment, asking GetNextObj for the next
' segment touching the current end point and turning arcs into points 10 degrees apart. OnMeF and
' OnMeRectangle are hit tests for a point and a rectangle; both get their point list from a
' POLYEHOME sharing mArrObj and set DrawMode back to Normal on a miss.
Imports System.Drawing.Drawing2D

<Serializable()> _
Public Class cls_PolygonHollow
    Inherits cls_Base
    ''' <summary>
    ''' Boundary segments, each a LINESEG or an ARCSEG; GetPolygonPoints expects them to chain end
    ''' to end within 1 unit on each axis.
    ''' </summary>
    Public mArrObj As New ArrayList
    ''' <summary>
    ''' Selected gives a 4-wide dashed pen in clrHollowSelLineColor; any other value gives a 2-wide
    ''' solid clrLineColor pen.
    ''' </summary>
    Public DrawMode As GraphicDrawMode
    Public Sub New(ByRef arrObj As ArrayList)
        Dim l As LINESEG
        Dim a As ARCSEG
        Dim s As Object
        ' Each item is rebuilt as a new LINESEG or ARCSEG with the same fields; any item that is
        ' not a LINESEG is cast to ARCSEG, so other types make the cast throw.
        For Each s In arrObj
            If s.GetType Is GetType(LINESEG) Then
                l = New LINESEG
                l.s = CType(s, LINESEG).s
                l.e = CType(s, LINESEG).e
                mArrObj.Add(l)
            Else
                a = New ARCSEG
                a.pCenter = CType(s, ARCSEG).pCenter
                a.r = CType(s, ARCSEG).r
                a.BeginAngle = CType(s, ARCSEG).BeginAngle
                a.AngleLen = CType(s, ARCSEG).AngleLen
                a.s = CType(s, ARCSEG).s
                a.e = CType(s, ARCSEG).e
                mArrObj.Add(a)
            End If

        Next
    End Sub
    ''' <summary>
    ''' Calls each segment's own Scale with the same factor; the segments are reference objects
    ''' (they are compared with IsNot elsewhere), so the change lands in mArrObj without reassigning
    ''' items.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        Dim s As Object
        For Each s In mArrObj
            If s.GetType Is GetType(LINESEG) Then
                CType(s, LINESEG).Scale(sgd)
            ElseIf s.GetType Is GetType(ARCSEG) Then
                CType(s, ARCSEG).Scale(sgd)
            End If


        Next
    End Sub
    ''' <summary>
    ''' x is subtracted from and y added to every coordinate before drawing, for the edges and the
    ''' hatched fill alike.
    ''' </summary>
    Public Sub Draw(ByRef Grap As Graphics, ByVal gSelMode As SelShowMode, ByVal x As Long, ByVal y As Long)

        Dim Pen As Pen
        Dim lrtn As Long
        Dim o As Object
        Dim l As LINESEG
        Dim a As ARCSEG
        Dim r As Rectangle
        Dim p As PointF
        Dim m As Integer
        Dim pIntason() As PointF
        Dim pX() As PointF
        Dim tempP As PointF
        ' Only a Nothing list is caught here; GetPolygonPoints reads item 0, so the list must also
        ' hold at least one segment.
        If mArrObj Is Nothing Then
            Exit Sub
        End If

        Pen = New Pen(clrHollowSelLineColor)
        If DrawMode = GraphicDrawMode.Selected Then
            Pen.Color = clrHollowSelLineColor
            Pen.DashStyle = HollowSelLineStyle
            Pen.Width = 4
        Else
            Pen.Color = clrLineColor
            Pen.DashStyle = Drawing2D.DashStyle.Solid
            Pen.Width = 2

        End If
        For Each o In mArrObj
            If o.GetType Is GetType(LINESEG) Then
                l = CType(o, LINESEG)
                p.X = l.s.X - x
                p.Y = l.s.Y + y
                tempP.X = l.e.X - x
                tempP.Y = l.e.Y + y
                Grap.DrawLine(Pen, p, tempP)
            ElseIf o.GetType Is GetType(ARCSEG) Then
                a = CType(o, ARCSEG)
                ' An arc is drawn from the square of side 2r centred on pCenter, e.g. centre
                ' (50,50), r 10 and no offset give the square at (40,40) with size 20, swept from
                ' BeginAngle through AngleLen degrees.
                r = New Rectangle(a.pCenter.X - x - a.r, a.pCenter.Y + y - a.r, 2 * a.r, 2 * a.r)
                Grap.DrawArc(Pen, r, a.BeginAngle, a.AngleLen)
            End If
        Next
        Pen.Dispose()
        ' The traced points are shifted by the same x and y as the edges and filled with a gray
        ' backward-diagonal hatch on a transparent background.
        Call GetPolygonPoints(pIntason)
        If pIntason Is Nothing Then
        Else
            m = 0
            ReDim pX(pIntason.GetLength(0) - 1)
            For Each p In pIntason
                p.X = p.X - x
                p.Y = p.Y + y
                pX(m) = p
                m = m + 1
            Next
            Dim s_HBrush As HatchBrush
            s_HBrush = New HatchBrush(HatchStyle.BackwardDiagonal, Color.Gray, Color.Transparent)
            Grap.FillPolygon(s_HBrush, pX)
            s_HBrush.Dispose()
        End If


    End Sub
    ''' <summary>
    ''' Starts from item 0 in its stored direction: a line adds its start and end, and an arc adds
    ''' its start, points every 10 degrees, then its end. Each further step appends the next
    ''' touching segment's interior arc points and far end, and the walk stops early when nothing
    ''' touches. At most Count - 1 further segments are added.
    ''' </summary>
    Public Sub GetPolygonPoints(ByRef points() As PointF)
        Dim i As Integer, j As Integer, n As Integer, iCount As Integer
        Dim pRotate() As PointF
        Dim MP As PointF
        Dim PrevObj, tPos, oEndP As Object
        PrevObj = mArrObj.Item(0)
        n = 1
        iCount = mArrObj.Count

        If PrevObj.GetType Is GetType(LINESEG) Then
            ReDim Preserve points(n - 1)
            points(n - 1) = CType(PrevObj, LINESEG).s
            tPos = CType(PrevObj, LINESEG).e
            ReDim Preserve points(n)
            points(n) = tPos
        ElseIf PrevObj.GetType Is GetType(ARCSEG) Then
            ReDim Preserve points(n - 1)
            points(n - 1) = CType(PrevObj, ARCSEG).s
            tPos = CType(PrevObj, ARCSEG).e
            ' Integer division gives the number of 10-degree steps and j - 1 interior points are
            ' added: AngleLen 35 gives j 3 and points rotated by 10 and 20 degrees about pCenter,
            ' while an arc under 20 degrees gives none.
            j = CType(PrevObj, ARCSEG).AngleLen \ 10
            For i = 1 To j - 1
                ReDim Preserve points(n)
                points(n) = Rotate(CType(PrevObj, ARCSEG).pCenter, CType(PrevObj, ARCSEG).s, i * 10)
                n = n + 1
            Next
            ReDim Preserve points(n)
            points(n) = tPos
        End If

        ' n is advanced before each segment because after the first segment it still indexes the
        ' last point written.
        For i = 2 To iCount
            n = n + 1
            ' The returned segment becomes PrevObj, its interior arc points arrive in pRotate and
            ' its far end in oEndP, and that end is the point for the next search.
            tPos = GetNextObj(tPos, PrevObj, pRotate, oEndP)
            If tPos Is Nothing Then Exit For
            PrevObj = tPos
            If Not pRotate Is Nothing Then
                For j = 0 To pRotate.GetLength(0) - 1
                    ReDim Preserve points(n)
                    points(n) = pRotate(j)
                    n = n + 1
                Next
            End If
            ReDim Preserve points(n)
            points(n) = oEndP
            tPos = oEndP
        Next
    End Sub
    ''' <summary>
    ''' Scans mArrObj in order for the first segment other than Prveobj with either end within 1
    ''' unit of P on both axes, and returns it with NextP set to its opposite end. Only the previous
    ''' segment is excluded, not earlier ones, and Nothing is returned when no segment matches.
    ''' </summary>
    Private Function GetNextObj(ByVal P As PointF, ByRef Prveobj As Object, ByRef mPs() As PointF, ByRef NextP As PointF) As Object
        Dim s, g, o As Object
        Dim l As LINESEG
        Dim a As ARCSEG
        Dim i As Integer, j As Integer, k As Integer
        k = 0
        ' Cleared first so a line match leaves mPs Nothing and the caller adds no interior points.
        mPs = Nothing
        For Each s In mArrObj
            If s.GetType Is GetType(LINESEG) Then
                l = CType(s, LINESEG)
                If Math.Abs(l.s.X - P.X) <= 1 And Math.Abs(l.s.Y - P.Y) <= 1 And Prveobj IsNot l Then
                    NextP = l.e
                    GetNextObj = l
                    Exit For
                End If
                If Math.Abs(l.e.X - P.X) <= 1 And Math.Abs(l.e.Y - P.Y) <= 1 And Prveobj IsNot l Then
                    NextP = l.s
                    GetNextObj = l
                    Exit For
                End If
            ElseIf s.GetType Is GetType(ARCSEG) Then
                a = CType(s, ARCSEG)
                ' Entering at the arc's start, interior points go forward from s by 10, 20, ...
                ' degrees.
                If Math.Abs(a.s.X - P.X) <= 1 And Math.Abs(a.s.Y - P.Y) <= 1 And Prveobj IsNot a Then
                    j = CType(s, ARCSEG).AngleLen \ 10
                    For i = 1 To j - 1
                        ReDim Preserve mPs(k)
                        mPs(k) = Rotate(CType(s, ARCSEG).pCenter, CType(s, ARCSEG).s, i * 10)
                        k = k + 1
                    Next
                    NextP = a.e
                    GetNextObj = a
                    Exit For
                End If
                ' Entering at the arc's end, the same points come in reverse by rotating s through
                ' AngleLen - i*10: AngleLen 35 gives 25 then 15 degrees, and NextP is the arc's
                ' start.
                If Math.Abs(a.e.X - P.X) <= 1 And Math.Abs(a.e.Y - P.Y) <= 1 And Prveobj IsNot a Then
                    j = CType(s, ARCSEG).AngleLen \ 10
                    For i = 1 To j - 1
                        ReDim Preserve mPs(k)
                        mPs(k) = Rotate(CType(s, ARCSEG).pCenter, CType(s, ARCSEG).s, CType(s, ARCSEG).AngleLen - i * 10)
                        k = k + 1
                    Next
                    NextP = a.s
                    GetNextObj = a
                    Exit For
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' The outline is turned into points by a POLYEHOME sharing mArrObj with 10 as the second
    ''' argument, and an Insidepolygon result of 0 or 1 returns this object. A miss or an empty
    ''' point list resets DrawMode to Normal and returns Nothing; a Nothing list returns Nothing
    ''' without touching DrawMode.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As cls_PolygonHollow
        Dim mP() As PointF
        Dim oTemp As POLYEHOME
        Dim iinn As Integer
        If mArrObj Is Nothing Then Exit Function
        oTemp = New POLYEHOME
        oTemp.arrObj = mArrObj
        oTemp.GetPolygonPoints(mP, 10)
        If Not mP Is Nothing Then
            iinn = Insidepolygon(mP, aPos)
            If iinn = 0 Or iinn = 1 Then Return Me
        End If
        DrawMode = GraphicDrawMode.Normal
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a list holding this object once on a hit, an empty list on a miss, or Nothing when
    ''' mArrObj is Nothing. The tests run in order and each returns on the first hit: any outline
    ''' point inside Rect, any line segment crossing a rectangle edge, then any arc meeting an edge
    ''' at a point OnArc accepts.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        Dim a As ARCSEG
        Dim mPs As PointF, tPOs As PointF
        Dim ll As LINESEG
        Dim l1 As LINESEG
        Dim l2 As LINESEG
        Dim l3 As LINESEG
        Dim l4 As LINESEG
        Dim temPa As ArrayList
        Dim iResult As Integer
        Dim tempArcEp As ARCSEG
        Dim mPts() As PointF
        Dim tmps As Object
        Dim oTemp As POLYEHOME
        If mArrObj Is Nothing Then Exit Function
        temPa = New ArrayList
        ll = New LINESEG
        l1 = New LINESEG
        ' l1 to l4 are the rectangle's edges through the corners (X,Y), (X+W,Y), (X+W,Y+H),
        ' (X,Y+H), closing back at the first corner.
        l1.s.X = Rect.X
        l1.s.Y = Rect.Y
        l1.e.X = Rect.X + Rect.Width
        l1.e.Y = Rect.Y
        l2 = New LINESEG
        l2.s = l1.e
        l2.e.X = Rect.X + Rect.Width
        l2.e.Y = Rect.Y + Rect.Height
        l3 = New LINESEG
        l3.s = l2.e
        l3.e.X = Rect.X
        l3.e.Y = Rect.Y + Rect.Height
        l4 = New LINESEG
        l4.s = l3.e
        l4.e = l1.s
        oTemp = New POLYEHOME
        oTemp.arrObj = mArrObj
        oTemp.GetPolygonPoints(mPts, 10)
        If mPts IsNot Nothing Then
            Dim o As PointF
            For Each o In mPts
                ' RectangleF.Contains counts points on the left and top edges as inside, but not
                ' those on the right and bottom.
                If Rect.Contains(o) Then
                    temPa.Add(Me)
                    Return temPa
                End If
            Next
        End If
        oTemp = Nothing
        For Each tmps In mArrObj
            If tmps.GetType Is GetType(LINESEG) Then
                ll = tmps
                If Intersection(ll, l1, mPs) Then
                    temPa.Add(Me)
                    Return temPa
                End If
                If Intersection(ll, l2, mPs) Then
                    temPa.Add(Me)
                    Return temPa
                End If
                If Intersection(ll, l3, mPs) Then
                    temPa.Add(Me)
                    Return temPa
                End If
                If Intersection(ll, l4, mPs) Then
                    temPa.Add(Me)
                    Return temPa
                End If
            ElseIf tmps.GetType Is GetType(ARCSEG) Then
                a = CType(tmps, ARCSEG)
                tempArcEp = Nothing
                ' A ClPoint result of 0 is treated as no crossing, 1 checks only mPs, and anything
                ' else checks mPs and then tPOs.
                iResult = ClPoint(a.pCenter, a.r, l1, mPs, tPOs)
                If iResult = 0 Then
                ElseIf iResult = 1 Then
                    If OnArc(a, mPs) Then
                        tempArcEp = a
                        temPa.Add(Me)
                    End If
                Else
                    If OnArc(a, mPs) Then
                        tempArcEp = a
                        temPa.Add(Me)
                    ElseIf OnArc(a, tPOs) Then
                        tempArcEp = a
                        temPa.Add(Me)
                    End If
                End If
                ' tempArcEp records a hit on an earlier edge, so the remaining edges are skipped
                ' and Me is added only once.
                If tempArcEp Is Nothing Then
                    iResult = ClPoint(a.pCenter, a.r, l2, mPs, tPOs)
                    If iResult = 0 Then
                    ElseIf iResult = 1 Then
                        If OnArc(a, mPs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        End If
                    Else
                        If OnArc(a, mPs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        ElseIf OnArc(a, tPOs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        End If
                    End If
                End If
                If tempArcEp Is Nothing Then
                    iResult = ClPoint(a.pCenter, a.r, l3, mPs, tPOs)
                    If iResult = 0 Then
                    ElseIf iResult = 1 Then
                        If OnArc(a, mPs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        End If
                    Else
                        If OnArc(a, mPs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        ElseIf OnArc(a, tPOs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        End If
                    End If
                End If
                If tempArcEp Is Nothing Then
                    iResult = ClPoint(a.pCenter, a.r, l4, mPs, tPOs)
                    If iResult = 0 Then
                    ElseIf iResult = 1 Then
                        If OnArc(a, mPs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        End If
                    Else
                        If OnArc(a, mPs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        ElseIf OnArc(a, tPOs) Then
                            tempArcEp = a
                            temPa.Add(Me)
                        End If
                    End If
                End If
                If tempArcEp Is Nothing Then
                    ' An arc with no hit has its own DrawMode reset before the loop moves on to
                    ' the next segment.
                    a.DrawMode = GraphicDrawMode.Normal
                Else
                    Return temPa
                End If
            End If
        Next
        ' No test hit: the whole object goes back to Normal and the empty list is returned.
        DrawMode = GraphicDrawMode.Normal
        Return temPa
    End Function
End Class
