''' <summary>
''' Finds closed regions in the drawing by walking connected line and arc segments taken from the
''' shapes in clsTuYuans.arrTuYuans, then replaces the global clsHomes with the result.
''' CreateAllHome and ReCreateHome reset every segment's iFlag and pass each segment to CreateHome
''' as a seed. CreateHome runs FindNextBian twice per seed, once turning by the largest angle and
''' once by the smallest. Accepted paths go into a fresh cls_PolyeHomes, which drops duplicates and
''' counts uses in iFlag. RomvePolyeHome then prunes the set, and each kept region inherits iBanDeep
''' from a matching old region.
''' </summary>
<Serializable()> Public Class cls_CreateHome
    Inherits cls_Base
    Private clsHomesTemp As cls_PolyeHomes

    ''' <summary>
    ''' Counts FindNextBian calls in the current trace; CreateHome sets it to 0 before each trace,
    ''' so the iMaxCount cap applies per trace, not per run.
    ''' </summary>
    Private iCountNum As Single
    ''' <summary>
    ''' Cap on recursive steps per trace. Once it is reached, FindNextBian clears the path and
    ''' returns True, and CreateHome rejects the result because it has fewer than two segments.
    ''' </summary>
    Private iMaxCount As Integer
    Sub New()
        Me.iCountNum = 0
        Me.iMaxCount = 3000
    End Sub
    ''' <summary>
    ''' Seeds two traces from one segment, running from its end e back to its start s: one with bFX
    ''' False (GetAngleMin) and one with bFX True (GetAngleMax), so each side can yield a region. A
    ''' path is kept only if the trace returns True and holds at least two segments, which filters
    ''' out capped or abandoned traces that come back True but empty. Any exception ends the work
    ''' for this seed without a report.
    ''' </summary>
    Private Sub CreateHome(ByRef obj As Object)
        Try
            If obj.GetType Is GetType(ARCSEG) Then
                Dim PolyeHome As New POLYEHOME
                ' AddPolyeHome raises iFlag each time the segment joins a stored region, so a
                ' segment already in two regions is not used as a seed again.
                If CType(obj, ARCSEG).iFlag <= 1 Then
                    PolyeHome.arrObj.Add(obj)
                    Me.iCountNum = 0
                    If Me.FindNextBian(CType(obj, ARCSEG).e, obj, False, PolyeHome.arrObj, CType(obj, ARCSEG).s) Then
                        If PolyeHome.arrObj.Count >= 2 Then
                            Me.clsHomesTemp.AddPolyeHome(PolyeHome)
                        End If
                    End If
                    PolyeHome = Nothing
                    PolyeHome = New POLYEHOME
                    PolyeHome.arrObj.Add(obj)
                    Me.iCountNum = 0
                    If Me.FindNextBian(CType(obj, ARCSEG).e, obj, True, PolyeHome.arrObj, CType(obj, ARCSEG).s) Then
                        If PolyeHome.arrObj.Count >= 2 Then
                            Me.clsHomesTemp.AddPolyeHome(PolyeHome)
                        End If
                    End If
                    PolyeHome = Nothing
                End If
            ElseIf obj.GetType Is GetType(LINESEG) Then
                Dim PolyeHome As New POLYEHOME
                If CType(obj, LINESEG).iFlag <= 1 Then
                    PolyeHome.arrObj.Add(obj)
                    Me.iCountNum = 0
                    If Me.FindNextBian(CType(obj, LINESEG).e, obj, False, PolyeHome.arrObj, CType(obj, LINESEG).s) Then
                        If PolyeHome.arrObj.Count >= 2 Then
                            Me.clsHomesTemp.AddPolyeHome(PolyeHome)
                        End If
                    End If
                    PolyeHome = Nothing
                    PolyeHome = New POLYEHOME
                    PolyeHome.arrObj.Add(obj)
                    Me.iCountNum = 0
                    If Me.FindNextBian(CType(obj, LINESEG).e, obj, True, PolyeHome.arrObj, CType(obj, LINESEG).s) Then
                        If PolyeHome.arrObj.Count >= 2 Then
                            Me.clsHomesTemp.AddPolyeHome(PolyeHome)
                        End If
                    End If
                    PolyeHome = Nothing
                End If
            End If
        Catch e As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Depth-first search that extends arrObj from p, the far end of obj, until the path returns
    ''' within 1 unit of startP. At each junction it takes the neighbour with the largest or
    ''' smallest angle relative to ang and recurses. On failure it removes that neighbour and
    ''' measures from it instead, so the next pick turns further round. True with a non-empty arrObj
    ''' means a closed path, True with an emptied arrObj means the trace was abandoned, and False
    ''' means a dead end.
    ''' </summary>
    Private Function FindNextBian(ByVal p As PointF, ByRef obj As Object, ByVal bFX As Boolean, ByRef arrObj As ArrayList, ByVal startP As PointF) As Boolean
        ' Clearing arrObj and returning True unwinds every level at once, with no backtracking.
        If Me.iCountNum >= Me.iMaxCount Then
            arrObj.Clear()
            Return True
        End If
        Me.iCountNum += 1
        ' Closure test with a tolerance of 1 unit, so endpoints need not match exactly.
        If DistPtoP(p, startP) <= 1 Then Return True
        Dim clsTemp As New ArrayList
        clsTuYuans.GetPointFTuanYuan(p, clsTemp)
        ' With one entry or none at this point there is nothing to continue with, so this branch
        ' fails.
        If clsTemp.Count <= 1 Then
            clsTemp.Clear()
            Return False
        Else
            clsTuYuans.CountZhouXianArc(p, 1, clsTemp)
            Dim i As Integer = 0
            Dim ang As Single
            If obj.GetType Is GetType(LINESEG) Then
                ang = CType(obj, LINESEG).lineAngle
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                ang = CType(obj, ARCSEG).ArcAngle
            End If
            ' At most Count - 1 picks are made. For example, with three entries at p, i runs 1
            ' then 2, so two neighbours can be tried.
            Do While i < clsTemp.Count - 1
                i += 1
                clsTuYuans.CountZhouXianArc(p, 1, clsTemp)
                Dim nextObj As Object
                If bFX Then
                    nextObj = clsTuYuans.GetAngleMax(ang, clsTemp)
                Else
                    nextObj = clsTuYuans.GetAngleMin(ang, clsTemp)
                End If
                ' When the pick returns obj itself, the junction fails and the caller backtracks.
                If Not nextObj Is obj Then
                    If nextObj.GetType Is GetType(LINESEG) And Not arrObj.Contains(nextObj) Then
                        arrObj.Add(nextObj)
                        ' Finds which end touches p: if s does, the trace continues from e,
                        ' otherwise from s.
                        If DistPtoP(CType(nextObj, LINESEG).s, p) <= 1 Then
                            If DistPtoP(CType(nextObj, LINESEG).e, startP) <= 1 Then
                                clsTemp.Clear()
                                Return True
                            End If
                            If Me.FindNextBian(CType(nextObj, LINESEG).e, nextObj, bFX, arrObj, startP) = False Then
                                ' Backtrack step: drop the neighbour and use it as the reference
                                ' for the next angle pick.
                                arrObj.Remove(nextObj)
                                CType(nextObj, LINESEG).CountZhouXianArcAngle(p, 1)
                                ang = CType(nextObj, LINESEG).lineAngle
                            Else
                                clsTemp.Clear()
                                Return True
                            End If
                        Else
                            If DistPtoP(CType(nextObj, LINESEG).s, startP) <= 1 Then
                                clsTemp.Clear()
                                Return True
                            End If
                            If Me.FindNextBian(CType(nextObj, LINESEG).s, nextObj, bFX, arrObj, startP) = False Then
                                arrObj.Remove(nextObj)
                                CType(nextObj, LINESEG).CountZhouXianArcAngle(p, 1)
                                ang = CType(nextObj, LINESEG).lineAngle
                            Else
                                clsTemp.Clear()
                                Return True
                            End If
                        End If
                    ElseIf nextObj.GetType Is GetType(ARCSEG) And Not arrObj.Contains(nextObj) Then
                        arrObj.Add(nextObj)
                        If DistPtoP(CType(nextObj, ARCSEG).s, p) <= 1 Then
                            If DistPtoP(CType(nextObj, ARCSEG).e, startP) <= 1 Then
                                clsTemp.Clear()
                                Return True
                            End If
                            If Me.FindNextBian(CType(nextObj, ARCSEG).e, nextObj, bFX, arrObj, startP) = False Then
                                arrObj.Remove(nextObj)
                                CType(nextObj, ARCSEG).CountZhouXianArcAngle(p, 1)
                                ang = CType(nextObj, ARCSEG).ArcAngle
                            Else
                                clsTemp.Clear()
                                Return True
                            End If
                        Else
                            If DistPtoP(CType(nextObj, ARCSEG).s, startP) <= 1 Then
                                clsTemp.Clear()
                                Return True
                            End If
                            If Me.FindNextBian(CType(nextObj, ARCSEG).s, nextObj, bFX, arrObj, startP) = False Then
                                arrObj.Remove(nextObj)
                                CType(nextObj, ARCSEG).CountZhouXianArcAngle(p, 1)
                                ang = CType(nextObj, ARCSEG).ArcAngle
                            Else
                                clsTemp.Clear()
                                Return True
                            End If
                        End If
                    Else
                        ' A neighbour already on the path, or one of any other type, ends the
                        ' whole trace. The path is cleared and True is returned, so CreateHome
                        ' discards it.
                        clsTemp.Clear()
                        arrObj.Clear()
                        Return True
                    End If
                Else
                    clsTemp.Clear()
                    Return False
                End If
            Loop
            clsTemp.Clear()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Does nothing unless the global bCountHome is True. It builds into clsHomesTemp and swaps
    ''' that into clsHomes only at the end, so clsHomes still holds the old regions while
    ''' SetTongHomeBanDeep reads them.
    ''' </summary>
    Public Sub CreateAllHome()
        If bCountHome = False Then
            Exit Sub
        End If
        Me.clsHomesTemp = New cls_PolyeHomes
        Me.clsHomesTemp.arrPolyeHome.Clear()
        ' Must run before any seeding, since CreateHome skips segments with iFlag above 1 and
        ' AddPolyeHome counts up from the current value.
        Me.SetObjFindHomeFlag()
        For Each obj As Object In clsTuYuans.arrTuYuans
            If obj.GetType Is GetType(cls_Line) Then
                For Each line As LINESEG In CType(obj, cls_Line).arrLines
                    Me.CreateHome(line)
                Next
            ElseIf obj.GetType Is GetType(cls_Polygon) Then
                For Each line As LINESEG In CType(obj, cls_Polygon).arrLines
                    Me.CreateHome(line)
                Next
            ElseIf obj.GetType Is GetType(cls_Rectangle) Then
                For Each line As LINESEG In CType(obj, cls_Rectangle).arrLines
                    Me.CreateHome(line)
                Next
            ElseIf obj.GetType Is GetType(cls_Circle) Then
                For Each arc As ARCSEG In CType(obj, cls_Circle).arrArcs
                    Me.CreateHome(arc)
                Next
            ElseIf obj.GetType Is GetType(cls_Arc) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc).arrArcs
                    Me.CreateHome(arc)
                Next
            ElseIf obj.GetType Is GetType(cls_Arc2P) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc2P).arrArcs
                    Me.CreateHome(arc)
                Next
            ElseIf obj.GetType Is GetType(cls_Arc3P) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc3P).arrArcs
                    Me.CreateHome(arc)
                Next
            End If
        Next
        Me.clsHomesTemp.RomvePolyeHome()
        For Each home As POLYEHOME In Me.clsHomesTemp.arrPolyeHome
            Me.SetTongHomeBanDeep(home)
        Next
        clsHomes = Nothing
        clsHomes = Me.clsHomesTemp
        Me.clsHomesTemp = Nothing
    End Sub
    ''' <summary>
    ''' Same rebuild as CreateAllHome without the bCountHome check, followed by an information
    ''' message box.
    ''' </summary>
    Public Sub ReCreateHome()
        Me.clsHomesTemp = New cls_PolyeHomes
        Me.clsHomesTemp.arrPolyeHome.Clear()
        Me.SetObjFindHomeFlag()
        For Each obj As Object In clsTuYuans.arrTuYuans
            If obj.GetType Is GetType(cls_Line) Then
                For Each line As LINESEG In CType(obj, cls_Line).arrLines
                    Me.CreateHome(line)
                Next
            ElseIf obj.GetType Is GetType(cls_Polygon) Then
                For Each line As LINESEG In CType(obj, cls_Polygon).arrLines
                    Me.CreateHome(line)
                Next
            ElseIf obj.GetType Is GetType(cls_Rectangle) Then
                For Each line As LINESEG In CType(obj, cls_Rectangle).arrLines
                    Me.CreateHome(line)
                Next
            ElseIf obj.GetType Is GetType(cls_Circle) Then
                For Each arc As ARCSEG In CType(obj, cls_Circle).arrArcs
                    Me.CreateHome(arc)
                Next
            ElseIf obj.GetType Is GetType(cls_Arc) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc).arrArcs
                    Me.CreateHome(arc)
                Next
            ElseIf obj.GetType Is GetType(cls_Arc2P) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc2P).arrArcs
                    Me.CreateHome(arc)
                Next
            ElseIf obj.GetType Is GetType(cls_Arc3P) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc3P).arrArcs
                    Me.CreateHome(arc)
                Next
            End If
        Next
        Me.clsHomesTemp.RomvePolyeHome()
        For Each home As POLYEHOME In Me.clsHomesTemp.arrPolyeHome
            Me.SetTongHomeBanDeep(home)
        Next
        clsHomes = Nothing
        clsHomes = Me.clsHomesTemp
        Me.clsHomesTemp = Nothing
        MsgBox("房间区域创建完成!", MsgBoxStyle.Information, "提示")
    End Sub
    ''' <summary>
    ''' Covers the same seven shape types that the rebuild loops seed from.
    ''' </summary>
    Private Sub SetObjFindHomeFlag()
        For Each obj As Object In clsTuYuans.arrTuYuans
            If obj.GetType Is GetType(cls_Line) Then
                For Each line As LINESEG In CType(obj, cls_Line).arrLines
                    line.iFlag = 0
                Next
            ElseIf obj.GetType Is GetType(cls_Polygon) Then
                For Each line As LINESEG In CType(obj, cls_Polygon).arrLines
                    line.iFlag = 0
                Next
            ElseIf obj.GetType Is GetType(cls_Rectangle) Then
                For Each line As LINESEG In CType(obj, cls_Rectangle).arrLines
                    line.iFlag = 0
                Next
            ElseIf obj.GetType Is GetType(cls_Circle) Then
                For Each arc As ARCSEG In CType(obj, cls_Circle).arrArcs
                    arc.iFlag = 0
                Next
            ElseIf obj.GetType Is GetType(cls_Arc) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc).arrArcs
                    arc.iFlag = 0
                Next
            ElseIf obj.GetType Is GetType(cls_Arc2P) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc2P).arrArcs
                    arc.iFlag = 0
                Next
            ElseIf obj.GetType Is GetType(cls_Arc3P) Then
                For Each arc As ARCSEG In CType(obj, cls_Arc3P).arrArcs
                    arc.iFlag = 0
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies iBanDeep from the first old region in clsHomes with the same segment set, so the
    ''' value survives a rebuild when a region is unchanged; unmatched regions keep their own value.
    ''' clsHomes must already hold a collection, because its list is read here.
    ''' </summary>
    Public Sub SetTongHomeBanDeep(ByRef clsPH As POLYEHOME)
        For Each home As POLYEHOME In clsHomes.arrPolyeHome
            If BiJiaoHome(clsPH, home) Then
                clsPH.iBanDeep = home.iBanDeep
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Order-independent set comparison using equal counts plus containment, so the same loop found
    ''' from different seeds or directions matches. It relies on no segment appearing twice in a
    ''' list, which FindNextBian ensures with its Contains check.
    ''' </summary>
    Public Function BiJiaoHome(ByRef ph1 As POLYEHOME, ByRef ph2 As POLYEHOME) As Boolean
        If ph1.arrObj.Count <> ph2.arrObj.Count Then Return False
        For Each obj As Object In ph1.arrObj
            If ph2.arrObj.Contains(obj) = False Then Return False
        Next
        Return True
    End Function
End Class
