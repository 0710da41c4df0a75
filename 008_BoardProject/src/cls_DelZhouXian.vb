' Deletes drawn shapes from clsTuYuans.arrTuYuans, either by clicking on one or by dragging a
' selection rectangle between two left clicks. m_step drives the gesture: a first click either
' deletes what it hits, or stores mStartP and leaves m_step at 1; MouseMove then previews the
' rectangle; a second click deletes inside it; RButtonDown cancels. While segments are deleted,
' their end points are collected in NewIniter, and the collected points are handed to
' HeBingZhouXian and CountAuxLine before CreateAllHome rebuilds. The rbZX option on frmOpGBZX
' chooses between removing whole shapes and removing only the segments that were hit, and every
' delete and preview path reads it.
<Serializable()> Partial Public Class cls_DelZhouXian
    Inherits cls_Base
    ''' <summary>
    ''' First corner of the drag rectangle, set by the first left click and read by MouseMove and by
    ''' the second click.
    ''' </summary>
    Dim mStartP As PointF
    ''' <summary>
    ''' Gesture state: 0 means idle and 1 means the first click missed and a rectangle is being
    ''' dragged; LButtonDown increments it before branching, so a click while idle is handled as
    ''' step 1.
    ''' </summary>
    Dim m_step As Integer
#Region "新初始点"
    ''' <summary>
    ''' End points of the deleted segments, gathered during one delete action and cleared before the
    ''' next one.
    ''' </summary>
    Dim NewIniter As New ArrayList()
    ''' <summary>
    ''' Returns the live list itself, so Clear calls through this property empty NewIniter.
    ''' </summary>
    Public ReadOnly Property arrNewIniter() As ArrayList
        Get
            Return NewIniter
        End Get
    End Property
    'Adds a point to the NewIniter arrayList
    Public Sub addNewIniter(ByVal p As PointF)
        Dim t As PointF
        For Each t In NewIniter
            ' Points are treated as duplicates when both X and Y are within 1 unit; with (10,10)
            ' stored, (10.8,9.5) is skipped while (11.5,10) is added.
            If System.Math.Abs(t.X - p.X) <= 1 And System.Math.Abs(t.Y - p.Y) <= 1 Then
                Exit Sub
            End If
        Next
        NewIniter.Add(p)
    End Sub
