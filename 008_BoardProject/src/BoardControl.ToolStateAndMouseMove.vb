' Maps the current drawing tool, held in iSelDrawType, to the cursor shown over picDrawBoard and
' to the way each mouse move is handled. It also resets the toolbar buttons, display flags and
' floating panels. SetCursor loads a cursor file from the application folder for most tools and
' disposes the file cursor it loaded before, which it tracks in curToolCursor. On each mouse move,
' picDrawBoard is first repainted, then the tool object that matches iSelDrawType gets a fresh
' Graphics, the pointer converted by ClientToGraphics, the scroll offset and sngScale. The length
' and position panels are moved beside the pointer at the same time.
Imports System.Windows.Forms
Imports System.Math
Imports System.Drawing
Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows 窗体设计器生成的代码 "

#End Region
#Region "变量定义"
    ''' <summary>
    ''' Holds the cursor that SetCursor last loaded from a file, so it can be disposed when the tool
    ''' changes; it stays Nothing while the shared Hand or Default cursor is shown.
    ''' </summary>
    Private curToolCursor As Cursor

#End Region
    ''' <summary>
    ''' Each call for a file-based tool builds a new Cursor instance, so the comparison with
    ''' oldCursor after the Select always sees a change; a tool value with no Case leaves both the
    ''' cursor and curToolCursor untouched.
    ''' </summary>
    Private Sub SetCursor()
        Dim oldCursor As Cursor = picDrawBoard.Cursor
        Select Case iSelDrawType
            Case iHuaTuType.iMove
                picDrawBoard.Cursor = Cursors.Hand
            Case iHuaTuType.iNone
                picDrawBoard.Cursor = Cursors.Default
            Case iHuaTuType.iJuXing
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\JuXing.cur")
            Case iHuaTuType.iXianZu
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\XianZu.cur")
            Case iHuaTuType.iYuan
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Yuan.cur")
            Case iHuaTuType.iZhiXian
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\ZhiXian.cur")
            Case iHuaTuType.iHuXian2Dian
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Arc2P.cur")
            Case iHuaTuType.iHuXian3Dian
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Arc3P.cur")
            Case iHuaTuType.iZhiXianZhouWang
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\ZhouWang.cur")
            Case iHuaTuType.iArcZhouWang
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\ArcZhouWang.cur")
            Case iHuaTuType.iHuXian
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Arc.cur")
            Case iHuaTuType.iZhiZhuo
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\ZhiZhuo.cur")
            ' iDelZhouXian, iDelBZ and iDelGangJin all show Del.cur, but each call still loads its
            ' own Cursor instance from the file.
            Case iHuaTuType.iDelZhouXian
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Del.cur")
            Case iHuaTuType.iDelBZ
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Del.cur")
            Case iHuaTuType.iJuXingDongKou
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\JuXingDong.cur")
            Case iHuaTuType.iYuanXingDongKou
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\YuanXingDong.cur")
            Case iHuaTuType.iBuBanJing
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\BuBanJing.cur")
            Case iHuaTuType.iZhiZuoJing
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\ZhiZuoJing.cur")
            Case iHuaTuType.iMaDenJing
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\MaDenJing.cur")
            Case iHuaTuType.iFenBuJing
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\FenBuJing.cur")
            Case iHuaTuType.iDelGangJin
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Del.cur")
            Case iHuaTuType.iBoard
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\Board.cur")
            Case iHuaTuType.iShowSelData
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\ShowSelLab.cur")
            Case iHuaTuType.iGangJinXiaoHe
                picDrawBoard.Cursor = New Cursor(Application.StartupPath & "\GangJinXiaoHe.cur")
        End Select
        ' Switching from iMove to iMove yields the same shared Cursors.Hand object, so this block
        ' is skipped and nothing is disposed or recorded.
        If picDrawBoard.Cursor IsNot oldCursor Then
            ' Only a cursor this method loaded earlier is disposed; the shared system cursors are
            ' never passed to Dispose here.
            If oldCursor IsNot Nothing AndAlso oldCursor Is curToolCursor Then
                oldCursor.Dispose()
            End If
            ' The new file cursor is recorded for disposal on the next change, while the Hand and
            ' Default cursors are kept out of curToolCursor.
            curToolCursor = Nothing
            If picDrawBoard.Cursor IsNot Cursors.Hand AndAlso picDrawBoard.Cursor IsNot Cursors.Default Then
                curToolCursor = picDrawBoard.Cursor
            End If
        End If
    End Sub
    ' 把所有的按钮设置为弹出状态
    Private Sub PushedBtn()

        ' Only these four tool buttons are released; the display toggles handled in PushedAllBtn
        ' keep their state.
        tbarNone.Pushed = False
        tbarShowLab.Pushed = False
        tbarMove.Pushed = False
        tbarGangJinXiaoHe.Pushed = False
    End Sub
    ''' <summary>
    ''' Releases the same tool buttons as PushedBtn and also turns off the three show toggles,
    ''' clearing the matching Shared flags on cls_Base so each button and its flag stay in step.
    ''' </summary>
    Private Sub PushedAllBtn()
        Dim clsBase As New cls_Base

        tbarNone.Pushed = False
        tbarShowLab.Pushed = False
        tbarMove.Pushed = False

        '顶部按钮
        tbarShowBuBanJin.Pushed = False
        cls_Base.bShowBuBanJin = False

        tbarShowMaDenJin.Pushed = False
        cls_Base.bShowMaDenJin = False

        tbarShowZhiZhuoJin.Pushed = False
        cls_Base.bShowZhiZhuoJin = False

        tbarGangJinXiaoHe.Pushed = False

    End Sub

    ''' <summary>
    ''' Hides every floating form and panel the tools use, then sets every element in clsTuYuans
    ''' back to Normal draw mode so none keeps a mode a tool gave it.
    ''' </summary>
    Public Sub HideAllFrm()
        frmBuBanJin.Hide()
        frmZhiZuoJin.Hide()
        frmZhiZhuo.Hide()


        pLen.Hide()
        Ppos.Hide()
        pZhouXian.Hide()

        frmOpGBZX.Hide()
        frmRectHollow.Hide()
        frmCircleHollow.Hide()
        frmDelGangJin.Hide()
        frmMaDengJin.Hide()
        frmBoardDeep.Hide()
        frmDelComp.Hide()
        frmArcZhouXian.Hide()
        frmZhouXian.Hide()

        clsTuYuans.SetAllTuYuanDrawMode(cls_Base.GraphicDrawMode.Normal)
    End Sub


    Private Sub picDrawBoard_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDrawBoard.MouseDown
        picBoardMouseDown(e)

        ' Focus is taken after the tool has handled the press, so later keyboard input goes to
        ' picDrawBoard.
        picDrawBoard.Focus()

    End Sub

    Private Sub picDrawBoard_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDrawBoard.MouseMove
        ' Refresh repaints at once and wipes the preview drawn on the last move; it must run
        ' before picBoardMouseMove, or the new preview drawn through CreateGraphics would be
        ' erased.
        picDrawBoard.Refresh()

        picBoardMouseMove(e)

    End Sub

    ''' <summary>
    ''' Every tool except iMove gets the same arguments: the board control, a Graphics for immediate
    ''' drawing, the pointer in drawing coordinates, the scroll offset X, Y and the scale.
    ''' </summary>
    Private Sub picBoardMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim X, Y As Single
        Dim g As Graphics


        ' This Graphics draws straight onto the screen outside the paint cycle;
        ' SetGraphicsLabelOrg sets it up with sngOrgX and sngOrgY before any tool draws.
        g = picDrawBoard.CreateGraphics
        SetGraphicsLabelOrg(g, 1, 0, 0, -1, sngOrgX, sngOrgY)

        ' The scroll-bar positions are turned into drawing units, e.g. HBar.Value 200 with
        ' sngScale 2 gives X = 100.
        X = HBar.Value / sngScale
        Y = VBar.Value / sngScale
        Select Case iSelDrawType

            Case iHuaTuType.iMove
                ' iMove drags only while the left button is held, and it gets raw pixel
                ' coordinates rather than converted ones.
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    MoveTuYuan(e.X, e.Y)
                End If
            Case iHuaTuType.iNone

            Case iHuaTuType.iJuXing '矩形
                ' PointToClient on Me gives the pointer in this UserControl's coordinates rather
                ' than picDrawBoard's; a pointer at (100, 50) puts pLen at (110, 60) and Ppos at
                ' (110, 85).
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.X += 10
                tmpSngPoint.Y += 10

                pLen.Location = tmpSngPoint
                ' The two captions of pLen change per tool: width and height here, radius and
                ' angle for iYuan and iHuXian, length and angle for iZhiXian.
                LabLenBj.Text = "宽度"
                labLenJD.Text = "高度"
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint

                clsCreateRectangle.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iXianZu '闭合区域
                ' Tools without a length readout move only Ppos, which sits 25 pixels below the
                ' pointer with no horizontal offset.
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreatePolygon.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iYuan '圆
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.X += 10
                tmpSngPoint.Y += 10

                pLen.Location = tmpSngPoint
                LabLenBj.Text = "半径"
                labLenJD.Text = "角度"
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreateCircle.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iZhiXian '直线
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.X += 10
                tmpSngPoint.Y += 10

                pLen.Location = tmpSngPoint
                LabLenBj.Text = "长度"
                labLenJD.Text = "角度"
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreateLine.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iHuXian2Dian '弧（两点一星高）
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreateArc2.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iHuXian3Dian '弧（过三点）
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreateArc3.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            ' iZhiXianZhouWang and iArcZhouWang both feed the same clsCreateZW object.
            Case iHuaTuType.iZhiXianZhouWang ' 直线轴网
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreateZW.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iArcZhouWang '弧线轴网
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreateZW.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iHuXian ' 弧（半径，圆心，起止角度）
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.X += 10
                tmpSngPoint.Y += 10

                pLen.Location = tmpSngPoint
                LabLenBj.Text = "半径"
                labLenJD.Text = "角度"
                tmpSngPoint.Y += 25
                Ppos.Location = tmpSngPoint
                clsCreateArc.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            ' From here through iBoard the tools place no floating panel and only pass the move
            ' on.
            Case iHuaTuType.iDelZhouXian
                clsDelZhouXian.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iDelBZ
                clsDelAux.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iZhiZhuo
                clsCreateZZ.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iJuXingDongKou
                clsCreateRectHollow.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iYuanXingDongKou
                clsCreateCirlceHollow.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iZhiZuoJing
                clsCreateZhiZuoJin.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iBuBanJing
                clsCreateBuBanJin.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iMaDenJing
                clsCreateMaDengJin.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iDelGangJin
                clsDelGangJin.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iBoard
                clsCreateBoard.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iShowSelData
                ' A new cls_CreateShowData is built on every move, so it carries nothing over from
                ' earlier moves; pZhouXian follows the pointer at a 10-pixel offset.
                Dim clsCreateShowData As New cls_CreateShowData
                Dim tmpSngPoint As Point = Me.PointToClient(Cursor.Position)
                tmpSngPoint.X += 10
                tmpSngPoint.Y += 10

                pZhouXian.Location = tmpSngPoint

                clsCreateShowData.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)

            Case iHuaTuType.iGangJinXiaoHe
                ' Every element is reset to Normal draw mode before clsGangJinXiaoHe runs, so a
                ' mode set on the previous move does not carry over.
                clsTuYuans.SetAllTuYuanDrawMode(cls_Base.GraphicDrawMode.Normal)
                clsGangJinXiaoHe.MouseMove(picDrawBoard, g, ClientToGraphics(New PointF(e.X, e.Y)), X, Y, sngScale)
        End Select
        ' The Graphics is released after every move, so tools can use it only during their own
        ' MouseMove call.
        g.Dispose()
    End Sub
End Class
