'做绘制直桩
<Serializable()>
Public Class cls_CreateZhiZhuo
    Inherits cls_Base
    '***********************************
    '直桩线段起始点
    '***********************************
    Private mStartP As PointF
    '***********************************
    '当前绘制步数
    '***********************************
    Private m_step As Integer
    '***********************************
    '生成的初始化点
    '***********************************
    Private NewIniter As ArrayList

    ''' <summary>
    ''' Starts with an empty NewIniter list. m_step keeps the Integer default of 0, so the first
    ''' left click is always treated as step 1.
    ''' </summary>
    Sub New()
        NewIniter = New ArrayList
    End Sub

    ''' <summary>
    ''' Returns the NewIniter list itself, not a copy. Clearing or adding through this property
    ''' changes the same collection that addNewIniter fills.
    ''' </summary>
    Public ReadOnly Property arrNewIniter() As ArrayList
        Get
            arrNewIniter = NewIniter
        End Get
    End Property

    ''' <summary>
    ''' Adds a point to NewIniter unless it is a near duplicate, so endpoints shared by adjacent
    ''' segments are stored once.
    ''' </summary>
    Public Sub addNewIniter(ByVal p As PointF)
        Dim tp As PointF
        For Each tp In NewIniter
            ' A point counts as a duplicate when it lies within 1 unit of a stored point on both
            ' axes. Example: if (10,10) is stored, (10.8,9.5) is skipped but (11.5,10) is added.
            ' The scan is linear, so cost grows with the list size.
            If Math.Abs(tp.X - p.X) <= 1 And Math.Abs(tp.Y - p.Y) <= 1 Then Exit Sub
        Next
        ' Reached only when no stored point matched. Insertion order is kept, so the list follows
        ' the order in which segments were processed.
        NewIniter.Add(p)
    End Sub

    '画线段*******************************
    Public Sub LButtonDown(ByRef g As Graphics, _
                            ByVal aPos As PointF, _
                            ByVal X As Integer, ByVal Y As Integer, _
                            ByVal sngScale As Single)
        '开始绘制
        m_step = m_step + 1

        ' m_step works as a small state machine. It is 0 when idle. The first click makes it 1,
        ' which either applies a single-shape pick or starts a selection box. A second click takes
        ' the Else branch, which applies to the box and returns to 0.
        If m_step = 1 Then
            '记录线段起始点
            mStartP = aPos
            '先判断单击是否选择到局部化区域
            If Me.ClickSetAux(aPos, sngScale) = True Then
                ' The click landed on a shape and ClickSetAux has already applied the settings, so
                ' the box is abandoned. The next click starts fresh at step 1 instead of finishing
                ' a box.
                Me.m_step = 0
            End If
        Else
            Dim startPoint As PointF
            startPoint = Me.mStartP

            Dim rect As cls_Rectangle
            Dim r As RectangleF

            ' Builds a temporary rectangle from the first click point to the current point. It is
            ' used only to draw the selection frame and to read back its corners.
            rect = New cls_Rectangle(mStartP, aPos, False)

            '先画出矩形框
            '设置颜色
            CType(rect.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            ' Only the first edge of the temporary rectangle has its mode set to SelRect before
            ' the whole frame is drawn on g. MouseMove repeats the same steps for the live
            ' preview.
            rect.Draw(g, SelShowMode.AllYiZhi, X, Y)

            '获得矩形范围
            r.X = rect.pointLT.X : r.Y = rect.pointLT.Y
            ' Turns the corner points into a RectangleF. Example: LT (10,20) and RB (50,80) give
            ' width 40 and height 60. The size is non-negative only if pointLT really is the
            ' smaller corner.
            r.Width = rect.pointRB.X - rect.pointLT.X
            r.Height = rect.pointRB.Y - rect.pointLT.Y
            '清空辅助线数组

            arrNewIniter.Clear()
            ' NewIniter is cleared just before this call, so it collects only the endpoints of
            ' segments inside this box. It keeps growing across every segment SetAuxs visits.
            Me.SetAuxs(r, aPos)
            ' Passes the full, de-duplicated endpoint list for the box to CountAuxLine once every
            ' shape has been processed.
            Mdu_Data.clsTuYuans.CountAuxLine(arrNewIniter)

            rect = Nothing
            ' Returns to idle so the next left click starts a new pick or box.
            Me.m_step = 0
        End If


    End Sub


    ''' <summary>
    ''' Handles a single click. It asks GetOnPointTuYuan for the hit object and its companion. If
    ''' both exist, it applies the current settings and returns True, which makes LButtonDown drop
    ''' the box. Otherwise it returns False.
    ''' </summary>
    Private Function ClickSetAux(ByVal aPos As PointF, ByVal sngScale As Single) As Boolean
        Dim ObjParent, obj As Object
        Dim pp As PointF
        pp = aPos
        ' GetOnPointTuYuan returns one object and fills obj through its third argument. The click
        ' tolerance depends on sngScale.
        ObjParent = GetOnPointTuYuan(aPos, sngScale, obj)
        arrNewIniter.Clear()
        If Not ObjParent Is Nothing And Not obj Is Nothing Then
            arrNewIniter.Clear()
            ' Passes the two objects in the same argument order that MouseMove uses for
            ' SetTempAux, so the click result matches the hover preview.
            SetAux(obj, ObjParent, pp)
            Mdu_Data.clsTuYuans.CountAuxLine(arrNewIniter)
            ' NewIniter now holds only this shape's endpoints, because it was cleared just before
            ' SetAux ran.
            Return (True)
        End If

        ' Nothing was hit, but NewIniter has still been emptied at this point.
        Return (False)
    End Function


    ''' <summary>
    ''' Commits the current settings to one segment, and sometimes to all segments of its parent
    ''' shape. The steps are: pick a side mode from the click point, copy the depth and offset
    ''' values from frmZhiZhuo, recompute the aux distances, turn aux display on, and record
    ''' endpoints. Unlike SetTempAux, it changes more than the drawing mode.
    ''' </summary>
    Private Sub SetAux(ByRef ObjParent As Object, ByRef obj As Object, ByVal op As PointF)
        Dim IsZhongXian As Boolean
        ' The rbZX radio button is read on every call. When it is checked, every segment of the
        ' parent shape gets the same mode and values, not just the picked one.
        IsZhongXian = Mdu_Data.frmZhiZhuo.rbZX.Checked
        '判断点取的是点在基准线的哪一侧
        If obj Is Nothing Or ObjParent Is Nothing Then Exit Sub

        ' Straight segments are told apart from arcs by their exact runtime type. Any other type
        ' falls through both blocks and is left unchanged.
        If obj.GetType Is GetType(LINESEG) Then
            Dim multi As Integer
            Dim ln As LINESEG
            '乘积小于0,在某一侧，大于0在另一侧
            multi = Me.Multiply(CType(obj, LINESEG).s, CType(obj, LINESEG).e, op)

            Dim eGraphicDrawMode As GraphicDrawMode
            ' A positive product puts the click on one side of the segment and gives TempZZ1. A
            ' zero product (click exactly on the line) or a negative one gives TempZZ2.
            ' eGraphicDrawMode holds the same choice so sibling segments can match it.
            If multi > 0 Then
                CType(obj, LINESEG).DrawMode = GraphicDrawMode.TempZZ1
                eGraphicDrawMode = GraphicDrawMode.TempZZ1
            Else
                CType(obj, LINESEG).DrawMode = GraphicDrawMode.TempZZ2
                eGraphicDrawMode = GraphicDrawMode.TempZZ2
            End If
            ' The depth and offset are read from frmZhiZhuo at call time. CountAuxL12Dist must run
            ' after both are assigned, because it is given the scale constant and works from the
            ' values just set.
            CType(obj, LINESEG).iZhiZhuoDeep = Mdu_Data.frmZhiZhuo.GetZZDeep()
            CType(obj, LINESEG).iPianXingDis = Mdu_Data.frmZhiZhuo.GetPianXin()
            CType(obj, LINESEG).CountAuxL12Dist(Mdu_Const.sngBiLiChi)
            CType(obj, LINESEG).bShowAux = True
            ' Records the picked segment's endpoints. This happens even when rbZX is unchecked, so
            ' NewIniter always holds at least this segment's ends.
            addNewIniter(CType(obj, LINESEG).s)
            addNewIniter(CType(obj, LINESEG).e)
            ' Only cls_Line, cls_Polygon and cls_Rectangle parents are spread across. Any other
            ' parent type leaves only the picked segment changed.
            If IsZhongXian Then
                ' Each sibling gets the same mode, values, aux flag and endpoint recording as the
                ' picked segment. The picked segment is visited again here, which is harmless
                ' because addNewIniter ignores near-duplicate points.
                If ObjParent.GetType Is GetType(cls_Line) Then
                    For Each ln In CType(ObjParent, cls_Line).arrLines
                        ln.DrawMode = eGraphicDrawMode
                        ln.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                        ln.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                        ln.CountAuxL12Dist(Mdu_Const.sngBiLiChi)
                        ln.bShowAux = True
                        addNewIniter(ln.s)
                        addNewIniter(ln.e)
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                    For Each ln In CType(ObjParent, cls_Polygon).arrLines
                        ln.DrawMode = eGraphicDrawMode
                        ln.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                        ln.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                        ln.CountAuxL12Dist(Mdu_Const.sngBiLiChi)
                        ln.bShowAux = True
                        addNewIniter(ln.s)
                        addNewIniter(ln.e)
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                    For Each ln In CType(ObjParent, cls_Rectangle).arrLines
                        ln.DrawMode = eGraphicDrawMode
                        ln.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                        ln.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                        ln.CountAuxL12Dist(Mdu_Const.sngBiLiChi)
                        ln.bShowAux = True
                        addNewIniter(ln.s)
                        addNewIniter(ln.e)
                    Next
                End If
            End If
            ' CountAuxLine runs after each straight segment with whatever NewIniter holds so far.
            ' In a box selection the list keeps growing between calls, because it is cleared only
            ' by the caller.
            Mdu_Data.clsTuYuans.CountAuxLine(arrNewIniter)
            Exit Sub
        End If

        ' For arcs, the side is decided by the click's distance from the centre, not by a cross
        ' product.
        If obj.GetType Is GetType(ARCSEG) Then
            Dim ac As ARCSEG
            Dim eGraphicDrawMode As GraphicDrawMode
            ' A click strictly inside the radius gives TempZZ1, and one on or outside it gives
            ' TempZZ2. Example: centre (0,0) with r = 10 and a click at (3,4) gives distance 5, so
            ' TempZZ1. A click at (6,8) gives distance 10, so TempZZ2.
            If DistPtoP(op, CType(obj, ARCSEG).pCenter) < CType(obj, ARCSEG).r Then
                CType(obj, ARCSEG).DrawMode = GraphicDrawMode.TempZZ1
                eGraphicDrawMode = GraphicDrawMode.TempZZ1
            Else
                CType(obj, ARCSEG).DrawMode = GraphicDrawMode.TempZZ2
                eGraphicDrawMode = GraphicDrawMode.TempZZ2
            End If
            ' This block matches the straight-line case: the values are assigned before
            ' CountAuxL12Dist, aux display is enabled, and both arc ends go into NewIniter.
            CType(obj, ARCSEG).iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
            CType(obj, ARCSEG).iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
            CType(obj, ARCSEG).CountAuxL12Dist(Mdu_Const.sngBiLiChi)
            CType(obj, ARCSEG).bShowAux = True
            addNewIniter(CType(obj, ARCSEG).s)
            addNewIniter(CType(obj, ARCSEG).e)
            ' With rbZX checked, the mode and values spread to every arc of a cls_Arc, cls_Arc2P,
            ' cls_Arc3P or cls_Circle parent.
            If IsZhongXian Then
                If ObjParent.GetType Is GetType(cls_Arc) Then
                    For Each ac In CType(ObjParent, cls_Arc).arrArcs
                        ac.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                        ac.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                        ac.DrawMode = eGraphicDrawMode
                        ac.CountAuxL12Dist(Mdu_Const.sngBiLiChi)
                        ac.bShowAux = True
                        addNewIniter(ac.s)
                        addNewIniter(ac.e)
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                    For Each ac In CType(ObjParent, cls_Arc2P).arrArcs
                        ac.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                        ac.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                        ac.DrawMode = eGraphicDrawMode
                        ac.CountAuxL12Dist(Mdu_Const.sngBiLiChi)
                        ac.bShowAux = True
                        addNewIniter(ac.s)
                        addNewIniter(ac.e)
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                    For Each ac In CType(ObjParent, cls_Arc3P).arrArcs
                        ac.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                        ac.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                        ac.DrawMode = eGraphicDrawMode
                        ac.CountAuxL12Dist(Mdu_Const.sngBiLiChi)
                        ac.bShowAux = True
                        addNewIniter(ac.s)
                        addNewIniter(ac.e)
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                    For Each ac In CType(ObjParent, cls_Circle).arrArcs
                        ac.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                        ac.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                        ac.DrawMode = eGraphicDrawMode
                        ac.CountAuxL12Dist(Mdu_Const.sngBiLiChi)
                        ac.bShowAux = True
                        addNewIniter(ac.s)
                        addNewIniter(ac.e)
                    Next
                End If
            End If
            ' As in the line case, CountAuxLine runs once for this arc with the accumulated
            ' endpoint list.
            Mdu_Data.clsTuYuans.CountAuxLine(arrNewIniter)
        End If
    End Sub


    ''' <summary>
    ''' Drives the live preview. At step 1 it redraws the selection box and previews every shape it
    ''' touches. Otherwise it previews the shape under the cursor.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, _
                            ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, _
                            ByVal sngScale As Single)
        ' Refresh repaints the board at once, which wipes the previous frame and preview before
        ' the new one is drawn on g.
        picDrawBoard.Refresh()
        ' Step 1 means a box is open: its corner is mStartP and the cursor is the opposite corner.
        If m_step = 1 Then
            Dim startPoint As PointF
            startPoint = Me.mStartP

            Dim rect As cls_Rectangle
            Dim r As RectangleF

            rect = New cls_Rectangle(mStartP, aPos, False)

            '先画出矩形框
            '设置颜色
            CType(rect.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            rect.Draw(g, SelShowMode.AllYiZhi, X, Y)

            '获得矩形范围
            r.X = rect.pointLT.X : r.Y = rect.pointLT.Y
            r.Width = rect.pointRB.X - rect.pointLT.X
            r.Height = rect.pointRB.Y - rect.pointLT.Y


            ' Only modes are changed here. No values are committed and NewIniter is left alone, so
            ' moving the mouse never changes the stored depth or offset settings.
            Me.SetTempAuxs(r, aPos)
            rect = Nothing

        Else
            Dim pp As PointF
            pp = aPos
            Dim ObjParent, obj As Object

            ' With no box open, the preview uses the same hit test as ClickSetAux, so hovering
            ' shows what a click would apply.
            ObjParent = GetOnPointTuYuan(aPos, sngScale, obj)
            If Not ObjParent Is Nothing And Not obj Is Nothing Then
                SetTempAux(obj, ObjParent, pp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The preview form of SetAux. It uses the same side rules (cross-product sign for lines,
    ''' radius test for arcs) and the same rbZX spread, but only sets DrawMode.
    ''' </summary>
    Private Sub SetTempAux(ByRef ObjParent As Object, ByRef obj As Object, ByVal op As PointF)
        Dim IsZhongXian As Boolean
        IsZhongXian = Mdu_Data.frmZhiZhuo.rbZX.Checked
        '判断点取的是点在基准线的哪一侧
        If obj Is Nothing Or ObjParent Is Nothing Then Exit Sub

        If obj.GetType Is GetType(LINESEG) Then
            Dim multi As Integer
            Dim ln As LINESEG
            '乘积小于0,在某一侧，大于0在另一侧
            multi = Me.Multiply(CType(obj, LINESEG).s, CType(obj, LINESEG).e, op)

            Dim eGraphicDrawMode As GraphicDrawMode
            ' As in SetAux, a zero product falls to TempZZ2, so a cursor exactly on the line
            ' previews the second side.
            If multi > 0 Then
                CType(obj, LINESEG).DrawMode = GraphicDrawMode.TempZZ1
                eGraphicDrawMode = GraphicDrawMode.TempZZ1
            Else
                CType(obj, LINESEG).DrawMode = GraphicDrawMode.TempZZ2
                eGraphicDrawMode = GraphicDrawMode.TempZZ2
            End If
            ' Spreads only the mode to the other segments of a line, polygon or rectangle parent.
            ' Other parent types are skipped.
            If IsZhongXian Then
                If ObjParent.GetType Is GetType(cls_Line) Then
                    For Each ln In CType(ObjParent, cls_Line).arrLines
                        ln.DrawMode = eGraphicDrawMode
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                    For Each ln In CType(ObjParent, cls_Polygon).arrLines
                        ln.DrawMode = eGraphicDrawMode
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                    For Each ln In CType(ObjParent, cls_Rectangle).arrLines
                        ln.DrawMode = eGraphicDrawMode
                    Next
                End If
            End If
            ' Leaving here stops a straight segment from also reaching the arc check below.
            Exit Sub
        End If

        If obj.GetType Is GetType(ARCSEG) Then
            Dim ac As ARCSEG
            Dim eGraphicDrawMode As GraphicDrawMode
            ' Inside the radius gives TempZZ1, and on or outside gives TempZZ2, the same as the
            ' commit path.
            If DistPtoP(op, CType(obj, ARCSEG).pCenter) < CType(obj, ARCSEG).r Then
                CType(obj, ARCSEG).DrawMode = GraphicDrawMode.TempZZ1
                eGraphicDrawMode = GraphicDrawMode.TempZZ1
            Else
                CType(obj, ARCSEG).DrawMode = GraphicDrawMode.TempZZ2
                eGraphicDrawMode = GraphicDrawMode.TempZZ2
            End If
            ' Arc-family parents get only the mode spread, with no depth, offset or aux flag.
            If IsZhongXian Then
                If ObjParent.GetType Is GetType(cls_Arc) Then
                    For Each ac In CType(ObjParent, cls_Arc).arrArcs
                        ac.DrawMode = eGraphicDrawMode
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                    For Each ac In CType(ObjParent, cls_Arc2P).arrArcs
                        ac.DrawMode = eGraphicDrawMode
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                    For Each ac In CType(ObjParent, cls_Arc3P).arrArcs
                        ac.DrawMode = eGraphicDrawMode
                    Next
                ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                    For Each ac In CType(ObjParent, cls_Circle).arrArcs
                        ac.DrawMode = eGraphicDrawMode
                    Next
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Previews every shape in clsTuYuans.arrTuYuans that has at least one segment inside rect.
    ''' aPos, the current cursor position, decides the side for every segment in the box.
    ''' </summary>
    Private Sub SetTempAuxs(ByVal rect As RectangleF, ByVal aPos As PointF)
        Dim arrOnRect As ArrayList
        Dim IsZhongXian As Boolean
        IsZhongXian = Mdu_Data.frmZhiZhuo.rbZX.Checked

        Dim ObjParent, obj As Object

        ' Only seven shape types are checked. Any other shape in arrTuYuans is skipped even if it
        ' lies inside the box.
        For Each ObjParent In Mdu_Data.clsTuYuans.arrTuYuans
            '得到框内所有线段对象
            If ObjParent.GetType Is GetType(cls_Line) Then
                ' OnMeRectangle returning Nothing means the shape has nothing in the box. A
                ' non-Nothing result is taken as the list of its segments that are inside.
                arrOnRect = CType(ObjParent, cls_Line).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    ' With rbZX checked, one segment in the box is enough to process every segment
                    ' of the shape. Otherwise only the segments inside are processed.
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Line).arrLines
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    Else
                        ' The shape is passed first here, matching the SetTempAux parameter order.
                        For Each obj In arrOnRect
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                arrOnRect = CType(ObjParent, cls_Polygon).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Polygon).arrLines
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                arrOnRect = CType(ObjParent, cls_Rectangle).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Rectangle).arrLines
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                ' The circle and arc branches follow the same pattern but walk arrArcs instead of
                ' arrLines.
                arrOnRect = CType(ObjParent, cls_Circle).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Circle).arrArcs
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Arc) Then
                arrOnRect = CType(ObjParent, cls_Arc).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Arc).arrArcs
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                arrOnRect = CType(ObjParent, cls_Arc2P).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Arc2P).arrArcs
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                arrOnRect = CType(ObjParent, cls_Arc3P).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Arc3P).arrArcs
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetTempAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' The commit form of SetTempAuxs. It runs the same per-type scan but calls SetAux, so it fills
    ''' NewIniter and triggers CountAuxLine for each processed segment.
    ''' </summary>
    Private Sub SetAuxs(ByVal rect As RectangleF, ByVal aPos As PointF)
        Dim arrOnRect As ArrayList
        Dim IsZhongXian As Boolean
        IsZhongXian = Mdu_Data.frmZhiZhuo.rbZX.Checked

        Dim ObjParent, obj As Object

        ' The caller must clear NewIniter first. Endpoints from every shape in the box are added
        ' to that same list.
        For Each ObjParent In Mdu_Data.clsTuYuans.arrTuYuans
            '得到框内所有线段对象
            If ObjParent.GetType Is GetType(cls_Line) Then
                arrOnRect = CType(ObjParent, cls_Line).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    ' With rbZX checked, each segment of the shape is processed, and SetAux also
                    ' loops over all siblings on each call. The repeated endpoints are absorbed by
                    ' addNewIniter's duplicate check.
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Line).arrLines
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    Else
                        ' Without rbZX, only the segments that OnMeRectangle found inside the box
                        ' are changed.
                        For Each obj In arrOnRect
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                arrOnRect = CType(ObjParent, cls_Polygon).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Polygon).arrLines
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                arrOnRect = CType(ObjParent, cls_Rectangle).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Rectangle).arrLines
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                ' Circles and the arc types take the same path through arrArcs, so they reach the
                ' ARCSEG block in SetAux.
                arrOnRect = CType(ObjParent, cls_Circle).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Circle).arrArcs
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Arc) Then
                arrOnRect = CType(ObjParent, cls_Arc).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Arc).arrArcs
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                arrOnRect = CType(ObjParent, cls_Arc2P).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Arc2P).arrArcs
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                arrOnRect = CType(ObjParent, cls_Arc3P).OnMeRectangle(rect)
                If Not arrOnRect Is Nothing Then
                    If IsZhongXian Then
                        For Each obj In CType(ObjParent, cls_Arc3P).arrArcs
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    Else
                        For Each obj In arrOnRect
                            Me.SetAux(ObjParent, obj, aPos)
                        Next
                    End If
                End If
            End If
        Next

    End Sub


    '右键
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        ' A right click cancels an open box or pick and returns to idle.
        Me.m_step = 0
        ' The repaint removes any rubber-band frame drawn during MouseMove.
        picDrawBoard.Refresh()
    End Sub


    ''' <summary>
    ''' Moves the shared frmZhiZhuo window to p and shows it modeless. Its radio button and value
    ''' fields are what SetAux and SetTempAux read later.
    ''' </summary>
    Public Sub ShowZhiZhuoFrm(ByVal p As System.Drawing.Point)
        Mdu_Data.frmZhiZhuo.Location = p
        Mdu_Data.frmZhiZhuo.Location = p
        Mdu_Data.frmZhiZhuo.Show()
    End Sub


End Class
