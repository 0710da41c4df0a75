''' <summary>
''' Places cls_BuBanJin objects onto polygon regions (POLYEHOME) of a drawing through a sequence of
''' mouse clicks. Every mouse event rereads two settings from frmBuBanJin: iBZFW picks between one
''' polygon (0) and a set of adjacent polygons held in arrHomes (1), and iBZFS picks one of modes 0
''' to 5, which decides what the user must click. LButtonDown and RButtonDown move the pick stage in
''' m_Step (and the box-selection stage in m_Lstep) and store the picks in clsPolyHome, m_Pos,
''' m_Pos1 and mStartP. Each finished sequence builds a cls_BuBanJin, passes it to
''' frmBuBanJin.SetBuBanJinData, sets arrPolyObj, and adds it to arrGangJin only when CountPos or
''' CountPos3 returns True. MouseMove reads the same state to highlight edges, draw previews and set
''' the labTS prompt. For several polygons the usable boundary is the set of edges no other selected
''' polygon shares, built by FindWaiBaoXian; FindXiangTong and bWaiBaoXianOK keep the selection
''' joined and closed.
''' </summary>
<Serializable()> _
Public Class cls_CreateBuBanJin
    Inherits cls_Base
    ''' <summary>
    ''' Overwritten from frmBuBanJin.GetBuZhiFanWei at the start of every mouse handler, so a change
    ''' on the form applies from the next event. Only 0 and 1 have branches; any other value makes
    ''' the handlers do nothing beyond the refresh in MouseMove.
    ''' </summary>
    Private iBZFW As Integer = 0        '布置范围
    Private iBZFS As Integer = 0        '布置方式
    ''' <summary>
    ''' Polygon picked at step 0 when iBZFW = 0. Later steps accept only edges from its arrObj. It
    ''' is set to Nothing when a click misses every polygon and on a right click.
    ''' </summary>
    Private clsPolyHome As POLYEHOME
    ''' <summary>
    ''' m_Pos holds the first pick: the click inside the polygon for modes 2, 4 and 5, or the first
    ''' edge point for mode 3. m_Pos1 holds mode 3's second edge point. Both go to CountPos or
    ''' CountPos3 when the last pick arrives.
    ''' </summary>
    Private m_Pos, m_Pos1 As System.Drawing.PointF
    ''' <summary>
    ''' Pick stage. 0 waits for a polygon, or with iBZFW = 1 for the right click that confirms the
    ''' selection. 1 waits for an edge or first point. 2 (mode 3 only) waits for the second point.
    ''' It returns to 0 when a cls_BuBanJin is accepted.
    ''' </summary>
    Private m_Step As Integer
    ''' <summary>
    ''' Polygons selected when iBZFW = 1. A clicked polygon joins only if it shares an edge object
    ''' with one already held. The list is cleared once a cls_BuBanJin built from it is accepted.
    ''' </summary>
    Private arrHomes As New ArrayList
    ''' <summary>
    ''' Last outer boundary of arrHomes. FindWaiBaoXian rebuilds it before each use, so it only
    ''' carries a value within the current event.
    ''' </summary>
    Private arrWaiBiXian As New ArrayList
    ''' <summary>
    ''' Box-selection click counter. It stays at 1 after a left click that hits no polygon (mStartP
    ''' holds that corner); the next left click closes the rectangle and sets it back to 0.
    ''' </summary>
    Private m_Lstep As Integer
    ''' <summary>
    ''' mStartP is the fixed corner of the selection box; MouseMove also uses it to draw the rubber
    ''' band toward the pointer.
    ''' </summary>
    Private mStartP, mEndP As PointF

    ''' <summary>
    ''' Handles a left click at aPos in drawing coordinates. sngScale goes to the OnMeF and OnPointF
    ''' hit tests, while g, X and Y are only used to draw the closing selection rectangle.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        ' Both settings are reread on each click, so switching mode mid-sequence makes the next
        ' click run the new mode's branch with the old m_Step.
        iBZFW = frmBuBanJin.GetBuZhiFanWei
        Dim iBZFS As Integer = frmBuBanJin.GetBuZhiFangShi

        If iBZFW = 0 Then                '0,'仅仅单楼板布筋 1,' 连续布筋
            If iBZFS = 0 Or iBZFS = 1 Then '水平 垂直
                ' Modes 0 and 1 finish in one click, so any half-finished sequence from another
                ' mode is dropped here.
                m_Step = 0
                clsPolyHome = OnPolygonHome(aPos)
                ' A click outside every polygon leaves clsPolyHome as Nothing and creates nothing.
                If clsPolyHome Is Nothing Then Exit Sub
                Dim objTemp As cls_BuBanJin
                objTemp = New cls_BuBanJin
                ' SetBuBanJinData receives the new object before its boundary is assigned and
                ' before CountPos runs.
                frmBuBanJin.SetBuBanJinData(objTemp)
                objTemp.arrPolyObj = clsPolyHome.arrObj
                ' The object reaches arrGangJin only when CountPos(aPos) returns True; otherwise
                ' it is dropped and the next click starts over.
                If objTemp.CountPos(aPos) Then
                    arrGangJin.Add(objTemp)
                End If

            ElseIf iBZFS = 2 Then       '平行筋

                ' The first click picks the polygon and keeps the click in m_Pos. CountPos later
                ' receives this point, not the edge click.
                If m_Step = 0 Then
                    Dim clsPoly As POLYEHOME
                    clsPoly = OnPolygonHome(aPos)
                    If clsPoly Is Nothing Then Exit Sub
                    clsPolyHome = clsPoly
                    m_Pos = aPos
                    m_Step += 1
                ElseIf m_Step = 1 And clsPolyHome IsNot Nothing Then
                    Dim bOK As Boolean = False
                    Dim pIntesect As PointF
                    For Each objtemp1 As Object In clsPolyHome.arrObj
                        Dim objTemp As cls_BuBanJin
                        ' GetType Is compares exact types, so an object of a class derived from
                        ' LINESEG or ARCSEG matches neither branch and is skipped.
                        If objtemp1.GetType Is GetType(LINESEG) Then
                            If CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                bOK = True
                            End If
                        ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                            If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                bOK = True
                            End If
                        End If
                        ' The loop ends at the first hit whether or not CountPos accepts. On
                        ' rejection m_Step stays 1, so the user can pick another edge.
                        If bOK Then
                            objTemp = New cls_BuBanJin
                            frmBuBanJin.SetBuBanJinData(objTemp)
                            objTemp.arrPolyObj = clsPolyHome.arrObj
                            objTemp.objPingXing = objtemp1
                            If objTemp.CountPos(m_Pos) Then
                                arrGangJin.Add(objTemp)
                                m_Step = 0
                            End If
                            Exit For
                        End If
                    Next
                    ' A click that hits no edge has three outcomes. Another polygon restarts step
                    ' 1 there with this click as m_Pos. A click outside every polygon cancels. A
                    ' click inside the same polygon is ignored.
                    If Not bOK Then
                        Dim clsPoly As POLYEHOME = OnPolygonHome(aPos)
                        If clsPoly Is Nothing Then
                            m_Step = 0
                            clsPolyHome = Nothing
                        Else
                            ' Is compares references, so only a different POLYEHOME instance
                            ' triggers the switch.
                            If clsPoly IsNot clsPolyHome Then
                                m_Pos = aPos
                                m_Step = 1
                                clsPolyHome = clsPoly
                            End If
                        End If
                    End If

                End If

            ElseIf iBZFS = 3 Then
                ' Unlike modes 2, 4 and 5, the polygon click is not stored, because both points of
                ' this mode are taken on edges.
                If m_Step = 0 Then
                    Dim clsPoly As POLYEHOME
                    clsPoly = OnPolygonHome(aPos)
                    If clsPoly Is Nothing Then Exit Sub
                    clsPolyHome = clsPoly
                    m_Step += 1
                ElseIf m_Step = 1 And clsPolyHome IsNot Nothing Then
                    Dim bOK As Boolean = False
                    Dim pIntesect As PointF
                    For Each objtemp1 As Object In clsPolyHome.arrObj
                        If objtemp1.GetType Is GetType(LINESEG) Then
                            ' OnPointF is tried before OnMeF on each segment. If OnPointF accepts,
                            ' the raw click is kept; otherwise the point OnMeF writes to pIntesect
                            ' is kept instead of the click.
                            If CType(objtemp1, LINESEG).OnPointF(aPos, sngScale) Then
                                m_Pos = aPos
                                m_Step += 1
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos = pIntesect
                                m_Step += 1
                                bOK = True
                                Exit For
                            End If
                        ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                            If CType(objtemp1, ARCSEG).OnPointF(aPos, sngScale) Then
                                m_Pos = aPos
                                m_Step += 1
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos = pIntesect
                                m_Step += 1
                                bOK = True
                                Exit For
                            End If
                        End If
                    Next
                    ' Same fallback as mode 2, except that switching polygon does not set m_Pos,
                    ' because no point has been taken yet at this step.
                    If Not bOK Then
                        Dim clsPoly As POLYEHOME = OnPolygonHome(aPos)
                        If clsPoly Is Nothing Then
                            m_Step = 0
                            clsPolyHome = Nothing
                        Else
                            If clsPoly IsNot clsPolyHome Then
                                m_Step = 1
                                clsPolyHome = clsPoly
                            End If
                        End If
                    End If

                ElseIf m_Step = 2 And clsPolyHome IsNot Nothing Then
                    Dim bOK As Boolean = False
                    Dim pIntesect As PointF
                    For Each objtemp1 As Object In clsPolyHome.arrObj
                        If objtemp1.GetType Is GetType(LINESEG) Then
                            If CType(objtemp1, LINESEG).OnPointF(aPos, sngScale) Then
                                m_Pos1 = aPos
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos1 = pIntesect
                                bOK = True
                                Exit For
                            End If
                        ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                            If CType(objtemp1, ARCSEG).OnPointF(aPos, sngScale) Then
                                m_Pos1 = aPos
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos1 = pIntesect
                                bOK = True
                                Exit For
                            End If
                        End If
                    Next
                    ' CountPos3 receives both edge points. Success returns to step 0; rejection
                    ' stays at step 2, so the next click retries the second point.
                    If bOK Then
                        Dim objTemp As cls_BuBanJin
                        objTemp = New cls_BuBanJin
                        frmBuBanJin.SetBuBanJinData(objTemp)
                        objTemp.arrPolyObj = clsPolyHome.arrObj
                        If objTemp.CountPos3(m_Pos, m_Pos1) Then
                            arrGangJin.Add(objTemp)
                            m_Step = 0
                        End If
                    Else
                        ' A miss on another polygon goes back to step 1 for that polygon and drops
                        ' the first point. A miss inside the same polygon stays at step 2.
                        Dim clsPoly As POLYEHOME = OnPolygonHome(aPos)
                        If clsPoly Is Nothing Then
                            m_Step = 0
                            clsPolyHome = Nothing
                        Else
                            If clsPoly IsNot clsPolyHome Then
                                m_Step = 1
                                clsPolyHome = clsPoly
                            End If
                        End If

                    End If
                End If
            ElseIf iBZFS = 4 Then       '弧型筋
                ' Same first step as mode 2: the polygon and the click point are kept for
                ' CountPos.
                If m_Step = 0 Then
                    Dim clsPoly As POLYEHOME
                    clsPoly = OnPolygonHome(aPos)
                    If clsPoly Is Nothing Then Exit Sub
                    clsPolyHome = clsPoly
                    m_Pos = aPos
                    m_Step += 1
                ElseIf m_Step = 1 And clsPolyHome IsNot Nothing Then

                    Dim bOK As Boolean = False
                    Dim pIntesect As PointF
                    For Each objtemp1 As Object In clsPolyHome.arrObj
                        Dim objTemp As cls_BuBanJin
                        ' Only ARCSEG edges count in this mode. A click on a straight edge falls
                        ' through to the no-hit handling, which normally ignores it because the
                        ' click is still inside the same polygon.
                        If objtemp1.GetType Is GetType(ARCSEG) Then
                            If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                objTemp = New cls_BuBanJin
                                frmBuBanJin.SetBuBanJinData(objTemp)
                                objTemp.arrPolyObj = clsPolyHome.arrObj
                                ' The arc's pCenter is given to the new object before CountPos
                                ' runs.
                                objTemp.pCenter = CType(objtemp1, ARCSEG).pCenter
                                If objTemp.CountPos(m_Pos) Then
                                    arrGangJin.Add(objTemp)
                                    m_Step = 0
                                End If
                                ' bOK is set even when CountPos rejects, so a rejected arc keeps
                                ' step 1 instead of running the no-hit branch.
                                bOK = True
                                Exit For
                            End If
                        End If
                    Next
                    If Not bOK Then
                        Dim clsPoly As POLYEHOME = OnPolygonHome(aPos)
                        If clsPoly Is Nothing Then
                            m_Step = 0
                            clsPolyHome = Nothing
                        Else
                            If clsPoly IsNot clsPolyHome Then
                                m_Pos = aPos
                                m_Step = 1
                                clsPolyHome = clsPoly
                            End If
                        End If
                    End If

                End If
            ElseIf iBZFS = 5 Then       '放射筋
                ' Same first step as modes 2 and 4.
                If m_Step = 0 Then
                    Dim clsPoly As POLYEHOME
                    clsPoly = OnPolygonHome(aPos)
                    If clsPoly Is Nothing Then Exit Sub
                    clsPolyHome = clsPoly
                    m_Pos = aPos
                    m_Step += 1
                ElseIf m_Step = 1 And clsPolyHome IsNot Nothing Then

                    Dim bOK As Boolean = False
                    Dim pIntesect As PointF
                    For Each objtemp1 As Object In clsPolyHome.arrObj
                        Dim objTemp As cls_BuBanJin
                        If objtemp1.GetType Is GetType(ARCSEG) Then
                            If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then

                                ' Frm_LenDisPos is shown modally. Its default is the arc radius
                                ' divided by sngBiLiChi and truncated by Int: r = 1001 with
                                ' sngBiLiChi = 2 gives 500. Cancel disposes the form and leaves
                                ' with m_Step still 1, so another arc can be picked.
                                Dim fm As New Frm_LenDisPos
                                fm.txtLenDisPos.Text = Int(CType(objtemp1, ARCSEG).r / sngBiLiChi)
                                If fm.ShowDialog = DialogResult.Cancel Then fm.Dispose() : Exit Sub

                                objTemp = New cls_BuBanJin
                                frmBuBanJin.SetBuBanJinData(objTemp)
                                objTemp.arrPolyObj = clsPolyHome.arrObj
                                objTemp.pCenter = CType(objtemp1, ARCSEG).pCenter
                                If objTemp.CountPos(m_Pos) Then
                                    ' Val reads the leading number of the text, so non-numeric
                                    ' input gives 0. The value is stored only after CountPos has
                                    ' accepted m_Pos.
                                    objTemp.iLenDisPos = Val(fm.txtLenDisPos.Text)
                                    arrGangJin.Add(objTemp)
                                    m_Step = 0
                                End If
                                bOK = True
                                ' The dialog is disposed whether CountPos accepted or rejected.
                                fm.Dispose()
                                fm = Nothing
                                Exit For
                            End If
                        End If
                    Next
                    If Not bOK Then
                        Dim clsPoly As POLYEHOME = OnPolygonHome(aPos)
                        If clsPoly Is Nothing Then
                            m_Step = 0
                            clsPolyHome = Nothing
                        Else
                            If clsPoly IsNot clsPolyHome Then
                                m_Pos = aPos
                                m_Step = 1
                                clsPolyHome = clsPoly
                            End If
                        End If
                    End If

                End If

            End If

        ElseIf iBZFW = 1 Then       '连续多面板布筋
            ' With iBZFW = 1, earlier clicks supply the polygons and m_Pos: left clicks build
            ' arrHomes, and the right click in RButtonDown sets m_Pos and step 1. The edge must
            ' lie on the outer boundary of the whole selection.
            If iBZFS = 2 And m_Step = 1 Then
                ' The boundary is rebuilt on each click. FindWaiBaoXian also resets every edge's
                ' DrawMode, which clears the hover highlighting.
                arrWaiBiXian = FindWaiBaoXian(arrHomes)
                Dim bOK As Boolean = False
                Dim pIntesect As PointF
                For Each objtemp1 As Object In arrWaiBiXian
                    Dim objTemp As cls_BuBanJin
                    If objtemp1.GetType Is GetType(LINESEG) Then
                        If CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                            bOK = True
                        End If
                    ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                        If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                            bOK = True
                        End If
                    End If
                    ' This branch has no fallback for a miss: a click that hits no boundary edge
                    ' leaves m_Step and arrHomes as they are.
                    If bOK Then
                        objTemp = New cls_BuBanJin
                        frmBuBanJin.SetBuBanJinData(objTemp)
                        objTemp.arrPolyObj = arrWaiBiXian
                        objTemp.objPingXing = objtemp1
                        If objTemp.CountPos(m_Pos) Then
                            arrGangJin.Add(objTemp)
                            ' Clearing arrHomes after success ends the selection, so the next left
                            ' click, now at step 0, starts a new one.
                            arrHomes.Clear()
                            m_Step = 0
                        End If
                        Exit For
                    End If
                Next
            ElseIf iBZFS = 3 And m_Step >= 1 Then
                If m_Step = 1 Then
                    arrWaiBiXian = FindWaiBaoXian(arrHomes)
                    Dim bOK As Boolean = False
                    Dim pIntesect As PointF
                    For Each objtemp1 As Object In arrWaiBiXian
                        If objtemp1.GetType Is GetType(LINESEG) Then
                            If CType(objtemp1, LINESEG).OnPointF(aPos, sngScale) Then
                                m_Pos = aPos
                                m_Step += 1
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos = pIntesect
                                m_Step += 1
                                bOK = True
                                Exit For
                            End If
                        ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                            If CType(objtemp1, ARCSEG).OnPointF(aPos, sngScale) Then
                                m_Pos = aPos
                                m_Step += 1
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos = pIntesect
                                m_Step += 1
                                bOK = True
                                Exit For
                            End If
                        End If
                    Next
                ElseIf m_Step = 2 Then
                    ' The second point of the combined-boundary pick. m_Step stays 2 until
                    ' CountPos3 accepts.
                    arrWaiBiXian = FindWaiBaoXian(arrHomes)
                    Dim bOK As Boolean = False
                    Dim pIntesect As PointF
                    For Each objtemp1 As Object In arrWaiBiXian
                        If objtemp1.GetType Is GetType(LINESEG) Then
                            If CType(objtemp1, LINESEG).OnPointF(aPos, sngScale) Then
                                m_Pos1 = aPos
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos1 = pIntesect
                                bOK = True
                                Exit For
                            End If
                        ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                            If CType(objtemp1, ARCSEG).OnPointF(aPos, sngScale) Then
                                m_Pos1 = aPos
                                bOK = True
                                Exit For
                            ElseIf CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                m_Pos1 = pIntesect
                                bOK = True
                                Exit For
                            End If
                        End If
                    Next
                    If bOK Then
                        Dim objTemp As cls_BuBanJin
                        objTemp = New cls_BuBanJin
                        frmBuBanJin.SetBuBanJinData(objTemp)
                        objTemp.arrPolyObj = arrWaiBiXian
                        ' On success both the step and the selection are reset. On rejection both
                        ' stay, so another second point can be tried.
                        If objTemp.CountPos3(m_Pos, m_Pos1) Then
                            arrGangJin.Add(objTemp)
                            m_Step = 0
                            arrHomes.Clear()
                        End If

                    End If
                End If
            ElseIf iBZFS = 5 And m_Step = 1 Then
                ' Mode 5 over the combined boundary: only arcs qualify, and the dialog default is
                ' worked out as in the single-polygon case.
                arrWaiBiXian = FindWaiBaoXian(arrHomes)
                Dim bOK As Boolean = False
                Dim pIntesect As PointF
                For Each objtemp1 As Object In arrWaiBiXian
                    Dim objTemp As cls_BuBanJin
                    If objtemp1.GetType Is GetType(ARCSEG) Then
                        If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                            bOK = True
                        End If
                    End If
                    If bOK Then

                        Dim fm As New Frm_LenDisPos
                        fm.txtLenDisPos.Text = Int(CType(objtemp1, ARCSEG).r / sngBiLiChi)
                        ' Cancel leaves m_Step at 1 and keeps arrHomes, so another arc can still
                        ' be chosen.
                        If fm.ShowDialog = DialogResult.Cancel Then fm.Dispose() : Exit Sub

                        objTemp = New cls_BuBanJin
                        frmBuBanJin.SetBuBanJinData(objTemp)
                        objTemp.arrPolyObj = arrWaiBiXian
                        objTemp.pCenter = CType(objtemp1, ARCSEG).pCenter
                        If objTemp.CountPos(m_Pos) Then
                            objTemp.iLenDisPos = Val(fm.txtLenDisPos.Text)
                            arrGangJin.Add(objTemp)
                            m_Step = 0
                            arrHomes.Clear()
                        End If
                        fm.Dispose()
                        fm = Nothing
                        Exit For
                    End If
                Next
            ElseIf iBZFS = 4 And m_Step = 1 Then
                ' Mode 4 over the combined boundary works like mode 5 without the dialog; the
                ' arc's pCenter goes to the new object.
                arrWaiBiXian = FindWaiBaoXian(arrHomes)
                Dim bOK As Boolean = False
                Dim pIntesect As PointF
                For Each objtemp1 As Object In arrWaiBiXian
                    Dim objTemp As cls_BuBanJin
                    If objtemp1.GetType Is GetType(ARCSEG) Then
                        If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                            bOK = True
                        End If
                    End If
                    If bOK Then
                        objTemp = New cls_BuBanJin
                        frmBuBanJin.SetBuBanJinData(objTemp)
                        objTemp.arrPolyObj = arrWaiBiXian
                        objTemp.pCenter = CType(objtemp1, ARCSEG).pCenter
                        If objTemp.CountPos(m_Pos) Then
                            arrGangJin.Add(objTemp)
                            m_Step = 0
                            arrHomes.Clear()
                        End If
                        Exit For
                    End If
                Next
            Else    '任意框选布筋
                ' Every other left click with iBZFW = 1 edits the selection: modes 0 and 1 always,
                ' and modes 2 to 5 while m_Step is 0. A click on a polygon toggles it and resets
                ' m_Lstep. A click outside all polygons leaves m_Lstep at 1, so the next click
                ' closes a selection box.
                m_Lstep += 1
                If m_Lstep = 1 Then
                    mStartP = aPos
                    Dim clsPoly As POLYEHOME
                    clsPoly = OnPolygonHome(aPos)
                    If clsPoly Is Nothing Then Exit Sub
                    If arrHomes.Count >= 1 Then
                        Dim bOK As Boolean = False
                        ' A click on an already selected polygon tries to remove it.
                        For Each objPoly As POLYEHOME In arrHomes
                            If objPoly Is clsPoly Then
                                bOK = True
                                ' Exit For follows each Remove, because changing an ArrayList
                                ' breaks the running For Each enumerator on its next step.
                                arrHomes.Remove(objPoly)
                                arrWaiBiXian = FindWaiBaoXian(arrHomes)
                                ' The removal is undone when the remaining boundary no longer
                                ' chains into one closed loop. For example, removing the middle of
                                ' three polygons in a row leaves two separate loops.
                                If Not bWaiBaoXianOK(arrWaiBiXian) Then
                                    MsgBox("删除楼板错误,无法连接多块楼板!", vbCritical, "错误")
                                    ' Re-adding appends the polygon at the end, so after a refused
                                    ' removal the order of arrHomes, and of the boundary built
                                    ' from it, can change.
                                    arrHomes.Add(objPoly)
                                End If
                                Exit For
                            End If
                        Next
                        If Not bOK Then
                            Dim bJJ As Boolean = False
                            For Each obj As Object In clsPoly.arrObj
                                ' A new polygon joins only if one of its edge objects is also held
                                ' by a selected polygon. FindXiangTong compares references, so
                                ' edges that only coincide in position do not connect.
                                If FindXiangTong(obj, clsPoly, arrHomes) Then
                                    bJJ = True
                                    Exit For
                                End If
                            Next
                            If Not bJJ Then
                                ' The refused polygon is not added; the selection stays as it was.
                                MsgBox("选择楼板错误,无法连接多块楼板!", vbCritical, "错误")
                            Else
                                arrHomes.Add(clsPoly)
                            End If
                        End If
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)

                    Else
                        ' The first polygon needs no adjacency check, and its own edge list serves
                        ' as the boundary.
                        arrHomes.Add(clsPoly)
                        arrWaiBiXian = clsPoly.arrObj
                    End If
                    m_Lstep = 0
                Else
                    ' Second click of a box selection: the rectangle from mStartP to this click is
                    ' drawn on g, and its pointLT and pointRB give the RectangleF.
                    Dim objRec As cls_Rectangle
                    objRec = New cls_Rectangle(mStartP, aPos, False)
                    CType(objRec.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect

                    objRec.Draw(g, SelShowMode.AllYiZhi, X, Y)

                    Dim rect As New RectangleF
                    rect.X = objRec.pointLT.X
                    rect.Y = objRec.pointLT.Y
                    rect.Width = objRec.pointRB.X - objRec.pointLT.X
                    rect.Height = objRec.pointRB.Y - objRec.pointLT.Y
                    ' The box replaces the whole selection with the polygons OnPolygonHome returns
                    ' for the rectangle. The adjacency check used for single clicks is not applied
                    ' here.
                    arrHomes.Clear()
                    arrHomes = OnPolygonHome(rect)
                    objRec = Nothing
                    m_Lstep = 0
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Handles a right click. With iBZFW = 0 it cancels. With iBZFW = 1 it either confirms the
    ''' polygon selection (m_Step 0 to 1), takes a pick as a left click would, or, for modes 0 and
    ''' 1, places the object over the whole selection.
    ''' </summary>
    Public Sub RButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        iBZFW = frmBuBanJin.GetBuZhiFanWei
        Dim iBZFS As Integer = frmBuBanJin.GetBuZhiFangShi

        ' Everything is reset, including arrHomes, so switching iBZFW later starts clean.
        If iBZFW = 0 Then
            m_Step = 0
            clsPolyHome = Nothing
            arrHomes.Clear()
        ElseIf iBZFW = 1 Then
            ' Any open box corner is dropped, so the next left click starts a fresh toggle or box.
            m_Lstep = 0
            ' Nothing is selected, so there is nothing to confirm; the pick state is reset.
            If arrHomes.Count <= 0 Then m_Step = 0 : clsPolyHome = Nothing : Exit Sub
            Dim clsPoly As POLYEHOME
            clsPoly = OnPolygonHome(aPos)
            ' A right click outside every polygon abandons the whole selection.
            If clsPoly Is Nothing Then m_Step = 0 : clsPolyHome = Nothing : arrHomes.Clear() : Exit Sub
            ' Modes 0 and 1 finish here. The right click must land inside a selected polygon, and
            ' its position goes to CountPos together with the combined boundary. A click on an
            ' unselected polygon discards the selection instead.
            If iBZFS = 0 Or iBZFS = 1 Then
                If clsPoly IsNot Nothing Then
                    Dim bOK As Boolean = False
                    For Each objPoly As POLYEHOME In arrHomes
                        If objPoly Is clsPoly Then
                            bOK = True
                            Exit For
                        End If
                    Next
                    If Not bOK Or clsPoly Is Nothing Then
                        m_Step = 0
                        clsPolyHome = Nothing
                        arrHomes.Clear()
                    Else
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)
                        Dim objTemp As cls_BuBanJin
                        objTemp = New cls_BuBanJin
                        frmBuBanJin.SetBuBanJinData(objTemp)
                        objTemp.arrPolyObj = arrWaiBiXian
                        ' On rejection arrHomes is kept, so another right click can retry.
                        If objTemp.CountPos(aPos) Then
                            arrGangJin.Add(objTemp)
                            arrHomes.Clear()
                        End If
                    End If
                Else
                    arrHomes.Clear()
                End If
            ElseIf iBZFS = 2 Then
                If clsPoly IsNot Nothing Then
                    ' Moving from step 0 to 1 needs a right click inside a selected polygon, and
                    ' that position becomes m_Pos. A click on an unselected polygon is ignored.
                    If m_Step = 0 Then
                        Dim bOK As Boolean = False
                        For Each objPoly As POLYEHOME In arrHomes
                            If objPoly Is clsPoly Then
                                bOK = True
                                Exit For
                            End If
                        Next
                        If Not bOK Then
                            Exit Sub
                        End If
                        m_Pos = aPos
                        m_Step += 1
                    ElseIf m_Step = 1 Then
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)
                        Dim bOK As Boolean = False
                        Dim pIntesect As PointF
                        For Each objtemp1 As Object In arrWaiBiXian
                            Dim objTemp As cls_BuBanJin
                            If objtemp1.GetType Is GetType(LINESEG) Then
                                If CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    bOK = True
                                End If
                            ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                                If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    bOK = True
                                End If
                            End If
                            If bOK Then
                                objTemp = New cls_BuBanJin
                                frmBuBanJin.SetBuBanJinData(objTemp)
                                objTemp.arrPolyObj = arrWaiBiXian
                                objTemp.objPingXing = objtemp1
                                If objTemp.CountPos(m_Pos) Then
                                    arrGangJin.Add(objTemp)
                                    arrHomes.Clear()
                                    m_Step = 0
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Else
                    m_Step = 0
                    arrHomes.Clear()
                End If
            ElseIf iBZFS = 3 Then
                If clsPoly IsNot Nothing Then
                    ' Mode 3 only needs the confirming click to be inside a selected polygon; no
                    ' point is stored, because both points come from boundary edges.
                    If m_Step = 0 Then
                        Dim bOK As Boolean = False
                        For Each objPoly As POLYEHOME In arrHomes
                            If objPoly Is clsPoly Then
                                bOK = True
                                Exit For
                            End If
                        Next
                        If Not bOK Then
                            Exit Sub
                        End If
                        m_Step += 1
                    ElseIf m_Step = 1 Then
                        ' First boundary point by right click, taken with the same
                        ' OnPointF-then-OnMeF order as the left-click path.
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)
                        Dim bOK As Boolean = False
                        Dim pIntesect As PointF
                        For Each objtemp1 As Object In arrWaiBiXian
                            If objtemp1.GetType Is GetType(LINESEG) Then
                                If CType(objtemp1, LINESEG).OnPointF(aPos, sngScale) Then
                                    m_Pos = aPos
                                    m_Step += 1
                                    bOK = True
                                    Exit For
                                ElseIf CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    m_Pos = pIntesect
                                    m_Step += 1
                                    bOK = True
                                    Exit For
                                End If
                            ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                                If CType(objtemp1, ARCSEG).OnPointF(aPos, sngScale) Then
                                    m_Pos = aPos
                                    m_Step += 1
                                    bOK = True
                                    Exit For
                                ElseIf CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    m_Pos = pIntesect
                                    m_Step += 1
                                    bOK = True
                                    Exit For
                                End If
                            End If
                        Next
                    ElseIf m_Step = 2 Then
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)
                        Dim bOK As Boolean = False
                        Dim pIntesect As PointF
                        For Each objtemp1 As Object In arrWaiBiXian
                            If objtemp1.GetType Is GetType(LINESEG) Then
                                If CType(objtemp1, LINESEG).OnPointF(aPos, sngScale) Then
                                    m_Pos1 = aPos
                                    ' m_Step goes back to 0 as soon as the second point is found,
                                    ' before CountPos3 runs. A rejected pair still ends the
                                    ' sequence, while arrHomes stays selected.
                                    m_Step = 0
                                    bOK = True
                                    Exit For
                                ElseIf CType(objtemp1, LINESEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    m_Pos1 = pIntesect
                                    m_Step = 0
                                    bOK = True
                                    Exit For
                                End If
                            ElseIf objtemp1.GetType Is GetType(ARCSEG) Then
                                If CType(objtemp1, ARCSEG).OnPointF(aPos, sngScale) Then
                                    m_Pos1 = aPos
                                    m_Step = 0
                                    bOK = True
                                    Exit For
                                ElseIf CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    m_Pos1 = pIntesect
                                    m_Step = 0
                                    bOK = True
                                    Exit For
                                End If
                            End If
                        Next
                        If bOK Then
                            Dim objTemp As cls_BuBanJin
                            objTemp = New cls_BuBanJin
                            frmBuBanJin.SetBuBanJinData(objTemp)
                            objTemp.arrPolyObj = arrWaiBiXian
                            If objTemp.CountPos3(m_Pos, m_Pos1) Then
                                arrGangJin.Add(objTemp)
                                m_Step = 0
                                arrHomes.Clear()
                            End If
                        End If
                    End If
                Else
                    m_Step = 0
                    arrHomes.Clear()
                End If
            ElseIf iBZFS = 5 Then
                If clsPoly IsNot Nothing Then
                    ' Same confirmation as mode 2: the right click inside a selected polygon sets
                    ' m_Pos and step 1.
                    If m_Step = 0 Then
                        Dim bOK As Boolean = False
                        For Each objPoly As POLYEHOME In arrHomes
                            If objPoly Is clsPoly Then
                                bOK = True
                                Exit For
                            End If
                        Next
                        If Not bOK Then
                            Exit Sub
                        End If
                        m_Pos = aPos
                        m_Step += 1
                    ElseIf m_Step = 1 Then
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)
                        Dim bOK As Boolean = False
                        Dim pIntesect As PointF
                        For Each objtemp1 As Object In arrWaiBiXian
                            If objtemp1.GetType Is GetType(ARCSEG) Then
                                If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    bOK = True
                                End If
                            End If
                            If bOK Then

                                ' Same dialog as the left-click path; Cancel keeps step 1 and the
                                ' selection.
                                Dim fm As New Frm_LenDisPos
                                fm.txtLenDisPos.Text = Int(CType(objtemp1, ARCSEG).r / sngBiLiChi)
                                If fm.ShowDialog = DialogResult.Cancel Then fm.Dispose() : Exit Sub

                                Dim objTemp As cls_BuBanJin
                                objTemp = New cls_BuBanJin
                                frmBuBanJin.SetBuBanJinData(objTemp)
                                objTemp.arrPolyObj = arrWaiBiXian
                                objTemp.pCenter = CType(objtemp1, ARCSEG).pCenter
                                If objTemp.CountPos(m_Pos) Then
                                    objTemp.iLenDisPos = Val(fm.txtLenDisPos.Text)
                                    arrGangJin.Add(objTemp)
                                    m_Step = 0
                                    arrHomes.Clear()
                                End If
                                fm.Dispose()
                                fm = Nothing
                                Exit For
                            End If
                        Next
                    End If
                Else
                    m_Step = 0
                    arrHomes.Clear()
                End If

            ElseIf iBZFS = 4 Then
                If clsPoly IsNot Nothing Then
                    ' Same confirmation as mode 2, keeping the click as m_Pos for CountPos.
                    If m_Step = 0 Then
                        Dim bOK As Boolean = False
                        For Each objPoly As POLYEHOME In arrHomes
                            If objPoly Is clsPoly Then
                                bOK = True
                                Exit For
                            End If
                        Next
                        If Not bOK Then
                            Exit Sub
                        End If
                        m_Pos = aPos
                        m_Step += 1
                    ElseIf m_Step = 1 Then
                        ' Only arcs of the combined boundary qualify; the first arc OnMeF accepts
                        ' supplies pCenter.
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)
                        Dim bOK As Boolean = False
                        Dim pIntesect As PointF
                        For Each objtemp1 As Object In arrWaiBiXian
                            If objtemp1.GetType Is GetType(ARCSEG) Then
                                If CType(objtemp1, ARCSEG).OnMeF(aPos, sngScale, pIntesect) Then
                                    bOK = True
                                End If
                            End If
                            If bOK Then
                                Dim objTemp As cls_BuBanJin
                                objTemp = New cls_BuBanJin
                                frmBuBanJin.SetBuBanJinData(objTemp)
                                objTemp.arrPolyObj = arrWaiBiXian
                                objTemp.pCenter = CType(objtemp1, ARCSEG).pCenter
                                If objTemp.CountPos(m_Pos) Then
                                    arrGangJin.Add(objTemp)
                                    m_Step = 0
                                    arrHomes.Clear()
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Else
                    m_Step = 0
                    arrHomes.Clear()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gives pointer feedback at aPos. After a full repaint of picDrawBoard it sets DrawMode on
    ''' candidate edges, draws markers, previews and the selection rectangle on g, and updates
    ''' labTS. It adds nothing to arrGangJin and never changes arrHomes.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        ' Refresh repaints at once, which erases the temporary drawing from the previous event
        ' before anything new is drawn on g.
        picDrawBoard.Refresh()

        iBZFW = frmBuBanJin.GetBuZhiFanWei
        Dim iBZFS As Integer = frmBuBanJin.GetBuZhiFangShi

        If iBZFW = 0 Then

            ' Edges are highlighted only in the steps that wait for an edge pick. And binds
            ' tighter than Or, so each mode and step pair is tested as written.
            If (iBZFS = 2 And m_Step = 1) Or (iBZFS = 3 And m_Step >= 1 _
                Or (iBZFS = 5 And m_Step = 1) Or (iBZFS = 4 And m_Step = 1)) Then

                If clsPolyHome Is Nothing Then Exit Sub

                For Each objP As Object In clsPolyHome.arrObj
                    If objP.GetType Is GetType(LINESEG) Then
                        Dim pIntersect As PointF
                        ' In mode 3, an OnPointF hit also gets a filled marker at the pointer.
                        ' Line edges are marked Selected only for modes 2 and 3, because modes 4
                        ' and 5 accept only arcs; arcs are marked Selected in every listed mode.
                        If CType(objP, LINESEG).OnPointF(aPos, sngScale) And iBZFS = 3 Then
                            FillOnPointRect(g, aPos, X, Y, sngScale)
                            CType(objP, LINESEG).DrawMode = GraphicDrawMode.Selected
                        ElseIf CType(objP, LINESEG).OnMeF(aPos, sngScale, pIntersect) Then
                            If iBZFS = 2 Or iBZFS = 3 Then
                                CType(objP, LINESEG).DrawMode = GraphicDrawMode.Selected
                            Else
                                CType(objP, LINESEG).DrawMode = GraphicDrawMode.Home
                            End If
                        Else
                            CType(objP, LINESEG).DrawMode = GraphicDrawMode.Home
                        End If
                    ElseIf objP.GetType Is GetType(ARCSEG) Then
                        Dim pIntersect As PointF
                        If CType(objP, ARCSEG).OnPointF(aPos, sngScale) And iBZFS = 3 Then
                            FillOnPointRect(g, aPos, X, Y, sngScale)
                            CType(objP, ARCSEG).DrawMode = GraphicDrawMode.Selected
                        ElseIf CType(objP, ARCSEG).OnMeF(aPos, sngScale, pIntersect) Then
                            CType(objP, ARCSEG).DrawMode = GraphicDrawMode.Selected
                        Else
                            CType(objP, ARCSEG).DrawMode = GraphicDrawMode.Home
                        End If
                    End If
                Next
                ' At step 2 of mode 3, a throwaway cls_BuBanJin built from m_Pos and the raw
                ' pointer previews the result. It is drawn only if CountPos3 accepts and is never
                ' added to arrGangJin.
                If iBZFS = 3 And m_Step = 2 Then
                    Dim objTemp As cls_BuBanJin
                    objTemp = New cls_BuBanJin
                    frmBuBanJin.SetBuBanJinData(objTemp)
                    If objTemp.CountPos3(m_Pos, aPos) Then
                        objTemp.Draw(g, SelShowMode.AllYiZhi, X, Y)
                    End If
                    objTemp = Nothing
                End If
            Else
                ' Here MouseMove can reassign clsPolyHome. LButtonDown sets it again on the next
                ' click in modes 0 and 1, and at step 0 in the other modes.
                Dim clsPoly As POLYEHOME = OnPolygonHome(aPos)
                If clsPoly IsNot Nothing Then
                    If clsPolyHome Is clsPoly Then
                        clsPolyHome = Nothing
                    Else
                        clsPolyHome = clsPoly
                    End If
                Else
                    clsPolyHome = Nothing
                End If
            End If
            ' The prompt follows iBZFS and m_Step. Modes 2, 4 and 5 have no step-2 text because
            ' they finish at step 1; an unmatched pair keeps the previous text.
            Select Case iBZFS
                Case 0
                    labTS.Text = "单击左键选择并完成需要布置水平筋的单楼板"
                Case 1
                    labTS.Text = "单击左键选择并完成需要布置竖直筋的单楼板"
                Case 2
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择需要布筋的单楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择钢筋对应的平行边支座"
                    End If
                Case 3
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择需要布筋的单楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择钢筋对应的在支座上第一点"
                    ElseIf m_Step = 2 Then
                        labTS.Text = "单击左键选择钢筋对应的在支座上第二点"
                    End If
                Case 4
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择需要布筋的单楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择弧型钢筋对应的弧型支座"
                    End If
                Case 5
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择需要布筋的单楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择放射型钢筋对应的弧型支座"
                    End If

            End Select
        ElseIf iBZFW = 1 Then

            ' Same highlighting as above, applied to the outer boundary of the whole selection
            ' instead of one polygon.
            If iBZFS = 2 And m_Step = 1 Or (iBZFS = 3 And m_Step >= 1 Or (iBZFS = 4 And m_Step = 1) Or (iBZFS = 5 And m_Step = 1)) Then
                ' Rebuilding the boundary sets every edge in arrHomes back to Home or Normal. This
                ' clears the last move's highlights before the loop marks the edge under the
                ' pointer.
                arrWaiBiXian = FindWaiBaoXian(arrHomes)
                For Each objP As Object In arrWaiBiXian
                    If objP.GetType Is GetType(LINESEG) Then
                        Dim pIntersect As PointF
                        If CType(objP, LINESEG).OnPointF(aPos, sngScale) And iBZFS = 3 Then
                            FillOnPointRect(g, aPos, X, Y, sngScale)
                            CType(objP, LINESEG).DrawMode = GraphicDrawMode.Selected
                        ElseIf CType(objP, LINESEG).OnMeF(aPos, sngScale, pIntersect) Then
                            If iBZFS = 2 Or iBZFS = 3 Then
                                CType(objP, LINESEG).DrawMode = GraphicDrawMode.Selected
                            Else
                                CType(objP, LINESEG).DrawMode = GraphicDrawMode.Home
                            End If
                        Else
                            CType(objP, LINESEG).DrawMode = GraphicDrawMode.Home
                        End If
                    ElseIf objP.GetType Is GetType(ARCSEG) Then
                        Dim pIntersect As PointF
                        If CType(objP, ARCSEG).OnPointF(aPos, sngScale) And iBZFS = 3 Then
                            FillOnPointRect(g, aPos, X, Y, sngScale)
                            CType(objP, ARCSEG).DrawMode = GraphicDrawMode.Selected
                        ElseIf CType(objP, ARCSEG).OnMeF(aPos, sngScale, pIntersect) Then
                            CType(objP, ARCSEG).DrawMode = GraphicDrawMode.Selected
                        Else
                            CType(objP, ARCSEG).DrawMode = GraphicDrawMode.Home
                        End If
                    End If
                Next
                ' Preview of the mode 3 result from m_Pos to the pointer, drawn only if CountPos3
                ' accepts; nothing is kept.
                If iBZFS = 3 And m_Step = 2 Then
                    Dim objTemp As cls_BuBanJin
                    objTemp = New cls_BuBanJin
                    frmBuBanJin.SetBuBanJinData(objTemp)
                    objTemp.CountPos3(m_Pos, aPos)
                    If objTemp.CountPos3(m_Pos, aPos) Then
                        objTemp.Draw(g, SelShowMode.AllYiZhi, X, Y)
                    End If
                    objTemp = Nothing
                End If
            Else
                ' Otherwise the selection the next click would produce is previewed in arrRe,
                ' without touching arrHomes.
                Dim arrRe As New ArrayList
                ' While a box is open (m_Lstep = 1), the rectangle from mStartP to the pointer is
                ' drawn. FindWaiBaoXian is called only for its DrawMode side effect, which marks
                ' the boundary of the polygons inside.
                If m_Lstep = 1 Then
                    Dim rect As RectangleF
                    Dim p As PointF = mStartP
                    Dim objRec As cls_Rectangle
                    objRec = New cls_Rectangle(mStartP, aPos, False)
                    CType(objRec.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
                    objRec.Draw(g, SelShowMode.AllYiZhi, X, Y)
                    rect.X = objRec.pointLT.X
                    rect.Y = objRec.pointLT.Y
                    rect.Width = objRec.pointRB.X - objRec.pointLT.X
                    rect.Height = objRec.pointRB.Y - objRec.pointLT.Y
                    arrRe = OnPolygonHome(rect)
                    FindWaiBaoXian(arrRe)
                    objRec = Nothing
                Else
                    Dim clsPoly As POLYEHOME = OnPolygonHome(aPos)
                    ' arrRe starts as a copy of the selection list, so adding the hovered polygon
                    ' below leaves arrHomes unchanged.
                    For Each obj As Object In arrHomes
                        arrRe.Add(obj)
                    Next
                    If clsPoly IsNot Nothing Then
                        If arrRe.Count >= 1 Then
                            Dim bOK As Boolean = False
                            For Each objPoly As POLYEHOME In arrRe
                                If objPoly Is clsPoly Then
                                    bOK = True
                                    Exit For
                                End If
                            Next
                            ' The hovered polygon is previewed only if a click would add it: not
                            ' yet selected and sharing an edge object. An already selected polygon
                            ' is not shown as removed.
                            If Not bOK Then
                                Dim bJJ As Boolean = False
                                For Each obj As Object In clsPoly.arrObj
                                    If FindXiangTong(obj, clsPoly, arrRe) Then
                                        bJJ = True
                                        Exit For
                                    End If
                                Next
                                If Not bJJ Then
                                Else
                                    arrRe.Add(clsPoly)
                                End If
                            End If
                        Else
                            arrRe.Add(clsPoly)
                        End If
                        FindWaiBaoXian(arrRe)
                    End If

                End If
            End If
            ' Same prompts for iBZFW = 1. The step-0 texts also say that a right click ends the
            ' polygon or placement selection.
            Select Case iBZFS
                Case 0
                    labTS.Text = "单击左键选择加入需要布置水平筋的单楼板，单击右键完成布置钢筋"
                Case 1
                    labTS.Text = "单击左键选择加入需要布置竖直筋的单楼板，单击右键完成布置钢筋"
                Case 2
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择加入需要布筋的单楼板，单击右键完成选择楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择钢筋对应的平行边支座"
                    End If
                Case 3
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择加入需要布筋的单楼板，单击右键完成选择楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择钢筋对应的在支座上第一点"
                    ElseIf m_Step = 2 Then
                        labTS.Text = "单击左键选择钢筋对应的在支座上第二点"
                    End If
                Case 4
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择加入需要布筋的单楼板，单击右键完成选择楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择弧型钢筋对应的弧型支座"
                    End If
                Case 5
                    If m_Step = 0 Then
                        labTS.Text = "单击左键选择加入需要布筋的单楼板，单击右键完成选择楼板"
                    ElseIf m_Step = 1 Then
                        labTS.Text = "单击左键选择放射型钢筋对应的弧型支座"
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Gathers every edge of the polygons in arrHomes into one list, noting the first LINESEG and
    ''' the first ARCSEG met. It then builds a probe line near that first line and passes both to
    ''' GetWaiBiXian.
    ''' </summary>
    Private Function GetWaiBaoHome() As POLYEHOME
        Dim arrObjTemp As New ArrayList
        Dim objWaiBao As POLYEHOME
        Dim objArcS As ARCSEG
        Dim objLineS As LINESEG
        For Each clsPoly As POLYEHOME In arrHomes
            For Each objTemp As Object In clsPoly.arrObj
                arrObjTemp.Add(objTemp)
                If objTemp.GetType Is GetType(LINESEG) Then
                    If objLineS Is Nothing Then objLineS = CType(objTemp, LINESEG)
                ElseIf objTemp.GetType Is GetType(ARCSEG) Then
                    If objArcS Is Nothing Then objArcS = CType(objTemp, ARCSEG)
                End If
            Next
        Next
        Dim LineTemp As New LINESEG
        If objLineS IsNot Nothing Then
            ' The tests use signed differences, so the first branch takes any line whose s.X is
            ' not more than 1 above e.X. For example, s = (5,0) and e = (5,100) give 0 ≤ 1 and a
            ' probe from (-5,50) to (15,0).
            If objLineS.s.X - objLineS.e.X <= 1 Then
                LineTemp.s.Y = (objLineS.s.Y + objLineS.e.Y) / 2
                LineTemp.s.X = objLineS.s.X - 10
                LineTemp.e.Y = objLineS.s.Y
                LineTemp.e.X = objLineS.s.X + 10
            ElseIf objLineS.s.Y - objLineS.e.Y <= 1 Then
                LineTemp.s.X = (objLineS.s.X + objLineS.e.X) / 2
                LineTemp.s.Y = objLineS.s.Y - 10
                LineTemp.e.X = objLineS.s.X
                LineTemp.e.Y = objLineS.s.Y + 10
            Else
                LineTemp.s.Y = (objLineS.s.Y + objLineS.e.Y) / 2
                LineTemp.s.X = (objLineS.s.X + objLineS.e.X) / 2
                LineTemp.e.Y = objLineS.s.Y
                LineTemp.e.X = objLineS.s.X + 10
            End If
            Dim objTemp As Object
            objTemp = GetWaiBiXian(arrObjTemp, LineTemp)

        End If
        Return objWaiBao
    End Function
    ''' <summary>
    ''' Intersects the probe L with each LINESEG and ARCSEG in arrObj. An intersection is kept only
    ''' when OnLine or OnArc places it on the segment. The object whose point wins the comparison
    ''' with Intersect2 is returned: X is compared when tmpIsH is True, Y otherwise.
    ''' </summary>
    Private Function GetWaiBiXian(ByRef arrObj As ArrayList, ByVal L As LINESEG) As Object
        Dim tmpIsH As Boolean = False
        ' tmpIsH is a signed test: True only when L.s.X exceeds L.e.X by more than 1.
        If L.s.X - L.e.X <= 1 Then
            tmpIsH = False
        Else
            tmpIsH = True
        End If
        Dim Intersect1, IntersectTemp, Intersect2 As PointF
        Intersect2.X = Single.MinValue
        Intersect2.Y = Single.MinValue
        Dim objTemp As Object
        For Each obj As Object In arrObj
            If obj.GetType Is GetType(LINESEG) Then
                If LineIntersect(L, CType(obj, LINESEG), Intersect1) Then
                    If OnLine(CType(obj, LINESEG).s, CType(obj, LINESEG).e, Intersect1) Then
                        If tmpIsH Then
                            If Intersect2.X > Intersect1.X Then
                                Intersect2 = Intersect1
                                objTemp = obj
                            End If
                        Else
                            If Intersect2.Y > Intersect1.Y Then
                                Intersect2 = Intersect1
                                objTemp = obj
                            End If
                        End If

                    End If
                End If
            ElseIf obj.GetType Is GetType(ARCSEG) Then
                ' ClPoint1 returns two points, Intersect1 and IntersectTemp. Each is checked with
                ' OnArc separately, so either can become the result.
                If ClPoint1(CType(obj, ARCSEG).pCenter, CType(obj, ARCSEG).r, L, Intersect1, IntersectTemp) Then
                    If OnArc(CType(obj, ARCSEG), Intersect1) Then
                        If tmpIsH Then
                            If Intersect2.X > Intersect1.X Then
                                Intersect2 = Intersect1
                                objTemp = obj
                            End If
                        Else
                            If Intersect2.Y > Intersect1.Y Then
                                Intersect2 = Intersect1
                                objTemp = obj
                            End If
                        End If

                    End If
                    If OnArc(CType(obj, ARCSEG), IntersectTemp) Then
                        If tmpIsH Then
                            If Intersect2.X > IntersectTemp.X Then
                                Intersect2 = IntersectTemp
                                objTemp = obj
                            End If
                        Else
                            If Intersect2.Y > IntersectTemp.Y Then
                                Intersect2 = IntersectTemp
                                objTemp = obj
                            End If
                        End If

                    End If
                End If
            End If
        Next

        ' Returns Nothing when no candidate ever replaced the starting Intersect2.
        Return objTemp
    End Function

    '通过arrHome组成的图形求外边线
    'arrHome: arraylist of PolyEHome
    'Return: ArrayList 
    Private Function FindWaiBaoXian(ByVal arrHome As ArrayList) As ArrayList
        ' An edge counts as outer when no other polygon in arrHome holds the same object. Two
        ' squares sharing one edge object have 7 distinct edges and give 6. The list follows
        ' polygon order and then edge order, so it is not chained end to end.
        Dim arrWaiBao As New ArrayList
        For Each obj As POLYEHOME In arrHome
            For Each objTemp As Object In obj.arrObj
                If objTemp.GetType Is GetType(LINESEG) Then
                    If Not FindXiangTong(objTemp, obj, arrHome) Then
                        arrWaiBao.Add(objTemp)
                        ' Each edge's DrawMode is also set, Home for outer and Normal for shared,
                        ' which is why some callers discard the returned list.
                        CType(objTemp, LINESEG).DrawMode = GraphicDrawMode.Home
                    Else
                        CType(objTemp, LINESEG).DrawMode = GraphicDrawMode.Normal
                    End If
                ElseIf objTemp.GetType Is GetType(ARCSEG) Then
                    If Not FindXiangTong(objTemp, obj, arrHome) Then
                        arrWaiBao.Add(objTemp)
                        CType(objTemp, ARCSEG).DrawMode = GraphicDrawMode.Home
                    Else
                        CType(objTemp, ARCSEG).DrawMode = GraphicDrawMode.Normal
                    End If
                End If
            Next
        Next
        Return arrWaiBao
    End Function
    '  查找对象是否属于clsPH的相同对象
    Private Function FindXiangTong(ByRef obj As Object, ByRef clsPH As POLYEHOME, ByRef arrHome As ArrayList) As Boolean

        ' Compares references with Is. Returns True if any polygon other than clsPH holds this
        ' very object; an empty arrHome gives False.
        For Each objTemp As POLYEHOME In arrHome
            ' clsPH itself is skipped, so an edge that only its own polygon holds is never
            ' reported as shared.
            If objTemp IsNot clsPH Then
                For Each objTemp1 As Object In objTemp.arrObj
                    If obj Is objTemp1 Then
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function
    '判断外包线是否合法
    ' arrWBX:外包线集合 
    ' Return:True or False
    Private Function bWaiBaoXianOK(ByRef arrWBX As ArrayList) As Boolean
        ' Nothing or an empty list counts as valid, so removing the last selected polygon is
        ' always allowed.
        If arrWBX Is Nothing Then Return True
        If arrWBX.Count <= 0 Then Return True
        Dim pStartWBX As PointF   '第一段线首点
        Dim pEndWBX As PointF     '第一段线尾点
        ' iCount counts the segments walked, starting with arrWBX(0); iWBXLen is the total that
        ' must be reached.
        Dim iWBXLen As Integer = arrWBX.Count
        Dim iCount As Integer = 1
        Dim objP As Object
        objP = arrWBX(0)
        If objP.GetType Is GetType(ARCSEG) Then
            pStartWBX = CType(objP, ARCSEG).s
            pEndWBX = CType(objP, ARCSEG).e
        ElseIf objP.GetType Is GetType(LINESEG) Then
            pStartWBX = CType(objP, LINESEG).s
            pEndWBX = CType(objP, LINESEG).e
        End If
        Do While True
            ' The walk ends when the free end comes back within 1 unit of the first start point.
            ' It is valid only if every segment was visited: a square closes with iCount = 4 of 4,
            ' while two separate squares close after 4 of 8.
            If DistPtoP(pEndWBX, pStartWBX) <= 1 Then   '如果线条从尾点和首点相接则跳出来
                If iCount = iWBXLen Then
                    Return True
                Else
                    Return False
                End If
            End If
            ' FindObjPointf excludes only the segment just used. A dead end, where no other
            ' segment touches the free end within 1 unit, returns False.
            objP = FindObjPointf(pEndWBX, objP, arrWBX)
            If objP Is Nothing Then
                Return False
            End If
            ' The next segment may run either way, so whichever endpoint touches pEndWBX is
            ' matched and the other becomes the new free end.
            If objP.GetType Is GetType(ARCSEG) Then
                If DistPtoP(CType(objP, ARCSEG).s, pEndWBX) <= 1 Then
                    pEndWBX = CType(objP, ARCSEG).e
                ElseIf DistPtoP(CType(objP, ARCSEG).e, pEndWBX) <= 1 Then
                    pEndWBX = CType(objP, ARCSEG).s
                End If
            ElseIf objP.GetType Is GetType(LINESEG) Then
                If DistPtoP(CType(objP, LINESEG).s, pEndWBX) <= 1 Then
                    pEndWBX = CType(objP, LINESEG).e
                ElseIf DistPtoP(CType(objP, LINESEG).e, pEndWBX) <= 1 Then
                    pEndWBX = CType(objP, LINESEG).s
                End If
            End If
            iCount = iCount + 1
        Loop
    End Function
    'Find Object whose start point==p
    'return the Obj whose start point =p or end ==p 
    Private Function FindObjPointf(ByVal p As PointF, ByRef obj As Object, ByRef arrWBX As ArrayList) As Object
        ' Returns the first segment in arrWBX order, other than obj (by reference), with s or e
        ' within 1 unit of p; s is checked before e. Returns Nothing if there is none.
        Dim objTemp As Object
        For Each objTemp In arrWBX
            If objTemp IsNot obj Then
                If objTemp.GetType Is GetType(ARCSEG) Then
                    If DistPtoP(CType(objTemp, ARCSEG).s, p) <= 1 Then
                        Return objTemp
                    End If
                    If DistPtoP(CType(objTemp, ARCSEG).e, p) <= 1 Then
                        Return objTemp
                    End If
                ElseIf objTemp.GetType Is GetType(LINESEG) Then
                    If DistPtoP(CType(objTemp, LINESEG).s, p) <= 1 Then
                        Return objTemp
                    End If
                    If DistPtoP(CType(objTemp, LINESEG).e, p) <= 1 Then
                        Return objTemp
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Places frmBuBanJin at P and shows it modelessly, so it stays open while the mouse handlers
    ''' read its settings on every event.
    ''' </summary>
    Public Sub ShowFrmBuBanJin(ByVal P As Point)
        frmBuBanJin.Location = P
        frmBuBanJin.Show()

    End Sub
End Class