#End Region

    ''' <summary>
    ''' Entry point for left clicks; aPos is the drawing position used for hit tests and rectangles,
    ''' while g, X and Y are only passed on to draw the selection frame.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As System.Drawing.PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim iLin As cls_Rectangle
        Dim RectDel As RectangleF

        Dim StartPDMY As PointF = New PointF  'dmy (ignored) startP variable.

        ' Incrementing first means an idle click lands in Case 1 and a click while dragging lands
        ' in Case 2.
        m_step += 1
        Select Case m_step
            Case 1
                mStartP = aPos
                ' A hit deletes at once and resets the state, so the next click starts a new
                ' gesture; a miss leaves m_step at 1, which makes MouseMove start dragging a
                ' rectangle from mStartP.
                If ClickDelTuYuan(aPos, sngScale) Then
                    m_step = 0
                End If
            Case 2    'User chose 2nd point-> Create a rectange with mstartP and EndP 
                StartPDMY = mStartP
                iLin = New cls_Rectangle(mStartP, aPos, False)
                CType(iLin.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect   '1)Line will be in "Click To Draw, SelRect Mode"
                iLin.Draw(g, SelShowMode.AllYiZhi, X, Y)  '2)It makes it visible ~~
                ' The delete rectangle spans pointLT to pointRB of the frame, so with pointLT
                ' (10,20) and pointRB (50,40) RectDel is X 10, Y 20, width 40, height 20.
                RectDel.X = iLin.pointLT.X     '3)Create a rectangle in VB Wolrd, With the curent screen coordinates.  
                RectDel.Y = iLin.pointLT.Y      '3)Create a rectangle in VB Wolrd, With the curent screen coordinates.  
                RectDel.Width = iLin.pointRB.X - iLin.pointLT.X      '3)Create a rectangle in VB Wolrd, With the curent screen coordinates.  
                RectDel.Height = iLin.pointRB.Y - iLin.pointLT.Y    '3)Create a rectangle in VB Wolrd, With the curent screen coordinates.  
                ' Cleared before deleting so that only end points from this rectangle reach the
                ' recomputation below.
                arrNewIniter.Clear()
                DelSetTuYuans(RectDel)
                ' The recomputation runs only when some segment was deleted, because every delete
                ' path adds at least its two end points, or one when they coincide within
                ' tolerance.
                If arrNewIniter.Count >= 1 Then
                    clsTuYuans.HeBingZhouXian(arrNewIniter)
                    clsTuYuans.CountAuxLine(arrNewIniter)
                    clsCreateHome.CreateAllHome()
                End If
                iLin = Nothing
                ' The gesture is finished whether or not anything was deleted.
                m_step = 0
            ' Not reached in normal use, since both handled steps end with m_step reset or at 1.
            Case Else
        End Select

    End Sub
#Region "点选删除"
    ''' <summary>
    ''' Returns True when something under aPos was deleted, which tells LButtonDown not to begin a
    ''' rectangle drag.
    ''' </summary>
    Private Function ClickDelTuYuan(ByVal aPos As PointF, ByVal sngScale As Single) As Boolean
        Dim ObjParent As Object
        Dim obj As Object
        Dim TmpPos As PointF
        Dim DelOnPoint As Boolean
        TmpPos = aPos
        ' Both the returned value and obj must be non-Nothing; the code then treats obj as the
        ' shape and the returned value as its hit segment, matching the argument order passed to
        ' DelSelTuYuans and DelSelTuYuan.
        ObjParent = GetOnPointTuYuan(aPos, sngScale, obj) '这里有 找内边界。
        ' Checked rbZX means the whole shape is deleted; unchecked means only the hit segment is
        ' deleted.
        DelOnPoint = frmOpGBZX.rbZX.Checked
        If (Not (ObjParent Is Nothing) And (Not obj Is Nothing)) Then
            arrNewIniter.Clear()
            'obj=objtuyuan
            If DelOnPoint Then
                DelSelTuYuans(obj)
                ' DelSelTuYuans only processes the segments, so the shape itself is dropped from
                ' the shared list here.
                If clsTuYuans.arrTuYuans.Contains(obj) Then
                    clsTuYuans.arrTuYuans.Remove(obj)
                End If
            Else
                DelSelTuYuan(obj, ObjParent)
            End If
            ' Unlike the rectangle path, this recomputation runs without checking how many points
            ' were collected.
            clsTuYuans.HeBingZhouXian(arrNewIniter)
            clsTuYuans.CountAuxLine(arrNewIniter)
            clsCreateHome.CreateAllHome()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Runs DelZhouXianData on each segment of a shape and records both end points of every
    ''' segment; the segments stay in the shape's own list, so the caller must remove the shape from
    ''' arrTuYuans. Types other than the seven listed are ignored.
    ''' </summary>
    Private Sub DelSelTuYuans(ByRef ObjParent As Object)
        'ObjParent='clsTuYuans图元类 或者 其他复杂的类型
        Dim templine As LINESEG
        Dim tmparc As ARCSEG
        Dim ObjTmp As Object

        If Not ObjParent Is Nothing Then
            If ObjParent.GetType() Is GetType(cls_Line) Then
                Dim t As LINESEG
                For Each t In CType(ObjParent, cls_Line).arrLines
                    ObjTmp = t
                    ' ObjTmp is handed to DelZhouXianData as Object, and the value is read back
                    ' from it afterwards, so the recorded end points are those of the object as
                    ' the call left it.
                    DelZhouXianData(ObjTmp)
                    t = CType(ObjTmp, LINESEG)
                    addNewIniter(t.s)
                    addNewIniter(t.e)
                Next
            ElseIf ObjParent.GetType() Is GetType(cls_Polygon) Then
                Dim t As LINESEG
                For Each t In CType(ObjParent, cls_Polygon).arrLines
                    ObjTmp = t
                    DelZhouXianData(ObjTmp)
                    t = CType(ObjTmp, LINESEG)
                    addNewIniter(t.s)
                    addNewIniter(t.e)
                Next
            ElseIf ObjParent.GetType() Is GetType(cls_Rectangle) Then
                Dim t As LINESEG
                For Each t In CType(ObjParent, cls_Rectangle).arrLines
                    ObjTmp = t
                    DelZhouXianData(ObjTmp)
                    t = CType(ObjTmp, LINESEG)
                    addNewIniter(t.s)
                    addNewIniter(t.e)
                Next
            ElseIf ObjParent.GetType() Is GetType(cls_Circle) Then
                Dim t As ARCSEG
                For Each t In CType(ObjParent, cls_Circle).arrArcs
                    ObjTmp = t
                    DelZhouXianData(ObjTmp)
                    t = CType(ObjTmp, ARCSEG)
                    addNewIniter(t.s)
                    addNewIniter(t.e)
                Next
            ElseIf ObjParent.GetType() Is GetType(cls_Arc) Then
                Dim t As ARCSEG
                For Each t In CType(ObjParent, cls_Arc).arrArcs
                    ObjTmp = t
                    DelZhouXianData(ObjTmp)
                    t = CType(ObjTmp, ARCSEG)
                    addNewIniter(t.s)
                    addNewIniter(t.e)
                Next
            ElseIf ObjParent.GetType() Is GetType(cls_Arc2P) Then
                Dim t As ARCSEG
                For Each t In CType(ObjParent, cls_Arc2P).arrArcs
                    ObjTmp = t
                    DelZhouXianData(ObjTmp)
                    t = CType(ObjTmp, ARCSEG)
                    addNewIniter(t.s)
                    addNewIniter(t.e)
                Next
            ElseIf ObjParent.GetType() Is GetType(cls_Arc3P) Then
                Dim t As ARCSEG
                For Each t In CType(ObjParent, cls_Arc3P).arrArcs
                    ObjTmp = t
                    DelZhouXianData(ObjTmp)
                    t = CType(ObjTmp, ARCSEG)
                    addNewIniter(t.s)
                    addNewIniter(t.e)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes a single segment obj from its owning shape ObjParent; line shapes search arrLines
    ''' and arc and circle shapes search arrArcs.
    ''' </summary>
    Private Sub DelSelTuYuan(ByRef ObjParent As Object, ByRef obj As Object)
        '仅仅去最内圈的边框
        Dim templine As LINESEG
        Dim tmparc As ARCSEG
        Dim ObjTmp As Object
        If Not obj Is Nothing And Not ObjParent Is Nothing Then
            If ObjParent.GetType() Is GetType(cls_Line) Then
                templine = obj
                ' End points are recorded before the Contains check, so they still reach NewIniter
                ' when the segment is no longer in the shape's list.
                addNewIniter(templine.s)
                addNewIniter(templine.e)
                If CType(ObjParent, cls_Line).arrLines.Contains(templine) Then
                    ObjTmp = templine
                    DelZhouXianData(ObjTmp)
                    ' Reading the value back from ObjTmp means the object removed below is the one
                    ' DelZhouXianData returned, which Remove has to find in the list.
                    templine = ObjTmp
                    CType(ObjParent, cls_Line).arrLines.Remove(templine)
                End If
            ElseIf ObjParent.GetType() Is GetType(cls_Polygon) Then
                templine = obj
                addNewIniter(templine.s)
                addNewIniter(templine.e)
                If CType(ObjParent, cls_Polygon).arrLines.Contains(templine) Then
                    ObjTmp = templine
                    DelZhouXianData(ObjTmp)
                    templine = ObjTmp
                    CType(ObjParent, cls_Polygon).arrLines.Remove(templine)
                End If
            ElseIf ObjParent.GetType() Is GetType(cls_Rectangle) Then
                templine = obj
                addNewIniter(templine.s)
                addNewIniter(templine.e)
                If CType(ObjParent, cls_Rectangle).arrLines.Contains(templine) Then
                    ObjTmp = templine
                    DelZhouXianData(ObjTmp)
                    templine = ObjTmp
                    CType(ObjParent, cls_Rectangle).arrLines.Remove(templine)
                End If
            ElseIf ObjParent.GetType() Is GetType(cls_Circle) Then
                tmparc = obj
                addNewIniter(tmparc.s)
                addNewIniter(tmparc.e)
                If CType(ObjParent, cls_Circle).arrArcs.Contains(tmparc) Then
                    ObjTmp = tmparc
                    DelZhouXianData(ObjTmp)
                    tmparc = ObjTmp
                    CType(ObjParent, cls_Circle).arrArcs.Remove(tmparc)
                End If
            ElseIf ObjParent.GetType() Is GetType(cls_Arc) Then
                tmparc = obj
                addNewIniter(tmparc.s)
                addNewIniter(tmparc.e)
                If CType(ObjParent, cls_Arc).arrArcs.Contains(tmparc) Then
                    ObjTmp = tmparc
                    DelZhouXianData(ObjTmp)
                    tmparc = ObjTmp
                    CType(ObjParent, cls_Arc).arrArcs.Remove(tmparc)
                End If
            ElseIf ObjParent.GetType() Is GetType(cls_Arc2P) Then
                tmparc = obj
                addNewIniter(tmparc.s)
                addNewIniter(tmparc.e)
                If CType(ObjParent, cls_Arc2P).arrArcs.Contains(tmparc) Then
                    ObjTmp = tmparc
                    DelZhouXianData(ObjTmp)
                    tmparc = ObjTmp
                    CType(ObjParent, cls_Arc2P).arrArcs.Remove(tmparc)
                End If
            ElseIf ObjParent.GetType() Is GetType(cls_Arc3P) Then
                tmparc = obj
                addNewIniter(tmparc.s)
                addNewIniter(tmparc.e)
                If CType(ObjParent, cls_Arc3P).arrArcs.Contains(tmparc) Then
                    ObjTmp = tmparc
                    DelZhouXianData(ObjTmp)
                    tmparc = ObjTmp
                    CType(ObjParent, cls_Arc3P).arrArcs.Remove(tmparc)
                End If
            End If
        End If
    End Sub
