' Models a closed board outline made of connected line and arc segments held in arrObj, and
' supports drawing it, hit-testing it and intersecting it with other segments. Most operations
' first call GetPolygonPoints, which walks the segments end to end through GetNextObj, splits arcs
' into chord points, and returns that point list for the caller to work on. Both hit tests write
' their result back into each segment's DrawMode, so they change how the segments show as well as
' returning a Boolean. The outline walk needs at least one element in arrObj, and segments must
' meet within one unit at their shared ends.
Option Strict Off
Option Explicit On
Imports System.Collections
Imports System.Math
Imports VB = Microsoft.VisualBasic
<Serializable()> _
Public Class POLYEHOME
    Inherits cls_Base
    ''' <summary>
    ''' Outline segments. Only LINESEG and ARCSEG instances are recognised, matched by exact type,
    ''' and the loops ignore any other object.
    ''' </summary>
    Public arrObj As ArrayList = New ArrayList
    ''' <summary>
    ''' Draw uses this value as the label text, and a value of zero or less makes Draw skip the
    ''' board altogether.
    ''' </summary>
    Public iBanDeep As Integer = 0 '墙板的深度
    ''' <summary>
    ''' Picks the fill colour in Draw. SetDrawMode does not change it, because that method only
    ''' updates the segments.
    ''' </summary>
    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Normal
    Public iNo As Integer
    ''' <summary>
    ''' Fills the outline, with arcs split every 10 units of angle and shifted by (-x, +y), then
    ''' writes iBanDeep at the outline's centroid.
    ''' </summary>
    Public Overloads Sub Draw(ByRef Grap As System.Drawing.Graphics, ByVal gSelMode As SelShowMode, ByVal x As Long, ByVal y As Long)
        If arrObj Is Nothing Or iBanDeep <= 0 Or bShowBoardLab = False Then Exit Sub
        Dim Points() As PointF
        Dim sldbrh As SolidBrush
        Dim clr As Color
        Call GetPolygonPoints(Points, 10)
        If Points Is Nothing = False Then
            Dim k As Integer = 0
            Dim P As PointF
            Dim pp() As PointF
            Dim spBrush As SolidBrush
            Dim fnt As Font
            ' The copy is built in a separate array because PointF is a structure. P is a copy, so
            ' shifting it leaves Points unchanged for the centroid computed further down.
            ReDim pp(Points.GetLength(0) - 1)
            For Each P In Points
                P.X = P.X - x
                P.Y = P.Y + y
                pp(k) = P
                k = k + 1
            Next
            ' Any DrawMode other than these two leaves clr at its default Color value.
            If Me.DrawMode = GraphicDrawMode.Normal Then
                clr = clrBoardColor
            ElseIf Me.DrawMode = GraphicDrawMode.Selected Then
                clr = clrSelBoardColor
            End If
            sldbrh = New SolidBrush(clr)
            Grap.FillPolygon(sldbrh, pp) 'B面板
            sldbrh.Dispose()

            '显示板编号
            If bShowBoardLab = True Then
                fnt = New Font("宋体", txtLabelSize, FontStyle.Regular)
                spBrush = New SolidBrush(txtLabelColor)
                ' The centroid comes from the unshifted points, so it gets the same (-x, +y) shift
                ' here. Its Y is then negated because the text is drawn between two
                ' SetGraphicsLabelOrg calls whose fourth argument is 1 and then -1.
                P = GravityCenter(Points)
                P.X = P.X - x
                P.Y = -(P.Y + y)
                Call SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
                Grap.DrawString(CStr(Me.iBanDeep), fnt, spBrush, P)
                spBrush.Dispose()
                fnt.Dispose()
                Call SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Centroid of the outline flattened with a step of 10, which is the same point Draw uses for
    ''' its label before the shift.
    ''' </summary>
    Public Function GetHomesCenter() As PointF
        Dim Points() As PointF
        Call GetPolygonPoints(Points, 10)
        GetHomesCenter = GravityCenter(Points)
    End Function
    ''' <summary>
    ''' Fills the same shifted outline as Draw, but always in the normal board colour and without
    ''' the label. It also skips the depth and label-flag checks.
    ''' </summary>
    Public Overloads Sub DrawTemp(ByRef Grap As System.Drawing.Graphics, ByVal gSelMode As SelShowMode, ByVal x As Long, ByVal y As Long)
        If arrObj Is Nothing Then Exit Sub
        Dim Points() As PointF
        Call GetPolygonPoints(Points, 10)
        If Points Is Nothing = False Then
            Dim k As Integer = 0
            Dim P As PointF
            Dim pp() As PointF
            Dim spBrush As SolidBrush
            ReDim pp(Points.GetLength(0) - 1)
            For Each P In Points
                P.X = P.X - x
                P.Y = P.Y + y
                pp(k) = P
                k = k + 1
            Next
            spBrush = New SolidBrush(clrBoardColor)
            Grap.FillPolygon(spBrush, pp) 'B面板
            spBrush.Dispose()
        End If
    End Sub
    '设置多边型的画图模式
    Public Sub SetDrawMode(ByVal DrawMode As GraphicDrawMode)
        ' Pushes the mode into every LINESEG and ARCSEG. The board's own DrawMode field is left as
        ' it is.
        Dim line As LINESEG
        Dim Arc As ARCSEG
        Dim obj As Object
        For Each obj In arrObj
            If obj.GetType Is GetType(LINESEG) Then
                line = obj
                line.DrawMode = DrawMode
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                Arc = obj
                Arc.DrawMode = DrawMode
            End If
        Next
    End Sub
    '检查混凝土墙板是否在当前的操作区
    Public Function OnPolygon(ByVal rect As RectangleF) As Boolean
        Dim Arc As ARCSEG
        Dim bShow As Boolean
        Dim i As Integer, iCount As Integer
        Dim P As PointF
        Dim seg As LINESEG
        Dim segL As LINESEG, segT As LINESEG, segR As LINESEG, segB As LINESEG
        Dim points() As PointF
        ' With fewer than two segments the function returns False and leaves the segments' modes
        ' untouched.
        If arrObj.Count <= 1 Then GoTo lg_Exit
        '获取默建时候的点百分比数组
        Call GetPolygonPoints(points, 10)
        seg = New LINESEG
        '矩形的边
        segT = New LINESEG
        segT.s.X = rect.X
        segT.s.Y = rect.Y
        segT.e.X = rect.X + rect.Width
        segT.e.Y = rect.Y
        segR = New LINESEG
        segR.s = segT.e
        segR.e.X = rect.X + rect.Width
        segR.e.Y = rect.Y + rect.Height
        segL = New LINESEG
        segL.s = segR.e
        segL.e.X = rect.X
        segL.e.Y = rect.Y + rect.Height
        segB = New LINESEG
        segB.s = segL.e
        segB.e = segT.s

        iCount = points.GetLength(0)
        bShow = False
        ' Each pair of consecutive outline points is one chord. The board counts as hit if any
        ' chord crosses a rectangle edge or has an end inside the rectangle. A rectangle lying
        ' wholly inside the outline, touching no chord, gives False.
        For i = 0 To iCount - 2
            seg.s = points(i)
            seg.e = points(i + 1)
            If Intersection(seg, segT, P) = True Then
                bShow = True
                Exit For
            End If
            If Intersection(seg, segR, P) = True Then
                bShow = True
                Exit For
            End If
            If Intersection(seg, segL, P) = True Then
                bShow = True
                Exit For
            End If
            If Intersection(seg, segB, P) = True Then
                bShow = True
                Exit For
            End If
            If rect.Contains(seg.s) = True Then
                bShow = True
                Exit For
            End If
            If rect.Contains(seg.e) = True Then
                bShow = True
                Exit For
            End If
        Next
        Dim obj As Object
        ' The result is stored in every segment: Home on a hit, Normal otherwise.
        If bShow = True Then '判断是否显示 
            For Each obj In arrObj
                If obj.GetType Is GetType(LINESEG) Then
                    seg = obj
                    seg.DrawMode = GraphicDrawMode.Home
                ElseIf obj.GetType Is GetType(ARCSEG) Then
                    Arc = obj
                    Arc.DrawMode = GraphicDrawMode.Home
                End If
            Next
        Else
            For Each obj In arrObj
                If obj.GetType Is GetType(LINESEG) Then
                    seg = obj
                    seg.DrawMode = GraphicDrawMode.Normal
                ElseIf obj.GetType Is GetType(ARCSEG) Then
                    Arc = obj
                    Arc.DrawMode = GraphicDrawMode.Normal
                End If
            Next
        End If
