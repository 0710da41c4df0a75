' Turns mouse presses, wheel turns, scrolling, scale-box changes and Enter key presses on a
' drawing canvas into calls on the drawing-tool objects, and repaints every stored shape in world
' coordinates. The shared state is a screen origin (sngOrgX/sngOrgY), a zoom factor (sngScale) and
' the two scroll bar values; each handler and each draw routine rebuilds its offsets from them, so
' all of them map points the same way. Presses are routed by iSelDrawType to the active tool,
' which receives world coordinates from ClientToGraphics. Painting draws the board outlines first,
' then the hollows, shapes, temporary polygon, steel bars and the temporary axis grid on top.
Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl

#Region " 画图 "
    ''' <summary>
    ''' Dispatches one mouse press to the tool selected in iSelDrawType. Left presses pass a
    ''' graphics surface, the press point converted to world coordinates, the scroll offsets and the
    ''' zoom. Right presses mostly pass only the picture control.
    ''' </summary>
    Private Sub picBoardMouseDown(ByVal e As MouseEventArgs)
        Dim Grap As Graphics
        Dim Pt As PointF
        Dim sngHOff As Single, sngVOff As Single

        ' A temporary surface is created here so a tool can draw feedback at once. It gets the
        ' same origin call as DrawTuYuan, so that feedback lines up with the painted shapes.
        Grap = Me.picDrawBoard.CreateGraphics
        '设置坐标原点
        Call SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
        '平移量
        sngHOff = Me.HBar.Value / sngScale
        sngVOff = Me.VBar.Value / sngScale
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Most left-press tools first set cls_Base.byeChange to 1 to flag the drawing as
            ' modified. iMove and iNone only record or ignore the press, and the last two cases
            ' leave the flag alone.
            Select Case iSelDrawType
                Case iHuaTuType.iDelBZ
                    cls_Base.byeChange = 1
                    clsDelAux.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iDelZhouXian
                    cls_Base.byeChange = 1
                    clsDelZhouXian.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iMove
                    ' Raw client pixels are stored, not world coordinates, because MoveTuYuan pans
                    ' by pixel differences from this point.
                    sngPrveX = e.X
                    sngPrveY = e.Y
                Case iHuaTuType.iNone
                Case iHuaTuType.iJuXing
                    cls_Base.byeChange = 1
                    clsCreateRectangle.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iXianZu
                    cls_Base.byeChange = 1
                    clsCreatePolygon.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iYuan
                    cls_Base.byeChange = 1
                    clsCreateCircle.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iZhiXian
                    cls_Base.byeChange = 1
                    clsCreateLine.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iHuXian2Dian
                    cls_Base.byeChange = 1
                    clsCreateArc2.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                    '创建圆弧两种方式
                Case iHuaTuType.iHuXian3Dian
                    cls_Base.byeChange = 1
                    clsCreateArc3.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iZhiXianZhouWang
                    cls_Base.byeChange = 1
                    clsCreateZW.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iArcZhouWang
                    cls_Base.byeChange = 1
                    clsCreateZW.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iHuXian
                    cls_Base.byeChange = 1
                    clsCreateArc.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iZhiZhuo
                    cls_Base.byeChange = 1
                    clsCreateZZ.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iJuXingDongKou
                    cls_Base.byeChange = 1
                    clsCreateRectHollow.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iYuanXingDongKou
                    cls_Base.byeChange = 1
                    clsCreateCirlceHollow.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iZhiZuoJing
                    cls_Base.byeChange = 1
                    clsCreateZhiZuoJin.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iDelGangJin
                    cls_Base.byeChange = 1
                    clsDelGangJin.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iBuBanJing
                    cls_Base.byeChange = 1
                    clsCreateBuBanJin.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iMaDenJing
                    cls_Base.byeChange = 1
                    clsCreateMaDengJin.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iBoard
                    cls_Base.byeChange = 1
                    clsCreateBoard.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iShowSelData
                    ' A fresh selection object is built on every press, so nothing it holds
                    ' carries over to the next click.
                    Dim clsShowData As New cls_CreateShowData
                    '选择对象
                    clsShowData.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iGangJinXiaoHe
                    clsGangJinXiaoHe.LButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
            End Select
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ' Right presses never set the modified flag here. iDelBZ and iDelZhouXian do have
            ' right-press handlers, unlike the left-press iMove case.
            Select Case iSelDrawType
                Case iHuaTuType.iNone
                Case iHuaTuType.iJuXing
                    clsCreateRectangle.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iXianZu
                    clsCreatePolygon.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iYuan
                    clsCreateCircle.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iZhiXian
                    clsCreateLine.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iHuXian2Dian
                    clsCreateArc2.RButtonDown(Me.picDrawBoard)
                    '创建圆弧两种方式
                Case iHuaTuType.iHuXian3Dian
                    clsCreateArc3.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iZhiXianZhouWang
                    clsCreateZW.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iArcZhouWang
                    clsCreateZW.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iHuXian
                    clsCreateArc.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iDelBZ
                    clsDelAux.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iDelZhouXian
                    clsDelZhouXian.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iZhiZhuo
                    clsCreateZZ.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iZhiZuoJing
                    clsCreateZhiZuoJin.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iDelGangJin
                    clsDelGangJin.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iBuBanJing
                    ' iBuBanJing and iMaDenJing are the only right-press cases that get the
                    ' surface and the world point instead of the picture control.
                    clsCreateBuBanJin.RButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iMaDenJing
                    clsCreateMaDengJin.RButtonDown(Grap, ClientToGraphics(New PointF(e.X, e.Y)), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iBoard
                    clsCreateBoard.RButtonDown(Me.picDrawBoard)
                Case iHuaTuType.iGangJinXiaoHe
                    clsGangJinXiaoHe.RButtonDown(Me.picDrawBoard)
            End Select
        End If
        ' The surface came from CreateGraphics, so it has to be released here. The Paint handler's
        ' surface is not released, because it belongs to the paint event.
        Grap.Dispose()
    End Sub
    Private Sub picDrawBoard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picDrawBoard.Paint
        ' Every repaint goes through DrawTuYuan, so Refresh calls elsewhere are all that is needed
        ' to show new state.
        DrawTuYuan(e.Graphics)
    End Sub

    ''' <summary>
    ''' The origin is set before anything is drawn. The call order is also the stacking order: later
    ''' collections are drawn over earlier ones, and the temporary axis grid ends up on top.
    ''' </summary>
    Private Sub DrawTuYuan(ByRef Grap As Graphics)
        Call SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
        Call DrawBoard(Grap)
        Call DrawArrTuYuans(Grap, clsHollows.arrHollows)
        Call DrawArrTuYuans(Grap, clsTuYuans.arrTuYuans)
        Call DrawArrTuYuans(Grap, arrTempPolygon)
        Call DrawArrTuYuans(Grap, arrGangJin)
        Call DrawTempZhouWang(Grap)
    End Sub
    Private Sub DrawBoard(ByRef Grap As Graphics)
        '画板类
        Dim sngHOff As Single, sngVOff As Single
        Dim clsPolyeHome As POLYEHOME
        '平移量
        sngHOff = Me.HBar.Value / sngScale
        sngVOff = Me.VBar.Value / sngScale
        ' Board outlines are always drawn in Normal mode, with offsets that use the current zoom.
        For Each clsPolyeHome In clsHomes.arrPolyeHome
            clsPolyeHome.Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
        Next
    End Sub

    Private Sub DrawTempZhouWang(ByRef Grap As Graphics)
        Dim sngHOff As Single, sngVOff As Single
        '平移量
        sngHOff = Me.HBar.Value / sngScale
        sngVOff = Me.VBar.Value / sngScale
        ' The axis-grid tool draws its own in-progress geometry. It has no display-mode argument,
        ' unlike the other Draw calls.
        clsCreateZW.Draw(Grap, sngHOff, sngVOff)
    End Sub

    ''' <summary>
    ''' Draws a mixed list of shape objects. The offsets are computed once per list, from scroll
    ''' value divided by zoom.
    ''' </summary>
    Private Sub DrawArrTuYuans(ByRef Grap As Graphics, ByRef arrTY As ArrayList)
        Dim TuYuan As Object
        Dim sngHOff As Single, sngVOff As Single
        '平移量
        sngHOff = Me.HBar.Value / sngScale
        sngVOff = Me.VBar.Value / sngScale

        For Each TuYuan In arrTY
            ' The match is on exact runtime type, so a subclass of these types or any other object
            ' in the list is skipped without drawing.
            If TuYuan.GetType Is GetType(cls_Line) Then
                CType(TuYuan, cls_Line).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_Polygon) Then
                CType(TuYuan, cls_Polygon).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_Rectangle) Then
                CType(TuYuan, cls_Rectangle).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_Circle) Then
                CType(TuYuan, cls_Circle).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_Arc) Then
                CType(TuYuan, cls_Arc).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_Arc2P) Then
                CType(TuYuan, cls_Arc2P).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_Arc3P) Then
                CType(TuYuan, cls_Arc3P).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_RectHollow) Then
                CType(TuYuan, cls_RectHollow).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_CirlceHollow) Then
                CType(TuYuan, cls_CirlceHollow).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_PolygonHollow) Then
                CType(TuYuan, cls_PolygonHollow).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_ZhiZuoJin) Then
                CType(TuYuan, cls_ZhiZuoJin).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_BuBanJin) Then
                CType(TuYuan, cls_BuBanJin).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            ElseIf TuYuan.GetType Is GetType(cls_MaDengJin) Then
                CType(TuYuan, cls_MaDengJin).Draw(Grap, cls_Base.SelShowMode.Normal, sngHOff, sngVOff)
            End If
        Next
    End Sub

    Private Sub VBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VBar.Scroll, HBar.Scroll
        ' Handles both bars. Offsets are read from the bar values at draw time, so a repaint is
        ' all a scroll needs.
        Me.picDrawBoard.Refresh()
    End Sub

    '客户区坐标转图形区坐标
    Public Function ClientToGraphics(ByVal Pt As PointF) As PointF
        '原点屏幕坐标
        Dim intOrgXScr As Integer = -sngOrgX
        Dim intOrgYScr As Integer = -sngOrgY
        Dim sngHOff As Single, sngVOff As Single
        sngHOff = Me.HBar.Value / sngScale
        sngVOff = Me.VBar.Value / sngScale
        ' Maps client pixels to world units with the Y axis flipped; the origin is rounded to
        ' whole pixels first. Example: origin (500,400), zoom 2, HBar 100, VBar 50, click
        ' (600,300) gives X = 100/2+50 = 100 and Y = 100/2-25 = 25.
        ClientToGraphics = New PointF((Pt.X + intOrgXScr) / sngScale + sngHOff, -(Pt.Y + intOrgYScr) / sngScale - sngVOff)
    End Function

    '图形区转客户区
    Public Function GraphicsToClient(ByVal Pt As PointF) As PointF
        Dim intOrgXScr As Integer = -sngOrgX
        Dim intOrgYScr As Integer = -sngOrgY
        Dim sngHOff As Single, sngVOff As Single
        sngHOff = Me.HBar.Value / sngScale
        sngVOff = Me.VBar.Value / sngScale
        ' Exact inverse of ClientToGraphics. With the same numbers, world (100,25) gives X =
        ' (100-50)*2+500 = 600 and Y = -(25+25)*2+400 = 300.
        GraphicsToClient = New PointF((Pt.X - sngHOff) * sngScale - intOrgXScr, -(Pt.Y + sngVOff) * sngScale - intOrgYScr)
    End Function

    Private Sub picDrawBoard_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDrawBoard.MouseWheel
        ' Each wheel event changes the zoom by a fixed 0.1, whatever the size of Delta. A Delta of
        ' zero counts as zooming out.
        If e.Delta > 0 Then
            Call ZoomXY(0.1F)
        Else
            Call ZoomXY(-0.1F)
        End If
    End Sub

    '缩放
    Public Sub ZoomXY(ByVal dxy As Single)
        ' Zoom changes additively. From 1.0, nine steps out reach about 0.1, and the clamp keeps
        ' it from ever going to zero or below.
        sngScale += dxy
        If sngScale <= 0.1 Then '最小到0.1
            sngScale = 0.1
        End If
        Me.picDrawBoard.Refresh()
    End Sub

    Private Sub picDrawBoard_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDrawBoard.SizeChanged
        '根据图形控件大小，设置原点位置
        sngOrgX = Me.picDrawBoard.Width / 2 + Me.HBar.Maximum / 2
        ' The origin sits at the picture centre plus half of each bar's range. With a bar at
        ' Maximum/2, world X 0 maps to screen X = -Maximum/2 + Width/2 + Maximum/2 = Width/2, the
        ' centre. Any pan done by MoveTuYuan is lost on resize.
        sngOrgY = Me.picDrawBoard.Height / 2 + Me.VBar.Maximum / 2
        Me.picDrawBoard.Refresh()
    End Sub

    ''' <summary>
    ''' Pans by moving the screen origin by the mouse delta in pixels, then makes the current point
    ''' the new reference. It relies on sngPrveX/sngPrveY having been seeded by a left press in
    ''' iMove mode.
    ''' </summary>
    Private Sub MoveTuYuan(ByVal x As Single, ByVal y As Single)
        Dim sngDX As Single
        Dim sngDY As Single

        sngDX = x - sngPrveX
        sngDY = y - sngPrveY
        sngOrgX += sngDX
        sngOrgY += sngDY
        sngPrveX = x
        sngPrveY = y
        Me.picDrawBoard.Refresh()
    End Sub

    Private Sub InforPara()
        ' Resets the view to zoom 1 with both bars centred, which together with the origin formula
        ' puts world (0,0) at the picture centre.
        sngScale = 1

        Me.VBar.Value = Me.VBar.Maximum / 2
        Me.HBar.Value = Me.HBar.Maximum / 2

        sngOrgX = Me.picDrawBoard.Width / 2 + Me.HBar.Maximum / 2
        sngOrgY = Me.picDrawBoard.Height / 2 + Me.VBar.Maximum / 2
        Dim clsBase As New cls_Base
        '参数
        cls_Base.PLen = Me.pLen
        cls_Base.txtJD = Me.txtJD
        cls_Base.txtLen = Me.txtLen
        cls_Base.Ppos = Me.Ppos
        cls_Base.txtPos = Me.txtPos
        cls_Base.txtTotalLen = Me.txtTotalLen
        cls_Base.DrawBoard = Me.picDrawBoard
        cls_Base.tbShowBBJ = Me.tbarShowBuBanJin
        cls_Base.tbShowZZJ = Me.tbarShowZhiZhuoJin
        cls_Base.tbShowMDJ = Me.tbarShowMaDenJin
        cls_Base.pZhouXian = Me.pZhouXian
        cls_Base.lbZhouXian = Me.lbZhouXian
        cls_Base.labTS = Me.labTS
        Me.picDrawBoard.Refresh()
    End Sub

    Private Sub cmboxBiLiChi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmboxBiLiChi.SelectedIndexChanged
        Dim clsBiLi As cls_BiLiChi
        Dim dblVal As Double
        Dim dblMyBiLi As Double
        Dim strBili As String

        Try
            strBili = Me.cmboxBiLiChi.Text
            Dim strRelt As String() = strBili.Split(":")
            ' The box text is read as "a:b" and turned into the ratio a/b. If there is no colon,
            ' indexing strRelt(1) throws before any list is touched, and the empty Catch leaves
            ' everything as it was.
            dblMyBiLi = Val(strRelt(0)) / Val(strRelt(1))

            ' The factor is new ratio over old ratio. Going from 1:100 (0.01) to 1:50 (0.02) gives
            ' 2, and every stored list is scaled by it.
            dblVal = dblMyBiLi / sngBiLiChi
            clsBiLi = New cls_BiLiChi
            clsBiLi.SetTuYuanScale(dblVal, clsTuYuans.arrTuYuans)
            clsBiLi.SetTuYuanScale(dblVal, arrGangJin)
            clsBiLi.SetTuYuanScale(dblVal, clsCreateZW.arrZhouWangTU)
            clsBiLi.SetTuYuanScale(dblVal, clsHollows.arrHollows)
            ' The stored ratio is updated only after all four lists are scaled, so the next change
            ' is measured against this one.
            sngBiLiChi = dblMyBiLi
            Me.picDrawBoard.Refresh()
            cls_Base.byeChange = 1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtJD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJD.KeyDown
        Dim pos As Point
        Dim pt As PointF

        If e.KeyCode = Keys.Enter Then
            '回车
            pos = Me.picDrawBoard.PointToClient(Cursor.Position)
            pt.X = pos.X
            pt.Y = pos.Y

            Dim sngHOff As Single, sngVOff As Single
            sngHOff = Me.HBar.Value / sngScale
            sngVOff = Me.VBar.Value / sngScale
            Dim sngLen As Single
            Dim sngJD As Single
            ' Val gives a Double, which is formatted to two decimals and converted back to Single.
            ' For example, 3.14159 becomes 3.14.
            sngLen = Val(Me.txtLen.Text).ToString("0.00")
            sngJD = Val(Me.txtJD.Text).ToString("0.00")

            ' Only the line, arc and rectangle tools accept a typed length and angle. For any
            ' other tool, Enter does nothing except move focus.
            Select Case iSelDrawType
                Case iHuaTuType.iZhiXian
                    pt = clsCreateLine.InputLineLen(Me.picDrawBoard, sngLen, sngJD, ClientToGraphics(pt), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iHuXian
                    pt = clsCreateArc.InputLineLen(Me.picDrawBoard, sngLen, sngJD, ClientToGraphics(pt), sngHOff, sngVOff, sngScale)
                Case iHuaTuType.iJuXing
                    pt = Me.clsCreateRectangle.InputLineLen(Me.picDrawBoard, sngLen, sngJD, ClientToGraphics(pt), sngHOff, sngVOff, sngScale)
            End Select
            ' Focus returns to the control after Enter, whatever tool is active.
            Me.Focus()
        End If
    End Sub
#End Region

End Class