#End Region

#Region "右击操作"
    ''' <summary>
    ''' With a rectangle drag in progress it redraws the frame and previews every shape inside it;
    ''' otherwise it previews whatever lies under the cursor. It only sets draw modes and never
    ''' deletes.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As System.Drawing.PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim iLin As cls_Rectangle
        Dim ObjParent As Object
        Dim obj As Object
        Dim TmpPos As PointF
        Dim RectDel As RectangleF
        ' Step 1 is reached only after a first click that hit nothing, so the mouse is now
        ' dragging out the rectangle from mStartP.
        If m_step = 1 Then
            iLin = New cls_Rectangle(mStartP, aPos, False)

            CType(iLin.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            iLin.Draw(g, SelShowMode.AllYiZhi, X, Y)
            RectDel.X = iLin.pointLT.X
            RectDel.Y = iLin.pointLT.Y
            RectDel.Width = iLin.pointRB.X - iLin.pointLT.X
            RectDel.Height = iLin.pointRB.Y - iLin.pointLT.Y
            iLin = Nothing
            ' Builds RectDel the same way as the second click in LButtonDown, so the preview
            ' covers the same shapes that the click will delete.
            SetDelTuYuans(RectDel)
        Else
            TmpPos = aPos
            ObjParent = GetOnPointTuYuan(aPos, sngScale, obj)
            ' Uses the same argument order as ClickDelTuYuan, with obj as the shape, so hovering
            ' highlights exactly what a click would delete.
            If (Not (ObjParent Is Nothing) And (Not obj Is Nothing)) Then
                SetDelSelectTuYuan(obj, ObjParent)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Deletes everything whose OnMeRectangle result is not Nothing; in whole-shape mode each hit
    ''' shape is processed once, and in segment mode each returned segment is removed from its
    ''' shape.
    ''' </summary>
    Private Sub DelSetTuYuans(ByVal rect As RectangleF)
        Dim arrSelTmp As ArrayList
        Dim arrPT As ArrayList
        Dim ObjTmp As Object
        Dim tuYuan As Object
        Dim DelOnPoint As Boolean
        ' Read once, so every shape in one rectangle is handled in the same mode.
        DelOnPoint = frmOpGBZX.rbZX.Checked
        arrSelTmp = New ArrayList
        For Each tuYuan In clsTuYuans.arrTuYuans
            If tuYuan.GetType Is GetType(cls_Line) Then
                arrPT = CType(tuYuan, cls_Line).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    If DelOnPoint Then
                        DelSelTuYuans(tuYuan)
                        ' Shapes are collected rather than removed here, because removing items
                        ' from an ArrayList while a For Each runs over it makes the enumerator
                        ' throw.
                        arrSelTmp.Add(tuYuan)
                    Else
                        ' In segment mode the shape stays in arrTuYuans even when the rectangle
                        ' covers all of its segments.
                        For Each ObjTmp In arrPT
                            DelSelTuYuan(tuYuan, ObjTmp)
                        Next
                    End If

                End If
            ElseIf tuYuan.GetType Is GetType(cls_Polygon) Then
                arrPT = CType(tuYuan, cls_Polygon).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    If DelOnPoint Then
                        DelSelTuYuans(tuYuan)
                        arrSelTmp.Add(tuYuan)
                    Else
                        For Each ObjTmp In arrPT
                            DelSelTuYuan(tuYuan, ObjTmp)
                        Next
                    End If

                End If
            ElseIf tuYuan.GetType Is GetType(cls_Rectangle) Then
                arrPT = CType(tuYuan, cls_Rectangle).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    If DelOnPoint Then
                        DelSelTuYuans(tuYuan)
                        arrSelTmp.Add(tuYuan)
                    Else
                        For Each ObjTmp In arrPT
                            DelSelTuYuan(tuYuan, ObjTmp)
                        Next
                    End If

                End If
            ElseIf tuYuan.GetType Is GetType(cls_Circle) Then
                arrPT = CType(tuYuan, cls_Circle).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    If DelOnPoint Then
                        DelSelTuYuans(tuYuan)
                        arrSelTmp.Add(tuYuan)
                    Else
                        For Each ObjTmp In arrPT
                            DelSelTuYuan(tuYuan, ObjTmp)
                        Next
                    End If
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Arc) Then
                arrPT = CType(tuYuan, cls_Arc).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    If DelOnPoint Then
                        DelSelTuYuans(tuYuan)
                        arrSelTmp.Add(tuYuan)
                    Else
                        For Each ObjTmp In arrPT
                            DelSelTuYuan(tuYuan, ObjTmp)
                        Next
                    End If
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Arc2P) Then
                arrPT = CType(tuYuan, cls_Arc2P).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    If DelOnPoint Then
                        DelSelTuYuans(tuYuan)
                        arrSelTmp.Add(tuYuan)
                    Else
                        For Each ObjTmp In arrPT
                            DelSelTuYuan(tuYuan, ObjTmp)
                        Next
                    End If

                End If
            ElseIf tuYuan.GetType Is GetType(cls_Arc3P) Then
                arrPT = CType(tuYuan, cls_Arc3P).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    If DelOnPoint Then
                        DelSelTuYuans(tuYuan)
                        arrSelTmp.Add(tuYuan)
                    Else
                        For Each ObjTmp In arrPT
                            DelSelTuYuan(tuYuan, ObjTmp)
                        Next
                    End If
                End If
            End If

        Next
        ' Removal happens after the scan over arrTuYuans has finished, so the enumeration above is
        ' not disturbed.
        For Each ObjTmp In arrSelTmp
            If clsTuYuans.arrTuYuans.Contains(ObjTmp) Then
                clsTuYuans.arrTuYuans.Remove(ObjTmp)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Preview counterpart of DelSetTuYuans: it marks the hit segments as Selected for drawing, and
    ''' SetDelSelectTuYuan decides whether the whole shape is marked.
    ''' </summary>
    Private Sub SetDelTuYuans(ByVal rect As RectangleF)
        Dim arrPT As ArrayList
        Dim ObjTmp As Object
        Dim tuYuan As Object
        For Each tuYuan In clsTuYuans.arrTuYuans
            If tuYuan.GetType Is GetType(cls_Line) Then
                arrPT = CType(tuYuan, cls_Line).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    ' Each segment is passed on regardless of mode; in whole-shape mode, marking
                    ' the same shape again for each hit segment has the same result.
                    For Each ObjTmp In arrPT
                        SetDelSelectTuYuan(tuYuan, ObjTmp)
                    Next
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Polygon) Then
                arrPT = CType(tuYuan, cls_Polygon).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    For Each ObjTmp In arrPT
                        SetDelSelectTuYuan(tuYuan, ObjTmp)
                    Next
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Rectangle) Then
                arrPT = CType(tuYuan, cls_Rectangle).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    For Each ObjTmp In arrPT
                        SetDelSelectTuYuan(tuYuan, ObjTmp)
                    Next
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Circle) Then
                arrPT = CType(tuYuan, cls_Circle).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    For Each ObjTmp In arrPT
                        SetDelSelectTuYuan(tuYuan, ObjTmp)
                    Next
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Arc) Then
                arrPT = CType(tuYuan, cls_Arc).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    For Each ObjTmp In arrPT
                        SetDelSelectTuYuan(tuYuan, ObjTmp)
                    Next
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Arc2P) Then
                arrPT = CType(tuYuan, cls_Arc2P).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    For Each ObjTmp In arrPT
                        SetDelSelectTuYuan(tuYuan, ObjTmp)
                    Next
                End If
            ElseIf tuYuan.GetType Is GetType(cls_Arc3P) Then
                arrPT = CType(tuYuan, cls_Arc3P).OnMeRectangle(rect)
                If Not arrPT Is Nothing Then
                    For Each ObjTmp In arrPT
                        SetDelSelectTuYuan(tuYuan, ObjTmp)
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets DrawMode to Selected on what would be deleted: every segment of the owning shape when
    ''' rbZX is checked, otherwise only obj.
    ''' </summary>
    Private Sub SetDelSelectTuYuan(ByRef ObjParent As Object, ByRef obj As Object)
        '设置 ，要删除选中的图元
        Dim DelOnPoint As Boolean
        DelOnPoint = frmOpGBZX.rbZX.Checked
        Dim ua As GraphicDrawMode
        Dim templine As LINESEG
        Dim ub As Integer
        Dim tmparc As ARCSEG
        If Not obj Is Nothing And Not ObjParent Is Nothing Then
            ' The branch follows the segment type, so a LINESEG only marks line-based shapes and
            ' an ARCSEG only marks arc or circle shapes; any other owner type leaves nothing
            ' marked in whole-shape mode.
            If obj.GetType Is GetType(LINESEG) Then
                If DelOnPoint Then
                    If ObjParent.GetType Is GetType(cls_Line) Then
                        For Each templine In CType(ObjParent, cls_Line).arrLines
                            templine.DrawMode = GraphicDrawMode.Selected
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Polygon) Then
                        For Each templine In CType(ObjParent, cls_Polygon).arrLines
                            templine.DrawMode = GraphicDrawMode.Selected
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Rectangle) Then
                        For Each templine In CType(ObjParent, cls_Rectangle).arrLines
                            templine.DrawMode = GraphicDrawMode.Selected
                        Next
                    End If
                Else
                    CType(obj, LINESEG).DrawMode = GraphicDrawMode.Selected
                End If
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                If DelOnPoint Then
                    If ObjParent.GetType Is GetType(cls_Arc) Then
                        For Each tmparc In CType(ObjParent, cls_Arc).arrArcs
                            tmparc.DrawMode = GraphicDrawMode.Selected
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Arc2P) Then
                        For Each tmparc In CType(ObjParent, cls_Arc2P).arrArcs
                            tmparc.DrawMode = GraphicDrawMode.Selected
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Arc3P) Then
                        For Each tmparc In CType(ObjParent, cls_Arc3P).arrArcs
                            tmparc.DrawMode = GraphicDrawMode.Selected
                        Next
                    ElseIf ObjParent.GetType Is GetType(cls_Circle) Then
                        For Each tmparc In CType(ObjParent, cls_Circle).arrArcs
                            tmparc.DrawMode = GraphicDrawMode.Selected
                        Next
                    End If
                Else
                    CType(obj, ARCSEG).DrawMode = GraphicDrawMode.Selected
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancels the gesture; the board is refreshed only while a rectangle is being dragged, which
    ''' repaints it and removes the frame drawn straight onto g.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_step = 1 Then
            picDrawBoard.Refresh()
        End If
        ' Reset in every case, so the next left click is treated as a first click.
        m_step = 0
    End Sub
#End Region

    ''' <summary>
    ''' Shows the options form at screen point p; its rbZX choice is read fresh by each delete and
    ''' preview method, so it can change in the middle of a gesture.
    ''' </summary>
    Public Sub ShowFrmOpGBZX(ByVal p As Point)
        frmOpGBZX.Location = p
        frmOpGBZX.Location = p
        frmOpGBZX.Show()
    End Sub

End Class
