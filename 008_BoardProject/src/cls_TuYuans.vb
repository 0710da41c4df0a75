' Keeps a list of drawn shapes built from line and arc segments. When a shape is added, it finds
' where the new segments cross the stored ones, cuts every crossed segment into pieces and then
' builds auxiliary geometry at each node where pieces meet. AddTuYuan drives the flow: IntertP and
' its helpers record crossing points on both segments, CaiFenTuYuans and the two CaiFenTuYuan
' overloads replace segments by their pieces, and the node points gathered in NewIniter go to
' CountAuxLine. CountAuxLine collects the segments ending at each node, orders them by angle in
' CountAuxP and pairs neighbours for the CountAux routines, or caps a lone end with
' CountFengBiLine. Segment objects are shared by reference, so the bse flags that the lookup
' routines set are read later by the aux routines for the same node. HeBingZhouXian separately
' joins two collinear lines or two concentric arcs meeting at a node, and points within 1 unit are
' treated as the same point throughout.
Option Strict Off
Option Explicit On
Imports System.Math
''' <summary>
''' Shapes are recognised by exact GetType comparison: cls_Line, cls_Polygon and cls_Rectangle are
''' read through arrLines, and cls_Circle, cls_Arc, cls_Arc2P and cls_Arc3P through arrArcs. Every
''' loop in this class skips any other object, including a subclass of these. The direct assignments
''' from Object to these classes depend on Option Strict Off.
''' </summary>
<Serializable()> Public Class cls_TuYuans
    Inherits cls_Base

    ''' <summary>
    ''' Shape objects in insertion order. AddTuYuan appends to it, and the intersection, splitting,
    ''' lookup and merge routines all walk it and edit the segments inside the shapes in place.
    ''' </summary>
    Public TuYuans As New ArrayList
    ''' <summary>
    ''' Node points gathered during one AddTuYuan call, including the ends of pieces made while
    ''' splitting. The list is cleared at the start of each call, so CountAuxLine only sees nodes
    ''' from the latest addition.
    ''' </summary>
    Dim NewIniter As New ArrayList
    ''' <summary>
    ''' Returns the live list rather than a copy, which is why AddTuYuan can clear it through this
    ''' property.
    ''' </summary>
    Public ReadOnly Property arrNewIniter() As ArrayList
        Get
            Return NewIniter
        End Get
    End Property
    ''' <summary>
    ''' Adds p unless a stored point lies within 1 unit of it on both axes. This is a square test,
    ''' not a distance test. Example: with (10,10) stored, (10.8,9.5) is ignored and (11.5,10) is
    ''' added.
    ''' </summary>
    Public Sub addNewIniter(ByVal p As PointF)
        Dim pp As PointF
        For Each pp In NewIniter
            If Math.Abs(pp.X - p.X) <= 1 And Math.Abs(pp.Y - p.Y) <= 1 Then
                Exit Sub
            End If
        Next
        NewIniter.Add(p)
    End Sub
    '获取所有突元数组
    Public ReadOnly Property arrTuYuans() As ArrayList
        Get
            ' This is the live list, so callers that change it change this object's shapes.
            Return TuYuans
        End Get
    End Property
    ''' <summary>
    ''' Sets one DrawMode on every segment of every recognised shape. Shapes of other types are
    ''' passed over, and the shape objects themselves get no mode.
    ''' </summary>
    Public Sub SetAllTuYuanDrawMode(ByVal DrawMode As GraphicDrawMode)
        Dim v As Object, LINE As LINESEG
        For Each v In TuYuans
            If v.GetType Is GetType(cls_Line) Then
                Dim LineObj As cls_Line
                LineObj = v
                For Each LINE In LineObj.arrLines
                    LINE.DrawMode = DrawMode
                Next
            ElseIf v.GetType Is GetType(cls_Polygon) Then
                Dim LineObj As cls_Polygon
                LineObj = v
                For Each LINE In LineObj.arrLines
                    LINE.DrawMode = DrawMode
                Next
            ElseIf v.GetType Is GetType(cls_Rectangle) Then
                Dim LineObj As cls_Rectangle
                LineObj = v
                For Each LINE In LineObj.arrLines
                    LINE.DrawMode = DrawMode
                Next
            ElseIf v.GetType Is GetType(cls_Circle) Then
                Dim AcrObj As cls_Circle
                AcrObj = v
                Dim ARC As ARCSEG
                For Each ARC In AcrObj.arrArcs
                    ARC.DrawMode = DrawMode
                Next
            ElseIf v.GetType Is GetType(cls_Arc) Then
                Dim AcrObj As cls_Arc
                AcrObj = v
                Dim ARC As ARCSEG
                For Each ARC In AcrObj.arrArcs
                    ARC.DrawMode = DrawMode
                Next
            ElseIf v.GetType Is GetType(cls_Arc2P) Then
                Dim AcrObj As cls_Arc2P
                AcrObj = v
                Dim ARC As ARCSEG
                For Each ARC In AcrObj.arrArcs
                    ARC.DrawMode = DrawMode
                Next
            ElseIf v.GetType Is GetType(cls_Arc3P) Then
                Dim AcrObj As cls_Arc3P
                AcrObj = v
                Dim ARC As ARCSEG
                For Each ARC In AcrObj.arrArcs
                    ARC.DrawMode = DrawMode
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Entry point for a new shape. Each of its segments is intersected against the shapes already
    ''' stored, and obj is appended only afterwards, so obj's own segments are not compared with one
    ''' another. A segment with no crossing either adds its two endpoints as nodes or, when an equal
    ''' segment is already stored, is dropped from obj. After that, obj is stored, every segment
    ''' with crossings is split and aux geometry is computed for the collected nodes.
    ''' </summary>
    Public Sub AddTuYuan(ByVal obj As Object, ByVal sngScale As Single)
        Dim arc As ARCSEG
        ' TempArr holds the uncrossed duplicates to drop from obj once its list is no longer being
        ' enumerated.
        Dim TempArr As New ArrayList
        ' Nodes left over from an earlier addition are discarded, so only this addition's nodes
        ' reach CountAuxLine.
        arrNewIniter.Clear()
        If obj.GetType Is GetType(cls_Line) Then
            Dim LineObj As cls_Line
            LineObj = obj
            Dim LINE As LINESEG
            For Each LINE In LineObj.arrLines
                ' Records crossings on this segment and also on each stored segment it meets, so
                ' stored shapes are split in the same pass.
                IntertP(LINE, sngScale)
                ' A crossed segment is skipped here; its nodes are added later, when CaiFenTuYuan
                ' cuts it.
                If LINE.GetarrInterP.Count <= 0 Then
                    ' An uncrossed segment whose ends match a stored segment within 1 unit adds no
                    ' nodes and is queued for removal.
                    If bFindWeiZhiTy(LINE) = False Then
                        addNewIniter(LINE.s)
                        addNewIniter(LINE.e)
                    Else
                        ' Removal waits for the loop below, because removing from arrLines while
                        ' enumerating it would throw.
                        TempArr.Add(LINE)
                    End If
                End If
            Next
            ' Drops the duplicates from obj before obj is stored, so the same segment is not held
            ' twice.
            For Each LINE In TempArr
                LineObj.arrLines.Remove(LINE)
            Next
        ElseIf obj.GetType Is GetType(cls_Polygon) Then
            Dim LineObj As cls_Polygon
            LineObj = obj
            Dim LINE As LINESEG
            For Each LINE In LineObj.arrLines
                IntertP(LINE, sngScale)
                If LINE.GetarrInterP.Count <= 0 Then
                    If bFindWeiZhiTy(LINE) = False Then
                        addNewIniter(LINE.s)
                        addNewIniter(LINE.e)
                    Else
                        TempArr.Add(LINE)
                    End If
                End If
            Next
            For Each LINE In TempArr
                LineObj.arrLines.Remove(LINE)
            Next
        ElseIf obj.GetType Is GetType(cls_Rectangle) Then
            Dim LineObj As cls_Rectangle
            LineObj = obj
            Dim LINE As LINESEG
            For Each LINE In LineObj.arrLines
                IntertP(LINE, sngScale)
                If LINE.GetarrInterP.Count <= 0 Then
                    If bFindWeiZhiTy(LINE) = False Then
                        addNewIniter(LINE.s)
                        addNewIniter(LINE.e)
                    Else
                        TempArr.Add(LINE)
                    End If
                End If
            Next
            For Each LINE In TempArr
                LineObj.arrLines.Remove(LINE)
            Next
        ElseIf obj.GetType Is GetType(cls_Circle) Then
            Dim AcrObj As cls_Circle
            AcrObj = obj
            For Each arc In AcrObj.arrArcs
                ' Here a crossing may be recorded by IntertPLineToArc or by IntertPArcToArc,
                ' depending on the stored shape's type.
                IntertP(arc, sngScale)
                If arc.GetarrInterP.Count <= 0 Then
                    If bFindWeiZhiTy(arc) = False Then
                        addNewIniter(arc.s)
                        addNewIniter(arc.e)
                    Else
                        TempArr.Add(arc)
                    End If
                End If
            Next
            ' The duplicate arcs are removed after the loop for the same reason as the line
            ' duplicates.
            For Each arc In TempArr
                AcrObj.arrArcs.Remove(arc)
            Next
        ElseIf obj.GetType Is GetType(cls_Arc) Then
            Dim AcrObj As cls_Arc
            AcrObj = obj
            For Each arc In AcrObj.arrArcs
                IntertP(arc, sngScale)
                If arc.GetarrInterP.Count <= 0 Then
                    If bFindWeiZhiTy(arc) = False Then
                        addNewIniter(arc.s)
                        addNewIniter(arc.e)
                    Else
                        TempArr.Add(arc)
                    End If
                End If
            Next
            For Each arc In TempArr
                AcrObj.arrArcs.Remove(arc)
            Next
        ElseIf obj.GetType Is GetType(cls_Arc2P) Then
            Dim AcrObj As cls_Arc2P
            AcrObj = obj
            For Each arc In AcrObj.arrArcs
                IntertP(arc, sngScale)
                If arc.GetarrInterP.Count <= 0 Then
                    If bFindWeiZhiTy(arc) = False Then
                        addNewIniter(arc.s)
                        addNewIniter(arc.e)
                    Else
                        TempArr.Add(arc)
                    End If
                End If
            Next
            For Each arc In TempArr
                AcrObj.arrArcs.Remove(arc)
            Next
        ElseIf obj.GetType Is GetType(cls_Arc3P) Then
            Dim AcrObj As cls_Arc3P
            AcrObj = obj
            For Each arc In AcrObj.arrArcs
                IntertP(arc, sngScale)
                If arc.GetarrInterP.Count <= 0 Then
                    If bFindWeiZhiTy(arc) = False Then
                        addNewIniter(arc.s)
                        addNewIniter(arc.e)
                    Else
                        TempArr.Add(arc)
                    End If
                End If
            Next
            For Each arc In TempArr
                AcrObj.arrArcs.Remove(arc)
            Next
        End If

        ' Appended only after intersecting, so the splitting pass below sees obj together with
        ' every earlier shape.
        TuYuans.Add(obj)
        ' CaiFenTuYuans has True as its only return value, so CountAuxLine runs on every addition
        ' with the nodes gathered above and during splitting.
        If CaiFenTuYuans() = True Then CountAuxLine(arrNewIniter)

    End Sub
    '求图元的交点
    Private Sub IntertP(ByRef obj As Object, ByVal sngScale As Single)

        Dim arc, newarc As ARCSEG
        ' list refers to TuYuans itself, so the only candidates are shapes already stored.
        Dim list As ArrayList = arrTuYuans
        ' Dispatches on the segment's own runtime type. A LINESEG uses IntertPLineToLine against
        ' line-based shapes and IntertPLineToArc against arc-based shapes. An ARCSEG uses
        ' IntertPLineToArc, with the stored line passed first, and IntertPArcToArc. Any other
        ' object type records nothing.
        If obj.GetType Is GetType(LINESEG) Then
            Dim line1 As LINESEG
            Dim v1 As Object

            line1 = obj
            ' Every segment of every stored shape is tested, so adding one segment costs a pass
            ' over all stored segments.
            For Each v1 In list
                If v1.GetType Is GetType(cls_Line) Then
                    For Each v2 As LINESEG In CType(v1, cls_Line).arrLines
                        IntertPLineToLine(line1, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Polygon) Then
                    For Each v2 As LINESEG In CType(v1, cls_Polygon).arrLines
                        IntertPLineToLine(line1, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Rectangle) Then
                    For Each v2 As LINESEG In CType(v1, cls_Rectangle).arrLines
                        IntertPLineToLine(line1, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Circle) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Circle).arrArcs
                        IntertPLineToArc(line1, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Arc).arrArcs
                        IntertPLineToArc(line1, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc2P) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Arc2P).arrArcs
                        IntertPLineToArc(line1, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc3P) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Arc3P).arrArcs
                        IntertPLineToArc(line1, v2, sngScale)
                    Next
                End If
            Next
        ElseIf obj.GetType Is GetType(ARCSEG) Then
            Dim v1 As Object
            arc = obj
            For Each v1 In list
                If v1.GetType Is GetType(cls_Line) Then
                    For Each v2 As LINESEG In CType(v1, cls_Line).arrLines
                        IntertPLineToArc(v2, arc, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Polygon) Then
                    For Each v2 As LINESEG In CType(v1, cls_Polygon).arrLines
                        IntertPLineToArc(v2, arc, sngScale)
                    Next

                ElseIf v1.GetType Is GetType(cls_Rectangle) Then
                    For Each v2 As LINESEG In CType(v1, cls_Rectangle).arrLines
                        IntertPLineToArc(v2, arc, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Circle) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Circle).arrArcs
                        IntertPArcToArc(arc, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Arc).arrArcs
                        IntertPArcToArc(arc, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc2P) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Arc2P).arrArcs
                        IntertPArcToArc(arc, v2, sngScale)
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc3P) Then
                    For Each v2 As ARCSEG In CType(v1, cls_Arc3P).arrArcs
                        IntertPArcToArc(arc, v2, sngScale)
                    Next
                End If
            Next
        End If
    End Sub
    '获取线和圆的交点
    Private Sub IntertPLineToArc(ByRef L As LINESEG, ByRef arc As ARCSEG, ByVal sngScale As Single)

        Dim i As Integer
        Dim p1, p2 As PointF
        ' ClPoint's return value picks how many of p1 and p2 to use. A count of 0 records nothing.
        ' Each candidate must pass OnArc before it is recorded.
        i = ClPoint(arc.pCenter, arc.r, L, p1, p2)
        ' Rule for both segments: a point is recorded only if it is more than 1 unit from both of
        ' that segment's endpoints and more than 1 unit from every point the segment already
        ' holds. Example: for line (0,0)-(10,0), a hit at (0.6,0) is within 1 of s, so the line is
        ' not split there, although the arc may still record it.
        If i <> 0 Then
            If i = 1 Then
                If OnArc(arc, p1) Then

                    ' VB's And evaluates every operand. bCheckDistInter only reads the list, so
                    ' evaluating it has no side effect.
                    If (DistPtoP(L.s, p1) > 1 And DistPtoP(L.e, p1) > 1) And bCheckDistInter(p1, L.GetarrInterP) Then L.AddarrInterP(p1)
                    If (DistPtoP(arc.s, p1) > 1 And DistPtoP(arc.e, p1) > 1) And bCheckDistInter(p1, arc.GetarrInterP) Then arc.AddarrInterP(p1)
                End If
            ElseIf i = 2 Then
                ' With two points, p1 and p2 are tested independently, so either, both or neither
                ' may be kept.
                If OnArc(arc, p1) Then

                    If (DistPtoP(L.s, p1) > 1 And DistPtoP(L.e, p1) > 1) And bCheckDistInter(p1, L.GetarrInterP) Then L.AddarrInterP(p1)
                    If (DistPtoP(arc.s, p1) > 1 And DistPtoP(arc.e, p1) > 1) And bCheckDistInter(p1, arc.GetarrInterP) Then arc.AddarrInterP(p1)
                End If
                If OnArc(arc, p2) Then
                    If (DistPtoP(L.s, p2) > 1 And DistPtoP(L.e, p2) > 1) And bCheckDistInter(p2, L.GetarrInterP) Then L.AddarrInterP(p2)
                    If (DistPtoP(arc.s, p2) > 1 And DistPtoP(arc.e, p2) > 1) And bCheckDistInter(p2, arc.GetarrInterP) Then arc.AddarrInterP(p2)
                End If
            End If
        End If
    End Sub
    '获取线和线的交点
    Private Sub IntertPLineToLine(ByRef L As LINESEG, ByRef L1 As LINESEG, ByVal sngScale As Single)
        Dim p As PointF
        ' A reported crossing is recorded on each line under the same endpoint and spacing rules
        ' as in IntertPLineToArc.
        If Intersection(L, L1, p) Then
            If (DistPtoP(L.s, p) > 1 And DistPtoP(L.e, p) > 1) And bCheckDistInter(p, L.GetarrInterP) Then L.AddarrInterP(p)
            If (DistPtoP(L1.s, p) > 1 And DistPtoP(L1.e, p) > 1) And bCheckDistInter(p, L1.GetarrInterP) Then L1.AddarrInterP(p)
        ElseIf PtoLdist(L1.s, L) <= 1 Then
            ' These overlap points are added without bCheckDistInter, so spacing against earlier
            ' points is not checked in this branch.
            If OnLine(L1.s, L1.e, L.s) And DistPtoP(L1.s, L.s) > 1 And DistPtoP(L1.e, L.s) > 1 Then L1.AddarrInterP(L.s)
            If OnLine(L1.s, L1.e, L.e) And DistPtoP(L1.s, L.e) > 1 And DistPtoP(L1.e, L.e) > 1 Then L1.AddarrInterP(L.e)
            If OnLine(L.s, L.e, L1.s) And DistPtoP(L1.s, L.s) > 1 And DistPtoP(L1.s, L.e) > 1 Then L.AddarrInterP(L1.s)
            If OnLine(L.s, L.e, L1.e) And DistPtoP(L1.e, L.s) > 1 And DistPtoP(L1.e, L.e) > 1 Then L.AddarrInterP(L1.e)
        End If
    End Sub
    '圆与圆的交点
    '//1只有一个交点， 2有两个交点， 3两圆相交， 4重合，5重圆
    Private Sub IntertPArcToArc(ByRef arc As ARCSEG, ByRef arc1 As ARCSEG, ByVal sngScale As Single)
        Dim i As Integer
        Dim p1, p2 As PointF
        ' c2point's return code picks the branch. p1 and p2 are filled for the point cases, and a
        ' point must lie on both arcs by OnArc before it is recorded.
        i = c2point(arc.pCenter, arc.r, arc1.pCenter, arc1.r, p1, p2)
        ' With one reported point, p1 is used if both arcs contain it; otherwise p2 is tried in
        ' its place.
        If i = 1 Then
            If OnArc(arc, p1) And OnArc(arc1, p1) Then
                If (DistPtoP(arc.s, p1) > 1 And DistPtoP(arc.e, p1) > 1) And bCheckDistInter(p1, arc.GetarrInterP) Then arc.AddarrInterP(p1)
                If (DistPtoP(arc1.s, p1) > 1 And DistPtoP(arc1.e, p1) > 1) And bCheckDistInter(p1, arc1.GetarrInterP) Then arc1.AddarrInterP(p1)
            ElseIf OnArc(arc, p2) And OnArc(arc1, p2) Then
                If (DistPtoP(arc.s, p2) > 1 And DistPtoP(arc.e, p2) > 1) And bCheckDistInter(p2, arc.GetarrInterP) Then arc.AddarrInterP(p2)
                If (DistPtoP(arc1.s, p2) > 1 And DistPtoP(arc1.e, p2) > 1) And bCheckDistInter(p2, arc1.GetarrInterP) Then arc1.AddarrInterP(p2)
            End If
        ElseIf i = 2 Then
            ' With two points, each point is tested and recorded independently.
            If OnArc(arc, p1) And OnArc(arc1, p1) Then
                If (DistPtoP(arc.s, p1) > 1 And DistPtoP(arc.e, p1) > 1) And bCheckDistInter(p1, arc.GetarrInterP) Then arc.AddarrInterP(p1)
                If (DistPtoP(arc1.s, p1) > 1 And DistPtoP(arc1.e, p1) > 1) And bCheckDistInter(p1, arc1.GetarrInterP) Then arc1.AddarrInterP(p1)
            End If
            If OnArc(arc, p2) And OnArc(arc1, p2) Then
                If (DistPtoP(arc.s, p2) > 1 And DistPtoP(arc.e, p2) > 1) And bCheckDistInter(p2, arc.GetarrInterP) Then arc.AddarrInterP(p2)
                If (DistPtoP(arc1.s, p2) > 1 And DistPtoP(arc1.e, p2) > 1) And bCheckDistInter(p2, arc1.GetarrInterP) Then arc1.AddarrInterP(p2)
            End If
        ElseIf i = 3 Then
            If OnArc(arc1, arc.s) And DistPtoP(arc1.s, arc.s) > 1 And DistPtoP(arc1.e, arc.s) > 1 Then arc1.AddarrInterP(arc.s)
            If OnArc(arc1, arc.e) And DistPtoP(arc1.s, arc.e) > 1 And DistPtoP(arc1.e, arc.e) > 1 Then arc1.AddarrInterP(arc.e)
            If OnArc(arc, arc1.s) And DistPtoP(arc1.s, arc.s) > 1 And DistPtoP(arc1.s, arc.e) > 1 Then arc.AddarrInterP(arc1.s)
            If OnArc(arc, arc1.e) And DistPtoP(arc1.e, arc.s) > 1 And DistPtoP(arc1.e, arc.e) > 1 Then arc.AddarrInterP(arc1.e)
        End If
    End Sub

    '检测2点之间的距离
    Private Function bCheckDistInter(ByVal inter As PointF, ByRef arrInterp As ArrayList) As Boolean
        ' Returns False as soon as any stored point is within 1 of inter by DistPtoP. An empty
        ' list returns True, so the first crossing on a segment is always accepted.
        Dim p As PointF
        For Each p In arrInterp
            If DistPtoP(inter, p) <= 1 Then
                Return False
            End If
        Next
        Return True
    End Function


    '闭合的图元处理
    '把交点的封闭图元处理成一段一段的
    Private Function CaiFenTuYuans() As Boolean
        ' Rebuilds the segment list of every stored shape. A segment that CaiFenTuYuan splits is
        ' replaced, at its position, by its pieces in order, and other segments are kept. Stored
        ' shapes whose segments gained crossings during IntertP are split here as well as the new
        ' shape.
        Dim arc, newarc As ARCSEG
        Dim ln As LINESEG
        Dim tempArr As New ArrayList
        ' ResultArr collects the new sequence and is copied back afterwards, because a shape's
        ' list cannot change while it is being enumerated.
        Dim ResultArr As New ArrayList
        For Each v As Object In arrTuYuans
            If v.GetType Is GetType(cls_Line) Then
                ' ResultArr is reused across shapes, so it is emptied before each shape.
                ResultArr.Clear()
                For Each ln In CType(v, cls_Line).arrLines
                    ' The overload is chosen by the static type of the argument: the LINESEG one
                    ' walks by distance and the ARCSEG one by angle.
                    If CaiFenTuYuan(ln, tempArr) Then
                        ' DelZhouXianData gets the original segment only when it has been split; a
                        ' segment left whole is put back unchanged.
                        DelZhouXianData(ln)
                        For Each lnInFor As LINESEG In tempArr
                            ResultArr.Add(lnInFor)
                        Next
                        ' tempArr is shared across iterations and must be empty before the next
                        ' split adds to it.
                        tempArr.Clear()
                    Else
                        ResultArr.Add(ln)
                    End If
                Next
                ' Clearing and re-adding keeps the same list instance that the shape owns.
                CType(v, cls_Line).arrLines.Clear()
                For Each ln In ResultArr
                    CType(v, cls_Line).arrLines.Add(ln)
                Next
            ElseIf v.GetType Is GetType(cls_Polygon) Then
                ResultArr.Clear()
                For Each ln In CType(v, cls_Polygon).arrLines
                    If CaiFenTuYuan(ln, tempArr) Then
                        DelZhouXianData(ln)
                        For Each lnInFor As LINESEG In tempArr
                            ResultArr.Add(lnInFor)
                        Next
                        tempArr.Clear()
                    Else
                        ResultArr.Add(ln)
                    End If
                Next
                CType(v, cls_Polygon).arrLines.Clear()
                For Each ln In ResultArr
                    CType(v, cls_Polygon).arrLines.Add(ln)
                Next
            ElseIf v.GetType Is GetType(cls_Rectangle) Then
                ResultArr.Clear()
                For Each ln In CType(v, cls_Rectangle).arrLines
                    If CaiFenTuYuan(ln, tempArr) Then
                        DelZhouXianData(ln)
                        For Each lnInFor As LINESEG In tempArr
                            ResultArr.Add(lnInFor)
                        Next
                        tempArr.Clear()
                    Else
                        ResultArr.Add(ln)
                    End If
                Next
                CType(v, cls_Rectangle).arrLines.Clear()
                For Each ln In ResultArr
                    CType(v, cls_Rectangle).arrLines.Add(ln)
                Next
            ElseIf v.GetType Is GetType(cls_Circle) Then
                ResultArr.Clear()
                For Each arc In CType(v, cls_Circle).arrArcs

                    ' The arc overload also empties the segment's crossing list, whether or not it
                    ' split.
                    If CaiFenTuYuan(arc, tempArr) Then
                        DelZhouXianData(arc)
                        For Each arcInFor As ARCSEG In tempArr
                            ResultArr.Add(arcInFor)
                        Next
                        tempArr.Clear()
                    Else
                        ResultArr.Add(arc)
                    End If
                Next
                CType(v, cls_Circle).arrArcs.Clear()
                For Each arc In ResultArr
                    CType(v, cls_Circle).arrArcs.Add(arc)
                Next
            ElseIf v.GetType Is GetType(cls_Arc) Then
                ResultArr.Clear()
                ' ARC and arc are one variable, because VB names are case-insensitive.
                For Each ARC In CType(v, cls_Arc).arrArcs
                    If CaiFenTuYuan(ARC, tempArr) Then
                        DelZhouXianData(ARC)
                        For Each arcInFor As ARCSEG In tempArr
                            ResultArr.Add(arcInFor)
                        Next
                        tempArr.Clear()
                    Else
                        ResultArr.Add(ARC)
                    End If
                Next
                CType(v, cls_Arc).arrArcs.Clear()
                For Each ARC In ResultArr
                    CType(v, cls_Arc).arrArcs.Add(ARC)
                Next
            ElseIf v.GetType Is GetType(cls_Arc2P) Then
                ResultArr.Clear()
                For Each ARC In CType(v, cls_Arc2P).arrArcs
                    If CaiFenTuYuan(ARC, tempArr) Then
                        DelZhouXianData(ARC)
                        For Each arcInFor As ARCSEG In tempArr
                            ResultArr.Add(arcInFor)
                        Next
                        tempArr.Clear()
                    Else
                        ResultArr.Add(ARC)
                    End If
                Next
                CType(v, cls_Arc2P).arrArcs.Clear()
                For Each ARC In ResultArr
                    CType(v, cls_Arc2P).arrArcs.Add(ARC)
                Next
            ElseIf v.GetType Is GetType(cls_Arc3P) Then
                ResultArr.Clear()
                For Each ARC In CType(v, cls_Arc3P).arrArcs
                    If CaiFenTuYuan(ARC, tempArr) Then
                        DelZhouXianData(ARC)
                        For Each arcInFor As ARCSEG In tempArr
                            ResultArr.Add(arcInFor)
                        Next
                        tempArr.Clear()
                    Else
                        ResultArr.Add(ARC)
                    End If
                Next
                CType(v, cls_Arc3P).arrArcs.Clear()
                For Each ARC In ResultArr
                    CType(v, cls_Arc3P).arrArcs.Add(ARC)
                Next
            End If
        Next
        ' The only result; callers cannot tell from it whether anything was split.
        Return True
    End Function


    ''' <summary>
    ''' Walks from s toward e. Each pass takes the stored crossing with the smallest angular step
    ''' (GetMinDis) and cuts a piece from the current start to it; after the last crossing, a final
    ''' piece runs to e. Example: crossings 40 and 100 into the sweep give pieces s→P40, P40→P100
    ''' and P100→e. Pieces keep pCenter and r, get their angles from GetAngleBegin and GetAngleEnd,
    ''' and are kept only if no equal arc is already stored.
    ''' </summary>
    Private Function CaiFenTuYuan(ByVal ARC As ARCSEG, ByRef arrArcs As ArrayList) As Boolean
        Dim newarc As ARCSEG
        Dim cp, s, e, minP As PointF
        Dim ag As Single
        Dim bS As Boolean
        ' No crossings means no split, and the caller keeps the arc as it is.
        If ARC.GetarrInterP.Count <= 0 Then Return False
        cp = ARC.pCenter : s = ARC.s : e = ARC.e
        ag = ARC.r
        bS = False
        arrArcs.Clear()
        Do
            ' GetMinDis removes the chosen point and any points too near the start, so each pass
            ' shrinks the list and the loop ends when nothing usable is left.
            If GetMinDis(cp, s, ARC.GetarrInterP, minP) Then
                newarc = New ARCSEG
                newarc.pCenter = cp
                newarc.s = s
                newarc.e = minP
                newarc.BeginAngle = GetAngleBegin(newarc.pCenter, newarc.s)
                ' AngleLen is the end angle minus BeginAngle, measured from the piece's own start
                ' point.
                newarc.AngleLen = GetAngleEnd(newarc.pCenter, newarc.s, newarc.e) - newarc.BeginAngle
                newarc.r = ag
                ' A piece that matches a stored arc is dropped, but the walk still advances past
                ' it.
                If bFindWeiZhiTy(newarc) = False Then
                    ' Depth, offset, draw mode and aux visibility are copied, and aux distances
                    ' recomputed with sngBiLiChi, only when the parent has a positive
                    ' iZhiZhuoDeep.
                    If ARC.iZhiZhuoDeep > 0 Then
                        newarc.iZhiZhuoDeep = ARC.iZhiZhuoDeep
                        newarc.iPianXingDis = ARC.iPianXingDis
                        newarc.DrawMode = ARC.DrawMode
                        newarc.CountAuxL12Dist(sngBiLiChi)
                        newarc.bShowAux = True
                    End If
                    ' Both ends become nodes for CountAuxLine, and addNewIniter drops repeats
                    ' within 1 unit.
                    addNewIniter(newarc.s)
                    addNewIniter(newarc.e)
                    arrArcs.Add(newarc)
                End If

                newarc = Nothing
                ' The next piece starts where this one ended.
                s = minP
                bS = True
            Else
                Exit Do
            End If
        Loop
        ' Runs only after at least one cut. If every crossing was filtered out, nothing is
        ' produced and False is returned.
        If bS = True Then
            newarc = New ARCSEG
            newarc.pCenter = cp
            ' minP still holds the last cut point, so the final piece closes the remaining sweep
            ' to e.
            newarc.s = minP
            newarc.e = e
            newarc.BeginAngle = GetAngleBegin(newarc.pCenter, newarc.s)
            newarc.AngleLen = GetAngleEnd(newarc.pCenter, newarc.s, newarc.e) - newarc.BeginAngle
            newarc.r = ag
            If bFindWeiZhiTy(newarc) = False Then
                If ARC.iZhiZhuoDeep > 0 Then
                    newarc.iZhiZhuoDeep = ARC.iZhiZhuoDeep
                    newarc.iPianXingDis = ARC.iPianXingDis
                    newarc.DrawMode = ARC.DrawMode
                    newarc.CountAuxL12Dist(sngBiLiChi)
                    newarc.bShowAux = True
                End If
                addNewIniter(newarc.s)
                addNewIniter(newarc.e)
                arrArcs.Add(newarc)
                newarc = Nothing
            End If
        End If
        ' Emptied so a later CaiFenTuYuans pass does not split at the same points again.
        ARC.GetarrInterP.Clear()
        Return bS

    End Function

    '获取最近的点 如只有一个点，同时过滤所有在S和该点之内的点
    Private Function GetMinDis(ByVal p As PointF, ByVal s As PointF, ByRef arrps As ArrayList, ByRef MinP As PointF) As Boolean
        ' ag is the start angle of s around the centre p. Each candidate's step is GetAngleEnd(p,
        ' s, inp) minus ag. Candidates within 1 unit of s, or with a step of at most 1, are queued
        ' for removal; of the rest, the one with the smallest step goes to MinP. Example: steps
        ' 0.5, 30 and 75 mean the 0.5 point is discarded, the 30 point is returned and removed,
        ' and 75 remains.
        Dim arr As New ArrayList
        Dim ag, agp, min As Single
        Dim bFind As Boolean
        ' -1 marks that no minimum has been found yet; kept steps are above 1, so they never equal
        ' the marker.
        min = -1 : agp = -1 : bFind = False
        ag = GetAngleBegin(p, s)
        For Each inp As PointF In arrps
            If DistPtoP(inp, s) > 1 Then
                agp = GetAngleEnd(p, s, inp) - ag
                If agp <= 1 Then
                    arr.Add(inp)
                Else
                    If min = -1 Then
                        min = agp
                        bFind = True
                        MinP.X = inp.X : MinP.Y = inp.Y
                    Else
                        If min > agp Then
                            min = agp
                            bFind = True
                            MinP.X = inp.X : MinP.Y = inp.Y
                        End If
                    End If

                End If
            Else
                arr.Add(inp)
            End If
        Next
        ' Only the first exact X and Y match is removed. Exit For is needed because the list has
        ' just changed under its own enumerator.
        If bFind Then
            For Each inp As PointF In arrps
                If MinP.X = inp.X And MinP.Y = inp.Y Then
                    arrps.Remove(inp)
                    Exit For
                End If
            Next
        End If
        ' Contains and Remove compare PointF values and drop one occurrence each.
        For Each p In arr
            If arrps.Contains(p) Then arrps.Remove(p)
        Next
        Return bFind
    End Function


    ''' <summary>
    ''' Same walk as the arc overload, but the crossings are ordered by distance from the current
    ''' start. Each piece runs from ps to the nearest remaining crossing, and the last one runs from
    ''' the final crossing to e. Example: line (0,0)-(10,0) with crossings (3,0) and (7,0) gives
    ''' (0,0)-(3,0), (3,0)-(7,0) and (7,0)-(10,0).
    ''' </summary>
    Private Function CaiFenTuYuan(ByVal L As LINESEG, ByRef arrLs As ArrayList) As Boolean
        Dim ps, pe, minP As PointF
        Dim newIni As LINESEG
        ' No crossings means no split, and the caller keeps the line as it is.
        If L.GetarrInterP.Count <= 0 Then Return False
        ps = L.s : pe = L.e
        Dim bS As Boolean
        bS = False : arrLs.Clear()
        Do
            ' The three-argument GetMinDis removes the point it returns, which guarantees the loop
            ' ends.
            If GetMinDis(ps, L.GetarrInterP, minP) Then
                newIni = New LINESEG
                ' Coordinates are copied into the new segment's own s and e points one by one.
                newIni.s.X = ps.X : newIni.s.Y = ps.Y
                newIni.e.X = minP.X : newIni.e.Y = minP.Y
                ' A piece equal to a stored line, in either direction, is dropped, and the walk
                ' continues from its end.
                If bFindWeiZhiTy(newIni) = False Then
                    ' Attributes and aux data are carried over only from a parent with a positive
                    ' iZhiZhuoDeep.
                    If L.iZhiZhuoDeep > 0 Then
                        newIni.iZhiZhuoDeep = L.iZhiZhuoDeep
                        newIni.iPianXingDis = L.iPianXingDis
                        newIni.DrawMode = L.DrawMode
                        newIni.CountAuxL12Dist(sngBiLiChi)
                        newIni.bShowAux = True
                    End If
                    addNewIniter(newIni.s)
                    addNewIniter(newIni.e)
                    arrLs.Add(newIni)
                End If
                newIni = Nothing
                ' The next piece starts at the crossing just used.
                ps = minP
                bS = True
            Else
                Exit Do
            End If
        Loop
        ' A final piece to e is made only after at least one cut.
        If bS = True Then
            newIni = New LINESEG
            newIni.s.X = ps.X : newIni.s.Y = ps.Y
            newIni.e.X = pe.X : newIni.e.Y = pe.Y
            If bFindWeiZhiTy(newIni) = False Then
                If L.iZhiZhuoDeep > 0 Then
                    newIni.iZhiZhuoDeep = L.iZhiZhuoDeep
                    newIni.iPianXingDis = L.iPianXingDis
                    newIni.DrawMode = L.DrawMode
                    newIni.CountAuxL12Dist(sngBiLiChi)
                    newIni.bShowAux = True
                End If
                addNewIniter(newIni.s)
                addNewIniter(newIni.e)
                arrLs.Add(newIni)
            End If
        End If
        ' Emptied so the same crossings are not applied again later.
        L.GetarrInterP.Clear()
        Return bS
    End Function

    '获取最近的点 如只有一个点，同时过滤所有在S和该点之内的点
    Private Function GetMinDis(ByVal p As PointF, ByRef arrps As ArrayList, ByRef MinP As PointF) As Boolean
        ' Returns the crossing nearest p that is more than 1 unit away by DistPtoP, and discards
        ' the closer ones. Example: with p=(0,0) and points (0.5,0), (3,0) and (7,0), MinP is
        ' (3,0), both (0.5,0) and (3,0) are removed, and (7,0) remains.
        Dim arr As New ArrayList
        Dim ag, agp, min As Single
        Dim bFind As Boolean
        min = -1 : agp = -1 : bFind = False
        For Each inp As PointF In arrps
            agp = DistPtoP(p, inp)
            If agp <= 1 Then
                arr.Add(inp)
            Else
                If min = -1 Then
                    bFind = True
                    min = agp
                    MinP.X = inp.X : MinP.Y = inp.Y
                Else
                    If min > agp Then
                        min = agp
                        bFind = True
                        MinP.X = inp.X : MinP.Y = inp.Y
                    End If
                End If
            End If
        Next

        ' Exit For right after Remove is needed; the enumeration must not continue over the
        ' changed list.
        If bFind Then
            For Each inp As PointF In arrps
                If MinP.X = inp.X And MinP.Y = inp.Y Then
                    arrps.Remove(inp)
                    Exit For
                End If
            Next
        End If
        For Each inp As PointF In arr
            If arrps.Contains(inp) Then arrps.Remove(inp)
        Next
        Return bFind
    End Function
    '把封闭的图元处理为一段一段的后，把周线的数据删除，防止软件异常操作
    Public Sub CountFengBiLine(ByRef obj As Object)
        ' A Nothing input is ignored.
        If obj Is Nothing Then Exit Sub
        If obj.GetType Is GetType(LINESEG) Then
            Dim L As LINESEG
            L = obj
            ' bse picks the end being capped: lines for the s end and linee for the e end. That
            ' cap is cleared first, so if line1 or line2 is missing the end is left uncapped.
            If L.bse Then
                L.lines = Nothing
            Else
                L.linee = Nothing
            End If
            If L.line1 Is Nothing Or L.line2 Is Nothing Then Exit Sub
            ' Resets line1.s and line2.s to their bsP points and joins them with a new segment
            ' stored in lines. The e case does the same with beP and linee.
            If L.bse Then
                L.lines = New LINESEG
                L.line1.s = L.line1.bsP
                L.line2.s = L.line2.bsP
                L.lines.s = L.line1.s
                L.lines.e = L.line2.s

            Else
                L.linee = New LINESEG
                L.line1.e = L.line1.beP
                L.line2.e = L.line2.beP
                L.linee.s = L.line1.e
                L.linee.e = L.line2.e

            End If
        ElseIf obj.GetType Is GetType(ARCSEG) Then
            Dim ARC As ARCSEG
            ARC = obj
            If ARC.bse Then
                ARC.lines = Nothing
            Else
                ARC.linee = Nothing
            End If
            ' An arc whose s and e lie within 1 unit of each other keeps no cap at this end.
            If Math.Abs(DistPtoP(ARC.s, ARC.e)) <= 1 Then Exit Sub
            If ARC.Arc1 Is Nothing Or ARC.Arc2 Is Nothing Then Exit Sub
            If ARC.bse Then
                ARC.lines = New LINESEG
                ARC.Arc1.s = ARC.Arc1.bsP
                ARC.Arc2.s = ARC.Arc2.bsP
                ARC.lines.s = ARC.Arc1.s
                ARC.lines.e = ARC.Arc2.s
                ' Arc1 and Arc2 had their start points moved, so their angles are recomputed.
                ARC.Arc1.CountBeginAngleLen()
                ARC.Arc2.CountBeginAngleLen()
            Else
                ARC.linee = New LINESEG
                ARC.Arc1.e = ARC.Arc1.beP
                ARC.Arc2.e = ARC.Arc2.beP
                ARC.linee.s = ARC.Arc1.e
                ARC.linee.e = ARC.Arc2.e
                ' Same recomputation after the e ends move.
                ARC.Arc1.CountBeginAngleLen()
                ARC.Arc2.CountBeginAngleLen()
            End If
        End If
    End Sub
    '计算突元辅助线
    Public Sub CountAuxLine(ByRef arrNewIniter As ArrayList)
        ' For each node, GetPointFTuYuanAux collects the segments with a positive iZhiZhuoDeep
        ' that end there and sets their bse flags. With two or more, the largest aux distance from
        ' GetMaxAux seeds CountArcIniterAux, and CountAuxP then pairs the segments around the
        ' node. With exactly one, CountFengBiLine caps the open end. With none, nothing happens.
        ' The parameter hides the property of the same name; AddTuYuan passes NewIniter.
        Dim arrTY As New ArrayList
        Dim size, r As Single
        For Each obj As PointF In arrNewIniter
            arrTY.Clear()
            GetPointFTuYuanAux(obj, arrTY)
            ' CountArcIniterAux must run before CountAuxP, so the aux members are set up before
            ' the pairs are built from them.
            If arrTY.Count > 1 Then
                r = GetMaxAux(arrTY)
                CountArcIniterAux(obj, r, arrTY)
                CountAuxP(obj, arrTY)
            ElseIf arrTY.Count = 1 Then
                CountFengBiLine(arrTY(0))

            End If
        Next
    End Sub


    '计算最后的辅助线的数组
    Public Sub CountAuxP(ByVal o As PointF, ByRef arrAuxTy As ArrayList)
        ' The starting entry is the one with the smallest lineAngle or ArcAngle among entries that
        ' have at least one of line1 or line2 (Arc1 or Arc2 for arcs). agp holds that angle, and
        ' -1 means that nothing has been chosen yet.
        Dim agp, ag As Single
        Dim ARC, ARC1 As ARCSEG
        Dim L, L1 As LINESEG
        Dim v As Object
        Dim vFatherLen, vAng, vCenterLen As Object
        agp = -1

        '获取第一个突元
        For Each obj As Object In arrAuxTy
            If obj.GetType Is GetType(LINESEG) Then
                If CType(obj, LINESEG).line1 IsNot Nothing Then
                    If agp = -1 Or agp > CType(obj, LINESEG).lineAngle Then
                        agp = CType(obj, LINESEG).lineAngle
                        vFatherLen = CType(obj, LINESEG)
                    End If
                ElseIf CType(obj, LINESEG).line2 IsNot Nothing Then
                    If agp = -1 Or agp > CType(obj, LINESEG).lineAngle Then
                        agp = CType(obj, LINESEG).lineAngle
                        vFatherLen = CType(obj, LINESEG)
                    End If
                End If
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                If CType(obj, ARCSEG).Arc1 IsNot Nothing Then
                    If agp = -1 Or agp > CType(obj, ARCSEG).ArcAngle Then
                        agp = CType(obj, ARCSEG).ArcAngle
                        vFatherLen = CType(obj, ARCSEG)
                    End If
                ElseIf CType(obj, ARCSEG).Arc2 IsNot Nothing Then
                    If agp = -1 Or agp > CType(obj, ARCSEG).ArcAngle Then
                        agp = CType(obj, ARCSEG).ArcAngle
                        vFatherLen = CType(obj, ARCSEG)
                    End If
                End If
            End If
        Next
        '获取最初突元开始的辅助线
        If vFatherLen Is Nothing Then Exit Sub
        ' vCenterLen is the current segment of each pair and vFatherLen the one just reached.
        vCenterLen = vFatherLen
        Dim ij As Integer
        ij = 0
        ' Each pass asks GetAngleMax for the entry with the next larger angle, wrapping to the
        ' smallest when none is larger, and hands the pair to the CountAux routine that matches
        ' the two types. ij caps the passes at Count, so n entries give n pairs that close the
        ' ring. Example: angles 10, 120 and 250 give (10,120), (120,250) and (250,10), and at ij=4
        ' the loop exits.
        Do
            ij = ij + 1
            If ij > arrAuxTy.Count Then Exit Do
            ' GetAngleMax searches every entry of arrAuxTy, including those without aux members.
            vAng = GetAngleMax(agp, arrAuxTy)
            If vAng Is Nothing Then Exit Do
            If vCenterLen.GetType Is GetType(LINESEG) And vAng.GetType Is GetType(LINESEG) Then
                CountAuxLineToLine(o, vCenterLen, vAng)
                ' The reached segment becomes the current one, and agp moves to its angle so the
                ' next lookup continues from there.
                vFatherLen = vAng
                vCenterLen = Nothing
                vCenterLen = vFatherLen
                agp = CType(vFatherLen, LINESEG).lineAngle
            ElseIf vCenterLen.GetType Is GetType(LINESEG) And vAng.GetType Is GetType(ARCSEG) Then
                CountAuxLineToArc(o, vCenterLen, vAng)
                vFatherLen = vAng
                vCenterLen = Nothing
                vCenterLen = vFatherLen
                agp = CType(vFatherLen, ARCSEG).ArcAngle
            ElseIf vCenterLen.GetType Is GetType(ARCSEG) And vAng.GetType Is GetType(LINESEG) Then
                CountAuxArcToLine(o, vCenterLen, vAng)
                vFatherLen = vAng
                vCenterLen = Nothing
                vCenterLen = vFatherLen
                agp = CType(vFatherLen, LINESEG).lineAngle
            ElseIf vCenterLen.GetType Is GetType(ARCSEG) And vAng.GetType Is GetType(ARCSEG) Then
                CountAuxArcToArc(o, vCenterLen, vAng)
                vFatherLen = vAng
                vCenterLen = Nothing
                vCenterLen = vFatherLen
                agp = CType(vFatherLen, ARCSEG).ArcAngle
            End If

        Loop
    End Sub
    '计算圆弧和圆弧的辅助线并保存
    Public Sub CountAuxArcToArc(ByVal o As PointF, ByRef Arc1 As ARCSEG, ByRef Arc2 As ARCSEG)
        ' Takes Arc1's start-side aux arc and Arc2's end-side aux arc and passes them, with their
        ' parent arcs, to a new cls_AuxObj through CountAuxIniter. If either lookup gives Nothing,
        ' nothing is computed.
        Dim arcs, arcst As ARCSEG
        Dim lns, lnst As LINESEG
        arcs = GetCountStartAux(Arc1, Arc1.bse)
        arcst = GetCountEndAux(Arc2, Arc2.bse)
        If arcst Is Nothing Or arcs Is Nothing Then Exit Sub
        Dim cc As New cls_AuxObj
        cc.CountAuxIniter(arcs, arcst, Arc1, Arc2)
        If IntersectionArcArc(Arc1, arcst) Then
            arcst = Nothing
        Else
            If Math.Abs(arcst.AngleLen / Arc2.AngleLen) >= 1.5 Then arcst = Nothing
        End If
        If IntersectionArcArc(Arc2, arcs) Then
            arcs = Nothing
        Else
            If Math.Abs(arcs.AngleLen / Arc1.AngleLen) >= 1.5 Then arcs = Nothing
        End If
    End Sub
    '计算线段和圆弧直接的辅助线并保存
    Public Sub CountAuxLineToArc(ByVal o As PointF, ByRef L As LINESEG, ByRef Arc As ARCSEG)
        Dim arcs As ARCSEG
        Dim lns, lnst As LINESEG
        ' Same pairing for a line followed by an arc: the line's start-side aux and the arc's
        ' end-side aux.
        lns = GetCountStartAux(L, L.bse)
        arcs = GetCountEndAux(Arc, Arc.bse)
        If arcs Is Nothing Or lns Is Nothing Then Exit Sub
        Dim cc As New cls_AuxObj
        cc.CountAuxIniter(lns, arcs, L, Arc)
    End Sub
    '计算圆弧和线段之间的辅助线并保存
    Public Sub CountAuxArcToLine(ByVal o As PointF, ByRef Arc As ARCSEG, ByRef L As LINESEG)
        Dim ls As LINESEG
        Dim lns As ARCSEG
        Dim arcst As ARCSEG
        Dim lnst As LINESEG
        ' Same pairing for an arc followed by a line.
        lns = GetCountStartAux(Arc, Arc.bse)
        ls = GetCountEndAux(L, L.bse)
        If ls Is Nothing Or lns Is Nothing Then Exit Sub
        Dim cc As New cls_AuxObj
        cc.CountAuxIniter(lns, ls, Arc, L)

    End Sub
    '计算线段和线段之间的辅助线并保存
    Public Sub CountAuxLineToLine(ByVal o As PointF, ByRef L As LINESEG, ByRef L1 As LINESEG)
        Dim ls As LINESEG
        Dim lns As LINESEG
        Dim arcst As ARCSEG
        Dim lnst As LINESEG
        ' Same pairing for two lines: L's start-side aux and L1's end-side aux.
        lns = GetCountStartAux(L, L.bse)
        ls = GetCountEndAux(L1, L1.bse)
        If ls Is Nothing Or lns Is Nothing Then Exit Sub
        Dim cc As New cls_AuxObj
        cc.CountAuxIniter(lns, ls, L, L1)
        If IntersectionLineLine(lns, L1) Then
            lns = Nothing
        End If
        If IntersectionLineLine(ls, L) Then
            ls = Nothing
        End If

    End Sub
    '在图元数组内面计算两个突元起始的辅助线
    Private Function GetCountStartAux(ByRef obj As Object, ByVal bse As Boolean) As Object
        ' For arcs, an s-side node (bse True) returns whichever of Arc1 and Arc2 has the smaller
        ' r, and an e-side node the larger; on ties the s side gets Arc2 and the e side Arc1.
        ' Example: with Arc1.r=12 and Arc2.r=8, bse True returns Arc2.
        Try

            If obj.GetType Is GetType(ARCSEG) Then
                If bse = True Then '是开始节点
                    If CType(obj, ARCSEG).Arc1.r < CType(obj, ARCSEG).Arc2.r Then
                        Return CType(obj, ARCSEG).Arc1
                    Else
                        Return CType(obj, ARCSEG).Arc2
                    End If
                Else
                    If CType(obj, ARCSEG).Arc1.r < CType(obj, ARCSEG).Arc2.r Then
                        Return CType(obj, ARCSEG).Arc2
                    Else
                        Return CType(obj, ARCSEG).Arc1
                    End If
                End If
            ElseIf obj.GetType Is GetType(LINESEG) Then
                ' For lines within 1 of 270, the s side returns line1 if s.X is below line1.s.X,
                ' otherwise line2 if s.X is below line2.s.X. If neither holds, no Return runs and
                ' the result is Nothing. The e side makes the same test with e.X against the e
                ' points.
                If Math.Abs(CType(obj, LINESEG).lineAngle - 270) <= 1 Then
                    If bse = True Then
                        If CType(obj, LINESEG).s.X < (CType(obj, LINESEG).line1.s.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).s.X < (CType(obj, LINESEG).line2.s.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    Else
                        If CType(obj, LINESEG).e.X < (CType(obj, LINESEG).line1.e.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).e.X < (CType(obj, LINESEG).line2.e.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    End If
                ElseIf Math.Abs(CType(obj, LINESEG).lineAngle - 90) <= 1 Then
                    If bse = True Then
                        If CType(obj, LINESEG).s.X > (CType(obj, LINESEG).line1.s.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).s.X > (CType(obj, LINESEG).line2.s.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    Else
                        If CType(obj, LINESEG).e.X > (CType(obj, LINESEG).line1.e.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).e.X > (CType(obj, LINESEG).line2.e.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    End If
                Else
                    ' Otherwise MakeLine runs on the segment and on line1, and -c/b is compared
                    ' for the two. For angles above 270 or below 90, a smaller value on the
                    ' segment returns line1 and anything else returns line2. For angles between 90
                    ' and 270 the test is reversed. Only line1 is measured; line2 is the fallback.
                    If CType(obj, LINESEG).lineAngle > 270 Or CType(obj, LINESEG).lineAngle < 90 Then
                        CType(obj, LINESEG).MakeLine()
                        CType(obj, LINESEG).line1.MakeLine()
                        Dim x1, x2 As Single
                        x1 = -CType(obj, LINESEG).c / CType(obj, LINESEG).b
                        x2 = -CType(obj, LINESEG).line1.c / CType(obj, LINESEG).line1.b
                        If x1 < x2 Then
                            Return CType(obj, LINESEG).line1
                        Else
                            Return CType(obj, LINESEG).line2
                        End If
                    ElseIf CType(obj, LINESEG).lineAngle < 270 And CType(obj, LINESEG).lineAngle > 90 Then
                        CType(obj, LINESEG).MakeLine()
                        CType(obj, LINESEG).line1.MakeLine()
                        Dim x1, x2 As Single
                        x1 = -CType(obj, LINESEG).c / CType(obj, LINESEG).b
                        x2 = -CType(obj, LINESEG).line1.c / CType(obj, LINESEG).line1.b
                        If x1 > x2 Then
                            Return CType(obj, LINESEG).line1
                        Else
                            Return CType(obj, LINESEG).line2
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    '在图元数组内面计算两个突元结束的辅助线
    Private Function GetCountEndAux(ByRef obj As Object, ByVal bse As Boolean) As Object
        ' Mirrors GetCountStartAux with every comparison reversed, so at the same node it picks
        ' the other aux member. Example: with Arc1.r=12 and Arc2.r=8, bse True returns Arc1, while
        ' GetCountStartAux returns Arc2.
        Try

            If obj.GetType Is GetType(ARCSEG) Then
                If bse = True Then '是开始节点
                    If CType(obj, ARCSEG).Arc1.r > CType(obj, ARCSEG).Arc2.r Then
                        Return CType(obj, ARCSEG).Arc1
                    Else
                        Return CType(obj, ARCSEG).Arc2
                    End If
                Else
                    If CType(obj, ARCSEG).Arc1.r > CType(obj, ARCSEG).Arc2.r Then
                        Return CType(obj, ARCSEG).Arc2
                    Else
                        Return CType(obj, ARCSEG).Arc1
                    End If
                End If
            ElseIf obj.GetType Is GetType(LINESEG) Then
                ' Near 270 the s and e tests use greater-than here.
                If Math.Abs(CType(obj, LINESEG).lineAngle - 270) <= 1 Then
                    If bse = True Then
                        If CType(obj, LINESEG).s.X > (CType(obj, LINESEG).line1.s.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).s.X > (CType(obj, LINESEG).line2.s.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    Else
                        If CType(obj, LINESEG).e.X > (CType(obj, LINESEG).line1.e.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).e.X > (CType(obj, LINESEG).line2.e.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    End If
                ElseIf Math.Abs(CType(obj, LINESEG).lineAngle - 90) <= 1 Then
                    If bse = True Then
                        If CType(obj, LINESEG).s.X < (CType(obj, LINESEG).line1.s.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).s.X < (CType(obj, LINESEG).line2.s.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    Else
                        If CType(obj, LINESEG).e.X < (CType(obj, LINESEG).line1.e.X) Then
                            Return CType(obj, LINESEG).line1
                        ElseIf CType(obj, LINESEG).e.X < (CType(obj, LINESEG).line2.e.X) Then
                            Return CType(obj, LINESEG).line2
                        End If
                    End If
                Else
                    ' Above 270 or below 90, a larger -c/b on the segment returns line1; the 90 to
                    ' 270 range uses less-than.
                    If CType(obj, LINESEG).lineAngle > 270 Or CType(obj, LINESEG).lineAngle < 90 Then
                        CType(obj, LINESEG).MakeLine()
                        CType(obj, LINESEG).line1.MakeLine()
                        Dim x1, x2 As Single
                        x1 = -CType(obj, LINESEG).c / CType(obj, LINESEG).b
                        x2 = -CType(obj, LINESEG).line1.c / CType(obj, LINESEG).line1.b
                        If x1 > x2 Then
                            Return CType(obj, LINESEG).line1
                        Else
                            Return CType(obj, LINESEG).line2
                        End If
                    ElseIf CType(obj, LINESEG).lineAngle < 270 And CType(obj, LINESEG).lineAngle > 90 Then
                        CType(obj, LINESEG).MakeLine()
                        CType(obj, LINESEG).line1.MakeLine()
                        Dim x1, x2 As Single
                        x1 = -CType(obj, LINESEG).c / CType(obj, LINESEG).b
                        x2 = -CType(obj, LINESEG).line1.c / CType(obj, LINESEG).line1.b
                        If x1 < x2 Then
                            Return CType(obj, LINESEG).line1
                        Else
                            Return CType(obj, LINESEG).line2
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    '获取辅助线的父辅助线元素
    '参数为子辅助线的线段或者是圆弧段
    Public Function GetAuxZhouXian(ByRef obj As Object, ByRef arrty As ArrayList) As Object
        ' Reverse lookup: returns the first entry of arrty whose Arc1 or Arc2 is obj itself, by
        ' reference (line1 or line2 for lines). The result is Nothing when no entry matches or
        ' when obj is neither type.
        Dim tempArr As Object
        If obj.GetType Is GetType(ARCSEG) Then
            For Each tempArr In arrty
                If tempArr.GetType Is GetType(ARCSEG) Then
                    If CType(tempArr, ARCSEG).Arc1 IsNot Nothing Then
                        If CType(tempArr, ARCSEG).Arc1 Is obj Then
                            Return tempArr
                        End If
                    End If
                    If CType(tempArr, ARCSEG).Arc2 IsNot Nothing Then
                        If CType(tempArr, ARCSEG).Arc2 Is obj Then
                            Return tempArr
                        End If
                    End If
                End If
            Next
            Return Nothing
        ElseIf obj.GetType Is GetType(LINESEG) Then
            For Each tempArr In arrty
                If tempArr.GetType Is GetType(LINESEG) Then
                    If CType(tempArr, LINESEG).line1 IsNot Nothing Then
                        If CType(tempArr, LINESEG).line1 Is obj Then
                            Return tempArr
                        End If
                    End If
                    If CType(tempArr, LINESEG).line2 IsNot Nothing Then
                        If CType(tempArr, LINESEG).line2 Is obj Then
                            Return tempArr
                        End If
                    End If
                End If
            Next
            Return Nothing
        End If
    End Function
    '检测2个对象之间是否包含OBJ1 和OBJ2
    '是线段和圆弧之间
    Public Function bCheckObjSEG(ByRef OBJ1 As Object, ByRef OBJ2 As Object, ByRef arrAux As ArrayList) As Boolean
        ' True only when OBJ1 and OBJ2 are the two aux members of one entry in arrAux, in either
        ' order. Mixed types return False at once, and entries missing either member are skipped.
        Dim v As Object

        If OBJ1.GetType IsNot OBJ2.GetType Then
            Return False
        End If
        If OBJ1.GetType Is GetType(ARCSEG) Then
            '是圆弧段的时候检测左边的线段
            For Each v In arrAux
                If v.GetType Is GetType(ARCSEG) Then
                    If CType(v, ARCSEG).Arc1 IsNot Nothing And CType(v, ARCSEG).Arc2 IsNot Nothing Then
                        If CType(v, ARCSEG).Arc1 Is OBJ1 And CType(v, ARCSEG).Arc2 Is OBJ2 Then
                            Return True
                        End If
                        If CType(v, ARCSEG).Arc1 Is OBJ2 And CType(v, ARCSEG).Arc2 Is OBJ1 Then
                            Return True
                        End If
                    End If
                End If
            Next
        ElseIf OBJ1.GetType Is GetType(LINESEG) Then
            '是线段的时候
            For Each v In arrAux
                If v.GetType Is GetType(LINESEG) Then
                    If CType(v, LINESEG).line1 IsNot Nothing And CType(v, LINESEG).line2 IsNot Nothing Then
                        If CType(v, LINESEG).line1 Is OBJ1 And CType(v, LINESEG).line2 Is OBJ2 Then
                            Return True
                        End If
                        If CType(v, LINESEG).line1 Is OBJ2 And CType(v, LINESEG).line2 Is OBJ1 Then
                            Return True
                        End If
                    End If
                End If
            Next
        End If
        Return False
    End Function

    '获取最小角度辅助线
    Public Function GetAngleMin(ByVal sAngle As Single, ByRef arrAuxTy As ArrayList) As Object
        ' Returns the entry whose angle is closest below sAngle; when none is below, wraps to the
        ' entry with the largest angle. Example: with angles 30, 80 and 200, sAngle 100 gives 80
        ' and sAngle 20 gives 200. An equal angle does not count as below, and an empty list gives
        ' Nothing.
        Dim agp, ag1, ag As Single
        Dim ARC As ARCSEG
        Dim L As LINESEG
        Dim obj, retAR, retP As Object
        ag1 = 0
        agp = -1
        ag = Single.MinValue
        For Each obj In arrAuxTy
            If obj.GetType Is GetType(LINESEG) Then
                If CType(obj, LINESEG) IsNot Nothing Then
                    ' ag and retP track the largest angle, which is the wrap-around answer.
                    If ag = Single.MinValue Or ag < CType(obj, LINESEG).lineAngle Then
                        ag = CType(obj, LINESEG).lineAngle
                        retP = (obj)
                    End If
                End If
                If CType(obj, LINESEG) IsNot Nothing Then
                    ' agp and retAR track the smallest positive gap below sAngle.
                    If sAngle > CType(obj, LINESEG).lineAngle Then
                        If agp = -1 Or agp > sAngle - CType(obj, LINESEG).lineAngle Then
                            agp = sAngle - CType(obj, LINESEG).lineAngle
                            retAR = (obj)
                        End If
                    End If
                End If
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                If CType(obj, ARCSEG) IsNot Nothing Then
                    If ag = Single.MinValue Or ag < CType(obj, ARCSEG).ArcAngle Then
                        ag = CType(obj, ARCSEG).ArcAngle
                        retP = (obj)
                    End If
                End If
                If CType(obj, ARCSEG) IsNot Nothing Then
                    If sAngle > CType(obj, ARCSEG).ArcAngle Then
                        If agp = -1 Or agp > sAngle - CType(obj, ARCSEG).ArcAngle Then
                            agp = sAngle - CType(obj, ARCSEG).ArcAngle
                            retAR = (obj)
                        End If
                    End If
                End If
            End If
        Next
        ' agp is still -1 only when no angle was below sAngle.
        If agp = -1 Then
            Return retP
        Else
            Return retAR
        End If
    End Function
    '获取最大角度辅助线
    Public Function GetAngleMax(ByVal sAngle As Single, ByRef arrAuxTy As ArrayList) As Object
        ' Returns the entry whose angle is closest above sAngle; when none is above, wraps to the
        ' entry with the smallest angle. Example: with angles 30, 80 and 200, sAngle 100 gives 200
        ' and sAngle 250 gives 30. CountAuxP depends on this wrap to close the ring.
        Dim agp, ag1, ag As Single
        Dim ARC As ARCSEG
        Dim L As LINESEG
        Dim obj, retAR, retP As Object
        ag1 = 0
        agp = -1
        ag = Single.MaxValue
        For Each obj In arrAuxTy
            If obj.GetType Is GetType(LINESEG) Then
                If CType(obj, LINESEG) IsNot Nothing Then
                    ' ag and retP track the smallest angle, which is the wrap-around answer.
                    If ag = Single.MaxValue Or ag > CType(obj, LINESEG).lineAngle Then
                        ag = CType(obj, LINESEG).lineAngle
                        retP = (obj)
                    End If
                End If
                If CType(obj, LINESEG) IsNot Nothing Then
                    If sAngle < CType(obj, LINESEG).lineAngle Then
                        If agp = -1 Or agp > CType(obj, LINESEG).lineAngle - sAngle Then
                            agp = CType(obj, LINESEG).lineAngle - sAngle
                            retAR = (obj)
                        End If
                    End If
                End If
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                If CType(obj, ARCSEG) IsNot Nothing Then
                    If ag = Single.MaxValue Or ag > CType(obj, ARCSEG).ArcAngle Then
                        ag = CType(obj, ARCSEG).ArcAngle
                        retP = (obj)
                    End If
                End If
                If CType(obj, ARCSEG) IsNot Nothing Then
                    If sAngle < CType(obj, ARCSEG).ArcAngle Then
                        If agp = -1 Or agp > CType(obj, ARCSEG).ArcAngle - sAngle Then
                            agp = CType(obj, ARCSEG).ArcAngle - sAngle
                            retAR = (obj)
                        End If
                    End If
                End If
            End If
        Next
        ' agp is still -1 only when no angle was above sAngle.
        If agp = -1 Then
            Return retP
        Else
            Return retAR
        End If
    End Function
    '计算突元辅助线的圆弧初始值
    Public Sub CountArcIniterAux(ByVal o As PointF, ByVal r As Single, ByRef arrTy As ArrayList)
        Dim ARC As ARCSEG
        Dim L As LINESEG
        Dim v As Object
        ' A non-positive r is skipped, including the -1 that GetMaxAux returns for an empty list.
        ' Otherwise every segment gets CountIniterArcAngle with the node and r.
        If r <= 0 Then Exit Sub
        For Each v In arrTy
            If v.GetType Is GetType(ARCSEG) Then
                CType(v, ARCSEG).CountIniterArcAngle(o, r)
            ElseIf v.GetType Is GetType(LINESEG) Then
                CType(v, LINESEG).CountIniterArcAngle(o, r)
            End If
        Next
    End Sub
    '计算周线的初始值角度
    Public Sub CountZhouXianArc(ByVal o As PointF, ByVal r As Single, ByRef arrTy As ArrayList)
        Dim ARC As ARCSEG
        Dim L As LINESEG
        Dim v As Object
        ' Same guard and loop as CountArcIniterAux, but it calls CountZhouXianArcAngle on each
        ' segment.
        If r <= 0 Then Exit Sub
        For Each v In arrTy
            If v.GetType Is GetType(ARCSEG) Then
                CType(v, ARCSEG).CountZhouXianArcAngle(o, r)
            ElseIf v.GetType Is GetType(LINESEG) Then
                CType(v, LINESEG).CountZhouXianArcAngle(o, r)
            End If
        Next

    End Sub
    '获取突元辅助线的最大值
    Private Function GetMaxAux(ByRef arrTy As ArrayList) As Single
        ' Returns the largest of Arc1Dist and Arc2Dist (L1Dist and L2Dist for lines) over all
        ' entries, or -1 when arrTy is empty.
        Dim ARC As ARCSEG
        Dim L As LINESEG
        Dim v As Object
        Dim dMax As Single
        Dim d As Single

        dMax = -1
        d = -1
        For Each v In arrTy

            If v.GetType Is GetType(ARCSEG) Then
                d = Math.Max(CType(v, ARCSEG).Arc1Dist, CType(v, ARCSEG).Arc2Dist)
            ElseIf v.GetType Is GetType(LINESEG) Then
                d = Math.Max(CType(v, LINESEG).L1Dist, CType(v, LINESEG).L2Dist)
            End If
            If dMax = -1 Then
                dMax = d
            Else
                If d > dMax Then
                    dMax = d
                End If
            End If
        Next
        Return dMax
    End Function

    '检测对象是OBJ是否存在于突元数组内，如果存在返回，如果不存在返回false
    Public Function bFindWeiZhiTy(ByVal obj As Object) As Boolean
        ' Nothing returns True, so callers treat it as already stored and skip it.
        If obj Is Nothing Then Return True
        ' A line matches a segment of a line-based shape when both endpoints lie within 1 unit of
        ' its own, in the same or reversed order. Example: (0,0)-(10,0) matches a stored
        ' (10,0.5)-(0,0). Lines are compared only with line-based shapes.
        If obj.GetType Is GetType(LINESEG) Then
            Dim L1, L As LINESEG
            L = obj

            For Each obj In arrTuYuans
                If obj.GetType Is GetType(cls_Line) Then
                    For Each L1 In CType(obj, cls_Line).arrLines
                        If DistPtoP(L.s, L1.s) <= 1 And DistPtoP(L.e, L1.e) <= 1 Then
                            Return True
                        End If
                        If DistPtoP(L.s, L1.e) <= 1 And DistPtoP(L.e, L1.s) <= 1 Then
                            Return True
                        End If
                    Next
                ElseIf obj.GetType Is GetType(cls_Polygon) Then
                    For Each L1 In CType(obj, cls_Polygon).arrLines
                        If DistPtoP(L.s, L1.s) <= 1 And DistPtoP(L.e, L1.e) <= 1 Then
                            Return True
                        End If
                        If DistPtoP(L.s, L1.e) <= 1 And DistPtoP(L.e, L1.s) <= 1 Then
                            Return True
                        End If
                    Next
                ElseIf obj.GetType Is GetType(cls_Rectangle) Then
                    For Each L1 In CType(obj, cls_Rectangle).arrLines
                        If DistPtoP(L.s, L1.s) <= 1 And DistPtoP(L.e, L1.e) <= 1 Then
                            Return True
                        End If
                        If DistPtoP(L.s, L1.e) <= 1 And DistPtoP(L.e, L1.s) <= 1 Then
                            Return True
                        End If
                    Next
                End If
            Next

        ElseIf obj.GetType Is GetType(ARCSEG) Then
            ' An arc matches only when its pCenter is within 1 unit, its r differs by at most 1,
            ' and its s and e are within 1 unit in the same order; the reversed order is not a
            ' match. Arcs are compared only with arc-based shapes.
            Dim ARC, arc1 As ARCSEG
            ARC = obj
            For Each obj In arrTuYuans
                If obj.GetType Is GetType(cls_Circle) Then
                    For Each arc1 In CType(obj, cls_Circle).arrArcs
                        If DistPtoP(ARC.pCenter, arc1.pCenter) <= 1 And Math.Abs(ARC.r - arc1.r) <= 1 Then
                            If DistPtoP(ARC.s, arc1.s) <= 1 And DistPtoP(ARC.e, arc1.e) <= 1 Then
                                Return True
                            End If
                        End If
                    Next
                ElseIf obj.GetType Is GetType(cls_Arc) Then
                    For Each arc1 In CType(obj, cls_Arc).arrArcs
                        If DistPtoP(ARC.pCenter, arc1.pCenter) <= 1 And Math.Abs(ARC.r - arc1.r) <= 1 Then
                            If DistPtoP(ARC.s, arc1.s) <= 1 And DistPtoP(ARC.e, arc1.e) <= 1 Then
                                Return True
                            End If
                        End If
                    Next
                ElseIf obj.GetType Is GetType(cls_Arc2P) Then
                    For Each arc1 In CType(obj, cls_Arc2P).arrArcs
                        If DistPtoP(ARC.pCenter, arc1.pCenter) <= 1 And Math.Abs(ARC.r - arc1.r) <= 1 Then
                            If DistPtoP(ARC.s, arc1.s) <= 1 And DistPtoP(ARC.e, arc1.e) <= 1 Then
                                Return True
                            End If
                        End If
                    Next
                ElseIf obj.GetType Is GetType(cls_Arc3P) Then
                    For Each arc1 In CType(obj, cls_Arc3P).arrArcs
                        If DistPtoP(ARC.pCenter, arc1.pCenter) <= 1 And Math.Abs(ARC.r - arc1.r) <= 1 Then
                            If DistPtoP(ARC.s, arc1.s) <= 1 And DistPtoP(ARC.e, arc1.e) <= 1 Then
                                Return True
                            End If
                        End If
                    Next
                End If
            Next
        End If
        ' False means no stored segment matched, so the caller keeps and registers the segment.
        Return False
    End Function
    '获取突元线段或者圆弧的辅助线
    '辅助线
    Public Sub GetPointFTuYuanAux(ByVal p As PointF, ByRef arrTY As ArrayList)
        ' Collects every segment whose s and e are at least 1 apart, that has a positive
        ' iZhiZhuoDeep, and whose s or e lies within 1 unit of p on both axes. bse records which
        ' end matched (True for s, False for e) and is copied to the aux members, so
        ' GetCountStartAux, GetCountEndAux and CountFengBiLine work on the right side. When both
        ' ends are near p, the s end wins.
        arrTY.Clear()
        ' An exception stops the scan silently and leaves arrTY with whatever was found so far.
        Try
            Dim L As LINESEG
            Dim ARC As ARCSEG
            Dim v As Object
            For Each v In arrTuYuans
                If v.GetType Is GetType(cls_Line) Then
                    For Each L In CType(v, cls_Line).arrLines

                        ' Segments shorter than 1 unit are never returned, so they take no part in
                        ' aux building.
                        If DistPtoP(L.s, L.e) >= 1 Then
                            If Math.Abs(L.s.X - p.X) <= 1 And Math.Abs(L.s.Y - p.Y) <= 1 And L.iZhiZhuoDeep > 0 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = True
                                If L.line2 IsNot Nothing Then L.line2.bse = True
                                L.bse = True
                                arrTY.Add(L)
                            ElseIf Math.Abs(L.e.X - p.X) <= 1 And Math.Abs(L.e.Y - p.Y) <= 1 And L.iZhiZhuoDeep > 0 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = False
                                If L.line2 IsNot Nothing Then L.line2.bse = False
                                L.bse = False
                                arrTY.Add(L)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Polygon) Then
                    For Each L In CType(v, cls_Polygon).arrLines

                        If DistPtoP(L.s, L.e) >= 1 Then
                            If Math.Abs(L.s.X - p.X) <= 1 And Math.Abs(L.s.Y - p.Y) <= 1 And L.iZhiZhuoDeep > 0 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = True
                                If L.line2 IsNot Nothing Then L.line2.bse = True
                                L.bse = True
                                arrTY.Add(L)
                            ElseIf Math.Abs(L.e.X - p.X) <= 1 And Math.Abs(L.e.Y - p.Y) <= 1 And L.iZhiZhuoDeep > 0 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = False
                                If L.line2 IsNot Nothing Then L.line2.bse = False
                                L.bse = False
                                arrTY.Add(L)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Rectangle) Then
                    For Each L In CType(v, cls_Rectangle).arrLines

                        If DistPtoP(L.s, L.e) >= 1 Then
                            If Math.Abs(L.s.X - p.X) <= 1 And Math.Abs(L.s.Y - p.Y) <= 1 And L.iZhiZhuoDeep > 0 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = True
                                If L.line2 IsNot Nothing Then L.line2.bse = True
                                L.bse = True
                                arrTY.Add(L)
                            ElseIf Math.Abs(L.e.X - p.X) <= 1 And Math.Abs(L.e.Y - p.Y) <= 1 And L.iZhiZhuoDeep > 0 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = False
                                If L.line2 IsNot Nothing Then L.line2.bse = False
                                L.bse = False
                                arrTY.Add(L)
                            End If

                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Circle) Then
                    For Each ARC In CType(v, cls_Circle).arrArcs
                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If Math.Abs(ARC.s.X - p.X) <= 1 And Math.Abs(ARC.s.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf Math.Abs(ARC.e.X - p.X) <= 1 And Math.Abs(ARC.e.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If
                        End If
                    Next

                ElseIf v.GetType Is GetType(cls_Arc) Then
                    For Each ARC In CType(v, cls_Arc).arrArcs
                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If Math.Abs(ARC.s.X - p.X) <= 1 And Math.Abs(ARC.s.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf Math.Abs(ARC.e.X - p.X) <= 1 And Math.Abs(ARC.e.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Arc2P) Then
                    For Each ARC In CType(v, cls_Arc2P).arrArcs
                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If Math.Abs(ARC.s.X - p.X) <= 1 And Math.Abs(ARC.s.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf Math.Abs(ARC.e.X - p.X) <= 1 And Math.Abs(ARC.e.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Arc3P) Then
                    For Each ARC In CType(v, cls_Arc3P).arrArcs
                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If Math.Abs(ARC.s.X - p.X) <= 1 And Math.Abs(ARC.s.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf Math.Abs(ARC.e.X - p.X) <= 1 And Math.Abs(ARC.e.Y - p.Y) <= 1 And ARC.iZhiZhuoDeep > 0 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    '获取突元线段或者圆弧的辅助线
    '在检查翻边裂角碰撞的时候，用该函数获取结点的突元数组
    Public Sub GetPointFTuanYuan(ByVal p As PointF, ByRef arrTY As ArrayList)
        ' Same collection as GetPointFTuYuanAux, but closeness is DistPtoP within 1 and
        ' iZhiZhuoDeep is not required, so segments without depth are returned too. HeBingZhouXian
        ' uses it to find nodes where exactly two segments meet.
        arrTY.Clear()
        Try
            Dim L As LINESEG
            Dim ARC As ARCSEG
            Dim IntRLT, v As Object
            Dim in1, in2 As Integer
            ' The bse flags are set here as well, so a call overwrites the flags left by any
            ' earlier lookup on the same segments.
            For Each v In arrTuYuans
                If v.GetType Is GetType(cls_Line) Then
                    For Each L In CType(v, cls_Line).arrLines
                        If DistPtoP(L.s, L.e) >= 1 Then
                            If DistPtoP(L.s, p) <= 1 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = True
                                If L.line2 IsNot Nothing Then L.line2.bse = True
                                L.bse = True
                                arrTY.Add(L)
                            ElseIf DistPtoP(L.e, p) <= 1 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = False
                                If L.line2 IsNot Nothing Then L.line2.bse = False
                                L.bse = False
                                arrTY.Add(L)
                            End If

                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Polygon) Then
                    For Each L In CType(v, cls_Polygon).arrLines
                        If DistPtoP(L.s, L.e) >= 1 Then
                            If DistPtoP(L.s, p) <= 1 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = True
                                If L.line2 IsNot Nothing Then L.line2.bse = True
                                L.bse = True
                                arrTY.Add(L)
                            ElseIf DistPtoP(L.e, p) <= 1 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = False
                                If L.line2 IsNot Nothing Then L.line2.bse = False
                                L.bse = False
                                arrTY.Add(L)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Rectangle) Then
                    For Each L In CType(v, cls_Rectangle).arrLines
                        If DistPtoP(L.s, L.e) >= 1 Then
                            If DistPtoP(L.s, p) <= 1 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = True
                                If L.line2 IsNot Nothing Then L.line2.bse = True
                                L.bse = True
                                arrTY.Add(L)
                            ElseIf DistPtoP(L.e, p) <= 1 Then
                                If L.line1 IsNot Nothing Then L.line1.bse = False
                                If L.line2 IsNot Nothing Then L.line2.bse = False
                                L.bse = False
                                arrTY.Add(L)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Circle) Then
                    For Each ARC In CType(v, cls_Circle).arrArcs

                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If DistPtoP(ARC.s, p) <= 1 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf DistPtoP(ARC.e, p) <= 1 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If

                        End If
                    Next

                ElseIf v.GetType Is GetType(cls_Arc) Then
                    For Each ARC In CType(v, cls_Arc).arrArcs

                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If DistPtoP(ARC.s, p) <= 1 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf DistPtoP(ARC.e, p) <= 1 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Arc2P) Then
                    For Each ARC In CType(v, cls_Arc2P).arrArcs

                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If DistPtoP(ARC.s, p) <= 1 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf DistPtoP(ARC.e, p) <= 1 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If
                        End If
                    Next
                ElseIf v.GetType Is GetType(cls_Arc3P) Then
                    For Each ARC In CType(v, cls_Arc3P).arrArcs

                        If DistPtoP(ARC.s, ARC.e) >= 1 Then
                            If DistPtoP(ARC.s, p) <= 1 Then
                                ARC.bse = True
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = True
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = True
                                arrTY.Add(ARC)
                            ElseIf DistPtoP(ARC.e, p) <= 1 Then
                                If ARC.Arc1 IsNot Nothing Then ARC.Arc1.bse = False
                                If ARC.Arc2 IsNot Nothing Then ARC.Arc2.bse = False
                                ARC.bse = False
                                arrTY.Add(ARC)
                            End If
                        End If
                    Next

                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    '在数组内寻找父参数
    Public Function GetParentObj(ByRef objChild As Object) As Object

        ' Finds the stored shape whose segment list holds objChild, by reference. The result is
        ' Nothing when no shape matches, and also after an exception, since Exit Function returns
        ' the default.
        Try
            Dim v1 As Object
            For Each v1 In arrTuYuans
                If v1.GetType Is GetType(cls_Line) Then
                    For Each v As LINESEG In CType(v1, cls_Line).arrLines
                        If objChild Is v Then Return v1
                    Next
                ElseIf v1.GetType Is GetType(cls_Polygon) Then
                    For Each v As LINESEG In CType(v1, cls_Polygon).arrLines
                        If objChild Is v Then Return v1
                    Next

                ElseIf v1.GetType Is GetType(cls_Rectangle) Then
                    For Each v As LINESEG In CType(v1, cls_Rectangle).arrLines
                        If objChild Is v Then Return v1
                    Next
                ElseIf v1.GetType Is GetType(cls_Circle) Then
                    For Each v As ARCSEG In CType(v1, cls_Circle).arrArcs
                        If objChild Is v Then Return v1
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc) Then
                    For Each v As ARCSEG In CType(v1, cls_Arc).arrArcs
                        If objChild Is v Then Return v1
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc2P) Then
                    For Each v As ARCSEG In CType(v1, cls_Arc2P).arrArcs
                        If objChild Is v Then Return v1
                    Next
                ElseIf v1.GetType Is GetType(cls_Arc3P) Then
                    For Each v As ARCSEG In CType(v1, cls_Arc3P).arrArcs
                        If objChild Is v Then Return v1
                    Next
                End If

            Next
            Return Nothing
        Catch ex As Exception
            Exit Function
        End Try
    End Function
    '合并可以合并的周线
    Public Sub HeBingZhouXian(ByRef arrInter As ArrayList)
        ' For each node in arrInter where exactly two segments meet, joins them if they are two
        ' lines whose alpha180Angle values differ by at most 1, or two arcs whose centres lie
        ' within 1 unit. The second segment is removed from its owning shape, and the first is
        ' stretched to the second's far end. Merged nodes are removed from arrInter afterwards and
        ' the joined segment's endpoints are appended, because arrInter is being enumerated here.
        Dim arrTy As New ArrayList
        Dim arr1 As New ArrayList
        Dim arrInterDel As New ArrayList
        Dim Line1, Line2 As LINESEG
        Dim AngLine1, AngLine2 As Integer
        Dim obj1, obj2 As Object
        Dim obj3, obj4, ptr As Object
        Dim arc1, arc2 As ARCSEG

        For Each p As PointF In arrInter
            arrTy.Clear()
            GetPointFTuanYuan(p, arrTy)
            ' Nodes with one segment or with three or more are left alone.
            If arrTy.Count = 2 Then
                obj1 = arrTy(0)
                obj2 = arrTy(1)
                If obj1.GetType Is GetType(LINESEG) And obj2.GetType Is GetType(LINESEG) Then
                    Line1 = obj1 : Line2 = obj2
                    AngLine1 = Val(alpha180Angle(Line1)).ToString("0.00")
                    AngLine2 = Val(alpha180Angle(Line2)).ToString("0.00")
                    If Math.Abs(AngLine1 - AngLine2) <= 1 Then
                        obj3 = GetParentObj(Line1)
                        obj4 = GetParentObj(Line2)

                        If obj3 IsNot Nothing And obj4 IsNot Nothing Then
                            ' Line2's owner must be a line-based shape. Any other type stops the
                            ' whole scan through Exit For, while nodes merged before that point
                            ' are still applied below.
                            If obj4.GetType Is GetType(cls_Line) Then
                                CType(obj4, cls_Line).arrLines.Remove(Line2)
                            ElseIf obj4.GetType Is GetType(cls_Polygon) Then
                                CType(obj4, cls_Polygon).arrLines.Remove(Line2)
                            ElseIf obj4.GetType Is GetType(cls_Rectangle) Then
                                CType(obj4, cls_Rectangle).arrLines.Remove(Line2)
                            Else
                                Exit For
                            End If
                            ' bse tells which end of each line sits at p, so Line1's end at p is
                            ' replaced by Line2's far end. Example: Line1 (5,0)-(10,0) and Line2
                            ' (5,0)-(0,0), both with bse True, give Line1.s = (0,0), so Line1
                            ' becomes (0,0)-(10,0).
                            If Line1.bse And Line2.bse Then
                                Line1.s = Line2.e
                            ElseIf Line1.bse And Line2.bse = False Then
                                Line1.s = Line2.s
                            ElseIf Line1.bse = False And Line2.bse Then
                                Line1.e = Line2.e
                            ElseIf Line1.bse = False And Line2.bse = False Then
                                Line1.e = Line2.s
                            Else
                                Exit For
                            End If
                            ' Aux distances are recomputed for the new length.
                            Line1.CountAuxL12Dist(sngBiLiChi)
                            ' The new endpoints are queued for arrInter, and p is queued for
                            ' removal.
                            arrInterDel.Add(Line1.s)
                            arrInterDel.Add(Line1.e)
                            arr1.Add(p)
                        End If
                    End If
                ElseIf obj1.GetType Is GetType(ARCSEG) And obj2.GetType Is GetType(ARCSEG) Then
                    arc1 = obj1 : arc2 = obj2
                    ' Only the centres are compared here; r is not checked.
                    If DistPtoP(arc1.pCenter, arc2.pCenter) <= 1 Then
                        obj3 = GetParentObj(arc1)
                        obj4 = GetParentObj(arc2)
                        If obj3 IsNot Nothing And obj4 IsNot Nothing Then
                            '从父辅助线重删除
                            If obj4.GetType Is GetType(cls_Arc) Then
                                CType(obj4, cls_Arc).arrArcs.Remove(arc2)
                            ElseIf obj4.GetType Is GetType(cls_Arc2P) Then
                                CType(obj4, cls_Arc2P).arrArcs.Remove(arc2)
                            ElseIf obj4.GetType Is GetType(cls_Arc3P) Then
                                CType(obj4, cls_Arc3P).arrArcs.Remove(arc2)
                            ElseIf obj4.GetType Is GetType(cls_Circle) Then
                                CType(obj4, cls_Circle).arrArcs.Remove(arc2)
                            Else
                                Exit For
                            End If
                            '改不同的值
                            If arc1.bse And arc2.bse Then
                                arc1.s = arc2.e
                            ElseIf arc1.bse And arc2.bse = False Then
                                arc1.s = arc2.s
                            ElseIf arc1.bse = False And arc2.bse Then
                                arc1.e = arc2.e
                            ElseIf arc1.bse = False And arc2.bse = False Then
                                arc1.e = arc2.s
                            Else
                                Exit For
                            End If
                            ' BeginAngle is recomputed only when s moved. AngleLen adds the two
                            ' sweeps in either case.
                            If arc1.bse Then arc1.BeginAngle = GetAngleBegin(arc1.pCenter, arc1.s)
                            arc1.AngleLen += arc2.AngleLen
                            arc1.CountAuxL12Dist(sngBiLiChi)
                            '添加辅删数组
                            arrInterDel.Add(arc1.s)
                            arrInterDel.Add(arc1.e)
                            arr1.Add(p)
                        End If
                    End If
                End If

            End If
        Next

        '删除相应的裂角数组
        For Each p As PointF In arr1
            arrInter.Remove(p)
        Next
        ' The endpoints are appended without checking for points already in arrInter.
        For Each p As PointF In arrInterDel
            arrInter.Add(p)
        Next
    End Sub


End Class