lg_Exit:
        OnPolygon = bShow
    End Function
    Public Function OnPolygon(ByVal aPos As PointF) As Boolean
        Dim Arc As ARCSEG
        Dim k As Integer
        Dim LineSeg As LINESEG
        Dim points() As PointF
        Dim obj As Object
        If arrObj.Count <= 1 Then GoTo lbl_Exit
        '获取默建时候的点百分比数组
        Call GetPolygonPoints(points, 10)
        '检查点是否在多边形里面去
        k = Insidepolygon(points, aPos)
        ' Insidepolygon codes 0 and 1 are both accepted here, and either one marks every segment
        ' Home. GetNeiBiXian treats only code 2 as outside.
        If k = 1 Or k = 0 Then
            For Each obj In arrObj
                If obj.GetType Is GetType(LINESEG) Then
                    LineSeg = obj
                    LineSeg.DrawMode = GraphicDrawMode.Home
                ElseIf obj.GetType Is GetType(ARCSEG) Then
                    Arc = obj
                    Arc.DrawMode = GraphicDrawMode.Home
                End If
            Next
            OnPolygon = True
        Else
            '检查每一个弧 观察是否可以使点在弧上
            Dim vAlias As Object
            ' The point test uses chords, so a point on an arc's bulge beyond its chords can fall
            ' outside the flattened outline. Such a point still counts if it lies within 0.0001 of
            ' the arc's radius and OnArc accepts it. Only that arc is set to Home, and the
            ' function returns at once, so the other segments keep their modes.
            For Each obj In arrObj
                If obj.GetType Is GetType(ARCSEG) Then
                    Arc = obj
                    If Abs(DistPtoP(Arc.pCenter, aPos) - Arc.r) <= 0.0001 Then
                        vAlias = Arc
                        If OnArc(vAlias, aPos) = True Then
                            Arc = vAlias
                            Arc.DrawMode = GraphicDrawMode.Home
                            OnPolygon = True
                            Exit Function
                        End If
                    End If
                End If
            Next
            ' No hit, so every segment is reset to Normal.
            For Each obj In arrObj
                If obj.GetType Is GetType(LINESEG) Then
                    LineSeg = obj
                    LineSeg.DrawMode = GraphicDrawMode.Normal
                ElseIf obj.GetType Is GetType(ARCSEG) Then
                    Arc = obj
                    Arc.DrawMode = GraphicDrawMode.Normal
                End If
            Next
            OnPolygon = False
        End If
