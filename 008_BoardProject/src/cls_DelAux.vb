' Implements an eraser tool for a drawing board, driven by mouse events from the drawing surface.
' It clears auxiliary items from shape segments, deletes hollows and resets board polygons. A left
' click first tries to act on whatever lies under the cursor. If nothing is hit, that click
' becomes the first corner of a selection rectangle, and the second left click deletes what lies
' inside it. MouseMove previews the same targets by switching their DrawMode, RButtonDown cancels
' a pending rectangle, and the checkboxes on Mdu_Data.frmDelComp choose which kinds of objects
' each pass touches. Endpoints of cleared segments are gathered in NewIniter and handed to
' Mdu_Data.clsTuYuans.CountAuxLine after each segment deletion.
Option Strict On
Option Explicit On 
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

<Serializable()> _
Public Class cls_DelAux
    Inherits cls_Base
    ''' <summary>
    ''' First corner of the selection rectangle, captured on the first left click and reused by
    ''' MouseMove and by the second click.
    ''' </summary>
    Private mStartP As PointF
    ''' <summary>
    ''' Click counter: 0 when idle, 1 while a rectangle waits for its second corner, and 2 only
    ''' briefly inside LButtonDown before it is reset to 0.
    ''' </summary>
    Private m_step As Integer
    ''' <summary>
    ''' Endpoints of segments cleared during the current deletion, kept free of near-duplicates by
    ''' addNewIniter; emptied at the start of each deletion and passed to CountAuxLine at its end.
    ''' </summary>
    Private NewIniter As New ArrayList
    ''' <summary>
    ''' Returns the field itself, so Clear and Add calls made through this property change NewIniter
    ''' directly.
    ''' </summary>
    Public ReadOnly Property arrNewIniter() As ArrayList
        Get
            Return NewIniter
        End Get
    End Property
    ''' <summary>
    ''' Adds a point unless a stored one lies within 1 unit on both axes. For example, with (10,10)
    ''' stored, (10.5,11) is skipped but (12,10) is added, so a shared endpoint of adjacent segments
    ''' is kept once.
    ''' </summary>
    Public Sub addNewIniter(ByVal p As PointF)
        Dim a As PointF
        For Each a In NewIniter
            ' The test is a square window, not a distance: (11,11) matches (10,10) although it is
            ' about 1.41 away.
            If Math.Abs(a.X - p.X) <= 1 And Math.Abs(a.Y - p.Y) <= 1 Then
                Return
            End If
        Next
        NewIniter.Add(p)
    End Sub
    ''' <summary>
    ''' Acts on the click count. A first click either finishes a point deletion or starts a
    ''' rectangle, and a second click deletes inside the rectangle. X and Y are only passed through
    ''' to Draw.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        ' Incremented before the Select Case, so the first click of a gesture is handled as 1 and
        ' the second as 2.
        m_step = m_step + 1
        Dim ptStart As PointF '矩形第一个点
        Dim objrect As cls_Rectangle '矩形
        Dim rect As RectangleF '区域
        Select Case m_step
            Case 1
                mStartP = aPos
                ' A successful hit ends the gesture at once. Otherwise m_step stays 1, so
                ' MouseMove draws the rubber band and the next click takes branch 2.
                If ClickDelTuYuan(aPos, sngScale) = True Then
                    m_step = 0
                End If
            Case 2
                ptStart = mStartP
                ' The rectangle object is built from the stored corner and the current point only
                ' to draw it and read its corners; it is dropped afterwards.
                objrect = New cls_Rectangle(mStartP, aPos, False)
                CType(objrect.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
                objrect.Draw(g, SelShowMode.AllYiZhi, X, Y)
                ' Example: pointLT (10,20) and pointRB (50,40) give a region at X 10, Y 20 with
                ' width 40 and height 20.
                rect.X = objrect.pointLT.X
                rect.Y = objrect.pointLT.Y
                rect.Width = objrect.pointRB.X - objrect.pointLT.X
                rect.Height = objrect.pointRB.Y - objrect.pointLT.Y
                ' Emptying the list before DelSetAuxs means CountAuxLine receives only endpoints
                ' cleared by this rectangle.
                arrNewIniter.Clear()
                DelSetAuxs(rect)
                Mdu_Data.clsTuYuans.CountAuxLine(arrNewIniter)
                objrect = Nothing
                ' Reset so that the next left click starts a new gesture at step 1.
                m_step = 0
        End Select
    End Sub
    ''' <summary>
    ''' Handles a first click as a point deletion. If a segment or hollow lies under aPos, it is
    ''' deleted and CountAuxLine is given the recorded endpoints. Failing that, with the board
    ''' option on, a board polygon under the point has iBanDeep reset to 0. Returns True when
    ''' something was acted on, which tells LButtonDown to end the gesture.
    ''' </summary>
    Private Function ClickDelTuYuan(ByVal aPos As PointF, ByVal sngScale As Single) As Boolean
        Dim objParent, obj As Object
        obj = GetOnPointTuYuan(aPos, sngScale, objParent)
        Dim isAll As Boolean = False
        ' Both the hit object and its parent are required, because DelSelAux dispatches on the
        ' parent's type and casts the hit object to a segment.
        If obj IsNot Nothing And objParent IsNot Nothing Then
            arrNewIniter.Clear()
            If isAll = True Then
                DelSelAuxs(objParent)
            Else
                DelSelAux(objParent, obj)
               
            End If
            ' Also runs for a hollow hit; the list is then empty, since removing a hollow records
            ' no endpoints.
            Mdu_Data.clsTuYuans.CountAuxLine(arrNewIniter)
            Return True
        Else
            ' Board polygons are checked only when nothing else was hit, so a segment under the
            ' cursor takes precedence over the polygon around it.
            If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckBoard.Checked Then
                Dim objIni As POLYEHOME = OnPolygonHome(aPos)
                If objIni IsNot Nothing Then
                    ' Setting iBanDeep to 0 is the whole deletion for a board polygon: nothing is
                    ' added to NewIniter and CountAuxLine is not called.
                    objIni.iBanDeep = 0
                    Return True
                End If
            End If
            ' False leaves m_step at 1, so this click becomes the first corner of a rectangle.
            Return False
        End If
        
        
    End Function
    ''' <summary>
    ''' Previews what a click would delete by changing DrawMode on candidates; it deletes nothing
    ''' itself. With a rectangle pending, it draws the rubber band and highlights the rectangle's
    ''' contents. Otherwise it highlights the object under the cursor.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        
        If m_step = 1 Then '确定区域套内对象
            Dim rectSel As RectangleF '选择区
            Dim objrect As cls_Rectangle '矩形
            ' Built on every move from the fixed corner mStartP to the cursor, and read the same
            ' way LButtonDown reads it on the second click, so the preview covers the same region.
            objrect = New cls_Rectangle(mStartP, aPos, False)
            CType(objrect.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            objrect.Draw(g, SelShowMode.AllYiZhi, X, Y)
            rectSel.X = objrect.pointLT.X
            rectSel.Y = objrect.pointLT.Y
            rectSel.Width = objrect.pointRB.X - objrect.pointLT.X
            rectSel.Height = objrect.pointRB.Y - objrect.pointLT.Y

            objrect = Nothing
            SetDelAuxs(rectSel)
        Else '单个对象
                   
            Dim ptPos As PointF = aPos
            Dim objParent, obj As Object
            ' In the hover case a segment hit and a board polygon are checked independently, so
            ' both can be highlighted at once. In ClickDelTuYuan, by contrast, the polygon is only
            ' considered when no segment was hit.
            obj = GetOnPointTuYuan(aPos, sngScale, objParent)
            If obj IsNot Nothing And objParent IsNot Nothing Then
                SetDelSelAuxs(objParent, obj)
            End If
            If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckBoard.Checked Then
                Dim objIni As POLYEHOME = OnPolygonHome(aPos)
                If objIni Is Nothing Then Return
                ' A polygon shows as Selected only while iBanDeep is positive, the value a click
                ' would reset to 0.
                If objIni.iBanDeep > 0 Then
                    objIni.DrawMode = GraphicDrawMode.Selected
                Else
                    objIni.DrawMode = GraphicDrawMode.Normal
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Performs the rectangle deletion in up to three independent passes chosen by the form's
    ''' checkboxes, with ckAll enabling all of them. Segments inside rect are cleared for each shape
    ''' in arrTuYuans. Hollows inside rect are emptied and removed from arrHollows. Board polygons
    ''' inside rect get iBanDeep 0.
    ''' </summary>
    Private Sub DelSetAuxs(ByVal rect As RectangleF)
        Dim arrObj As ArrayList
        Dim bool As Boolean = False

        If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckZZ.Checked Then
            Dim obj, child As Object
            For Each obj In Mdu_Data.clsTuYuans.arrTuYuans
                ' Types are matched exactly with GetType Is, so an object whose runtime type
                ' derives from one of these classes matches none of the branches.
                If obj.GetType Is GetType(cls_Line) Then
                    ' OnMeRectangle yields the shape's child segments inside rect, each handed to
                    ' DelSelAux with this shape as parent; a Nothing result leaves the shape
                    ' untouched.
                    arrObj = CType(obj, cls_Line).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If bool = True Then
                            DelSelAuxs(obj)
                        Else
                            For Each child In arrObj
                                DelSelAux(obj, child)
                            Next
                        End If

                    End If
                ElseIf obj.GetType Is GetType(cls_Polygon) Then
                    arrObj = CType(obj, cls_Polygon).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If bool = True Then
                            DelSelAuxs(obj)
                        Else
                            For Each child In arrObj
                                DelSelAux(obj, child)
                            Next
                        End If


                    End If
                ElseIf obj.GetType Is GetType(cls_Rectangle) Then
                    arrObj = CType(obj, cls_Rectangle).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If bool = True Then
                            DelSelAuxs(obj)
                        Else
                            For Each child In arrObj
                                DelSelAux(obj, child)
                            Next
                        End If

                    End If
                ElseIf obj.GetType Is GetType(cls_Circle) Then
                    arrObj = CType(obj, cls_Circle).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If bool = True Then
                            DelSelAuxs(obj)
                        Else
                            For Each child In arrObj
                                DelSelAux(obj, child)
                            Next
                        End If

                    End If
                ElseIf obj.GetType Is GetType(cls_Arc) Then
                    arrObj = CType(obj, cls_Arc).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If bool = True Then
                            DelSelAuxs(obj)
                        Else
                            For Each child In arrObj
                                DelSelAux(obj, child)
                            Next
                        End If

                    End If
                ElseIf obj.GetType Is GetType(cls_Arc2P) Then
                    arrObj = CType(obj, cls_Arc2P).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If bool = True Then
                            DelSelAuxs(obj)
                        Else
                            For Each child In arrObj
                                DelSelAux(obj, child)
                            Next
                        End If
                       
                    End If
                ElseIf obj.GetType Is GetType(cls_Arc3P) Then
                    arrObj = CType(obj, cls_Arc3P).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If bool = True Then
                            DelSelAuxs(obj)
                        Else
                            For Each child In arrObj
                                DelSelAux(obj, child)
                            Next
                        End If

                    End If
                End If

            Next


        End If
        If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckHollow.Checked Then
            ' Matches are collected first and removed after the loop, because removing items from
            ' an ArrayList while For Each enumerates it throws InvalidOperationException.
            Dim arr As New ArrayList
            Dim objhollow, obj As Object
            For Each obj In Mdu_Data.clsHollows.arrHollows
                If obj.GetType Is GetType(cls_RectHollow) Then
                    arrObj = CType(obj, cls_RectHollow).OnMeRectangle(rect)
                    ' Count is read without a Nothing check, so OnMeRectangle must return a list
                    ' for rectangle and circle hollows; the polygon branch below also accepts
                    ' Nothing.
                    If arrObj.Count > 0 Then
                        ' ReDim Preserve to index 0 keeps only the first point of the returned
                        ' hollow before the hollow leaves the list.
                        ReDim Preserve CType(arrObj(0), cls_RectHollow).mPoints(0)
                        arr.Add(obj)
                    End If
                ElseIf obj.GetType Is GetType(cls_CirlceHollow) Then
                    arrObj = CType(obj, cls_CirlceHollow).OnMeRectangle(rect)
                    If arrObj.Count > 0 Then
                        CType(arrObj(0), cls_CirlceHollow).Arc = Nothing
                        arr.Add(obj)
                    End If
                ElseIf obj.GetType Is GetType(cls_PolygonHollow) Then
                    arrObj = CType(obj, cls_PolygonHollow).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        If arrObj.Count > 0 Then
                            ' Drops the object list of the returned polygon hollow before the
                            ' hollow is removed.
                            CType(arrObj(0), cls_PolygonHollow).mArrObj = Nothing
                            arr.Add(obj)
                        End If
                    End If
                    
                End If

            Next
            For Each objhollow In arr
                Mdu_Data.clsHollows.arrHollows.Remove(objhollow)
            Next
           
        End If
        If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckBoard.Checked Then

            Dim arrObjIni As ArrayList = OnPolygonHome(rect)
            ' This is the last pass, so returning on an empty list only skips the loop.
            If arrObjIni.Count <= 0 Then Return
            Dim objIni As POLYEHOME
            For Each objIni In arrObjIni
                objIni.iBanDeep = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes from a whole parent shape. Every line or arc segment of the shape has its endpoints
    ''' recorded in NewIniter, its auxiliary items cleared and bShowAux turned off. A hollow is
    ''' emptied and removed from arrHollows; types not listed are ignored.
    ''' </summary>
    Private Sub DelSelAuxs(ByRef ObjParent As Object)
        If ObjParent IsNot Nothing Then
            If ObjParent.GetType Is GetType(cls_Line) Then
                Dim line As LINESEG
                For Each line In CType(ObjParent, cls_Line).arrLines
                    ' Endpoints are recorded before ClearAux, so the caller's CountAuxLine call
                    ' receives the ends of every cleared segment.
                    addNewIniter(line.s)
                    addNewIniter(line.e)
                    line.ClearAux()
                    line.bShowAux = False
                Next

            ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                Dim line As LINESEG
                For Each line In CType(ObjParent, cls_Polygon).arrLines
                    addNewIniter(line.s)
                    addNewIniter(line.e)
                    line.ClearAux()
                    line.bShowAux = False
                Next
            ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                Dim line As LINESEG
                For Each line In CType(ObjParent, cls_Rectangle).arrLines
                    addNewIniter(line.s)
                    addNewIniter(line.e)
                    line.ClearAux()
                    line.bShowAux = False
                Next
            ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                Dim arc As ARCSEG
                For Each arc In CType(ObjParent, cls_Circle).arrArcs
                    addNewIniter(arc.s)
                    addNewIniter(arc.e)
                    arc.ClearAux()
                    arc.bShowAux = False
                Next
            ElseIf ObjParent.GetType Is GetType(cls_Arc) Then
                Dim arc As ARCSEG
                For Each arc In CType(ObjParent, cls_Arc).arrArcs
                    addNewIniter(arc.s)
                    addNewIniter(arc.e)
                    arc.ClearAux()
                    arc.bShowAux = False
                Next
            ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                Dim arc As ARCSEG
                For Each arc In CType(ObjParent, cls_Arc2P).arrArcs
                    addNewIniter(arc.s)
                    addNewIniter(arc.e)
                    arc.ClearAux()
                    arc.bShowAux = False
                Next
            ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                Dim arc As ARCSEG
                For Each arc In CType(ObjParent, cls_Arc3P).arrArcs
                    addNewIniter(arc.s)
                    addNewIniter(arc.e)
                    arc.ClearAux()
                    arc.bShowAux = False
                Next
            ElseIf ObjParent.GetType Is GetType(cls_RectHollow) Then
                ' The Contains check means that a hollow already removed from arrHollows is
                ' neither emptied nor removed again by a later call.
                If Mdu_Data.clsHollows.arrHollows.Contains(ObjParent) Then
                    ReDim Preserve CType(ObjParent, cls_RectHollow).mPoints(0)
                    Mdu_Data.clsHollows.arrHollows.Remove(ObjParent)


                End If

            ElseIf ObjParent.GetType Is GetType(cls_CirlceHollow) Then
                If Mdu_Data.clsHollows.arrHollows.Contains(ObjParent) Then
                    CType(ObjParent, cls_CirlceHollow).Arc = Nothing
                    Mdu_Data.clsHollows.arrHollows.Remove(ObjParent)


                End If
            ElseIf ObjParent.GetType Is GetType(cls_PolygonHollow) Then
                If Mdu_Data.clsHollows.arrHollows.Contains(ObjParent) Then
                    CType(ObjParent, cls_PolygonHollow).mArrObj = Nothing
                    Mdu_Data.clsHollows.arrHollows.Remove(ObjParent)
                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Deletes a single hit item. The parent's type decides whether obj is cast to LINESEG or
    ''' ARCSEG, and that one segment is recorded and cleared as in DelSelAuxs. For hollow parents
    ''' obj is not used, and the parent hollow itself is emptied and removed.
    ''' </summary>
    Private Sub DelSelAux(ByRef ObjParent As Object, ByRef obj As Object)
        Dim bool As Boolean = False
        If obj IsNot Nothing And ObjParent IsNot Nothing Then
            If ObjParent.GetType Is GetType(cls_Line) Then
                Dim line As LINESEG
                ' CType throws InvalidCastException if obj is not a LINESEG, so callers must pass
                ' a segment belonging to this kind of parent.
                line = CType(obj, LINESEG)
                addNewIniter(line.s)
                addNewIniter(line.e)
                line.ClearAux()
                line.bShowAux = False
            ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                Dim line As LINESEG
                line = CType(obj, LINESEG)
                addNewIniter(line.s)
                addNewIniter(line.e)
                line.ClearAux()
                line.bShowAux = False
            ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                Dim line As LINESEG
                line = CType(obj, LINESEG)
                addNewIniter(line.s)
                addNewIniter(line.e)
                line.ClearAux()
                line.bShowAux = False
            ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                Dim arc As ARCSEG
                arc = CType(obj, ARCSEG)
                addNewIniter(arc.s)
                addNewIniter(arc.e)
                arc.ClearAux()
                arc.bShowAux = False
            ElseIf ObjParent.GetType Is GetType(cls_Arc) Then
                Dim arc As ARCSEG
                arc = CType(obj, ARCSEG)
                addNewIniter(arc.s)
                addNewIniter(arc.e)
                arc.ClearAux()
                arc.bShowAux = False
            ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                Dim arc As ARCSEG
                arc = CType(obj, ARCSEG)
                addNewIniter(arc.s)
                addNewIniter(arc.e)
                arc.ClearAux()
                arc.bShowAux = False
            ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                Dim arc As ARCSEG
                arc = CType(obj, ARCSEG)
                addNewIniter(arc.s)
                addNewIniter(arc.e)
                arc.ClearAux()
                arc.bShowAux = False
            ElseIf ObjParent.GetType Is GetType(cls_RectHollow) Then
                ' Same guard as in DelSelAuxs: a hollow no longer in arrHollows is left as it is.
                If Mdu_Data.clsHollows.arrHollows.Contains(ObjParent) Then
                    ReDim Preserve CType(ObjParent, cls_RectHollow).mPoints(0)
                    Mdu_Data.clsHollows.arrHollows.Remove(ObjParent)


                End If

            ElseIf ObjParent.GetType Is GetType(cls_CirlceHollow) Then
                If Mdu_Data.clsHollows.arrHollows.Contains(ObjParent) Then
                    CType(ObjParent, cls_CirlceHollow).Arc = Nothing
                    Mdu_Data.clsHollows.arrHollows.Remove(ObjParent)


                End If
            ElseIf ObjParent.GetType Is GetType(cls_PolygonHollow) Then
                If Mdu_Data.clsHollows.arrHollows.Contains(ObjParent) Then
                    CType(ObjParent, cls_PolygonHollow).mArrObj = Nothing
                    Mdu_Data.clsHollows.arrHollows.Remove(ObjParent)


                End If

            End If
        End If


    End Sub

    ''' <summary>
    ''' Preview counterpart of DelSetAuxs. It makes the same checkbox-driven passes over shapes,
    ''' hollows and board polygons inside rect, but each pass only sets DrawMode to Selected or
    ''' Normal.
    ''' </summary>
    Private Sub SetDelAuxs(ByVal rect As RectangleF)
        If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckZZ.Checked Then
            Dim arrObj As ArrayList
            Dim obj, child As Object
            For Each obj In Mdu_Data.clsTuYuans.arrTuYuans
                If obj.GetType Is GetType(cls_Line) Then
                    arrObj = CType(obj, cls_Line).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        ' Each segment reported inside rect gets its DrawMode from SetDelSelAuxs,
                        ' which looks at that segment's own iZhiZhuoDeep.
                        For Each child In arrObj
                            SetDelSelAuxs(obj, child)
                        Next
                    End If
                ElseIf obj.GetType Is GetType(cls_Polygon) Then
                    arrObj = CType(obj, cls_Polygon).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        For Each child In arrObj
                            SetDelSelAuxs(obj, child)
                        Next
                    End If
                ElseIf obj.GetType Is GetType(cls_Rectangle) Then
                    arrObj = CType(obj, cls_Rectangle).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        For Each child In arrObj
                            SetDelSelAuxs(obj, child)
                        Next
                    End If
                ElseIf obj.GetType Is GetType(cls_Circle) Then
                    arrObj = CType(obj, cls_Circle).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        For Each child In arrObj
                            SetDelSelAuxs(obj, child)
                        Next
                    End If
                ElseIf obj.GetType Is GetType(cls_Arc) Then
                    arrObj = CType(obj, cls_Arc).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        For Each child In arrObj
                            SetDelSelAuxs(obj, child)
                        Next
                    End If
                ElseIf obj.GetType Is GetType(cls_Arc2P) Then
                    arrObj = CType(obj, cls_Arc2P).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        For Each child In arrObj
                            SetDelSelAuxs(obj, child)
                        Next
                    End If
                ElseIf obj.GetType Is GetType(cls_Arc3P) Then
                    arrObj = CType(obj, cls_Arc3P).OnMeRectangle(rect)
                    If arrObj IsNot Nothing Then
                        For Each child In arrObj
                            SetDelSelAuxs(obj, child)
                        Next
                    End If
                End If

            Next
        End If
        If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckHollow.Checked Then
            Dim arrObj As ArrayList, obj As Object
            For Each obj In Mdu_Data.clsHollows.arrHollows
                If obj.GetType Is GetType(cls_RectHollow) Then
                    arrObj = CType(obj, cls_RectHollow).OnMeRectangle(rect)
                    ' Hollows are set both ways on every move, so one that leaves the rectangle
                    ' while dragging returns to Normal.
                    If arrObj.Count > 0 Then
                        CType(obj, cls_RectHollow).DrawMode = GraphicDrawMode.Selected
                    Else
                        CType(obj, cls_RectHollow).DrawMode = GraphicDrawMode.Normal
                    End If
                ElseIf obj.GetType Is GetType(cls_CirlceHollow) Then
                    arrObj = CType(obj, cls_CirlceHollow).OnMeRectangle(rect)
                    If arrObj.Count > 0 Then
                        CType(obj, cls_CirlceHollow).DrawMode = GraphicDrawMode.Selected
                    Else
                        CType(obj, cls_CirlceHollow).DrawMode = GraphicDrawMode.Normal
                    End If
                ElseIf obj.GetType Is GetType(cls_PolygonHollow) Then
                    arrObj = CType(obj, cls_PolygonHollow).OnMeRectangle(rect)
                    ' A Nothing result leaves the polygon hollow's DrawMode as it was.
                    If arrObj IsNot Nothing Then
                        If arrObj.Count > 0 Then
                            CType(obj, cls_PolygonHollow).DrawMode = GraphicDrawMode.Selected
                        Else
                            CType(obj, cls_PolygonHollow).DrawMode = GraphicDrawMode.Normal
                        End If
                    End If
                   
                End If
            Next
           
        End If

        If Mdu_Data.frmDelComp.ckAll.Checked Or Mdu_Data.frmDelComp.ckBoard.Checked Then

            Dim arrObj As ArrayList = OnPolygonHome(rect)
            Dim objIni As POLYEHOME
            For Each objIni In arrObj
                ' Selected only for polygons whose iBanDeep is positive, the same rule MouseMove
                ' uses on hover.
                If objIni.iBanDeep > 0 Then
                    objIni.DrawMode = GraphicDrawMode.Selected
                Else
                    objIni.DrawMode = GraphicDrawMode.Normal
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Sets the preview DrawMode for one hit item, dispatching on the item's own type rather than
    ''' the parent's. A line or arc segment is Selected when its iZhiZhuoDeep is positive and Normal
    ''' otherwise. A hollow is always Selected.
    ''' </summary>
    Private Sub SetDelSelAuxs(ByRef ObjParent As Object, ByRef obj As Object)
        Dim bool As Boolean = False
        If obj IsNot Nothing And ObjParent IsNot Nothing Then
            If obj.GetType Is GetType(LINESEG) Then
                If bool = True Then
                    If ObjParent.GetType Is GetType(cls_Line) Then
                        Dim line As LINESEG
                        For Each line In CType(ObjParent, cls_Line).arrLines
                            If line.iZhiZhuoDeep > 0 Then
                                line.DrawMode = GraphicDrawMode.Selected
                            Else
                                line.DrawMode = GraphicDrawMode.Normal
                            End If
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                        Dim line As LINESEG
                        For Each line In CType(ObjParent, cls_Polygon).arrLines
                            If line.iZhiZhuoDeep > 0 Then
                                line.DrawMode = GraphicDrawMode.Selected
                            Else
                                line.DrawMode = GraphicDrawMode.Normal
                            End If
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                        Dim line As LINESEG
                        For Each line In CType(ObjParent, cls_Rectangle).arrLines
                            If line.iZhiZhuoDeep > 0 Then
                                line.DrawMode = GraphicDrawMode.Selected
                            Else
                                line.DrawMode = GraphicDrawMode.Normal
                            End If
                        Next
                    End If


                Else
                    ' Example: a segment with iZhiZhuoDeep 2 is drawn Selected, while one with 0
                    ' is drawn Normal, so segments with a zero count are not highlighted.
                    If CType(obj, LINESEG).iZhiZhuoDeep > 0 Then
                        CType(obj, LINESEG).DrawMode = GraphicDrawMode.Selected
                    Else
                        CType(obj, LINESEG).DrawMode = GraphicDrawMode.Normal
                    End If
                End If

            ElseIf obj.GetType Is GetType(ARCSEG) Then
                If bool = True Then
                    If ObjParent.GetType Is GetType(cls_Arc) Then
                        Dim arc As ARCSEG
                        For Each arc In CType(ObjParent, cls_Arc).arrArcs
                            If arc.iZhiZhuoDeep > 0 Then
                                arc.DrawMode = GraphicDrawMode.Selected
                            Else
                                arc.DrawMode = GraphicDrawMode.Normal
                            End If
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                        Dim arc As ARCSEG
                        For Each arc In CType(ObjParent, cls_Arc2P).arrArcs
                            If arc.iZhiZhuoDeep > 0 Then
                                arc.DrawMode = GraphicDrawMode.Selected
                            Else
                                arc.DrawMode = GraphicDrawMode.Normal
                            End If
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                        Dim arc As ARCSEG
                        For Each arc In CType(ObjParent, cls_Arc3P).arrArcs
                            If arc.iZhiZhuoDeep > 0 Then
                                arc.DrawMode = GraphicDrawMode.Selected
                            Else
                                arc.DrawMode = GraphicDrawMode.Normal
                            End If
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                        Dim arc As ARCSEG
                        For Each arc In CType(ObjParent, cls_Circle).arrArcs
                            If arc.iZhiZhuoDeep > 0 Then
                                arc.DrawMode = GraphicDrawMode.Selected
                            Else
                                arc.DrawMode = GraphicDrawMode.Normal
                            End If
                        Next
                    End If

                Else
                    ' Same rule for arcs: a positive iZhiZhuoDeep gives Selected, while zero or
                    ' less gives Normal.
                    If CType(obj, ARCSEG).iZhiZhuoDeep > 0 Then
                        CType(obj, ARCSEG).DrawMode = GraphicDrawMode.Selected
                    Else
                        CType(obj, ARCSEG).DrawMode = GraphicDrawMode.Normal
                    End If
                End If
            ElseIf obj.GetType Is GetType(cls_RectHollow) Then
                ' Hollows are highlighted without any count check, matching the deletion path,
                ' which removes any hollow that is still in arrHollows.
                CType(obj, cls_RectHollow).DrawMode = GraphicDrawMode.Selected
            ElseIf obj.GetType Is GetType(cls_CirlceHollow) Then
                CType(obj, cls_CirlceHollow).DrawMode = GraphicDrawMode.Selected
            ElseIf obj.GetType Is GetType(cls_PolygonHollow) Then
                CType(obj, cls_PolygonHollow).DrawMode = GraphicDrawMode.Selected
            End If
        End If

    End Sub
   
    ''' <summary>
    ''' Cancels a pending rectangle. At step 1 the picture box is refreshed so the rubber band drawn
    ''' by MouseMove is repainted away, then the counter returns to 0 from any step.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_step = 1 Then picDrawBoard.Refresh()
        m_step = 0
    End Sub
    

    ''' <summary>
    ''' Places the options form at p and shows it; its checkboxes decide which passes the deletion
    ''' and preview methods run.
    ''' </summary>
    Public Sub ShowFrmDelComp(ByVal p As Point)
        Mdu_Data.frmDelComp.Location = p
        Mdu_Data.frmDelComp.Location = p
        Mdu_Data.frmDelComp.Show()
    End Sub
End Class
