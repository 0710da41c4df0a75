' Edits an arc-shaped axis grid and turns it into drawing geometry. The grid comes from
' clsArcZhouWang.arrArcKaiJian, which holds span lists tagged iType 0 (angular spans in degrees)
' and iType 1 (radial spans added outward from sngBanJin). Edits in the two C1FlexGrid tables and
' the insert/delete menus change those lists in place. Each change ends in SetArcKaiJianData,
' which refills the grid and repaints picZhouXian. The painter fits the total radius to the
' picture box, with mouse zoom and pan on top. On OK, GetArcKaiJianTY converts the same spans into
' cls_Line and cls_Arc objects in arrArcZhouWangTY at the Mdu_Const.sngBiLiChi scale, rotated by
' sngZhuanJiao.
Imports System.Windows.Forms

Public Class Frm_ArcZhouWang

    ''' <summary>
    ''' Model shared by painting, editing and export. arrArcKaiJian holds cls_ArcKaiJian entries
    ''' selected by iType; sngBanJin is the radius where the first arc starts, and sngZhuanJiao is
    ''' the grid rotation in degrees.
    ''' </summary>
    Public clsArcZhouWang As New cls_ArcZhouWang

    Private iLineW As Integer = 2                               '画笔的宽度
    Private clrLineColor As Color = Color.White                 '画笔的颜色
    Private clrSelLineColor As Color = Color.Yellow              '被选择的颜色
    Private clrLabLineColor As Color = Color.Gray               '标注颜色

    Private clrTxtColor As Color = Color.Green

    Private iTxtSize As Integer = 10

    '标记辅助数据
    Private iDrawLabH As Integer = 20 '标注数据时候每一条辅助线的宽度
    ''' <summary>
    ''' Subtracted from the client width and height before halving, so the fitted outer circle
    ''' leaves iBianDis/2 pixels free on the tighter side.
    ''' </summary>
    Private iBianDis As Integer = 50 '边上的距离

    ''' <summary>
    ''' Pixels per model unit: the fitted value from SetGraphicsOrg plus sngFuScale, clamped to at
    ''' least 0.001.
    ''' </summary>
    Private sngScale As Single = 0 '画图的缩小比例
    Private sngDefScale As Single = 0 '定的比例
    ''' <summary>
    ''' Zoom offset changed by the mouse wheel in steps of 0.001 and reset to 0 by a double-click.
    ''' </summary>
    Private sngFuScale As Single = 0 '附加比例
    Private sngOrgX, sngOrgY As Single '原点坐标
    ''' <summary>
    ''' Pan offsets in pixels, accumulated from left-button drags and added to the centre origin; a
    ''' double-click resets them.
    ''' </summary>
    Private sngMoveShuiPingX As Single = 0 '水平移动的位置
    Private sngMoveShuZhiY As Single = 0 '垂直移动的位置

    Private bShowLabel As Boolean = True '是否显示标注

    ''' <summary>
    ''' Rebuilt by butOK_Click with cls_Line and cls_Arc objects, for the caller to read after the
    ''' dialog returns OK.
    ''' </summary>
    Public arrArcZhouWangTY As New ArrayList    '插入轴网时候用到的数据

