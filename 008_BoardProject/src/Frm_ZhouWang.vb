''' <summary>
''' Edits a rectangular column grid and previews it. The span lists for four sides live in
''' clsZhouWang.arrKaiJian as cls_KaiJian entries of types 0 to 3 (bottom, left, top and right,
''' going by where their labels are placed), and each is edited in one C1FlexGrid per tab. A cell
''' edit, insert or delete changes a span list, then SetKaiJianData reloads the current tab's grid
''' and invalidates picZhouXian, whose Paint handler runs SetGraphicsOrg before drawing lines and
''' labels. The angle box, mouse wheel, left-drag and double-click change the rotation, zoom and pan
''' state that SetGraphicsOrg reads. On OK the same lines are rebuilt, rotated, into arrZhouWangTY.
''' </summary>
Public Class Frm_ZhouWang

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Public so a caller can preset the grid data before showing the form; the Load handler seeds
    ''' defaults only when arrKaiJian is empty, so preset data is kept.
    ''' </summary>
    Public clsZhouWang As New cls_ZhouWang

    Dim iLineW As Integer = 2                      '图形墙线粗
    Dim clrLineColor As Color = Color.White              '图形墙线颜色
    Dim clrSelLineColor As Color = Color.Yellow         '图形选中墙线颜色
    Dim clrLabLineColor As Color = Color.Gray             '标注线颜色
    Dim clrTxtColor As Color = Color.Green               '标注文字颜色
    Dim iTxtSize As Integer = 10                         '标注文字大小
    Dim iDrawLabH As Integer = 20                   '标注高度
    Dim iBianDis As Integer = 50                   '边距
    ''' <summary>
    ''' Pixels per grid unit, recomputed on every paint by SetGraphicsOrg as the fit scale plus
    ''' sngFuScale, and read by the draw and label methods afterwards in the same paint.
    ''' </summary>
    Dim sngScale As Single = 0            '图形比例
    Dim sngDefScale As Single = 0         '默认比例
    ''' <summary>
    ''' Zoom offset added to the fit scale, changed by 0.001 per wheel event and reset to 0 by a
    ''' double-click.
    ''' </summary>
    Dim sngFuScale As Single = 0          '辅助轴上放大倍数
    ''' <summary>
    ''' Screen pixel position of the grid origin (the first line of the bottom and left sides).
    ''' SetGraphicsOrg sets it and it is reused for the label frame and by ClientToGraphics.
    ''' </summary>
    Dim sngOrgX, sngOrgY As Single        '绘图开始点
    ''' <summary>
    ''' Pan offsets in screen pixels, accumulated by left-drag and added to the origin last in
    ''' SetGraphicsOrg, so panning does not affect scale fitting.
    ''' </summary>
    Dim sngMoveShuiPingX As Single = 0            '水平移动距离
    Dim sngMoveShuZhiY As Single = 0              '垂直移动距离
    Dim bShowLabel As Boolean = True             '显示轴距标注

    ''' <summary>
    ''' Result for the caller: cls_Line items filled by the OK button at the Mdu_Const.sngBiLiChi
    ''' scale, cleared and rebuilt on each OK.
    ''' </summary>
    Public arrZhouWangTY As New ArrayList      '柱网图元

    ''' <summary>
    ''' Last mouse position, used by the MouseMove handler to turn pointer motion into pan deltas.
    ''' The draw methods declare locals of the same name that shadow these.
    ''' </summary>
    Dim sngX, sngY As Single

    ''' <summary>
    ''' Every Invalidate in the form ends here; the whole grid is redrawn from clsZhouWang data,
    ''' with no drawing state kept between paints besides the fields.
    ''' </summary>
    Private Sub picZhouXian_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picZhouXian.Paint
        DrawZhouWang(e.Graphics)
    End Sub

    '绘制柱网
    Private Sub DrawZhouWang(ByRef Grap As Graphics)
        ' With no side entries at all there is nothing to size against, so the picture box is left
        ' blank.
        If clsZhouWang.arrKaiJian.Count <= 0 Then Exit Sub                  '没有开间
        ' Must run before any drawing: it sets sngScale and sngOrgX/sngOrgY used below and
        ' replaces Grap.Transform with the Y-up origin matrix. The rotation that follows is then
        ' applied before that matrix, so the grid turns about its own origin.
        SetGraphicsOrg(Grap)                                               '设置绘图起始点
        Grap.RotateTransform(clsZhouWang.sngZhuanJiao Mod 360)              '旋转整个柱墙,绕柱网起始点旋转

        ' The side of the selected tab is drawn last and in clrSelLineColor, so where its lines
        ' coincide with another side's lines the highlight stays on top.
        If TabCtlKaiJian.SelectedIndex = 0 Then
            DrawLiftKaiJian(Grap, clrLineColor)                                 '画左开间
            DrawShangKaiJian(Grap, clrLineColor)                                '画上开间
            DrawRightKaiJian(Grap, clrLineColor)                                '画右开间
            DrawXiaKaiJian(Grap, clrSelLineColor)
        ElseIf TabCtlKaiJian.SelectedIndex = 1 Then
            DrawXiaKaiJian(Grap, clrLineColor)                                  '画下开间
            DrawShangKaiJian(Grap, clrLineColor)                                '画上开间
            DrawRightKaiJian(Grap, clrLineColor)                                '画右开间
            DrawLiftKaiJian(Grap, clrSelLineColor)
        ElseIf TabCtlKaiJian.SelectedIndex = 2 Then
            DrawXiaKaiJian(Grap, clrLineColor)                                  '画下开间
            DrawLiftKaiJian(Grap, clrLineColor)                                 '画左开间
            DrawRightKaiJian(Grap, clrLineColor)                                '画右开间
            DrawShangKaiJian(Grap, clrSelLineColor)
        ElseIf TabCtlKaiJian.SelectedIndex = 3 Then
            DrawXiaKaiJian(Grap, clrLineColor)                                  '画下开间
            DrawLiftKaiJian(Grap, clrLineColor)                                 '画左开间
            DrawShangKaiJian(Grap, clrLineColor)                                '画上开间
            DrawRightKaiJian(Grap, clrSelLineColor)
        End If


        ' A 6 by 6 pixel red dot centred on the grid origin, drawn in the rotated frame so it sits
        ' on the first line of each side.
        Grap.FillEllipse(Brushes.Red, New Rectangle(-3, -3, 6, 6))

        If bShowLabel Then
            ' Labels use a frame with the same origin but without the Y flip, so text is not drawn
            ' mirrored. In this frame a label point (x, y) lies over grid point (x, -y), which is
            ' why the label methods negate Y values.
            SetGraphicsLabelOrg(Grap, sngOrgX, sngOrgY)                             '设置标注起始点
            ' Without the flip, rotating by the opposite angle gives the same on-screen turn as
            ' the grid's rotation, so labels stay aligned with the lines. Mod binds tighter than
            ' minus here, so -30 gives 390, the same as 30 the other way.
            Grap.RotateTransform((360 - clsZhouWang.sngZhuanJiao Mod 360))          '旋转标注

            DrawXiaKaiJianLabel(Grap)                                               '画下开间标注
            DrawLiftKaiJianLabel(Grap)                                              '画左开间标注
            DrawShangKaiJianLabel(Grap)                                             '画上开间标注
            DrawRightKaiJianLabel(Grap)                                             '画右开间标注
        End If
    End Sub

    '画下开间
    Private Sub DrawXiaKaiJian(ByRef Grap As Graphics, ByVal clrLine As Color)
        ' Vertical lines span the full grid height, the larger of the left and right totals, so
        ' both the bottom and top sides draw lines of equal length.
        Dim iH As Integer = GetZhouWangHeight()
        Dim i, j, iTemp As Integer
        Dim clsZs As cls_ZhouSpan
        Dim arrTemp As ArrayList
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngX As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLine, iLineW)

        iTemp = 1
        i = 1

        ' The list returned is the one stored in arrKaiJian, so the in-place sort also reorders
        ' the stored spans; the layout follows the order that clsZhouSpanSortDrop gives.
        arrTemp = GetKaiJianZhouSpan(0, clsZhouWang.arrKaiJian)           '下开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngX = 0
        For Each clsZs In arrTemp
            ' The line at x = 0 is drawn once, before the first span; an empty side draws no
            ' lines, not even this one.
            If iTemp = 1 Then
                pt1.X = 0
                pt1.Y = 0
                pt2.X = 0
                pt2.Y = iH * sngScale
                Grap.DrawLine(LinePen, pt1, pt2)
            End If
            iTemp = iTemp + 1

            j = 1
            ' A span repeats its width iSpanNum times. With spans (3000 × 2) then (4000 × 1) and
            ' sngScale 0.05, lines fall at x = 0, 150, 300 and 500 pixels.
            While j <= clsZs.iSpanNum
                Dim sngW As Single = clsZs.iSpanWidth * sngScale
                pt1.X = sngX + sngW
                pt1.Y = 0
                pt2.X = sngX + sngW
                pt2.Y = iH * sngScale
                Grap.DrawLine(LinePen, pt1, pt2)
                sngX = sngX + sngW
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画下开间标注
    Private Sub DrawXiaKaiJianLabel(ByRef Grap As Graphics)
        Dim iH As Integer = GetZhouWangHeight()
        Dim i, j, iTemp As Integer
        Dim clsZs As cls_ZhouSpan
        Dim arrTemp As ArrayList
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngX As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLineColor, iLineW)

        iTemp = 1
        i = 1

        ' Walks the same sorted spans as DrawXiaKaiJian so that each label lines up with the
        ' interval between two drawn lines.
        arrTemp = GetKaiJianZhouSpan(0, clsZhouWang.arrKaiJian)           '下开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngX = 0
        For Each clsZs In arrTemp
            j = 1
            While j <= clsZs.iSpanNum
                Dim sngW As Single = clsZs.iSpanWidth * sngScale
                pt1.X = sngX
                ' In the unflipped label frame positive Y is downward, so the labels start 5
                ' pixels below the line y = 0 of the grid.
                pt1.Y = 5
                ' The numeric span width becomes the label text, and the Single width is converted
                ' to the Integer parameter, so a label can differ from the unrounded line spacing
                ' by under a pixel.
                DrawShuiPingLabel(clsZs.iSpanWidth, 0, pt1, sngW, iDrawLabH, Grap, clrLabLineColor, clrTxtColor)
                sngX = sngX + sngW
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画左开间
    Private Sub DrawLiftKaiJian(ByRef Grap As Graphics, ByVal clrLine As Color)
        ' Horizontal lines run across the full grid width, the larger of the bottom and top
        ' totals, so the left and right sides both span the whole grid.
        Dim iW As Integer = GetZhouWangWidth()
        Dim arrTemp As ArrayList
        Dim clsZs As cls_ZhouSpan
        Dim j, i, iTemp As Integer
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngH As Single
        Dim sngH1 As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLine, iLineW)

        i = 1
        iTemp = 1
        ' Same in-place sort on the stored list as the other sides. Spans stack upward from y = 0
        ' in the Y-up grid frame.
        arrTemp = GetKaiJianZhouSpan(1, clsZhouWang.arrKaiJian)           '左开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngH1 = 0
        sngH = 0
        For Each clsZs In arrTemp
            ' The line at y = 0 is drawn before the first span only; an empty side draws nothing.
            If i = 1 Then
                pt1.X = 0
                pt1.Y = 0
                pt2.X = iW * sngScale
                pt2.Y = 0
                Grap.DrawLine(LinePen, pt1, pt2)
            End If
            i = i + 1
            j = 1
            ' Example: spans (3000 × 1) then (2000 × 2) at scale 0.1 give lines at y = 0, 300, 500
            ' and 700 pixels above the origin.
            While j <= clsZs.iSpanNum
                sngH = clsZs.iSpanWidth * sngScale
                pt1.X = 0
                pt1.Y = sngH1 + sngH
                pt2.X = iW * sngScale
                pt2.Y = sngH1 + sngH
                Grap.DrawLine(LinePen, pt1, pt2)
                sngH1 = sngH1 + sngH
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画左开间标注
    Private Sub DrawLiftKaiJianLabel(ByRef Grap As Graphics)
        Dim iW As Integer = GetZhouWangWidth()
        Dim arrTemp As ArrayList
        Dim clsZs As cls_ZhouSpan
        Dim j, i, iTemp As Integer
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngH As Single
        Dim sngH1 As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLineColor, iLineW)

        i = 1
        iTemp = 1
        arrTemp = GetKaiJianZhouSpan(1, clsZhouWang.arrKaiJian)           '左开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngH1 = 0
        sngH = 0
        For Each clsZs In arrTemp
            j = 1
            While j <= clsZs.iSpanNum
                sngH = clsZs.iSpanWidth * sngScale
                ' Left labels sit in a band iDrawLabH wide that ends 5 pixels left of x = 0.
                pt1.X = -(iDrawLabH + 5)
                ' Negated because label Y grows downward: the label for the interval from sngH1 to
                ' sngH1+sngH in the grid starts at label y -(sngH1+sngH) and is sngH tall.
                pt1.Y = -(sngH1 + sngH)
                ' Position 1 centres the text on the vertical dimension line.
                DrawShuZhiLabel(clsZs.iSpanWidth, 1, pt1, iDrawLabH, sngH, Grap, clrLabLineColor, clrTxtColor)
                sngH1 = sngH1 + sngH
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画上开间
    Private Sub DrawShangKaiJian(ByRef Grap As Graphics, ByVal clrLine As Color)
        ' Same geometry as the bottom side: vertical lines at cumulative X positions over the full
        ' height, using the type 2 spans.
        Dim iH As Integer = GetZhouWangHeight()
        Dim i, j, iTemp As Integer
        Dim clsZs As cls_ZhouSpan
        Dim arrTemp As ArrayList
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngX As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLine, iLineW)

        iTemp = 1
        i = 1

        ' Type 2 spans are laid out from x = 0 just like type 0, so both sides share the left edge
        ' of the grid.
        arrTemp = GetKaiJianZhouSpan(2, clsZhouWang.arrKaiJian)           '上开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngX = 0
        For Each clsZs In arrTemp
            If iTemp = 1 Then
                pt1.X = 0
                pt1.Y = 0
                pt2.X = 0
                pt2.Y = iH * sngScale
                Grap.DrawLine(LinePen, pt1, pt2)
            End If
            iTemp = iTemp + 1

            j = 1
            While j <= clsZs.iSpanNum
                Dim sngW As Single = clsZs.iSpanWidth * sngScale
                pt1.X = sngX + sngW
                pt1.Y = 0
                pt2.X = sngX + sngW
                pt2.Y = iH * sngScale
                Grap.DrawLine(LinePen, pt1, pt2)
                sngX = sngX + sngW
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画上开间标注
    Private Sub DrawShangKaiJianLabel(ByRef Grap As Graphics)
        Dim iH As Integer = GetZhouWangHeight()
        Dim i, j, iTemp As Integer
        Dim clsZs As cls_ZhouSpan
        Dim arrTemp As ArrayList
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngX As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLineColor, iLineW)

        iTemp = 1
        i = 1

        arrTemp = GetKaiJianZhouSpan(2, clsZhouWang.arrKaiJian)           '上开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngX = 0
        For Each clsZs In arrTemp
            j = 1
            While j <= clsZs.iSpanNum
                Dim sngW As Single = clsZs.iSpanWidth * sngScale
                pt1.X = sngX
                ' The grid top at y = iH*sngScale maps to label y = -iH*sngScale; subtracting a
                ' further 5 plus the label height puts the whole label band 5 pixels above the top
                ' line.
                pt1.Y = -(iH * sngScale + 5 + iDrawLabH)
                DrawShuiPingLabel(clsZs.iSpanWidth, 0, pt1, sngW, iDrawLabH, Grap, clrLabLineColor, clrTxtColor)
                sngX = sngX + sngW
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画右开间
    Private Sub DrawRightKaiJian(ByRef Grap As Graphics, ByVal clrLine As Color)
        ' Same geometry as the left side: horizontal lines over the full width at cumulative Y
        ' positions, using the type 3 spans.
        Dim iW As Integer = GetZhouWangWidth()
        Dim arrTemp As ArrayList
        Dim clsZs As cls_ZhouSpan
        Dim j, i, iTemp As Integer
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngH As Single
        Dim sngH1 As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLine, iLineW)

        i = 1
        iTemp = 1
        ' Type 3 spans also start at y = 0, so the left and right sides share the bottom edge of
        ' the grid.
        arrTemp = GetKaiJianZhouSpan(3, clsZhouWang.arrKaiJian)           '右开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngH1 = 0
        sngH = 0
        For Each clsZs In arrTemp
            If i = 1 Then
                pt1.X = 0
                pt1.Y = 0
                pt2.X = iW * sngScale
                pt2.Y = 0
                Grap.DrawLine(LinePen, pt1, pt2)
            End If
            i = i + 1
            j = 1
            While j <= clsZs.iSpanNum
                sngH = clsZs.iSpanWidth * sngScale
                pt1.X = 0
                pt1.Y = sngH1 + sngH
                pt2.X = iW * sngScale
                pt2.Y = sngH1 + sngH
                Grap.DrawLine(LinePen, pt1, pt2)
                sngH1 = sngH1 + sngH
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画右开间标注
    Private Sub DrawRightKaiJianLabel(ByRef Grap As Graphics)
        Dim iW As Integer = GetZhouWangWidth()
        Dim arrTemp As ArrayList
        Dim clsZs As cls_ZhouSpan
        Dim j, i, iTemp As Integer
        Dim pt1, pt2 As PointF
        Dim LinePen As Pen
        Dim sngH As Single
        Dim sngH1 As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(clrLineColor, iLineW)

        i = 1
        iTemp = 1
        arrTemp = GetKaiJianZhouSpan(3, clsZhouWang.arrKaiJian)           '右开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngH1 = 0
        sngH = 0
        For Each clsZs In arrTemp
            j = 1
            While j <= clsZs.iSpanNum
                sngH = clsZs.iSpanWidth * sngScale
                ' Right labels start 5 pixels beyond the right edge, which is the full grid width.
                pt1.X = iW * sngScale + 5
                pt1.Y = -(sngH1 + sngH)
                ' Position 2 puts the text to the right of the vertical dimension line, away from
                ' the grid.
                DrawShuZhiLabel(clsZs.iSpanWidth, 2, pt1, iDrawLabH, sngH, Grap, clrLabLineColor, clrTxtColor)
                sngH1 = sngH1 + sngH
                j = j + 1
            End While
        Next
        LinePen.Dispose()
    End Sub

    '画水平方向尺寸标注
    Private Sub DrawShuiPingLabel(ByVal sTxt As String, ByVal iTxtPos As Integer, ByVal pt As PointF, ByVal W As Integer, ByVal H As Integer, ByRef Grap As Graphics, ByVal LineColor As Color, ByVal txtColor As Color)
        ' Draws two end ticks of height H at pt.X and pt.X + W, a dimension line across their
        ' middle, then the text. Coordinates are in the unflipped label frame, so a smaller Y is
        ' higher on screen.
        Dim LinePen As New Pen(LineColor, 1)              '标注画笔
        Dim pt1, pt2 As PointF                  '斜线的起点和终点
        Dim sngTxtH, sngTxtW As Integer

        pt1 = pt
        pt2.X = pt.X
        pt2.Y = pt.Y + H
        Grap.DrawLine(LinePen, pt1, pt2)

        pt1.X = pt.X + W
        pt1.Y = pt.Y
        pt2.X = pt.X + W
        pt2.Y = pt.Y + H
        Grap.DrawLine(LinePen, pt1, pt2)

        pt1.X = pt.X
        ' H is an Integer, so H / 2 is a floating division; with H = 20 the dimension line sits 10
        ' pixels below pt.Y.
        pt1.Y = pt.Y + H / 2
        pt2.X = pt.X + W
        pt2.Y = pt.Y + H / 2
        Grap.DrawLine(LinePen, pt1, pt2)

        '绘制文字
        sngTxtH = iTxtSize + 2
        ' Text width is estimated at 9 pixels per character rather than measured. A four-digit
        ' width gives 36, and in a 150-pixel gap the text starts at pt.X + 57.
        sngTxtW = 9 * sTxt.Length                             '文字长度
        Dim Br As New SolidBrush(txtColor)
        Dim Pt3 As PointF
        ' Position 0 sets the text one text-height (iTxtSize + 2) above the dimension line, 1
        ' centres it on the line, and any other value sets it just below. Both callers pass 0.
        If iTxtPos = 0 Then                                '文字放上边
            Pt3.X = pt.X + (W - sngTxtW) / 2
            Pt3.Y = pt.Y + H / 2 - sngTxtH
        ElseIf iTxtPos = 1 Then                            '文字放中间
            Pt3.X = pt.X + (W - sngTxtW) / 2
            Pt3.Y = pt.Y + H / 2 - sngTxtH / 2
        Else
            Pt3.X = pt.X + (W - sngTxtW) / 2
            Pt3.Y = pt.Y + H / 2
        End If
        Dim LblFont As New Font("宋体", iTxtSize, FontStyle.Regular)
        Grap.DrawString(sTxt, LblFont, Br, Pt3)
        LblFont.Dispose()
        Br.Dispose()
        LinePen.Dispose()
    End Sub

    '绘制垂直方向尺寸标注
    Private Sub DrawShuZhiLabel(ByVal sTxt As String, ByVal iTxtPos As Integer, ByVal pt As PointF, ByVal W As Integer, ByVal H As Integer, ByRef Grap As Graphics, ByVal LineColor As Color, ByVal txtColor As Color)
        ' The vertical counterpart: end ticks of width W at pt.Y and pt.Y + H, a dimension line
        ' down their middle at pt.X + W/2, then the text centred vertically on that line.
        Dim LinePen As New Pen(LineColor, 1)              '标注画笔
        Dim pt1, pt2 As PointF                  '斜线的起点和终点
        Dim sngTxtH, sngTxtW As Integer

        pt1 = pt
        pt2.X = pt.X + W
        pt2.Y = pt.Y
        Grap.DrawLine(LinePen, pt1, pt2)

        pt1.X = pt.X
        pt1.Y = pt.Y + H
        pt2.X = pt.X + W
        pt2.Y = pt.Y + H
        Grap.DrawLine(LinePen, pt1, pt2)

        pt1.X = pt.X + W / 2
        pt1.Y = pt.Y
        pt2.X = pt.X + W / 2
        pt2.Y = pt.Y + H
        Grap.DrawLine(LinePen, pt1, pt2)

        '绘制文字
        sngTxtH = iTxtSize + 2
        sngTxtW = 9 * sTxt.Length                             '文字长度
        Dim Br As New SolidBrush(txtColor)
        Dim Pt3 As PointF
        ' Position 0 puts the text to the left of the line, 1 centres it on the line, and any
        ' other value puts it to the right. The left side passes 1 and the right side passes 2.
        If iTxtPos = 0 Then                                '文字放左边
            Pt3.X = pt.X + W / 2 - sngTxtW
            Pt3.Y = pt.Y + H / 2 - sngTxtH / 2
        ElseIf iTxtPos = 1 Then                            '文字放中间
            Pt3.X = pt.X + W / 2 - sngTxtW / 2
            Pt3.Y = pt.Y + H / 2 - sngTxtH / 2
        Else
            Pt3.X = pt.X + W / 2
            Pt3.Y = pt.Y + H / 2 - sngTxtH / 2
        End If
        Dim LblFont As New Font("宋体", iTxtSize, FontStyle.Regular)
        Grap.DrawString(sTxt, LblFont, Br, Pt3)
        LblFont.Dispose()
        Br.Dispose()
        LinePen.Dispose()
    End Sub

    '在picZhouXian中按下鼠标
    Private Sub picZhouXian_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZhouXian.MouseDown
        ' The converted point is not used further. Focusing the picture box lets it receive
        ' MouseWheel events, which WinForms sends to the focused control.
        Dim Pt As New PointF(e.X, e.Y)
        Pt = ClientToGraphics(Pt)
        picZhouXian.Focus()
    End Sub

    '将容器转化为Grap画图坐标
    Public Function ClientToGraphics(ByVal Pt As PointF) As PointF
        ' Maps a client pixel into the Y-up frame of the grid origin. It subtracts the origin and
        ' negates Y, but leaves out rotation and scale, so the result is in pixels. With the
        ' origin at (100, 450), a click at (150, 400) gives (50, 50).
        Dim iCX, iCY As Integer

        iCX = -sngOrgX
        iCY = -sngOrgY

        Dim Pt2 As New PointF((Pt.X + iCX), -(Pt.Y + iCY))
        Return Pt2
    End Function

    Private Sub Frm_ZhouXian_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Seeds the default four sides only when the caller supplied none, then loads the current
        ' tab's grid and triggers the first paint.
        If clsZhouWang.arrKaiJian.Count <= 0 Then
            InforKaiJian(clsZhouWang.arrKaiJian)
        End If
        SetKaiJianData()
    End Sub

    '设置绘图起始点
    Public Sub SetGraphicsOrg(ByRef Grap As Graphics)
        Dim H, W, iScaleW, iScaleH As Integer
        Dim MyMatrix As System.Drawing.Drawing2D.Matrix
        Dim sngScale1, sngScale2, sngScaleTemp, sngLineAng As Single
        Dim iYiBiaoH, iYiBiaoW As Integer
        Dim iZhouW, iZhouH As Integer

        ' The drawing area is the client size minus a margin of iBianDis on every side, so a 600 ×
        ' 500 box leaves 500 × 400.
        H = picZhouXian.ClientSize.Height - iBianDis * 2
        W = picZhouXian.ClientSize.Width - iBianDis * 2
        iYiBiaoH = GetZhouWangABSHeight()         '绝对高度
        iYiBiaoW = GetZhouWangABSWidth()          '绝对宽度
        iZhouH = GetZhouWangHeight()
        iZhouW = GetZhouWangWidth()

        ' With a zero rotated extent no scale can be formed. Nothing is changed and Grap keeps its
        ' current transform.
        If iYiBiaoW <= 0 Or iYiBiaoH <= 0 Then Exit Sub
        ' The scale fits the rotated bounding box, not the raw grid. A 3000 × 3000 grid at 0° in
        ' the 500 × 400 area gives min(0.1667, 0.1333) = 0.1333.
        sngScale1 = W / iYiBiaoW        '横向比例
        sngScale2 = H / iYiBiaoH        '纵向比例
        sngScaleTemp = Math.Min(sngScale1, sngScale2)
        sngDefScale = sngScaleTemp
        ' The wheel offset is added after fitting, and the floor of 0.001 keeps a zoomed-out view
        ' from reaching zero or a negative scale, which would collapse or mirror the drawing.
        sngScaleTemp = sngScaleTemp + sngFuScale            '再加放大倍数
        If sngScaleTemp <= 0.001 Then sngScaleTemp = 0.001
        sngScale = sngScaleTemp
        ' Normalised into 0 up to 360 so the branches below work for negative input: -30 becomes
        ' 330.
        sngLineAng = ((clsZhouWang.sngZhuanJiao Mod 360) + 360) Mod 360              '柱网轴线角度

        ' These two lines centre the bounding box. X is its left edge and Y its bottom edge in
        ' screen pixels. In the 600 × 500 example at scale 0.1333 this gives (100, 450).
        sngOrgX = (picZhouXian.ClientSize.Width - sngScaleTemp * iYiBiaoW) / 2
        sngOrgY = picZhouXian.ClientSize.Height - (picZhouXian.ClientSize.Height - sngScaleTemp * iYiBiaoH) / 2

        ' The branches move the origin from the bounding-box corner to where the rotated grid's
        ' origin lies. Between 0 and 90 degrees the grid's height leans left by H·sin(angle), so
        ' the origin moves right by that amount.
        If sngLineAng > 0.0001 And sngLineAng < 90 Then                                     '大于0度小于90度,
            sngOrgX = sngOrgX + Math.Sin(sngLineAng / 180 * Math.PI) * iZhouH * sngScaleTemp
        ElseIf sngLineAng = 90 Then                                                        '90度
            ' At 90 degrees the grid's height extends entirely to the left of its origin, so the
            ' origin sits at the right edge of the box.
            sngOrgX = sngOrgX + iZhouH * sngScaleTemp
        ElseIf sngLineAng > 90 And sngLineAng < 180 Then
            ' Between 90 and 180 degrees both the height and the width reach left of the origin,
            ' and the height also dips below it, hence the shifts in X and the upward shift in Y.
            ' Screen Y grows downward.
            sngOrgX = sngOrgX + Math.Cos((sngLineAng - 90) / 180 * Math.PI) * iZhouH * sngScaleTemp
            sngOrgX = sngOrgX + Math.Sin((sngLineAng - 90) / 180 * Math.PI) * iZhouW * sngScaleTemp
            sngOrgY = sngOrgY - Math.Sin((sngLineAng - 90) / 180 * Math.PI) * iZhouH * sngScaleTemp
        ElseIf sngLineAng = 180 Then                                                        '180度
            ' At 180 degrees the grid lies to the left of and below its origin, so the origin is
            ' the top-right corner of the box.
            sngOrgX = sngOrgX + iZhouW * sngScaleTemp
            sngOrgY = sngOrgY - iZhouH * sngScaleTemp
        ElseIf sngLineAng > 180 And sngLineAng < 270 Then
            sngOrgX = sngOrgX + Math.Cos((sngLineAng - 180) / 180 * Math.PI) * iZhouW * sngScaleTemp
            sngOrgY = sngOrgY - Math.Sin((sngLineAng - 180) / 180 * Math.PI) * iZhouW * sngScaleTemp
            sngOrgY = sngOrgY - Math.Cos((sngLineAng - 180) / 180 * Math.PI) * iZhouH * sngScaleTemp
        ElseIf sngLineAng = 270 Then
            ' At 270 degrees the grid's width points straight down on screen, so the origin is
            ' raised by the full width and stays at the left edge.
            sngOrgY = sngOrgY - iZhouW * sngScaleTemp
        ElseIf sngLineAng > 270 And sngLineAng < 360 Then                                    '大于270度小于360度
            sngOrgY = sngOrgY - Math.Cos((sngLineAng - 270) / 180 * Math.PI) * iZhouW * sngScaleTemp
        End If


        ' Pan is applied after centring, so a double-click reset returns to the centred view.
        sngOrgX = sngOrgX + sngMoveShuiPingX            '加上水平方向的移动距离
        sngOrgY = sngOrgY + sngMoveShuZhiY              '加上垂直方向的移动距离

        '设置变换矩阵
        MyMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, sngOrgX, sngOrgY)
        Grap.Transform = MyMatrix
    End Sub

    '设置标注绘图起始点
    Public Sub SetGraphicsLabelOrg(ByRef Grap As Graphics, ByVal OrgX As Single, ByVal OrgY As Single)
        Dim MyMatrix As System.Drawing.Drawing2D.Matrix

        ' Same origin as the grid frame but without the flip. DrawZhouWang calls this after the
        ' grid is drawn, and it replaces the earlier transform, rotation included.
        MyMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, 1, OrgX, OrgY)
        Grap.Transform = MyMatrix
    End Sub

    '获取柱网旋转后的绝对高度(u带入柱网上开间位置是的绝对高度)
    Public Function GetZhouWangABSHeight() As Integer
        Dim iH As Integer = GetZhouWangHeight()
        Dim iW As Integer = GetZhouWangWidth()
        ' This is the height of the bounding box of the rotated grid. Example: 6000 wide and 3000
        ' high at 30° gives 3000·cos30 ≈ 2598 plus 6000·sin30 = 3000, so 5598. Intermediate
        ' results are rounded to whole numbers when stored in iTemp. Angles at or below 0.0001
        ' return the unrotated height; negative angles are first turned into the same angle from 0 to 360.
        Dim sngLineAng As Single = ((clsZhouWang.sngZhuanJiao Mod 360) + 360) Mod 360              '柱网轴线角度
        Dim iTemp As Integer

        If sngLineAng <= 0.0001 Then                            '小于0.0001度
            Return iH
        ElseIf sngLineAng < 90 Then                             '小于90度
            iTemp = iH * Math.Cos(sngLineAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Sin(sngLineAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 90 Then                             '等于90度
            Return iW
        ElseIf sngLineAng < 180 Then                             '小于180度
            ' Past 90 degrees the angle is measured from 90, so sin and cos swap roles compared
            ' with the first quadrant. A 6000-wide, 3000-high grid at 120° gives 3000·sin30 = 1500
            ' plus 6000·cos30 ≈ 5196, so 6696.
            Dim sngAng As Single = sngLineAng - 90
            iTemp = iH * Math.Sin(sngAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Cos(sngAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 180 Then                             '等于180度
            Return iH
        ElseIf sngLineAng < 270 Then                             '小于270度
            Dim sngAng As Single = sngLineAng - 180
            iTemp = iH * Math.Cos(sngAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Sin(sngAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 270 Then                             '等于270度
            Return iW
        ElseIf sngLineAng < 360 Then                             '小于360度
            Dim sngAng As Single = sngLineAng - 270
            iTemp = iH * Math.Sin(sngAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Cos(sngAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 360 Then                             '等于360度
            Return iH
        End If
    End Function

    '获取柱网旋转后的绝对宽度(u带入柱网上开间位置是的绝对宽度)
    Public Function GetZhouWangABSWidth() As Integer
        ' The bounding-box width of the rotated grid, the partner of GetZhouWangABSHeight with sin
        ' and cos exchanged. A 6000 × 3000 grid at 30° gives 1500 + 5196 = 6696. Each product is
        ' rounded when stored in iTemp.
        Dim iH As Integer = GetZhouWangHeight()
        Dim iW As Integer = GetZhouWangWidth()
        Dim sngLineAng As Single = ((clsZhouWang.sngZhuanJiao Mod 360) + 360) Mod 360              '柱网轴线角度
        Dim iTemp As Integer

        If sngLineAng <= 0.0001 Then                            '小于0.0001度
            Return iW
        ElseIf sngLineAng < 90 Then                             '小于90度
            iTemp = iH * Math.Sin(sngLineAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Cos(sngLineAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 90 Then                             '等于90度
            Return iH
        ElseIf sngLineAng < 180 Then                             '小于180度
            Dim sngAng As Single = sngLineAng - 90
            iTemp = iH * Math.Cos(sngAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Sin(sngAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 180 Then                             '等于180度
            Return iW
        ElseIf sngLineAng < 270 Then                             '小于270度
            Dim sngAng As Single = sngLineAng - 180
            iTemp = iH * Math.Sin(sngAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Cos(sngAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 270 Then                             '等于270度
            Return iH
        ElseIf sngLineAng < 360 Then                             '小于360度
            Dim sngAng As Single = sngLineAng - 270
            iTemp = iH * Math.Cos(sngAng / 180 * Math.PI)
            iTemp = iTemp + iW * Math.Sin(sngAng / 180 * Math.PI)
            Return iTemp
        ElseIf sngLineAng = 360 Then                             '等于360度
            Return iW
        End If
    End Function

    '获取柱网不旋转的原始高度(dx 画轴线)
    Public Function GetZhouWangHeight() As Integer
        ' Height is the larger of the left (type 1) and right (type 3) totals of count × width.
        ' With the defaults, left 1 × 3000 and right empty, it returns 3000.
        Dim arrTemp As ArrayList
        Dim iH1, iH2 As Integer
        Dim clsZs As cls_ZhouSpan

        arrTemp = GetKaiJianZhouSpan(1, clsZhouWang.arrKaiJian)
        For Each clsZs In arrTemp
            iH1 = iH1 + clsZs.iSpanNum * clsZs.iSpanWidth
        Next
        arrTemp = GetKaiJianZhouSpan(3, clsZhouWang.arrKaiJian)
        For Each clsZs In arrTemp
            iH2 = iH2 + clsZs.iSpanNum * clsZs.iSpanWidth
        Next
        If iH1 > iH2 Then
            Return iH1
        Else
            Return iH2
        End If
    End Function

    '获取柱网不旋转的原始宽度
    Public Function GetZhouWangWidth() As Integer
        ' Width is the larger of the bottom (type 0) and top (type 2) totals. Sides that disagree
        ' are not reconciled; the shorter one simply ends early in the drawing.
        Dim arrTemp As ArrayList
        Dim iW1, iW2 As Integer
        Dim clsZs As cls_ZhouSpan

        arrTemp = GetKaiJianZhouSpan(0, clsZhouWang.arrKaiJian)
        For Each clsZs In arrTemp
            iW1 = iW1 + clsZs.iSpanNum * clsZs.iSpanWidth
        Next

        arrTemp = GetKaiJianZhouSpan(2, clsZhouWang.arrKaiJian)
        For Each clsZs In arrTemp
            iW2 = iW2 + clsZs.iSpanNum * clsZs.iSpanWidth
        Next

        If iW1 > iW2 Then
            Return iW1
        Else
            Return iW2
        End If
    End Function

    '获取指定类型的开间柱间距()
    Public Function GetKaiJianZhouSpan(ByVal iType As Integer, ByRef arrKJ As ArrayList) As ArrayList
        ' Returns the stored list of the last entry with that type, by reference, so callers that
        ' add, remove or sort change the grid data directly. With no match a new empty list is
        ' returned that is not kept anywhere.
        Dim arrTemp As New ArrayList
        Dim clsKJ As cls_KaiJian

        For Each clsKJ In arrKJ
            If clsKJ.iType = iType Then
                arrTemp = clsKJ.arrZhouSpan
            End If
        Next
        Return arrTemp
    End Function

    '获取指定类型指定编号的开间柱间距()
    Public Function GetKaiJianZhouSpan(ByVal iType As Integer, ByRef arrKJ As ArrayList, ByVal iNo As Integer) As cls_ZhouSpan
        ' Looks up a span by its iSpanNo, not by its list position, and returns the first match
        ' within entries of that type, or Nothing when none matches.
        Dim clsZs As cls_ZhouSpan
        Dim clsKJ As cls_KaiJian

        For Each clsKJ In arrKJ
            If clsKJ.iType = iType Then
                For Each clsZs In clsKJ.arrZhouSpan
                    If clsZs.iSpanNo = iNo Then
                        Return clsZs
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function

    '信息开间信息
    Public Sub InforKaiJian(ByRef arrKJ As ArrayList)
        Dim clsKJ As cls_KaiJian
        Dim clsKJ2 As cls_KaiJian
        Dim clsKJ3 As cls_KaiJian
        Dim clsKJ4 As cls_KaiJian
        Dim clsZs As cls_ZhouSpan

        ' Resets to the default grid: bottom and left each get one span numbered 1 of count 1 and
        ' width 3000, which gives a 3000 × 3000 square.
        arrKJ.Clear()
        clsKJ = New cls_KaiJian                             '下开间
        clsKJ.iType = 0
        clsZs = New cls_ZhouSpan                          '柱间距
        clsZs.iSpanNo = 1
        clsZs.iSpanNum = 1
        clsZs.iSpanWidth = 3000
        clsZs.sStartNo = ""
        clsZs.sEndNo = ""
        clsKJ.arrZhouSpan.Add(clsZs)
        arrKJ.Add(clsKJ)

        clsKJ2 = New cls_KaiJian                             '左开间
        clsKJ2.iType = 1
        clsZs = New cls_ZhouSpan                          '柱间距
        clsZs.iSpanNo = 1
        clsZs.iSpanNum = 1
        clsZs.iSpanWidth = 3000
        clsZs.sStartNo = ""
        clsZs.sEndNo = ""
        clsKJ2.arrZhouSpan.Add(clsZs)
        arrKJ.Add(clsKJ2)

        ' Top and right start with no spans, so only the bottom and left lines show until spans
        ' are entered for them.
        clsKJ3 = New cls_KaiJian
        clsKJ3.iType = 2                                '上开间
        arrKJ.Add(clsKJ3)

        clsKJ4 = New cls_KaiJian
        clsKJ4.iType = 3                                '右开间
        arrKJ.Add(clsKJ4)
    End Sub

    Private Sub cmbJiaoDu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJiaoDu.TextChanged
        Dim sngJiaoDu As Single

        ' An empty box counts as 0 degrees. Non-numeric text shows an error and keeps the previous
        ' angle.
        If cmbJiaoDu.Text.Length <= 0 Then
            sngJiaoDu = 0
        Else
            If IsNumeric(cmbJiaoDu.Text.Trim) = False Then
                MsgBox("轴网转动角度输入不正确,必须为数字!", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            sngJiaoDu = Val(cmbJiaoDu.Text.Trim)
        End If
        ' The angle is stored in degrees without range limits; the normalising Mod expressions
        ' elsewhere handle values outside 0 to 360.
        clsZhouWang.sngZhuanJiao = sngJiaoDu
        picZhouXian.Invalidate()
    End Sub

    '设置开间数据
    Private Sub SetKaiJianData()
        Dim arrTemp As New ArrayList
        ' Tab index 0 to 3 matches side type 0 to 3 throughout the form, the same mapping
        ' DrawZhouWang and the menu handlers use.
        Select Case TabCtlKaiJian.SelectedIndex
            Case 0         '下开间
                arrTemp = GetKaiJianZhouSpan(0, clsZhouWang.arrKaiJian)
                SetKaiJianZhouSpanData(cfg_XiaKJ, arrTemp)
            Case 1         '左开间
                arrTemp = GetKaiJianZhouSpan(1, clsZhouWang.arrKaiJian)
                SetKaiJianZhouSpanData(cfg_LiftKJ, arrTemp)
            Case 2         '上开间
                arrTemp = GetKaiJianZhouSpan(2, clsZhouWang.arrKaiJian)
                SetKaiJianZhouSpanData(cfg_ShangKJ, arrTemp)
            Case 3         '右开间
                arrTemp = GetKaiJianZhouSpan(3, clsZhouWang.arrKaiJian)
                SetKaiJianZhouSpanData(cfg_RightKJ, arrTemp)
        End Select
        ' Every data change goes through here, so the preview repaints after each grid reload.
        picZhouXian.Invalidate()
    End Sub

    '设置开间柱间距
    Private Sub SetKaiJianZhouSpanData(ByRef cfg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef arrZSpan As ArrayList)
        ' Filling the grid is left to cls_FGridZhouSpan.SetZhouSpanData, which receives the stored
        ' list itself.
        Dim FGrid As New cls_FGridZhouSpan
        FGrid.SetZhouSpanData(cfg, arrZSpan)
    End Sub

    '单击转换开间选项框
    Private Sub TabCtlKaiJian_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCtlKaiJian.SelectedIndexChanged
        ' Switching tabs loads that side's spans and repaints, which also moves the highlight
        ' colour to the new side.
        SetKaiJianData()
    End Sub

    '改变开间内容
    Private Sub cfg_XiaKJ_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_XiaKJ.AfterEdit, cfg_LiftKJ.AfterEdit, cfg_ShangKJ.AfterEdit, cfg_RightKJ.AfterEdit
        Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid
        Dim iRow As Integer
        Dim iCol As Integer
        Dim iOldz As Integer
        Dim iNewz As Integer
        Dim clsZs As cls_ZhouSpan
        Dim iFlag As Integer
        Dim arrTemp As ArrayList

        ' Shared by the four grids. Each grid's Tag must hold its side type as a number, since
        ' Val(cfg.Tag) picks the span list to change.
        cfg = sender
        iFlag = Val(cfg.Tag)
        iRow = cfg.Row
        iCol = cfg.Col
        iNewz = Val(cfg.GetData(iRow, iCol))
        ' Zero, negative or non-numeric input is rejected and the grid is reloaded from the data,
        ' which discards the typed value.
        If iNewz <= 0 Then
            MsgBox("数据输入错误,必须输入大于零的数字!", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "错误")
            SetKaiJianData()
            Exit Sub
        End If
        ' A row's UserData holds the iSpanNo of the span it shows. A value of 0 or less is read as
        ' a new row with no span behind it yet.
        iOldz = Val(cfg.Rows(iRow).UserData)

        '修改原有的柱间距
        If iOldz > 0 Then
            clsZs = GetKaiJianZhouSpan(iFlag, clsZhouWang.arrKaiJian, iOldz)
            If Not clsZs Is Nothing Then
                ' Column 1 edits the width and column 2 the repeat count; other columns change
                ' nothing.
                Select Case iCol
                    Case 1
                        clsZs.iSpanWidth = iNewz
                    Case 2
                        clsZs.iSpanNum = iNewz
                End Select
            End If

        Else
            ' A new row becomes a span numbered by its grid row. Spans at that number or above are
            ' shifted up first so the numbers stay distinct.
            arrTemp = GetKaiJianZhouSpan(iFlag, clsZhouWang.arrKaiJian)
            '将选中的单元格以下的柱间距编号加1
            SetArrZhouSpanNo(iRow, arrTemp, 1)

            clsZs = New cls_ZhouSpan
            clsZs.iSpanNo = iRow
            ' A value typed in the width column makes a single span of that width. A value in the
            ' count column repeats a default width of 3000.
            Select Case iCol
                Case 1
                    clsZs.iSpanNum = 1
                    clsZs.iSpanWidth = iNewz
                Case 2
                    clsZs.iSpanNum = iNewz
                    clsZs.iSpanWidth = 3000
            End Select
            clsZs.sStartNo = ""
            clsZs.sEndNo = ""
            arrTemp.Add(clsZs)

        End If

        SetKaiJianData()
    End Sub

    '设置所有编号大于iNo的编号加iDx
    Private Sub SetArrZhouSpanNo(ByVal iNo As Integer, ByRef arrZhouSpan As ArrayList, ByVal iDx As Integer)
        Dim temp As cls_ZhouSpan
        Dim temp1 As cls_ZhouSpan

        ' Shifts every span whose number is at or above iNo by iDx. Inserting at 2 into spans 1,
        ' 2, 3 makes them 1, 3, 4, which frees number 2 for the new span.
        For Each temp In arrZhouSpan
            If temp.iSpanNo >= iNo Then                        '将选中的单元格以下的柱间距编号加1
                temp1 = temp
                temp1.iSpanNo = temp1.iSpanNo + iDx
            End If
        Next
    End Sub

    '在picZhouXian上转动鼠标轮
    Private Sub picZhouXian_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picZhouXian.MouseWheel
        ' Only the sign of Delta counts, so one wheel event changes the scale by 0.001 pixels per
        ' unit however far the wheel turns.
        If e.Delta > 0 Then
            sngFuScale = sngFuScale + 0.001
        Else
            sngFuScale = sngFuScale - 0.001
        End If
        picZhouXian.Invalidate()
    End Sub

    '在picZhouXian双击鼠标
    Private Sub picZhouXian_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZhouXian.DoubleClick
        ' Clears zoom and pan so the next paint shows the grid fitted and centred again.
        sngFuScale = 0
        sngMoveShuiPingX = 0
        sngMoveShuZhiY = 0
        picZhouXian.Invalidate()
    End Sub

    '单击轴网标注复选框
    Private Sub cboxShowZS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxShowZS.CheckedChanged
        ' Toggles the label pass in DrawZhouWang.
        bShowLabel = cboxShowZS.Checked
        picZhouXian.Invalidate()
    End Sub

    '在picZhouXian中按下鼠标移动鼠标
    Private Sub picZhouXian_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZhouXian.MouseMove
        ' Pan only while the left button is down. The last position is updated on every move, so a
        ' drag starts from where the button was pressed and does not jump.
        If e.Button = MouseButtons.Left Then
            sngMoveShuiPingX = sngMoveShuiPingX + (e.X - sngX)              '改变水平方向距离
            sngMoveShuZhiY = sngMoveShuZhiY + (e.Y - sngY)               '改变垂直向上的距离
        End If
        sngX = e.X
        sngY = e.Y
        picZhouXian.Invalidate()
    End Sub

    '插入一行开间柱间距
    Private Sub menuInst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuInst.Click
        Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid
        Dim iFlag As Integer
        Dim iCurRow As Integer
        Dim clsZhouSpan As cls_ZhouSpan
        Dim arrZhouSpan As ArrayList

        ' Works on the grid and side of the selected tab, the same index to type mapping as
        ' SetKaiJianData.
        Select Case TabCtlKaiJian.SelectedIndex
            Case 0
                cfg = cfg_XiaKJ
                iFlag = 0
            Case 1
                cfg = cfg_LiftKJ
                iFlag = 1
            Case 2
                cfg = cfg_ShangKJ
                iFlag = 2
            Case 3
                cfg = cfg_RightKJ
                iFlag = 3
        End Select

        ' The new span takes the current row's number, so it appears at that row after the reload.
        iCurRow = cfg.Row
        arrZhouSpan = GetKaiJianZhouSpan(iFlag, clsZhouWang.arrKaiJian)

        ' Existing spans at the row's number or above move up one to keep the numbers distinct.
        SetArrZhouSpanNo(iCurRow, arrZhouSpan, 1)

        clsZhouSpan = New cls_ZhouSpan
        ' A new span defaults to one repeat of width 3000.
        clsZhouSpan.iSpanNo = iCurRow
        clsZhouSpan.iSpanNum = 1
        clsZhouSpan.iSpanWidth = 3000
        clsZhouSpan.sStartNo = ""
        clsZhouSpan.sEndNo = ""
        arrZhouSpan.Add(clsZhouSpan)

        SetKaiJianData()
    End Sub

    '删除一行开间柱间距
    Private Sub menuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDel.Click
        Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid
        Dim iFlag As Integer
        Dim iCurRow As Integer
        Dim clsZhouSpan As cls_ZhouSpan
        Dim arrZhouSpan As ArrayList

        Select Case TabCtlKaiJian.SelectedIndex
            Case 0
                cfg = cfg_XiaKJ
                iFlag = 0
            Case 1
                cfg = cfg_LiftKJ
                iFlag = 1
            Case 2
                cfg = cfg_ShangKJ
                iFlag = 2
            Case 3
                cfg = cfg_RightKJ
                iFlag = 3
        End Select

        ' Deletes the span whose number equals the current row, then closes the gap in the
        ' numbering.
        iCurRow = cfg.Row
        arrZhouSpan = GetKaiJianZhouSpan(iFlag, clsZhouWang.arrKaiJian)
        ' Exit For right after Remove is required, since continuing a For Each over an ArrayList
        ' after changing it raises an exception.
        For Each clsZhouSpan In arrZhouSpan
            If clsZhouSpan.iSpanNo = iCurRow Then
                arrZhouSpan.Remove(clsZhouSpan)
                Exit For
            End If
        Next
        ' Spans numbered at or above the deleted row drop by one: deleting 2 from 1, 2, 3 leaves
        ' 1, 3, then 1, 2.
        SetArrZhouSpanNo(iCurRow, arrZhouSpan, -1)          'iCurRow以下的编号减1
        SetKaiJianData()
    End Sub

    '单击确定按钮
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' The list is cleared first so repeated OK clicks do not pile up duplicate lines.
        arrZhouWangTY.Clear()
        GetXiaKaiJianTY(Mdu_Const.sngBiLiChi)                        '获取下开间图元
        GetLiftKaiJianTY(Mdu_Const.sngBiLiChi)                       '获取左开间图元
        GetShangKaiJianTY(Mdu_Const.sngBiLiChi)                      '获取上开间图元
        GetRightKaiJianTY(Mdu_Const.sngBiLiChi)                      '获取右开间图元
        ' Setting DialogResult on a form shown modally closes it, so the caller can read
        ' arrZhouWangTY afterwards.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    '单击取消按钮
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    '获取下开间图元
    Private Sub GetXiaKaiJianTY(ByVal Scale As Single)
        ' Builds the same bottom lines as DrawXiaKaiJian, at the given scale instead of the screen
        ' scale, and rotates them itself because there is no Graphics transform here.
        Dim iH As Integer = GetZhouWangHeight()
        Dim i, j, iTemp As Integer
        Dim clsZs As cls_ZhouSpan
        Dim arrTemp As ArrayList
        Dim pt1, pt2 As PointF
        Dim Pt3, Pt4 As PointF
        Dim clsLine As cls_Line
        Dim LinePen As Pen
        Dim sngX, sngH, sngAng, sngInAng As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(Color.White, iLineW)

        iTemp = 1
        i = 1

        arrTemp = GetKaiJianZhouSpan(0, clsZhouWang.arrKaiJian)           '下开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngX = 0
        ' The angle is negated here and the rotation formulas below use +sin and −sin in the
        ' matching places, so the net effect is the usual rotation by the grid angle in a Y-up
        ' frame. At 90°, the point (0, 100) becomes (−100, 0).
        sngInAng = -(clsZhouWang.sngZhuanJiao Mod 360) / 180 * Math.PI
        For Each clsZs In arrTemp
            If iTemp = 1 Then
                pt1.X = 0
                pt1.Y = 0
                pt2.X = 0
                pt2.Y = iH * Scale
                ' The output is relative to the grid origin; the screen pan, zoom and centring
                ' play no part in these coordinates.
                Pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                Pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                Pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                Pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(Pt3, Pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing
            End If
            iTemp = iTemp + 1

            j = 1
            While j <= clsZs.iSpanNum
                ' Same stepping as the preview: positions add up from x = 0 one span width at a
                ' time, repeated iSpanNum times.
                sngH = clsZs.iSpanWidth * Scale
                pt1.X = sngX + sngH
                pt1.Y = 0
                pt2.X = sngX + sngH
                pt2.Y = iH * Scale
                Pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                Pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                Pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                Pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(Pt3, Pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing

                sngX = sngX + sngH
                j = j + 1
            End While
        Next

    End Sub

    '获取左开间图元
    Private Sub GetLiftKaiJianTY(ByVal Scale As Single)
        Dim iW As Integer = GetZhouWangWidth()
        Dim arrTemp As ArrayList
        Dim clsZs As cls_ZhouSpan
        Dim j, i, iTemp As Integer
        Dim pt1, pt2 As PointF
        Dim Pt3, Pt4 As PointF
        Dim clsLine As cls_Line
        Dim LinePen As Pen
        Dim sngH As Single
        Dim sngH1, sngAng, sngInAng As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(Color.White, iLineW)

        i = 1
        iTemp = 1
        arrTemp = GetKaiJianZhouSpan(1, clsZhouWang.arrKaiJian)           '左开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngH1 = 0
        sngH = 0
        ' The same rotation is applied to the left-side horizontal lines, so all four sides share
        ' one rotated frame about the grid origin.
        sngInAng = -(clsZhouWang.sngZhuanJiao Mod 360) / 180 * Math.PI
        For Each clsZs In arrTemp
            If i = 1 Then
                pt1.X = 0
                pt1.Y = 0
                ' The lines run the full grid width from GetZhouWangWidth, matching the preview's
                ' left-side lines.
                pt2.X = iW * Scale
                pt2.Y = 0
                Pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                Pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                Pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                Pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(Pt3, Pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing

            End If
            i = i + 1
            j = 1
            While j <= clsZs.iSpanNum
                sngH = clsZs.iSpanWidth * Scale
                pt1.X = 0
                pt1.Y = sngH1 + sngH
                pt2.X = iW * Scale
                pt2.Y = sngH1 + sngH
                Pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                Pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                Pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                Pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(Pt3, Pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing
                sngH1 = sngH1 + sngH
                j = j + 1
            End While
        Next
    End Sub

    '获取上开间图元
    Private Sub GetShangKaiJianTY(ByVal Scale As Single)
        Dim iH As Integer = GetZhouWangHeight()
        Dim i, j, iTemp As Integer
        Dim clsZs As cls_ZhouSpan
        Dim arrTemp As ArrayList
        Dim pt1, pt2 As PointF
        Dim pt3, pt4 As PointF
        Dim clsLine As cls_Line
        Dim LinePen As Pen
        Dim sngX, sngH, sngAng, sngInAng As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(Color.White, iLineW)

        iTemp = 1
        i = 1

        ' Top spans give vertical lines from x = 0 over the full height, as in DrawShangKaiJian.
        arrTemp = GetKaiJianZhouSpan(2, clsZhouWang.arrKaiJian)           '上开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngX = 0
        ' Same angle handling as the other sides, so top and bottom lines at equal X coincide
        ' after rotation.
        sngInAng = -(clsZhouWang.sngZhuanJiao Mod 360) / 180 * Math.PI
        For Each clsZs In arrTemp
            If iTemp = 1 Then
                pt1.X = 0
                pt1.Y = 0
                pt2.X = 0
                pt2.Y = iH * Scale
                pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(pt3, pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing
            End If
            iTemp = iTemp + 1

            j = 1
            While j <= clsZs.iSpanNum
                Dim sngW As Single = clsZs.iSpanWidth * Scale
                pt1.X = sngX + sngW
                pt1.Y = 0
                pt2.X = sngX + sngW
                pt2.Y = iH * Scale
                pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(pt3, pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing
                sngX = sngX + sngW
                j = j + 1
            End While
        Next
    End Sub

    '获取右开间图元
    Private Sub GetRightKaiJianTY(ByVal Scale As Single)
        Dim iW As Integer = GetZhouWangWidth()
        Dim arrTemp As ArrayList
        Dim clsZs As cls_ZhouSpan
        Dim j, i, iTemp As Integer
        Dim pt1, pt2 As PointF
        Dim pt3, pt4 As PointF
        Dim clsLine As cls_Line
        Dim LinePen As Pen
        Dim sngH As Single
        Dim sngH1, sngAng, sngInAng As Single

        Dim iShiliID As Integer = 0        '实例编号

        LinePen = New Pen(Color.White, iLineW)

        i = 1
        iTemp = 1
        ' Right spans give horizontal lines stacked from y = 0, as in DrawRightKaiJian.
        arrTemp = GetKaiJianZhouSpan(3, clsZhouWang.arrKaiJian)           '右开间
        arrTemp.Sort(New clsZhouSpanSortDrop)
        sngH1 = 0
        sngH = 0
        sngInAng = -(clsZhouWang.sngZhuanJiao Mod 360) / 180 * Math.PI
        For Each clsZs In arrTemp
            If i = 1 Then
                pt1.X = 0
                pt1.Y = 0
                pt2.X = iW * Scale
                pt2.Y = 0
                pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(pt3, pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing
            End If
            i = i + 1
            j = 1
            While j <= clsZs.iSpanNum
                sngH = clsZs.iSpanWidth * Scale
                pt1.X = 0
                pt1.Y = sngH1 + sngH
                ' The lines span the full grid width, so they overlay the left-side lines wherever
                ' their cumulative heights match.
                pt2.X = iW * Scale
                pt2.Y = sngH1 + sngH
                pt3.X = pt1.X * Math.Cos(sngInAng) + pt1.Y * Math.Sin(sngInAng)            '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转
                pt3.Y = pt1.Y * Math.Cos(sngInAng) - pt1.X * Math.Sin(sngInAng)
                pt4.X = pt2.X * Math.Cos(sngInAng) + pt2.Y * Math.Sin(sngInAng)
                pt4.Y = pt2.Y * Math.Cos(sngInAng) - pt2.X * Math.Sin(sngInAng)             '旋转后的起始点坐标,先变成并不改变实际坐标值相同的坐标，再进行旋转

                clsLine = New cls_Line(pt3, pt4, True)
                arrZhouWangTY.Add(clsLine)
                clsLine = Nothing
                sngH1 = sngH1 + sngH
                j = j + 1
            End While
        Next
    End Sub

End Class
