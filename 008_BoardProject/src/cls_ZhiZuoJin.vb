' Holds one 直座筋 bar between LPos and RPos with its grade, diameter, spacing, boundary objects and
' generated steels, draws it, and works out its placement region. CreateWanGou derives the private
' hook points LP1 and RP1 from the two ends. Draw then joins each end to its hook, draws the bar,
' optionally draws the arrSteels in yellow, and adds a rotated label at the bar's midpoint.
' GetFenBuJinFanWei picks a region builder by iBuZhiFanWei. The single-range builder turns the
' first boundary in arrObjLeft, lines or arcs, together with the bar ends into a closed four-edge
' POLYEHOME.
<Serializable()> _
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base
    '标准的直座筋
    Public iGrade As int32 = 1  '直座筋等级
    Public sngDia As Single = 10 '直座筋直径


    Public iJMDis As Int32 = 100 ' 间距
    Public iNo As int32 '直座筋的位置编号
    ''' <summary>
    ''' CountDanZhiZuoFenBuJinFanWei branches on the type of the first element alone, so the list is
    ''' expected to hold only LINESEG items or only ARCSEG items.
    ''' </summary>
    Public arrObjLeft As New ArrayList '左边的边界
    Public arrObjRight As New ArrayList '右边的边界
    ''' <summary>
    ''' Read only by GetFenBuJinFanWei: 0 and 1 each select a region builder, and any other value
    ''' makes it return Nothing.
    ''' </summary>
    Public iBuZhiFanWei As int32 '布置范围 0 单直座范围 1 双直座范围
    Public iLeftLenght As int32 = 0 '长度范围
    Public iRigthLenght As int32 = 0 '右边长度范围
    Public sName As String = ""
    Public clsZhiZhuoJinPara As New cls_ZhiZhuoJinPara()

    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Steel

    ''' <summary>
    ''' Bar end points in model coordinates; Draw shifts them by subtracting X and adding Y, while
    ''' the region builders use them unshifted.
    ''' </summary>
    Public LPos As PointF
    Public RPos As PointF

    Private m_Lpos As PointF
    Private m_Rpos As PointF


    ''' <summary>
    ''' Drawn by Draw only when bShowAllGJ is set: items with iGJyangShi 0 as lines between their
    ''' LPos and RPos, items with 1 as arcs from ArcGJ.
    ''' </summary>
    Public arrSteels As New ArrayList()
    Public bShowAllGJ As Boolean = False

    Private m_Ls As PointF
    Private m_Le As PointF
    Private m_Rs As PointF
    Private m_Re As PointF
    ''' <summary>
    ''' Hook points set by CreateWanGou only when it finds exactly one crossing at each end; until
    ''' then they keep the PointF default (0,0), and Draw still draws the end segments to them.
    ''' </summary>
    Private LP1 As PointF
    Private RP1 As PointF

    Public Sub Draw(ByRef Grap As Graphics, ByVal gSelMode As SelShowMode, ByVal X As Int32, ByVal Y As Int32)
        Try

            ' While bShowZhiZhuoJin is off nothing is drawn, not even the label.
            If Not bShowZhiZhuoJin Then Exit Try

            Dim tmpRc As Drawing.Rectangle
            Dim objArr(2) As Object
            ' The DrawSetting result is read as color, pen width and dash style at indices 0 to 2.
            objArr = DrawSetting(DrawMode)

            Dim Pen1 As New System.Drawing.Pen(CType(objArr(0), System.Drawing.Color), CType(objArr(1), Integer)), TextBrush As System.Drawing.Brush
            Dim tmp As System.Drawing.PointF
            Dim pntT1 As New PointF(0, 0), pntT2 As New PointF(0, 0)
            Dim tmpFont As System.Drawing.Font
            Dim tmpStr As String
            Dim TextClr As System.Drawing.Color = txtLabelColor
            Dim xs As Single
            Dim ls As LINESEG
            Pen1.DashStyle = CType(objArr(2), System.Drawing.Drawing2D.DashStyle)

            pntT1.X = LPos.X - X
            pntT1.Y = LPos.Y + Y
            pntT2.X = RPos.X - X
            pntT2.Y = RPos.Y + Y
            Dim pntt3 As New PointF(0, 0), pntt4 As New PointF(0, 0)
            pntt3.X = LP1.X - X
            pntt3.Y = LP1.Y + Y
            Grap.DrawLine(Pen1, pntT1, pntt3)
            pntt4.X = RP1.X - X
            pntt4.Y = RP1.Y + Y
            Grap.DrawLine(Pen1, pntT2, pntt4)

            Grap.DrawLine(Pen1, pntT1, pntT2)
            ' Both passes reuse Pen1 at width 1 in yellow, replacing the DrawMode style for the
            ' rest of the steel drawing.
            If bShowAllGJ And arrSteels.Count > 0 Then
                Pen1.Width = 1
                Pen1.Color = Color.Yellow
                Dim tmpObj As DrawSteelClass

                For Each tmpObj In arrSteels

                    ' Types 0 and 1 are always shown, while type 2 is shown only when
                    ' bShowFenBuJin is on; the arc pass below uses the same filter.
                    If tmpObj.iGJyangShi = 0 And (tmpObj.iTDtype = 0 Or tmpObj.iTDtype = 1 Or (tmpObj.iTDtype = 2 And bShowFenBuJin)) Then
                        pntT1.X = tmpObj.LPos.X - X
                        pntT1.Y = tmpObj.LPos.Y + Y
                        pntT2.X = tmpObj.RPos.X - X
                        pntT2.Y = tmpObj.RPos.Y + Y

                        Grap.DrawLine(Pen1, pntT1, pntT2)
                    End If

                Next

                Pen1.Color = Color.Yellow
                Pen1.Width = 1

                For Each tmpObj In arrSteels

                    If tmpObj.iGJyangShi = 1 And (tmpObj.iTDtype = 0 Or tmpObj.iTDtype = 1 Or (tmpObj.iTDtype = 2 And bShowFenBuJin)) Then

                        ' The bounding square has its corner at the center minus r on both axes
                        ' and a side of 2r. For example, center (50,50), r 10 and zero offsets
                        ' give a 20 by 20 box at (40,40).
                        tmpRc = New Drawing.Rectangle(CType(tmpObj.ArcGJ.pCenter.X - X - tmpObj.ArcGJ.r, Single), CType(tmpObj.ArcGJ.pCenter.Y + Y - tmpObj.ArcGJ.r, Single), CType(2 * tmpObj.ArcGJ.r, Single), CType(2 * tmpObj.ArcGJ.r, Single))

                        Grap.DrawArc(Pen1, tmpRc, tmpObj.ArcGJ.BeginAngle, tmpObj.ArcGJ.AngleLen)
                    End If

                Next
            End If

            ' The label is drawn in the coordinate setup from this call; after ResetTransform the
            ' same routine is called again with -1 in place of 1.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)

            Pen1.Dispose()
            Pen1 = New Pen(txtLabelLineColor, 1)
            Pen1.DashStyle = txtLabelLineStyle
            tmpFont = New System.Drawing.Font("宋体", txtLabelSize)
            TextBrush = New System.Drawing.SolidBrush(TextClr)

            ' Midpoint of the shifted bar, with Y negated for the label space. For example, LPos
            ' (0,0), RPos (100,40) and zero offsets give (50,-20).
            tmp.X = LPos.X - X + (RPos.X - X - (LPos.X - X)) / 2
            tmp.Y = -(LPos.Y + Y + (RPos.Y + Y - (LPos.Y + Y)) / 2)
            ls = New LINESEG
            ls.s = LPos
            ls.e = RPos
            xs = alpha180Angle(ls)
            Grap.TranslateTransform(tmp.X, tmp.Y)
            ' Translating to the midpoint and rotating by the negated alpha180Angle result lines
            ' the text up with the bar; the fixed offsets below place it around that point.
            Grap.RotateTransform(-xs)
            If bShowGangJinLab Then

                ' With bar labels on, the GetGangJinStr text goes above and the parameter name
                ' with [sName] goes on the line below; otherwise only [sName] is drawn.
                Grap.DrawString(GetGangJinStr(), tmpFont, TextBrush, CType(-25, Single), CType(-15, Single))
                Grap.DrawString(clsZhiZhuoJinPara.sParaName & ":" + "[" & sName & "]", tmpFont, TextBrush, CType(-30, Single), CType(0, Single))
            Else
                Grap.DrawString("[" & sName & "]", tmpFont, TextBrush, CType(-15, Single), CType(0, Single))
            End If

            ' Drops the translate and rotate so the next object drawn on Grap does not inherit
            ' them.
            Grap.ResetTransform()
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            Pen1.Dispose()
            tmpFont.Dispose()
            TextBrush.Dispose()

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' 创建双直座筋的两端的圆弧，计算出
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CreateWanGou()

        Dim ils As LINESEG = New LINESEG()

        Dim idist As Int32 = CType(DistPtoP(LPos, RPos), Int32)
        ' Hook size: a circle of radius 10 around each end is cut with the bar's own line.
        Dim sngR As Int32 = 10
        ils.s = LPos
        ils.e = RPos
        Dim pntP1 As PointF, ptnT2 As PointF
        Dim ireturn As Int32
        Dim ireturn1 As Int32
        Dim PntLR1 As PointF, PntLR2 As PointF, pntLZhong As PointF
        Dim PntRR1 As PointF, PntRR2 As PointF
        ireturn1 = ClPoint(LPos, sngR, ils, PntLR1, PntLR2)
        ireturn = ClPoint(RPos, sngR, ils, pntP1, ptnT2)
        ' If either end has no crossing, LP1 and RP1 keep their earlier values.
        If ireturn = 0 Or ireturn1 = 0 Then
            Exit Sub
        End If
        ' Hooks are set only when both calls report exactly one point; any other mix, such as two
        ' points at one end, also leaves LP1 and RP1 unchanged.
        If ireturn = 1 And ireturn1 = 1 Then
            LP1 = Rotate(LPos, PntLR1, 90)
            RP1 = Rotate(RPos, pntP1, 270)
        End If

    End Sub

    ''' <summary>
    ''' 获取布置的范围
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFenBuJinFanWei() As POLYEHOME
        ' Any other value falls through the empty Else, and the function returns its default,
        ' Nothing.
        If iBuZhiFanWei = 0 Then
            Return CountDanZhiZuoFenBuJinFanWei()
        ElseIf iBuZhiFanWei = 1 Then
            Return CountShuangZhiZuoFenBuJinFanWei()
        Else

        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when the boundary list is empty, when its first item is neither LINESEG nor
    ''' ARCSEG, or when a needed crossing is not found.
    ''' </summary>
    Private Function CountDanZhiZuoFenBuJinFanWei() As POLYEHOME
        If arrObjLeft.Count <= 0 Then Return Nothing

        Dim arr1 As New ArrayList()
        If arrObjLeft(0).GetType Is GetType(LINESEG) Then
            For Each l2 As LINESEG In arrObjLeft
                arr1.Add(l2.s)
                arr1.Add(l2.e)
            Next
            ' Sorting all endpoints with clsSortPointF and taking the first and last gives Line1,
            ' one segment spanning the whole boundary. The local LP1 hides the LP1 field inside
            ' this block.
            arr1.Sort(New clsSortPointF)
            Dim LP1 As PointF = arr1(0)
            Dim LP2 As PointF = arr1(arr1.Count - 1)
            Dim Line1 As LINESEG = New LINESEG
            Line1.s = LP1
            Line1.e = LP2
            Dim LL1 As New LINESEG
            Dim LL2 As New LINESEG
            Dim LR1 As New LINESEG
            Dim LR2 As New LINESEG
            ' LL1 and LL2 pass through the ends of Line1 parallel to the bar (LPos minus RPos);
            ' LR1 and LR2 pass through the bar ends parallel to Line1.
            LL1.s = Line1.s
            LL1.e.X = LL1.s.X + Me.LPos.X - Me.RPos.X
            LL1.e.Y = LL1.s.Y + Me.LPos.Y - Me.RPos.Y
            LL2.s = Line1.e
            LL2.e.X = LL2.s.X + Me.LPos.X - Me.RPos.X
            LL2.e.Y = LL2.s.Y + Me.LPos.Y - Me.RPos.Y
            LR1.s = LPos
            LR1.e.X = LR1.s.X + Line1.s.X - Line1.e.X
            LR1.e.Y = LR1.s.Y + Line1.s.Y - Line1.e.Y
            LR2.s = RPos
            LR2.e.X = LR2.s.X + Line1.s.X - Line1.e.X
            LR2.e.Y = LR2.s.Y + Line1.s.Y - Line1.e.Y
            Dim PntLeft1 As PointF
            Dim PntLeft2 As PointF, PntLeft11 As PointF, PntLeft12 As PointF


            ' The four crossings are the corners of a parallelogram. For example, Line1
            ' (0,0)-(0,100), LPos (10,50) and RPos (60,50) give (10,0), (60,0), (10,100) and
            ' (60,100).
            If LineIntersect(LL1, LR1, PntLeft1) = False Or LineIntersect(LL1, LR2, PntLeft2) = False Then Return Nothing
            If LineIntersect(LL2, LR1, PntLeft11) = False Or LineIntersect(LL2, LR2, PntLeft12) = False Then Return Nothing

            Dim tmpPoly As New POLYEHOME
            ' The segment variables are reused as edges: LL1 runs PntLeft1→PntLeft2, LR2
            ' PntLeft2→PntLeft12, LL2 PntLeft12→PntLeft11 and LR1 PntLeft11→PntLeft1. Walking LL1,
            ' LR2, LL2, LR1 closes the loop, but the list stores them as LL1, LL2, LR2, LR1.
            LL1.s = PntLeft1
            LL1.e = PntLeft2
            LR1.s = PntLeft11
            LR1.e = PntLeft1
            LL2.s = PntLeft12
            LL2.e = PntLeft11
            LR2.s = PntLeft2
            LR2.e = PntLeft12
            LL1.DrawMode = GraphicDrawMode.Selected
            LL2.DrawMode = GraphicDrawMode.Selected
            LR1.DrawMode = GraphicDrawMode.Selected
            LR2.DrawMode = GraphicDrawMode.Selected
            tmpPoly.arrObj.Add(LL1)
            tmpPoly.arrObj.Add(LL2)
            tmpPoly.arrObj.Add(LR2)
            tmpPoly.arrObj.Add(LR1)
            Return tmpPoly

        ElseIf arrObjLeft(0).GetType Is GetType(ARCSEG) Then

            ' Radius and center come from the first arc only, so the arcs are expected to share
            ' them; the start and end points come from the whole list.
            Dim arcs1 As New ARCSEG
            arcs1.s = GetArcsStartP(arrObjLeft)
            arcs1.e = GetArcsEndP(arrObjLeft)
            arcs1.r = CType(arrObjLeft(0), ARCSEG).r
            arcs1.pCenter = CType(arrObjLeft(0), ARCSEG).pCenter

            arcs1.BeginAngle = GetAngleBegin(arcs1.pCenter, arcs1.s)
            ' Both bounding arcs built below reuse this begin angle and span.
            arcs1.AngleLen = GetAngleEnd(arcs1.pCenter, arcs1.s, arcs1.e) - arcs1.BeginAngle

            Dim LL1 As New LINESEG
            Dim LL2 As New LINESEG
            Dim LR1 As New ARCSEG
            Dim LR2 As New ARCSEG

            If True Then

                ' LL1 and LL2 are radii from the arc's ends to the center. LR1 and LR2 are circles
                ' about that center through LPos and RPos, so the region is the ring sector
                ' between those radii.
                LL1.s = arcs1.s
                LL1.e = arcs1.pCenter
                LL2.s = arcs1.e
                LL2.e = arcs1.pCenter
                LR1.pCenter = arcs1.pCenter
                LR1.r = DistPtoP(LPos, arcs1.pCenter)
                LR2.pCenter = arcs1.pCenter
                LR2.r = DistPtoP(RPos, arcs1.pCenter)
            End If

            Dim p1 As PointF, p2 As PointF
            Dim PntLeft1 As PointF
            Dim PntLeft2 As PointF


            Dim p11 As PointF, p12 As PointF

            ' For the inner circle, a crossing is kept if OnLine finds it on the radius segment;
            ' for the outer circle, the crossing nearer the arc end wins. For example, center
            ' (0,0), arc start (100,0) and radii 30 and 80 give p1 (30,0) and PntLeft1 (80,0).
            If LR1.r < LR2.r Then
                ' A ClPoint1 result of 0 means no crossing, and the whole region is given up.
                If ClPoint1(LR1.pCenter, LR1.r, LL1, p11, p12) <> 0 Then
                    If OnLine(LL1.s, LL1.e, p11) Then
                        p1 = p11
                    Else
                        p1 = p12

                    End If
                Else
                    Return Nothing
                End If

                If ClPoint1(LR1.pCenter, LR1.r, LL2, p11, p12) <> 0 Then
                    If OnLine(LL2.s, LL2.e, p11) Then
                        p2 = p11
                    Else
                        p2 = p12
                    End If
                Else
                    Return Nothing
                End If
                If ClPoint1(LR2.pCenter, LR2.r, LL1, p11, p12) <> 0 Then

                    If DistPtoP(LL1.s, p11) < DistPtoP(LL1.s, p12) Then
                        PntLeft1 = p11
                    Else
                        PntLeft1 = p12

                    End If
                Else
                    Return Nothing
                End If

                If ClPoint1(LR2.pCenter, LR2.r, LL2, p11, p12) <> 0 Then
                    If DistPtoP(LL2.s, p11) < DistPtoP(LL2.s, p12) Then
                        PntLeft2 = p11
                    Else
                        PntLeft2 = p12
                    End If
                Else
                    Return Nothing
                End If

                ' LR1 runs p1→p2 on the circle through LPos and LR2 runs PntLeft1→PntLeft2 on the
                ' circle through RPos; LL1 and LL2 join them along the two radii.
                LR1.s = p1
                LR1.e = p2
                LR1.BeginAngle = arcs1.BeginAngle
                LR1.AngleLen = arcs1.AngleLen

                LR2.s = PntLeft1
                LR2.e = PntLeft2
                LR2.BeginAngle = arcs1.BeginAngle
                LR2.AngleLen = arcs1.AngleLen
                LL1.s = p1
                LL1.e = PntLeft1
                LL2.s = p2
                LL2.e = PntLeft2
                Dim tmpPoly As New POLYEHOME
                LL1.DrawMode = GraphicDrawMode.Selected
                LL2.DrawMode = GraphicDrawMode.Selected
                LR2.DrawMode = GraphicDrawMode.Selected
                LR1.DrawMode = GraphicDrawMode.Selected
                tmpPoly.arrObj.Add(LL1)
                tmpPoly.arrObj.Add(LL2)
                tmpPoly.arrObj.Add(LR2)
                tmpPoly.arrObj.Add(LR1)
                Return tmpPoly

            Else

                ' Here LR1 is the outer circle, or equal in size, so its crossings are chosen by
                ' distance from the radius start; the equal case also lands in this branch.
                If ClPoint1(LR1.pCenter, LR1.r, LL1, p11, p12) <> 0 Then
                    If DistPtoP(LL1.s, p11) < DistPtoP(LL1.s, p12) Then
                        p1 = p11
                    Else
                        p1 = p12

                    End If
                Else
                    Return Nothing
                End If

                If ClPoint1(LR1.pCenter, LR1.r, LL2, p11, p12) <> 0 Then
                    If DistPtoP(LL2.s, p11) < DistPtoP(LL2.s, p12) Then
                        p2 = p11
                    Else
                        p2 = p12
                    End If
                Else
                    Return Nothing
                End If
                ' LR2 is the inner circle in this branch, so OnLine decides which crossing is
                ' kept.
                If ClPoint1(LR2.pCenter, LR2.r, LL1, p11, p12) <> 0 Then

                    If OnLine(LL1.s, LL1.e, p11) Then
                        PntLeft1 = p11
                    Else
                        PntLeft1 = p12

                    End If
                Else
                    Return Nothing
                End If

                If ClPoint1(LR2.pCenter, LR2.r, LL2, p11, p12) <> 0 Then
                    If OnLine(LL2.s, LL2.e, p11) Then
                        PntLeft2 = p11
                    Else
                        PntLeft2 = p12
                    End If
                Else
                    Return Nothing
                End If

                LR1.s = p1
                LR1.e = p2
                LR1.BeginAngle = arcs1.BeginAngle
                LR1.AngleLen = arcs1.AngleLen
                LR2.s = PntLeft1
                LR2.e = PntLeft2
                LR2.BeginAngle = arcs1.BeginAngle
                LR2.AngleLen = arcs1.AngleLen
                LL1.s = p1
                LL1.e = PntLeft1
                LL2.s = p2
                LL2.e = PntLeft2
                Dim tmpPoly As New POLYEHOME
                LL1.DrawMode = GraphicDrawMode.Selected
                LL2.DrawMode = GraphicDrawMode.Selected
                LR2.DrawMode = GraphicDrawMode.Selected
                LR1.DrawMode = GraphicDrawMode.Selected
                tmpPoly.arrObj.Add(LL1)
                tmpPoly.arrObj.Add(LL2)
                tmpPoly.arrObj.Add(LR2)
                tmpPoly.arrObj.Add(LR1)
                Return tmpPoly

            End If


        Else

        End If


    End Function




End Class
