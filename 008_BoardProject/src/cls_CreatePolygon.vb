''' <summary>
''' Builds a polygon one point at a time from mouse clicks or typed distances, drawing each new edge
''' as a temporary line until the last point lands near the first, then passes the finished point
''' array to the shared shape list. LButtonDown and InputLinePos both append to mFormPoint and
''' arrTempPolygon, and m_step counts the points held. RButtonDown takes back one point. MouseMove
''' draws the rubber-band edge to the cursor and looks for a snap target, which it keeps in selObj.
''' InputLinePos then uses that target to place a point at a typed distance along a segment.
''' </summary>
<Serializable()> Public Class cls_CreatePolygon
    Inherits cls_Base
    ''' <summary>
    ''' Number of points placed for the polygon in progress; it indexes mFormPoint, so slots at or
    ''' beyond m_step are stale after an undo or a completed polygon.
    ''' </summary>
    Private m_step As Integer = 0
    ''' <summary>
    ''' Vertices in click order; ReDim Preserve makes a new array for each point, so a finished
    ''' cls_Polygon keeps its own array while this field is reused for the next shape.
    ''' </summary>
    Private mFormPoint() As PointF
    ''' <summary>
    ''' Last snap target found by MouseMove and read by InputLinePos, which acts only on a LINESEG.
    ''' </summary>
    Private selObj As Object

    ''' <summary>
    ''' Adds a clicked point after OnTuYuanPointF has handled snapping, and draws the edge from the
    ''' previous point once there are at least two points. From the fourth point on it tries to
    ''' close the polygon, so a closed shape needs three distinct corners plus the closing click.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        '调整区域坐标点
        OnTuYuanPointF(aPos, sngScale)
        '记录点
        m_step += 1
        ReDim Preserve mFormPoint(m_step - 1)
        mFormPoint(m_step - 1) = aPos

        '画线
        Select Case m_step
            Case 1
            Case 2
                Dim tLine As New cls_Line(mFormPoint(m_step - 2), mFormPoint((m_step - 1)), False)   '只求边线
                tLine.Draw(g, cls_Base.SelShowMode.OnlyMe, X, Y)
                arrTempPolygon.Add(tLine)
            Case 3
                Dim tLine As New cls_Line(mFormPoint(m_step - 2), mFormPoint((m_step - 1)), False)   '只求边线
                tLine.Draw(g, cls_Base.SelShowMode.OnlyMe, X, Y)
                arrTempPolygon.Add(tLine)
            Case Else
                Dim tLine As New cls_Line(mFormPoint(m_step - 2), mFormPoint((m_step - 1)), False)   '只求边线
                tLine.Draw(g, cls_Base.SelShowMode.OnlyMe, X, Y)
                arrTempPolygon.Add(tLine)
                tLine = Nothing
                '判断是否可以画区域
                If Judge() Then
                    ' Judge has already moved the last point onto the first, so the edge list
                    ' built from this array ends exactly at its start.
                    Dim clsMyPolygon As New cls_Polygon(mFormPoint, True)
                    clsTuYuans.AddTuYuan(clsMyPolygon, sngScale) '加入区域列表
                    arrTempPolygon.Clear()
                    ' Resetting the count makes the next click start a new polygon; the old array
                    ' is left as it is and replaced on that click.
                    m_step = 0
                    Call clsCreateHome.CreateAllHome()
                End If
        End Select
    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim tLine1 As cls_Line
        ' The repaint erases the rubber-band line from the previous move before the new one is
        ' drawn.
        picDrawBoard.Refresh()

        '求出动态多边形线
        Select Case m_step
            Case 0
            Case Else
                ' Rubber-band edge from the last placed point to the cursor; nothing is drawn
                ' before the first click.
                tLine1 = New cls_Line(mFormPoint(m_step - 1), aPos, False)
                tLine1.Draw(g, cls_Base.SelShowMode.OnlyMe, X, Y)
        End Select

        ' Endpoint snapping comes first: when it finds something, the point is highlighted, the
        ' length readout is shown and the method ends without testing segments.
        selObj = OnTuYuanPointF(aPos, sngScale)
        Dim r As RectangleF
        If selObj IsNot Nothing Then
            FillOnPointRect(g, aPos, X, Y, sngScale)
            Using lg As Graphics = picDrawBoard.CreateGraphics
                DrawLenDis(lg, selObj, aPos, X, Y)
            End Using
            Exit Sub
        Else
            ' With no snap target, the cursor is still tested against the polygon's first point so
            ' the spot that closes the shape is shown.
            If arrTempPolygon.Count > 0 Then
                r = New RectangleF
                Dim tL As cls_Line = arrTempPolygon(0)
                Dim p As PointF = tL.mStartP
                ' Square of side 4/sngScale centred on the first point; at sngScale 2 it reaches
                ' one unit either side.
                r.X = p.X - 2 / sngScale
                r.Y = p.Y - 2 / sngScale
                r.Width = 4 / sngScale
                r.Height = 4 / sngScale
                If r.Contains(aPos) Then
                    FillOnPointRect(g, aPos, X, Y, sngScale)
                End If
            End If
        End If

        If selObj Is Nothing Then
            ' Fallback hit test against segments; a LINESEG result shows the distance readouts,
            ' any other outcome hides the panel.
            selObj = OnTuYuanMeFObj(aPos, sngScale)
            If selObj IsNot Nothing Then
                Using lg As Graphics = picDrawBoard.CreateGraphics
                    DrawLenDis(lg, selObj, aPos, X, Y)
                End Using
            Else
                ppos.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes the last point by dropping its edge and decrementing m_step; the array slot is
    ''' overwritten by the next point. After the first point no edge exists yet, hence the Count
    ''' guard.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)  '释放重新画
        If m_step > 0 Then
            If arrTempPolygon.Count > 0 Then
                arrTempPolygon.RemoveAt(arrTempPolygon.Count - 1)
            End If
            m_step -= 1
            picDrawBoard.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Labels a line from the hit segment's start to the cursor and fills the readouts: txtPos gets
    ''' that distance and txtTotalLen the full segment length, both divided by sngBiLiChi and shown
    ''' to two decimals, e.g. 250 drawing units with sngBiLiChi 10 shows 25.00.
    ''' </summary>
    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, ByVal x As Single, ByVal y As Single)
        If obj.GetType Is GetType(LINESEG) Then
            Dim l As New cls_Line(CType(obj, LINESEG).s, apos, False)
            l.bShowLabel = True
            l.bShowLabelArc = False
            ' The transform is switched for drawing the label and set back to the -1 Y form
            ' afterwards.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY) '坐标变换
            l.DrawLabel(Grap, x, y)
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY) '坐标变换
            txtPos.Text = (DistPtoP(CType(obj, LINESEG).s, apos) / sngBiLiChi).ToString("0.00")
            txtPos.SelectAll()
            ' Selecting and focusing txtPos lets the user type a distance at once, which
            ' InputLinePos then uses.
            txtPos.Focus()
            txtTotalLen.Text = (DistPtoP(CType(obj, LINESEG).s, CType(obj, LINESEG).e) / sngBiLiChi).ToString("0.00")
            ppos.Show()
        Else
            ppos.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Places a point at a typed distance along the segment last found by MouseMove, multiplying
    ''' sngPosLen by sngBiLiChi to get back to drawing units; the incoming aPos is replaced. It then
    ''' follows the same edge and closing steps as LButtonDown, drawing through a Graphics taken
    ''' from the picture box, and refreshes the board at the end in every case.
    ''' </summary>
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        If selObj IsNot Nothing Then
            If selObj.GetType Is GetType(LINESEG) Then
                aPos = GetLinePointF(selObj, sngPosLen * sngBiLiChi)
                m_step += 1
                ReDim Preserve mFormPoint(m_step - 1)
                mFormPoint(m_step - 1) = aPos
                '画线
                Select Case m_step
                    Case 1
                    Case 2
                        Dim tLine As New cls_Line(mFormPoint(m_step - 2), mFormPoint((m_step - 1)), False)   '只求边线
                        Using lg As Graphics = picDrawBoard.CreateGraphics
                            tLine.Draw(lg, cls_Base.SelShowMode.OnlyMe, X, Y)
                        End Using
                        arrTempPolygon.Add(tLine)
                    Case 3
                        Dim tLine As New cls_Line(mFormPoint(m_step - 2), mFormPoint((m_step - 1)), False)   '只求边线
                        Using lg As Graphics = picDrawBoard.CreateGraphics
                            tLine.Draw(lg, cls_Base.SelShowMode.OnlyMe, X, Y)
                        End Using
                        arrTempPolygon.Add(tLine)
                    Case Else
                        Dim tLine As New cls_Line(mFormPoint(m_step - 2), mFormPoint((m_step - 1)), False)   '只求边线
                        Using lg As Graphics = picDrawBoard.CreateGraphics
                            tLine.Draw(lg, cls_Base.SelShowMode.OnlyMe, X, Y)
                        End Using
                        arrTempPolygon.Add(tLine)
                        tLine = Nothing
                        '判断是否可以画区域
                        If Judge() Then
                            Dim clsMyPolygon As New cls_Polygon(mFormPoint, True)
                            clsTuYuans.AddTuYuan(clsMyPolygon, sngScale) '加入区域列表
                            arrTempPolygon.Clear()
                            m_step = 0
                            Call clsCreateHome.CreateAllHome()
                        End If
                End Select
                ppos.Hide()
            End If
        End If
        picDrawBoard.Refresh()
    End Function

    ''' <summary>
    ''' Closes the polygon when the newest point is within 10 drawing units of the first, snapping
    ''' it onto the first; e.g. first (0,0) and newest (6,8) are exactly 10 apart and close. The
    ''' limit does not change with sngScale.
    ''' </summary>
    Private Function Judge() As Boolean
        If DistPtoP(mFormPoint(0), mFormPoint(m_step - 1)) <= 10 Then
            mFormPoint(m_step - 1) = mFormPoint(0)
            Judge = True
        Else
            Judge = False
        End If
    End Function
End Class