#Region "画图区域和轴网转动角度"

    '画图区
    Private Sub picZhouXian_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picZhouXian.Paint
        ' Nothing is cached, so every Invalidate in this form redraws the whole grid from the
        ' model.
        DrawArcZhouWang(e.Graphics)
    End Sub

    '画圆弧轴网
    Private Sub DrawArcZhouWang(ByRef Grap As Graphics)
        '必须先分圆心角开间,再分进深
        If clsArcZhouWang.arrArcKaiJian.Count <= 0 Then Exit Sub

        '根据进深数据设置进深的比例等,求出原点
        SetGraphicsOrg(Grap)

        ' Rotates the drawing coordinates, which SetGraphicsOrg has already flipped to Y-up, so a
        ' positive angle turns the grid counter-clockwise on screen. Mod keeps the sign, so 450
        ' becomes 90 and -30 stays -30.
        Grap.RotateTransform(clsArcZhouWang.sngZhuanJiao Mod 360)

        DrawArcKaiJian(Grap, clrLineColor)

        '画原点
        Grap.FillEllipse(Brushes.Red, New Rectangle(-3, -3, 6, 6))

        ' SetGraphicsLabelOrg replaces the whole transform with a plain translation, which drops
        ' both the Y flip and the rotation. The labels therefore use Y-down pixel coordinates. Mod
        ' binds tighter than minus, so the angle is 360 minus the reduced angle. In Y-down
        ' coordinates that turns the labels counter-clockwise by sngZhuanJiao, matching the grid.
        If bShowLabel = True Then
            SetGraphicsLabelOrg(Grap, sngOrgX, sngOrgY)
            Grap.RotateTransform(360 - clsArcZhouWang.sngZhuanJiao Mod 360)
            DrawArcKaiJianLabel(Grap, clrLabLineColor)
        End If
    End Sub

    '设置进深数据标注的原点
    Public Sub SetGraphicsLabelOrg(ByRef Grap As Graphics, ByVal OrgX As Single, ByVal OrgY As Single)
        ' The matrix (1,0,0,1,OrgX,OrgY) is a pure translation: no scaling, no flip.
        Dim xform As New Drawing2D.Matrix(1, 0, 0, 1, OrgX, OrgY)
        Grap.Transform = xform
    End Sub

    '画开间和进深的标注
    Private Sub DrawArcKaiJianLabel(ByRef Grap As Graphics, ByVal clrLine As Color)
        '必须先分圆心角开间,再分进深
        Dim arrJiaoDu As ArrayList, arrBanJin As ArrayList

        Dim zspan As cls_ArcZhouSpan, zspanJS As cls_ArcZhouSpan
        Dim iBanJin As Integer
        Dim ptStart, ptEnd As PointF

        Dim iJiaoDu, iJinShen As Integer
        Dim n, m, k As Integer

        Try
            ' Outer radius in model units (inner radius plus all radial spans), converted to
            ' Integer.
            iBanJin = GetArcZhouWangDia()

            Dim pen As New Pen(clrLine, iLineW)

            Dim penLabLine As New Pen(clrLabLineColor, 1)

            Dim iSum As Integer

            n = 1
            m = 1
            k = 1

            '获取所有的圆心角开间数据
            arrJiaoDu = GetArcKaiJianZhouSpan(0, clsArcZhouWang.arrArcKaiJian)

            '获取所有的进深数据
            arrBanJin = GetArcKaiJianZhouSpan(1, clsArcZhouWang.arrArcKaiJian)

            '先排序获取的本类型的数据
            arrJiaoDu.Sort(New clsArcZhouSpanSortDrop)
            arrBanJin.Sort(New clsArcZhouSpanSortDrop)

            Dim iJinshenSum, iJiaoduSum As Integer

            iJinshenSum = 0
            iJiaoduSum = 0

            '取得圆心角的总共角度
            For Each zspan In arrJiaoDu
                ' Total angle is count times degrees per span. The defaults give 2 × 30 = 60°.
                iJiaoduSum += zspan.iNum * zspan.iData
            Next

            '取得进深的总共的长度
            For Each zspanJS In arrBanJin
                ' Total radial depth, excluding the inner radius. The defaults give 4 × 3000 =
                ' 12000.
                iJinshenSum += zspanJS.iData * zspanJS.iNum
            Next

            '画进深的总尺寸
            ptStart.X = clsArcZhouWang.sngBanJin * sngScale : ptStart.Y = 5
            ' The dimension starts at the inner circle, 5 px below the axis (Y-down), and spans
            ' the radial depth in pixels, with its text above the midline (iTxtPos 0). After this
            ' call the total angle is drawn as an arc just outside the outer circle.
            DrawShuiPingLabel(iJinshenSum, 0, ptStart, iJinshenSum * sngScale, iDrawLabH, Grap, clrLabLineColor, clrTxtColor)

            '画圆心角的总尺寸
            DrawArcLabel(iJiaoduSum.ToString & "°", New PointF(0, 0), clsArcZhouWang.sngBanJin + iJinshenSum, iJiaoduSum, Grap, clrLabLineColor, clrTxtColor)
            pen.Dispose() : penLabLine.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    '画开间
    Private Sub DrawArcKaiJian(ByRef Grap As Graphics, ByVal clrLine As Color)
        '必须先分圆心角开间,再分进深
        Dim arrJiaoDu As ArrayList, arrBanJin As ArrayList

        Dim zspan As cls_ArcZhouSpan, zspanJS As cls_ArcZhouSpan
        Dim iBanJin As Integer
        Dim ptStart, ptEnd As PointF

        Dim n, m, k As Integer
        ' iRadius is the running arc radius in pixels. iJDSum is the running start angle in
        ' degrees, carried across all angle spans.
        Dim iRadius As Single, iJDSum As Integer

        Try
            iBanJin = GetArcZhouWangDia()

            Dim pen As New Pen(clrLine, iLineW)

            Dim penLabLine As New Pen(clrLabLineColor, 1)

            Dim iSum As Integer

            n = 1
            m = 1
            k = 1

            '获取所有的圆心角开间数据
            arrJiaoDu = GetArcKaiJianZhouSpan(0, clsArcZhouWang.arrArcKaiJian)

            '获取所有的进深数据
            arrBanJin = GetArcKaiJianZhouSpan(1, clsArcZhouWang.arrArcKaiJian)

            '先排序获取的本类型的数据
            arrJiaoDu.Sort(New clsArcZhouSpanSortDrop)
            arrBanJin.Sort(New clsArcZhouSpanSortDrop)

            ' Each angle span is repeated iNum times. Each repetition draws one wedge of
            ' zspan.iData degrees starting at iJDSum: its arcs, then its closing ray.
            iJDSum = 0 '计算每个圆心角的值
            '设置进深数据 Z1 Z2 Z3 按照从小到大的顺序
            For Each zspan In arrJiaoDu

                n = 1
                Do While (n <= zspan.iNum)

                    ' m is 1 only on the first wedge of the whole grid, so the starting ray at 0°
                    ' is drawn once. A thin line runs from the origin to the outer radius, and a
                    ' thick segment covers the part from the inner to the outer circle.
                    If m = 1 Then

                        '画出看的起始的两条射线 原点到内圆周到外圆周
                        ptStart.X = 0 : ptStart.Y = 0
                        ptEnd.X = iBanJin * sngScale : ptEnd.Y = 0

                        Grap.DrawLine(penLabLine, ptStart, ptEnd)

                        ptStart.X = clsArcZhouWang.sngBanJin * sngScale : ptStart.Y = 0
                        ptEnd.X = iBanJin * sngScale : ptEnd.Y = 0

                        Grap.DrawLine(pen, ptStart, ptEnd)
                    End If
                    m = m + 1


                    ' Each wedge restarts at the inner radius, so its arcs are rebuilt outward
                    ' through every radial span.
                    iRadius = clsArcZhouWang.sngBanJin * sngScale

                    For Each zspanJS In arrBanJin

                        k = 1
                        Do While (k <= zspanJS.iNum)

                            ' Draws the inner boundary arc only when its radius exceeds 0.1 px, so
                            ' an inner radius of 0 draws no degenerate arc. For the second and
                            ' later radial spans this retraces the arc that ended the previous
                            ' span.
                            If k = 1 And iRadius > 0.1 Then '画第一个圆弧
                                ' DrawArc takes the start angle and sweep in degrees. Under the
                                ' Y-flip a positive sweep runs counter-clockwise on screen.
                                Grap.DrawArc(pen, -1 * iRadius, -1 * iRadius, iRadius * 2, iRadius * 2, iJDSum, zspan.iData)
                            End If

                            ' Example with the defaults and inner radius R: arcs at R+3000,
                            ' R+6000, R+9000 and R+12000 model units, each times sngScale.
                            iRadius += zspanJS.iData * sngScale
                            Grap.DrawArc(pen, -1 * iRadius, -1 * iRadius, iRadius * 2, iRadius * 2, iJDSum, zspan.iData)
                            k = k + 1
                        Loop
                    Next

                    n = n + 1
                    ' Advances to the wedge end. With the defaults the closing rays fall at 30°
                    ' and 60°.
                    iJDSum += zspan.iData

                    '画弧线结尾的两根半径线 从内圆周到外圆周
                    ptStart.X = 0 : ptStart.Y = 0
                    ' Converts degrees to radians for Cos/Sin. The thin ray goes from the origin
                    ' to the outer circle at the new angle.
                    ptEnd.X = iBanJin * sngScale * Math.Cos(iJDSum * (Math.PI / 180)) : ptEnd.Y = iBanJin * sngScale * Math.Sin(iJDSum * (Math.PI / 180))

                    Grap.DrawLine(penLabLine, ptStart, ptEnd)

                    ptStart.X = clsArcZhouWang.sngBanJin * sngScale * Math.Cos(iJDSum * (Math.PI / 180)) : ptStart.Y = clsArcZhouWang.sngBanJin * sngScale * Math.Sin(iJDSum * (Math.PI / 180))

                    ' Thick part of the closing ray, from the inner circle to the outer circle.
                    Grap.DrawLine(pen, ptStart, ptEnd)
                Loop
            Next
            pen.Dispose() : penLabLine.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    '画水平的尺寸
    Private Sub DrawShuiPingLabel(ByVal sTxt As String, ByVal iTxtPos As Integer, ByVal pt As PointF, ByVal W As Integer, ByVal H As Integer, ByRef Grap As Graphics, ByVal LineColor As System.Drawing.Color, ByVal txtColor As Color)
        '将数据标注到指定的位置
        '先画好标注的辅助线,然后在辅助线的正中间标注上数据

        Dim penLabLine As New Pen(LineColor, 1)

        Dim ptStart, ptEnd As PointF

        Dim iTxtHeight As Integer
        Dim iTxtWidth As Integer

        '上边的竖线
        ptStart = pt
        ' Draws two end ticks of height H at pt.X and pt.X + W, then a line joining them at half
        ' height.
        ptEnd.X = pt.X : ptEnd.Y = pt.Y + H
        Grap.DrawLine(penLabLine, ptStart, ptEnd)

        '下边竖线
        ptStart.X = pt.X + W : ptStart.Y = pt.Y
        ptEnd.X = pt.X + W : ptEnd.Y = pt.Y + H
        Grap.DrawLine(penLabLine, ptStart, ptEnd)
        '中间的标注横线
        ptStart.X = pt.X : ptStart.Y = pt.Y + H / 2
        ptEnd.X = pt.X + W : ptEnd.Y = pt.Y + H / 2
        Grap.DrawLine(penLabLine, ptStart, ptEnd)

        ' Text size is estimated rather than measured: font size + 2 for height and 9 px per
        ' character, so "12000" counts as 45 px wide.
        iTxtHeight = iTxtSize + 2
        iTxtWidth = 9 * sTxt.Length

        '标注数字
        Dim myBrush As New SolidBrush(txtColor)
        Dim myPoint As PointF

        ' iTxtPos 0 places the text above the midline, 1 centres it on the midline, and any other
        ' value places it below. With pt.Y = 5, H = 20 and size 10, the text tops are 3, 9 and 15.
        If iTxtPos = 0 Then
            myPoint.X = pt.X + (W - iTxtWidth) / 2
            myPoint.Y = pt.Y + H / 2 - iTxtHeight
        ElseIf iTxtPos = 1 Then
            myPoint.X = pt.X + (W - iTxtWidth) / 2
            myPoint.Y = pt.Y + H / 2 - iTxtHeight / 2
        Else
            myPoint.X = pt.X + (W - iTxtWidth) / 2
            myPoint.Y = pt.Y + H / 2
        End If
        ' The font, brush and pen are created on each call and disposed before returning.
        Dim fntTxt As New Font("宋体", iTxtSize, FontStyle.Regular)
        Grap.DrawString(sTxt, fntTxt, myBrush, myPoint)
        fntTxt.Dispose() : myBrush.Dispose() : penLabLine.Dispose()
    End Sub

    '画弧形的尺寸和标注
    Private Sub DrawArcLabel(ByVal sTxt As String, ByVal pt As PointF, ByVal iDia As Integer, ByVal iJD As Integer, ByRef Grap As Graphics, ByVal LineColor As System.Drawing.Color, ByVal txtColor As Color)
        '绘制圆心角的标注

        Dim penLabLine As New Pen(LineColor, 1)

        Dim ptStart, ptEnd As PointF

        Dim iTxtHeight As Integer
        Dim iTxtWidth As Integer

        '标注半径末尾的额线
        ptStart.X = pt.X + iDia * sngScale + 5 : ptStart.Y = pt.Y
        ptEnd.X = pt.X + iDia * sngScale + iDrawLabH + 5
        Grap.DrawLine(penLabLine, ptStart, ptEnd)

        ' Second tick at the end angle. Y is negated because the label transform is Y-down, so a
        ' positive angle points upward, as the grid does.
        ptStart.X = (iDia * sngScale + 5) * Math.Cos(iJD * (Math.PI / 180)) : ptStart.Y = -1 * (iDia * sngScale + 5) * Math.Sin(iJD * (Math.PI / 180))
        ptEnd.X = (iDia * sngScale + 5 + iDrawLabH) * Math.Cos(iJD * (Math.PI / 180)) : ptEnd.Y = -1 * (iDia * sngScale + 5 + iDrawLabH) * Math.Sin(iJD * (Math.PI / 180))

        Grap.DrawLine(penLabLine, ptStart, ptEnd)


        '标注弧度,中间的辅助弧线
        '获取半径,
        Dim iRadius, iRadiusX, iRadiusY As Single

        ' The dimension arc runs midway between the two ticks. Its sweep of -iJD degrees runs
        ' counter-clockwise in Y-down coordinates.
        iRadius = iDia * sngScale + 5 + iDrawLabH / 2
        iRadiusX = iRadius
        iRadiusY = iRadius

        '绘制圆弧线
        Grap.DrawArc(penLabLine, -1 * iRadiusX, -1 * iRadiusY, iRadius * 2, iRadiusX * 2, 0, -iJD)

        '标注弧度数
        iTxtHeight = iTxtSize + 2
        iTxtWidth = 9 * sTxt.Length

        '标注数字
        Dim myBrush As New SolidBrush(txtColor)
        Dim myPoint As PointF

        ' Text is anchored at the outer tick radius on the bisecting angle; for iJD = 60 that
        ' gives X = r·cos30°, Y = -r·sin30°. Past 90° X becomes negative, and the text shifts left
        ' by its estimated width so it stays outside the arc.
        myPoint.X = (iDia * sngScale + 5 + iDrawLabH) * Math.Cos((iJD / 2) * (Math.PI / 180))
        If myPoint.X < 0 Then myPoint.X = myPoint.X - iTxtWidth
        myPoint.Y = -1 * (iDia * sngScale + 5 + iDrawLabH) * Math.Sin((iJD / 2) * (Math.PI / 180))

        Dim fntTxt As New Font("宋体", iTxtSize, FontStyle.Regular)
        Grap.DrawString(sTxt, fntTxt, myBrush, myPoint)
        fntTxt.Dispose() : myBrush.Dispose() : penLabLine.Dispose()
    End Sub

    '改变角度
    Private Sub cmbJiaoDu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJiaoDu.TextChanged
        Dim sngJD As Single

        ' Runs on every keystroke. Empty text means 0°. Non-numeric text shows a message and
        ' leaves the model unchanged. Otherwise Val reads the number.
        If cmbJiaoDu.Text.Length <= 0 Then
            sngJD = 0
        Else
            If IsNumeric(cmbJiaoDu.Text.Trim) = False Then
                MsgBox("轴网转动角度输入不正确,必须为数字!", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            sngJD = Val(cmbJiaoDu.Text.Trim)
        End If
        clsArcZhouWang.sngZhuanJiao = sngJD
        picZhouXian.Invalidate()
    End Sub
    ''' <summary>
    ''' Same handling for the inner radius. The value is in model units and feeds both
    ''' GetArcZhouWangDia and the first arc.
    ''' </summary>
    Private Sub cmbBanJin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanJin.TextChanged
        Dim sngBanJin As Single

        If cmbBanJin.Text.Length <= 0 Then
            sngBanJin = 0
        Else
            If IsNumeric(cmbBanJin.Text.Trim) = False Then
                MsgBox("内弧半径输入不正确,必须为数字!", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            sngBanJin = Val(cmbBanJin.Text.Trim)
        End If
        clsArcZhouWang.sngBanJin = sngBanJin
        picZhouXian.Invalidate()
    End Sub

#End Region

#Region "画圆弧轴网"

    '根据进深数据设置进深的比例等,求出原点
    Public Sub SetGraphicsOrg(ByRef Grap As Graphics)
        ' These are Integer variables, so the halved sizes are rounded. Example: a 650×450 client
        ' gives 300 and 200; the minimum, 200, over an outer radius of 12000 gives a scale of
        ' about 0.0167, a 400 px circle with 25 px above and below.
        Dim sngBH, sngBW, sngBMin As Integer
        Dim iJinShen As Integer

        sngBH = (picZhouXian.ClientSize.Height - iBianDis) / 2
        sngBW = (picZhouXian.ClientSize.Width - iBianDis) / 2
        sngBMin = Math.Min(sngBH, sngBW)

        iJinShen = GetArcZhouWangDia()

        ' With no positive radius this returns before setting the transform, and sngScale keeps
        ' its previous value.
        If iJinShen <= 0 Then Exit Sub

        sngScale = sngBMin / iJinShen
        sngDefScale = sngScale
        sngScale += sngFuScale
        ' The wheel can drive sngFuScale below minus the fitted scale, so this clamp keeps the
        ' scale positive and the grid from collapsing or mirroring.
        If sngScale <= 0.001 Then sngScale = 0.001
        Dim sngJD As Single

        sngJD = clsArcZhouWang.sngZhuanJiao Mod 360

        sngOrgX = picZhouXian.ClientSize.Width / 2 : sngOrgY = picZhouXian.ClientSize.Height / 2

        sngOrgX += sngMoveShuiPingX : sngOrgY += sngMoveShuZhiY
        ' The matrix (1,0,0,-1,x,y) flips Y so model Y points up, with the origin at the client
        ' centre plus the pan offsets.
        Dim xform As New Drawing2D.Matrix(1, 0, 0, -1, sngOrgX, sngOrgY)
        Grap.Transform = xform
    End Sub
    ''' <summary>
    ''' Returns the outer radius: sngBanJin rounded to Integer plus count × length for each radial
    ''' span. Callers convert the Object result back to a number. With the defaults and an inner
    ''' radius of 0 it returns 12000.
    ''' </summary>
    Private Function GetArcZhouWangDia() As Object
        Dim iDiaSum As Integer

        Dim arrBanJin As ArrayList, zspanJS As cls_ArcZhouSpan

        '获取所有的进深数据
        arrBanJin = GetArcKaiJianZhouSpan(1, clsArcZhouWang.arrArcKaiJian)

        iDiaSum = clsArcZhouWang.sngBanJin

        '设置进深数据 Z1 Z2 Z3 按照从小到大的顺序
        For Each zspanJS In arrBanJin
            iDiaSum += zspanJS.iNum * zspanJS.iData
        Next

        Return iDiaSum

    End Function

    '窗口初始化过程
    Private Sub Frm_ArcZhouWang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Seeds defaults only when the model is empty, so a model set by the caller before showing
        ' the form is kept.
        If clsArcZhouWang.arrArcKaiJian.Count <= 0 Then InforArcKaiJian(clsArcZhouWang.arrArcKaiJian)

        SetArcKaiJianData()
    End Sub
    ''' <summary>
    ''' Builds one angle entry (type 0, span 1: 2 × 30°) and one radial entry (type 1, span 1: 4 ×
    ''' 3000).
    ''' </summary>
    Private Sub InforArcKaiJian(ByRef arrArcKj As ArrayList)
        arrArcKj.Clear()

        Dim arcKJ As cls_ArcKaiJian
        Dim kjSpan As cls_ArcZhouSpan

        arcKJ = New cls_ArcKaiJian

        arcKJ.iType = 0

        kjSpan = New cls_ArcZhouSpan
        kjSpan.iNo = 1
        kjSpan.iNum = 2
        kjSpan.iData = 30

        kjSpan.sStartNo = ""
        kjSpan.sEndNo = ""

        arcKJ.arrArcZhouSpan.Add(kjSpan)
        arrArcKj.Add(arcKJ)

        arcKJ = New cls_ArcKaiJian

        arcKJ.iType = 1

        kjSpan = New cls_ArcZhouSpan
        kjSpan.iNo = 1
        kjSpan.iNum = 4
        kjSpan.iData = 3000

        kjSpan.sStartNo = ""
        kjSpan.sEndNo = ""

        arcKJ.arrArcZhouSpan.Add(kjSpan)
        arrArcKj.Add(arcKJ)


    End Sub

    ''' <summary>
    ''' Switching tabs reloads the grid for the newly shown span type.
    ''' </summary>
    Private Sub TabCtlKaiJian_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCtlKaiJian.SelectedIndexChanged
        SetArcKaiJianData()
    End Sub

    '{获取数据}
    Private Sub SetArcKaiJianData()
        Dim arrZSpan As New ArrayList

        ' Tab 0 loads the angle spans into cfg_JiaoDu and tab 1 the radial spans into cfg_JinShen;
        ' any other index only repaints.
        Select Case TabCtlKaiJian.SelectedIndex

            '圆心角 
            Case 0
                arrZSpan = GetArcKaiJianZhouSpan(0, clsArcZhouWang.arrArcKaiJian)
                SetArcKaiJianZhouSpanData(0, cfg_JiaoDu, arrZSpan)

                '进深
            Case 1
                arrZSpan = GetArcKaiJianZhouSpan(1, clsArcZhouWang.arrArcKaiJian)
                SetArcKaiJianZhouSpanData(1, cfg_JinShen, arrZSpan)
        End Select

        picZhouXian.Invalidate()
    End Sub
    ''' <summary>
    ''' Grid filling is delegated to cls_FGridZhouSpan, with iType passed through.
    ''' </summary>
    Private Sub SetArcKaiJianZhouSpanData(ByVal iType As Integer, ByRef cfg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef arrZSpan As ArrayList)
        Dim fGridZSpan As New cls_FGridZhouSpan
        fGridZSpan.SetArcZhouSpanData(cfg, arrZSpan, iType)
    End Sub
    '获取开间跨距
    Public Function GetArcKaiJianZhouSpan(ByVal iType As Integer, ByRef arrArcKJ As ArrayList) As ArrayList
        Dim arcKJ As cls_ArcKaiJian, arrZSpan As New ArrayList

        For Each arcKJ In arrArcKJ
            If arcKJ.iType = iType Then
                arrZSpan = arcKJ.arrArcZhouSpan
            End If
        Next
        Return arrZSpan
    End Function
    '获取本条跨距
    Public Function GetArcKaiJianZhouSpan(ByVal iType As Integer, ByRef arrKJ As ArrayList, ByVal iNo As Integer) As cls_ArcZhouSpan
        Dim arrZSpan As cls_ArcZhouSpan
        Dim arcKJ As cls_ArcKaiJian
        For Each arcKJ In arrKJ
            If arcKJ.iType = iType Then
                For Each arrZSpan In arcKJ.arrArcZhouSpan
                    If arrZSpan.iNo = iNo Then Return arrZSpan
                Next
            End If
        Next
        Return Nothing
    End Function

    '鼠标滚轮事件
    Private Sub picZhouXian_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZhouXian.MouseWheel

        ' Each wheel event changes the zoom by a fixed 0.001, whatever the size of e.Delta.
        If e.Delta > 0 Then
            sngFuScale += 0.001
        Else
            sngFuScale -= 0.001
        End If

        '轴网重新画图
        picZhouXian.Invalidate()
    End Sub
    ''' <summary>
    ''' Last mouse position, updated on every move, so a drag pans by the distance between
    ''' consecutive events.
    ''' </summary>
    Private sngX, sngY As Single

    '鼠标移动事件
    Private Sub picZhouXian_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZhouXian.MouseMove
        ' Only a left-button drag pans, but the box repaints on every move.
        If e.Button = MouseButtons.Left Then
            sngMoveShuiPingX += e.X - sngX
            sngMoveShuZhiY += e.Y - sngY
        End If

        sngX = e.X
        sngY = e.Y
        '轴网重新画图
        picZhouXian.Invalidate()

    End Sub

    '移动画图
    Private Sub picZhouXian_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZhouXian.MouseDown
        ' Focusing the picture box lets it receive the MouseWheel events handled above.
        picZhouXian.Focus()
    End Sub

    '双击重新画图
    Private Sub picZhouXian_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picZhouXian.DoubleClick
        ' Restores the fitted zoom and removes the pan; the rotation is left as it is.
        sngFuScale = 0 : sngMoveShuiPingX = 0 : sngMoveShuZhiY = 0
        '轴网重新画图
        picZhouXian.Invalidate()
    End Sub

    '检查修改的角度是否大于360度
    Private Function bCheckJiaoDuBound(ByVal OldJD As Integer, ByVal NewJD As Integer) As Boolean
        Dim arrJiaoDu As ArrayList

        Dim iJiaoduSum As Integer
        Dim zspan As cls_ArcZhouSpan

        '获取所有的圆心角开间数据
        arrJiaoDu = GetArcKaiJianZhouSpan(0, clsArcZhouWang.arrArcKaiJian)


        '取得所有的一共的角度 
        For Each zspan In arrJiaoDu
            iJiaoduSum += zspan.iData * zspan.iNum
        Next

        iJiaoduSum = (iJiaoduSum + (NewJD - OldJD))

        If iJiaoduSum > 360 Then
            MsgBox("数据错误,圆心角度合已经大于３６０度!", MsgBoxStyle.Critical, "错误")
            Return False
        Else
            Return True
        End If
    End Function

    '开间的修改
    Private Sub cfg_XiaKJ_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_JiaoDu.AfterEdit, cfg_JinShen.AfterEdit
        Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid
        Dim arcSpan As cls_ArcZhouSpan
        Dim iRow, iCol As Integer
        Dim iNo, iDataVal, iArcZhouSpanNo As Integer
        Dim iType As Integer
        Dim arrZSpan As ArrayList

        ' The grid's Tag gives the span type and the edited row number serves as iNo. Column 1
        ' holds the degrees or length per span and column 2 the count.
        cfg = sender

        iType = Val(cfg.Tag)

        iNo = cfg.Row

        iCol = cfg.Col

        iDataVal = Val(cfg.GetData(iNo, iCol))

        ' A value of zero or less is rejected, and reloading the grid discards the typed value.
        If iDataVal <= 0 Then
            MsgBox("数据输入错误,必须输入大于零的数字!", MsgBoxStyle.Critical, "错误")
            SetArcKaiJianData()
            Exit Sub
        End If

        ' A positive number here is the iNo of an existing span; any other value marks the row as
        ' new.
        iArcZhouSpanNo = Val(cfg.Rows(iNo).UserData)

        '如果大于零则是修改
        If iArcZhouSpanNo > 0 Then

            arcSpan = GetArcKaiJianZhouSpan(iType, clsArcZhouWang.arrArcKaiJian, iArcZhouSpanNo)

            If Not arcSpan Is Nothing Then

                If iType = 0 Then

                    If iCol = 1 Then
                        ' For an angle span the check compares the old count × degrees with the
                        ' new product. Changing a 2 × 30 span to 50° checks 60 against 100.
                        If bCheckJiaoDuBound(arcSpan.iNum * arcSpan.iData, arcSpan.iNum * iDataVal) = False Then
                            SetArcKaiJianData()
                            Exit Sub
                        End If

                    ElseIf iCol = 2 Then

                        If bCheckJiaoDuBound(arcSpan.iNum * arcSpan.iData, iDataVal * arcSpan.iData) = False Then
                            SetArcKaiJianData()
                            Exit Sub
                        End If
                    End If
                End If

                ' Changes the span object inside the model list, so no write-back is needed.
                Select Case iCol
                    Case 1
                        arcSpan.iData = iDataVal
                    Case 2
                        arcSpan.iNum = iDataVal
                End Select
            End If
        Else
            arrZSpan = GetArcKaiJianZhouSpan(iType, clsArcZhouWang.arrArcKaiJian)

            If iType = 0 Then

                If iCol = 1 Then
                    If bCheckJiaoDuBound(0, iDataVal) = False Then
                        SetArcKaiJianData()
                        Exit Sub
                    End If
                ElseIf iCol = 2 Then

                    ' The bound check uses the same count × 30 that a new angle span created
                    ' from column 2 would hold.
                    If bCheckJiaoDuBound(0, iDataVal * 30) = False Then
                        SetArcKaiJianData()
                        Exit Sub
                    End If
                End If
            End If

            ' New span defaults: editing column 1 sets a count of 1; editing column 2 sets 30° or
            ' 3000 as the length.
            arcSpan = New cls_ArcZhouSpan() : arcSpan.iNo = iNo
            Select Case iCol
                Case 1
                    arcSpan.iNum = 1
                    arcSpan.iData = iDataVal
                Case 2
                    arcSpan.iNum = iDataVal
                    If iType = 0 Then arcSpan.iData = 30 Else arcSpan.iData = 3000
            End Select
            arcSpan.sStartNo = "" : arcSpan.sEndNo = ""
            ' Shifts existing numbers at or above this row up by one before adding, so the new
            ' span takes the row's number without a duplicate.
            SetArrZhouSpanNo(iNo, arrZSpan, 1)
            arrZSpan.Add(arcSpan)
        End If

        ' Reloads the grid from the model and repaints.
        SetArcKaiJianData()

    End Sub
    ''' <summary>
    ''' Adds iDx to the iNo of every span numbered at or above iNo. Example: inserting at 2 turns
    ''' 1,2,3 into 1,3,4.
    ''' </summary>
    Private Sub SetArrZhouSpanNo(ByVal iNo As Integer, ByRef arrZhouSpan As ArrayList, ByVal iDx As Integer)
        Dim zSpan As cls_ArcZhouSpan, zSpanNew As cls_ArcZhouSpan
        For Each zSpan In arrZhouSpan
            If (zSpan.iNo >= iNo) Then
                With zSpan
                    zSpanNew = zSpan
                    zSpanNew.iNo = zSpanNew.iNo + iDx
                End With
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inserts a default span (1 × 30° or 1 × 3000) at the current row.
    ''' </summary>
    Private Sub menuInst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuInst.Click
        Dim iType, iNo As Integer
        Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid
        Dim arrZSpan As ArrayList
        Dim data As String
        Dim arcSpan As cls_ArcZhouSpan

        Select Case TabCtlKaiJian.SelectedIndex

            '圆心角 
            Case 0
                cfg = cfg_JiaoDu : iType = 0
                '进深
            Case 1
                cfg = cfg_JinShen : iType = 1
        End Select

        iNo = cfg.Row

        '移动N个之后的跨距的序号N ＋１ 
        arrZSpan = GetArcKaiJianZhouSpan(iType, clsArcZhouWang.arrArcKaiJian)

        SetArrZhouSpanNo(iNo, arrZSpan, 1)

        '添加一条
        arcSpan = New cls_ArcZhouSpan
        arcSpan.iNo = iNo

        If iType = 0 Then
            ' If 30 more degrees would pass 360, shifting by -1 restores the old numbering before
            ' the grid is reloaded.
            If bCheckJiaoDuBound(0, 30) = False Then SetArrZhouSpanNo(iNo, arrZSpan, -1) : SetArcKaiJianData() : Exit Sub
            arcSpan.iNum = 1
            arcSpan.iData = 30
        Else
            arcSpan.iNum = 1
            arcSpan.iData = 3000
        End If
        arcSpan.sStartNo = ""
        arcSpan.sEndNo = ""

        arrZSpan.Add(arcSpan)
        SetArcKaiJianData()

    End Sub

    ''' <summary>
    ''' Deletes the span numbered as the current row, then closes the gap in the numbering.
    ''' </summary>
    Private Sub menuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDel.Click
        Dim iType, iNo As Integer
        Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid
        Dim arrZSpan As ArrayList
        Dim data As String
        Dim arcSpan As cls_ArcZhouSpan

        Select Case TabCtlKaiJian.SelectedIndex

            '圆心角 
            Case 0
                cfg = cfg_JiaoDu : iType = 0
                '进深
            Case 1
                cfg = cfg_JinShen : iType = 1
        End Select

        iNo = cfg.Row

        '移动N个之后的跨距的序号N －１ 
        arrZSpan = GetArcKaiJianZhouSpan(iType, clsArcZhouWang.arrArcKaiJian)

        For Each arcSpan In arrZSpan
            If arcSpan.iNo = iNo Then
                ' Exit For follows Remove at once, so the loop never goes on over the changed
                ' list. Example: deleting 2 from 1,2,3 leaves 1,3, which the shift turns into 1,2.
                arrZSpan.Remove(arcSpan)
                Exit For
            End If
        Next

        SetArrZhouSpanNo(iNo, arrZSpan, -1)

        SetArcKaiJianData()

    End Sub

    ''' <summary>
    ''' Only controls whether the dimension labels are painted; export is unaffected.
    ''' </summary>
    Private Sub cboxShowZS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxShowZS.CheckedChanged
        bShowLabel = cboxShowZS.Checked
        picZhouXian.Invalidate()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click

        arrArcZhouWangTY.Clear() '先清楚上一次的数据

        ' Rebuilds the geometry from the current model at the fixed drawing scale; setting
        ' DialogResult closes the modal form.
        GetArcKaiJianTY(Mdu_Const.sngBiLiChi)

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Leaves arrArcZhouWangTY as it was.
    ''' </summary>
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    '{获取条数数据}
    Private Function Rotate(ByVal o As PointF, ByVal alpha As Single, ByVal p As PointF) As PointF
        Dim p1 As PointF
        p1.X = p.X - o.X
        p1.Y = p.Y - o.Y
        Dim res As PointF
        res.X = p1.X * Math.Cos(alpha) - p1.Y * Math.Sin(alpha) + o.X
        res.Y = p1.Y * Math.Cos(alpha) + p1.X * Math.Sin(alpha) + o.Y
        Return res
    End Function
    ''' <summary>
    ''' Emits geometry in model units × Scale with Y up and the origin at the centre. None of the
    ''' screen pan, zoom or flip applies here.
    ''' </summary>
    Private Sub GetArcKaiJianTY(ByVal Scale As Single)
        '必须先分圆心角开间,再分进深
        Dim arrJiaoDu As ArrayList, arrBanJin As ArrayList

        Dim iBanJin As Integer
        Dim ptStart, ptEnd, ptCenter As PointF
        Dim iJiaoDu, iJinShen As Integer
        Dim n, m As Integer
        Dim strVal As String
        Dim dblVal As Double
        Dim sngJD As Single
        Dim MyArc As cls_Arc
        Dim zspan, zspanJS As cls_ArcZhouSpan
        Dim myLine As cls_Line
        Dim sngRad As Single
        Dim sngRadY As Single

        Try
            iBanJin = GetArcZhouWangDia()
            Dim pen As New Pen(Color.White, iLineW)

            Dim penLabLine As New Pen(clrLabLineColor, 1)

            Dim iSum As Integer

            n = 1
            m = 1

            sngRad = 0

            '获取所有的圆心角开间数据
            arrJiaoDu = GetArcKaiJianZhouSpan(0, clsArcZhouWang.arrArcKaiJian)

            '获取所有的进深数据
            arrBanJin = GetArcKaiJianZhouSpan(1, clsArcZhouWang.arrArcKaiJian)

            '先排序获取的本类型的数据
            arrJiaoDu.Sort(New clsArcZhouSpanSortDrop)
            arrBanJin.Sort(New clsArcZhouSpanSortDrop)

            iSum = 0 '计算每个圆心角的值

            ' Grid rotation in radians, used by every emitted point.
            sngJD = (clsArcZhouWang.sngZhuanJiao Mod 360) * Math.PI / 180
            '设置进深数据 Z1 Z2 Z3 按照从小到大的顺序
            For Each zspan In arrJiaoDu

                n = 1
                Do While (n <= zspan.iNum)

                    ' The first ray is emitted once. Only the second pair of assignments reaches
                    ' the line, so it runs from the inner circle to the outer circle along 0°.
                    If m = 1 Then
                        m = m + 1

                        '画出看的起始的两条射线 原点到内圆周到外圆周
                        ptStart.X = 0 : ptStart.Y = 0
                        ptEnd.X = iBanJin * Scale : ptEnd.Y = 0

                        ptStart.X = clsArcZhouWang.sngBanJin * Scale : ptStart.Y = 0
                        ptEnd.X = iBanJin * Scale : ptEnd.Y = 0

                        Dim ptStartN, ptEndN As PointF
                        ' Rotates by the grid angle θ as X = x·cosθ − y·sinθ, Y = y·cosθ + x·sinθ.
                        ' For θ = 90°, (100, 0) becomes (0, 100). The same formula is repeated
                        ' for every emitted point.
                        ptStartN.X = ptStart.X * Math.Cos(-(sngJD)) + ptStart.Y * Math.Sin(-(sngJD))
                        ptStartN.Y = ptStart.Y * Math.Cos(-(sngJD)) - ptStart.X * Math.Sin(-(sngJD))

                        ptEndN.X = ptEnd.X * Math.Cos(-(sngJD)) + ptEnd.Y * Math.Sin(-(sngJD))
                        ptEndN.Y = ptEnd.Y * Math.Cos(-(sngJD)) - ptEnd.X * Math.Sin(-(sngJD))

                        myLine = New cls_Line(ptStartN, ptEndN, True)

                        arrArcZhouWangTY.Add(myLine) : myLine = Nothing


                    End If
                    n = n + 1

                    ' iSum is the running end angle in degrees, and each repetition emits its
                    ' closing ray at that angle.
                    iSum += zspan.iData

                    ptStart.X = 0 : ptStart.Y = 0
                    ptEnd.X = iBanJin * Scale * Math.Cos(iSum * Math.PI / 180) : ptEnd.Y = iBanJin * Scale * Math.Sin(iSum * Math.PI / 180)

                    '画弧线结尾的两根半径线 从内圆周到外圆周
                    ptStart.X = 0 : ptStart.Y = 0

                    ' When the total comes within 1° of 360, the closing ray is skipped because it
                    ' would lie on the 0° ray. With 12 × 30° only 11 closing rays are emitted.
                    ptStart.X = clsArcZhouWang.sngBanJin * Scale * Math.Cos(iSum * Math.PI / 180) : ptStart.Y = clsArcZhouWang.sngBanJin * Scale * Math.Sin(iSum * Math.PI / 180)

                    '计算两个端点

                    If Math.Abs(iSum - 360) >= 1 Then


                        Dim ptStartN, ptEndN As PointF
                        ptStartN.X = ptStart.X * Math.Cos(-(sngJD)) + ptStart.Y * Math.Sin(-(sngJD))
                        ptStartN.Y = ptStart.Y * Math.Cos(-(sngJD)) - ptStart.X * Math.Sin(-(sngJD))

                        ptEndN.X = ptEnd.X * Math.Cos(-(sngJD)) + ptEnd.Y * Math.Sin(-(sngJD))
                        ptEndN.Y = ptEnd.Y * Math.Cos(-(sngJD)) - ptEnd.X * Math.Sin(-(sngJD))

                        myLine = New cls_Line(ptStartN, ptEndN, True)

                        arrArcZhouWangTY.Add(myLine)
                        myLine = Nothing
                    End If

                Loop
            Next

            ' The inner arc is emitted only when the scaled inner radius exceeds 0.1, centred at
            ' the origin. It runs from the point on the +X axis to that point turned by iSum. With
            ' a full 360° the Mod makes the end angle 0, so start and end coincide.
            sngRadY = clsArcZhouWang.sngBanJin * Scale '内圆心
            If sngRadY > 0.1 Then '画基本圆弧弧

                sngRad = 0
                ptCenter.X = sngRadY

                ptStart = ptCenter
                sngRad = (iSum Mod 360) * Math.PI / 180

                ptEnd = Rotate(New PointF(0, 0), sngRad, New PointF(sngRadY, 0))

                Dim ptStartN, ptEndN, ptCenterN As PointF

                ptStartN.X = ptStart.X * Math.Cos(-(sngJD)) + ptStart.Y * Math.Sin(-(sngJD))
                ptStartN.Y = ptStart.Y * Math.Cos(-(sngJD)) - ptStart.X * Math.Sin(-(sngJD))

                ptEndN.X = ptEnd.X * Math.Cos(-(sngJD)) + ptEnd.Y * Math.Sin(-(sngJD))
                ptEndN.Y = ptEnd.Y * Math.Cos(-(sngJD)) - ptEnd.X * Math.Sin(-(sngJD))

                ptCenterN = New PointF(0, 0)

                MyArc = New cls_Arc(ptCenterN, ptStartN, ptEndN, True)

                arrArcZhouWangTY.Add(MyArc) : MyArc = Nothing
            End If
            '设置进深数据 Z1 Z2 Z3 按照从小到大的顺序
            For Each zspanJS In arrBanJin
                n = 1
                Do While (n <= zspanJS.iNum)

                    sngRadY = sngRadY + zspanJS.iData * Scale
                    sngRad = 0
                    ptCenter = New PointF(sngRadY, 0)

                    ptStart = ptCenter
                    sngRad = (iSum Mod 360) * Math.PI / 180

                    ptEnd = Rotate(New PointF(0, 0), sngRad, New PointF(sngRadY, 0))

                    Dim ptStartN, ptEndN, ptCenterN As PointF

                    ptStartN.X = ptStart.X * Math.Cos(-(sngJD)) + ptStart.Y * Math.Sin(-(sngJD))
                    ptStartN.Y = ptStart.Y * Math.Cos(-(sngJD)) - ptStart.X * Math.Sin(-(sngJD))

                    ptEndN.X = ptEnd.X * Math.Cos(-(sngJD)) + ptEnd.Y * Math.Sin(-(sngJD))
                    ptEndN.Y = ptEnd.Y * Math.Cos(-(sngJD)) - ptEnd.X * Math.Sin(-(sngJD))

                    ptCenterN = New PointF(0, 0)

                    MyArc = New cls_Arc(ptCenterN, ptStartN, ptEndN, True)

                    arrArcZhouWangTY.Add(MyArc) : MyArc = Nothing

                    n = n + 1
                Loop
            Next

        Catch ex As Exception

        End Try

    End Sub
#End Region
End Class