lbl_Exit:
    End Function

    ''' <summary>
    ''' The first segment fixes the start and direction of the walk. Each later segment is the one
    ''' GetNextObj finds touching the current end. An arc adds AngleLen \ iArcDisJD - 1 inner
    ''' points, rotated from its start by multiples of iArcDisJD. For example, AngleLen 45 with step
    ''' 10 gives 4 - 1 = 3 inner points, at 10, 20 and 30.
    ''' </summary>
    Public Sub GetPolygonPoints(ByRef points() As PointF, ByVal iArcDisJD As Integer)
        Dim i As Integer, k As Integer
        Dim iCount As Integer
        Dim iArcNum As Integer
        Dim arr() As PointF, nP As PointF
        Dim obj As Object, objN As Object, objPre As Object
        ' arrObj(0) must exist, so an empty list raises an error here.
        objPre = arrObj(0) : k = 1 : iCount = arrObj.Count
        If objPre.GetType Is GetType(LINESEG) Then
            ReDim Preserve points(k - 1)
            points(k - 1) = CType(objPre, LINESEG).s
            nP = CType(objPre, LINESEG).e
            ReDim Preserve points(k)
            points(k) = nP
        ElseIf objPre.GetType Is GetType(ARCSEG) Then
            ReDim Preserve points(k - 1)
            points(k - 1) = CType(objPre, ARCSEG).s
            nP = CType(objPre, ARCSEG).e
            iArcNum = CType(objPre, ARCSEG).AngleLen \ iArcDisJD
            For i = 1 To iArcNum - 1
                ReDim Preserve points(k)
                points(k) = Rotate(CType(objPre, ARCSEG).pCenter, CType(objPre, ARCSEG).s, i * iArcDisJD)
                k = k + 1
            Next
            ReDim Preserve points(k)
            points(k) = nP
        End If
        ' i counts the segments consumed. It starts at 2 with the first segment already taken, so
        ' the loop runs at most iCount - 1 times. On entering each pass, k is the index of the
        ' last point written. A broken chain stops the loop early, and only the points up to the
        ' gap are kept.
        i = 2
        Do While i <= iCount
            i = i + 1 : k = k + 1
            objN = Me.GetNextObj(nP, objPre, arr, nP, iArcDisJD)
            If objN Is Nothing Then Exit Do
            objPre = objN
            If Not (arr Is Nothing) Then
                Dim j As Integer
                For j = 0 To arr.GetLength(0) - 1
                    ReDim Preserve points(k)
                    points(k) = arr(j)
                    k = k + 1
                Next
            End If
            ReDim Preserve points(k)
            points(k) = nP
        Loop
    End Sub
    ''' <summary>
    ''' Scans arrObj in list order for the first segment, other than Prveobj, that has an end within
    ''' 1 unit of P in both X and Y. It returns that segment and sets NextP to its other end. Only
    ''' the segment just before is excluded, so the caller's loop count is what ends the walk. When
    ''' nothing matches, the result is Nothing.
    ''' </summary>
    Private Function GetNextObj(ByVal P As PointF, ByRef Prveobj As Object, ByRef mPs() As PointF, ByRef NextP As PointF, ByVal iArcDisJD As Integer) As Object
        Dim iC As Integer
        Dim NP As Integer
        Dim j As Integer = 0
        Dim OnePs As PointF
        ' mPs is cleared first, so it stays Nothing for lines and when no segment matches.
        mPs = Nothing

        Dim segL As LINESEG, objL As Object, zzz As Single
        Dim segA As ARCSEG
        For Each objL In arrObj
            If objL.GetType Is GetType(LINESEG) Then
                segL = objL
                If Abs(segL.s.X - P.X) <= 1 And Abs(segL.s.Y - P.Y) <= 1 And Not (Prveobj Is segL) Then
                    NextP = segL.e
                    GetNextObj = segL
                    Exit Function
                ElseIf Abs(segL.e.X - P.X) <= 1 And Abs(segL.e.Y - P.Y) <= 1 And Not (Prveobj Is segL) Then
                    NextP = segL.s
                    GetNextObj = segL
                    Exit Function
                End If
            ElseIf objL.GetType Is GetType(ARCSEG) Then
                segA = objL
                If Abs(segA.s.X - P.X) <= 1 And Abs(segA.s.Y - P.Y) <= 1 And Not (Prveobj Is segA) Then
                    NP = segA.AngleLen \ iArcDisJD
                    For iC = 1 To NP - 1
                        ReDim Preserve mPs(j)
                        mPs(j) = Rotate(segA.pCenter, segA.s, iC * iArcDisJD)
                        j = j + 1
                    Next
                    NextP = segA.e
                    GetNextObj = segA
                    Exit Function
                ElseIf Abs(segA.e.X - P.X) <= 1 And Abs(segA.e.Y - P.Y) <= 1 And Not (Prveobj Is segA) Then
                    NP = segA.AngleLen \ iArcDisJD
                    For iC = 1 To NP - 1
                        ReDim Preserve mPs(j)
                        ' When the arc is entered at its end, the inner points are measured back
                        ' from the far end so that they keep walking order. With AngleLen 45 and
                        ' step 10 they fall at 35, 25 and 15 from s.
                        mPs(j) = Rotate(segA.pCenter, segA.s, segA.AngleLen - iC * iArcDisJD)
                        j = j + 1
                    Next
                    NextP = segA.s
                    GetNextObj = segA
                    Exit Function
                End If
            End If
        Next
        GetNextObj = Nothing
    End Function
    '获取相遏制的边 比如有L型墙板的遏制边
    Public Function GetNeiBiXian() As ArrayList
        ' Returns exactly one entry per recognised segment. The choice runs in order: line1 (or
        ' Arc1) if Insidepolygon does not code either of its ends 2, then line2 (or Arc2) under
        ' the same test, else the segment itself. The outline is flattened with step 1, which fits
        ' arcs more closely than the step of 10 used elsewhere.
        Dim Narr As New ArrayList
        Dim bAddALine As Boolean
        Dim segL As LINESEG, objL As Object
        Dim segA As ARCSEG
        Dim pts() As PointF
        Call GetPolygonPoints(pts, 1)
        For Each objL In arrObj
            bAddALine = False
            If objL.GetType Is GetType(LINESEG) Then
                segL = objL
                If Not segL.line1 Is Nothing Then
                    If (Insidepolygon(pts, segL.line1.s) <> 2) And (Insidepolygon(pts, segL.line1.e) <> 2) Then
                        Narr.Add(segL.line1)
                        bAddALine = True
                    End If
                End If
                If (Not (segL.line2 Is Nothing)) And (bAddALine = False) Then
                    If (Insidepolygon(pts, segL.line2.s) <> 2) And (Insidepolygon(pts, segL.line2.e) <> 2) Then
                        Narr.Add(segL.line2)
                        bAddALine = True
                    End If
                End If
                If bAddALine = False Then
                    Narr.Add(segL)
                End If
            ElseIf objL.GetType Is GetType(ARCSEG) Then
                segA = objL
                If Not segA.Arc1 Is Nothing Then
                    If (Insidepolygon(pts, segA.Arc1.s) <> 2) And (Insidepolygon(pts, segA.Arc1.e) <> 2) Then
                        Narr.Add(segA.Arc1)
                        bAddALine = True
                    End If
                End If
                If (Not (segA.Arc2 Is Nothing)) And (bAddALine = False) Then
                    If (Insidepolygon(pts, segA.Arc2.s) <> 2) And (Insidepolygon(pts, segA.Arc2.e) <> 2) Then
                        Narr.Add(segA.Arc2)
                        bAddALine = True
                    End If
                End If
                If bAddALine = False Then
                    Narr.Add(segA)
                End If
            End If
        Next
        Return Narr
    End Function
    '获取跟一个构建物体的所有交点
    Public Function GetObjInterp(ByRef obj As Object) As ArrayList
        ' Collects the points where obj, a LINESEG or ARCSEG, meets each outline segment; any
        ' other type gives an empty list. Each candidate is filtered only against the outline
        ' segment, with OnLine or OnArc, and no check against obj itself is made here.
        Dim narr As New ArrayList
        Dim iCount As Integer
        Dim vItm As Object
        Dim P1, P2 As PointF
        Dim sL As LINESEG, sArc As ARCSEG
        Dim segL1 As LINESEG, segArc1 As ARCSEG
        Dim segL2 As LINESEG, segArc2 As ARCSEG
        If obj.GetType Is GetType(LINESEG) Then
            sL = obj
            For Each vItm In arrObj
                If vItm.GetType Is GetType(LINESEG) Then
                    segL1 = vItm
                    If (LineIntersect(sL, segL1, P1)) = True And OnLine(segL1.s, segL1.e, P1) = True Then
                        narr.Add(P1)
                    End If
                ElseIf vItm.GetType Is GetType(ARCSEG) Then
                    segArc1 = vItm
                    ' The two points from ClPoint1 are filtered separately, so one arc can add
                    ' zero, one or two points.
                    If ClPoint1(segArc1.pCenter, segArc1.r, sL, P1, P2) <> 0 Then
                        If OnArc(segArc1, P1) = True Then narr.Add(P1)
                        If OnArc(segArc1, P2) = True Then narr.Add(P2)
                    End If
                End If
            Next
        ElseIf obj.GetType Is GetType(ARCSEG) Then
            sArc = obj
            For Each vItm In arrObj
                If vItm.GetType Is GetType(LINESEG) Then
                    segL2 = vItm
                    If ClPoint1(sArc.pCenter, sArc.r, segL2, P1, P2) <> 0 Then
                        If OnLine(segL2.s, segL2.e, P1) = True Then narr.Add(P1)
                        If OnLine(segL2.s, segL2.e, P2) = True Then narr.Add(P2)
                    End If
                ElseIf vItm.GetType Is GetType(ARCSEG) Then
                    segArc2 = vItm
                    ' P1 and P2 are both tested whenever c2point reports 1 or 2; any other return
                    ' code adds nothing.
                    iCount = c2point(sArc.pCenter, sArc.r, segArc2.pCenter, segArc2.r, P1, P2)
                    If iCount = 1 Or iCount = 2 Then
                        If OnArc(segArc2, P1) = True Then narr.Add(P1)
                        If OnArc(segArc2, P2) = True Then narr.Add(P2)
                    End If
                End If
            Next
        End If
        Return narr
    End Function
End Class
