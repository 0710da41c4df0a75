' Handles mouse input on the board drawing, for showing and editing data that already exists. A
' left click hit-tests rebar objects first and hollows second. It opens the matching dialog in
' edit mode (iShowMode = 2), prefilled from the object. When the dialog is confirmed, it writes
' the values back, rebuilds the object's geometry and sets byeChange to 1. Mouse movement repaints
' the picture box, finds the first item under the cursor in a fixed order (outline segment, rebar,
' hollow, polygon) and shows a one-line summary in lbZhouXian inside pZhouXian, hiding the panel
' when nothing is hit. Scale conversions use sngBiLiChi, which is declared outside this class.
Imports System.Math

<Serializable()> _
Public Class cls_CreateShowData
    Inherits cls_Base

    ''' <summary>
    ''' Dispatches on the exact runtime type returned by the hit test, so a subclass of one of the
    ''' listed types matches no branch. When both a rebar object and a hollow lie under the point,
    ''' the rebar object wins.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim obj As Object
        Dim sTemp As String = ""

        obj = OnGangJinPointF(aPos, sngScale)
        If Not obj Is Nothing Then
            If obj.GetType() Is GetType(cls_BuBanJin) Then
                SetMdiBuBanJin(obj)
            ElseIf obj.GetType() Is GetType(cls_MaDengJin) Then
                SetMdiMaDengJin(obj)
            ElseIf obj.GetType() Is GetType(cls_ZhiZuoJin) Then
                SetMdiZhiZhuoJin(obj)


            End If
        Else
            ' Hollows are searched only when OnGangJinPointF found nothing.
            obj = GetOnHollowPointF(aPos, sngScale)

            If Not obj Is Nothing Then
                If obj.GetType() Is GetType(cls_RectHollow) Then
                    SetRectHollow(obj)
                ElseIf obj.GetType() Is GetType(cls_CirlceHollow) Then
                    SetCirlceHollow(obj)


                ElseIf obj.GetType() Is GetType(cls_PolygonHollow) Then


                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Prefills the dialog from the object and waits for it modally. SetBuBanJinData copies the
    ''' edited values back only when rbtn is True. CreateWanGouGJ must run after that copy so it
    ''' rebuilds from the new settings. The form is disposed on both paths, because ShowDialog does
    ''' not dispose it.
    ''' </summary>
    Private Sub SetMdiBuBanJin(ByRef clsBBJ As cls_BuBanJin)
        Dim frmBBJ As New Frm_BuBanJin

        ' Any exception while prefilling is caught and ignored, so the dialog still opens with
        ' whatever fields were set before the failure.
        Try
            frmBBJ.iShowMode = 2
            frmBBJ.SetBuZhiFangShi(clsBBJ.iBuZhiFangShi)
            frmBBJ.SetBuZhiFanWei(clsBBJ.iBuZhiFanWei)
            frmBBJ.cmbGJ.Text = clsBBJ.GetGangJinStr
            frmBBJ.clsPara = clsBBJ.clsBuBanJinPara
        Catch ex As Exception

        End Try
        frmBBJ.ShowDialog()
        If frmBBJ.rbtn = True Then
            frmBBJ.SetBuBanJinData(clsBBJ)
            clsBBJ.CreateWanGouGJ()

            ' Set only after a confirmed edit; a cancelled dialog leaves byeChange as it was.
            byeChange = 1

        End If
        frmBBJ.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same prefill, show and write-back sequence. After SetZhiZhuoJinData, CountPos
    ''' recalculates positions from the updated left and right lengths, so the order of those two
    ''' calls matters.
    ''' </summary>
    Private Sub SetMdiZhiZhuoJin(ByRef clsZZJ As cls_ZhiZuoJin)
        Dim frmZZJ As New Frm_ZhiZuoJin

        Try
            frmZZJ.iShowMode = 2
            frmZZJ.SetBuZhiFanWei(clsZZJ.iBuZhiFanWei)
            frmZZJ.cmbGJ.Text = clsZZJ.GetGangJinStr
            ' The integer lengths are converted implicitly to text for the boxes.
            frmZZJ.txtLeftLen.Text = clsZZJ.iLeftLenght
            frmZZJ.txtRightLen.Text = clsZZJ.iRigthLenght
            frmZZJ.clsPara = clsZZJ.clsZhiZhuoJinPara
        Catch ex As Exception

        End Try
        frmZZJ.ShowDialog()
        If frmZZJ.rbtn = True Then
            frmZZJ.SetZhiZhuoJinData(clsZZJ)
            clsZZJ.CountPos()
            byeChange = 1

        End If
        frmZZJ.Dispose()
    End Sub
    ''' <summary>
    ''' Same pattern as the other rebar editors, but no rebuild call follows SetMaDengJinData; the
    ''' write-back is the whole update.
    ''' </summary>
    Private Sub SetMdiMaDengJin(ByRef clsMDJ As cls_MaDengJin)
        Dim frmMDJ As New Frm_MaDengJin

        Try
            frmMDJ.iShowMode = 2
            frmMDJ.SetBuZhiFanWei(clsMDJ.iBuZhiFanWei)
            frmMDJ.cmbGJ.Text = clsMDJ.GetGangJinStr
            frmMDJ.txtKuaLiLen.Text = clsMDJ.iKuaLiLen
            frmMDJ.txtChenJiaLen.Text = clsMDJ.iZhiChenLen
        Catch ex As Exception

        End Try
        frmMDJ.ShowDialog()
        If frmMDJ.rbtn = True Then
            frmMDJ.SetMaDengJinData(clsMDJ)
            byeChange = 1

        End If
        frmMDJ.Dispose()
    End Sub
    ''' <summary>
    ''' Reads the confirmed values with Val, which parses only the leading number. For example,
    ''' "12abc" gives 12 and an empty box gives 0, so bad input never throws here. The offset is
    ''' scaled into drawing units and added to OpHollow to place HollowStartP.
    ''' </summary>
    Private Sub SetRectHollow(ByRef clsRectHollow As cls_RectHollow)
        Dim frmRectHollow As New Frm_RectHollow

        Try
            frmRectHollow.iShowMode = 2
            frmRectHollow.txtDx.Text = clsRectHollow.Dx
            frmRectHollow.txtDy.Text = clsRectHollow.Dy
            frmRectHollow.txtHollowH.Text = clsRectHollow.HollowHeigth
            frmRectHollow.txtHollowW.Text = clsRectHollow.HollowWidth
            frmRectHollow.txtRotate.Text = clsRectHollow.RotateAngle
        Catch ex As Exception

        End Try
        frmRectHollow.ShowDialog()
        Dim Dx, Dy As Single
        Dim sngx, sngy As Single
        Dim tempPos As PointF
        If frmRectHollow.rbtn = True Then
            Dim sngRectW As Single
            Dim sngRectH As Single
            Dim sngRotate As Single

            sngRectW = Val(frmRectHollow.txtHollowW.Text)
            sngRectH = Val(frmRectHollow.txtHollowH.Text)
            sngRotate = Val(frmRectHollow.txtRotate.Text)

            Dx = Val(frmRectHollow.txtDx.Text)
            Dy = Val(frmRectHollow.txtDy.Text)


            ' Example: Dx = 50, sngBiLiChi = 0.1 and OpHollow.X = 200 give sngx = 5 and
            ' HollowStartP.X = 205.
            sngx = Dx * sngBiLiChi
            sngy = Dy * sngBiLiChi

            tempPos.X = clsRectHollow.OpHollow.X + sngx
            tempPos.Y = clsRectHollow.OpHollow.Y + sngy

            ' The unscaled Dx and Dy are stored, so reopening the dialog shows the values the user
            ' typed, not drawing units.
            clsRectHollow.Dx = Dx
            clsRectHollow.Dy = Dy


            clsRectHollow.RotateAngle = sngRotate
            clsRectHollow.HollowHeigth = sngRectH
            clsRectHollow.HollowWidth = sngRectW

            clsRectHollow.HollowStartP = tempPos


            ' InforLines runs last, after size, angle and start point are all assigned, so it
            ' works from the complete new state.
            clsRectHollow.InforLines()

            byeChange = 1
        End If
        frmRectHollow.Dispose()
    End Sub

    ''' <summary>
    ''' Mirrors SetRectHollow for a circle: the scaled offset from OpHollow becomes pCenter, and the
    ''' radius replaces width and height.
    ''' </summary>
    Private Sub SetCirlceHollow(ByRef clsCirlceHollow As cls_CirlceHollow)
        Dim frmCirlceHollow As New Frm_CircleHollow

        Try
            frmCirlceHollow.iShowMode = 2
            frmCirlceHollow.txtDx.Text = clsCirlceHollow.Dx
            frmCirlceHollow.txtDy.Text = clsCirlceHollow.Dy
            frmCirlceHollow.txtHollowR.Text = clsCirlceHollow.HolloWr
            frmCirlceHollow.txtRotate.Text = clsCirlceHollow.RotateAngle
        Catch ex As Exception

        End Try
        frmCirlceHollow.ShowDialog()
        Dim Dx, Dy As Single
        Dim sngx, sngy As Single
        Dim tempPos As PointF
        If frmCirlceHollow.rbtn = True Then
            Dim sngRectR As Single
            Dim sngRotate As Single

            sngRectR = Val(frmCirlceHollow.txtHollowR.Text)
            sngRotate = Val(frmCirlceHollow.txtRotate.Text)

            Dx = Val(frmCirlceHollow.txtDx.Text)
            Dy = Val(frmCirlceHollow.txtDy.Text)


            ' Same conversion as the rectangle: an offset of 50 with sngBiLiChi = 0.1 moves the
            ' centre 5 drawing units from OpHollow.
            sngx = Dx * sngBiLiChi
            sngy = Dy * sngBiLiChi

            tempPos.X = clsCirlceHollow.OpHollow.X + sngx
            tempPos.Y = clsCirlceHollow.OpHollow.Y + sngy

            clsCirlceHollow.Dx = Dx
            clsCirlceHollow.Dy = Dy

            clsCirlceHollow.RotateAngle = sngRotate
            clsCirlceHollow.HolloWr = sngRectR

            clsCirlceHollow.pCenter = tempPos

            ' Called after pCenter and HolloWr are updated so it rebuilds from the new circle.
            clsCirlceHollow.InforLines()

            byeChange = 1

        End If
        frmCirlceHollow.Dispose()
    End Sub

    ''' <summary>
    ''' Refresh repaints the picture box at once, clearing overlays from the previous move before
    ''' anything new is drawn on g. The hit tests run in priority order, and only the first one that
    ''' hits fills the label.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        picDrawBoard.Refresh()
        Dim aarr() As PointF

        Dim obj As Object
        ' Outline line and arc segments take precedence over every other object.
        obj = OnTuYuanMeFObj(aPos, sngScale)

        Dim sTemp As String = ""

        Dim clsLineSeg As LINESEG
        Dim clsArcSeg As ARCSEG
        Dim len As Single
        If Not obj Is Nothing Then
            If obj.GetType() Is GetType(LINESEG) Then
                clsLineSeg = CType(obj, LINESEG)
                ' Length is measured by GetShiJiLen between the segment's end points. The angle
                ' from alpha90Angle goes through Val before formatting to two decimals.
                sTemp = "长度:" & GetShiJiLen(clsLineSeg.s, clsLineSeg.e).ToString("0.00")
                sTemp = sTemp & " 倾角:" & Val(alpha90Angle(clsLineSeg)).ToString("0.00") & "°"


                sTemp = sTemp & " 支座宽:" & clsLineSeg.iZhiZhuoDeep

                sTemp = sTemp & " 轴线偏心:" & clsLineSeg.iPianXingDis

                lbZhouXian.Text = sTemp

                ' Sizes the panel to the label plus 10 pixels so the text is not clipped.
                pZhouXian.Width = lbZhouXian.Width + 10


                pZhouXian.Show()

            ElseIf obj.GetType() Is GetType(ARCSEG) Then
                clsArcSeg = CType(obj, ARCSEG)
                ' The radius is stored in drawing units, so dividing by sngBiLiChi gives the
                ' displayed value. Arc length is AngleLen/360 × 2πr. Example: AngleLen = 90 and
                ' len = 1000 give 1570.80.
                len = clsArcSeg.r / sngBiLiChi
                sTemp = "半径:" & len.ToString("0.00")
                sTemp = sTemp & " 弧心角:" & clsArcSeg.AngleLen.ToString("0.00") & "°"
                sTemp = sTemp & " 弧长:" & ((clsArcSeg.AngleLen / 360) * (PI * len * 2)).ToString("0.00")
                sTemp = sTemp & " 支座宽:" & clsArcSeg.iZhiZhuoDeep
                sTemp = sTemp & " 轴线偏心:" & clsArcSeg.iPianXingDis
                lbZhouXian.Text = sTemp

                pZhouXian.Width = lbZhouXian.Width + 10


                pZhouXian.Show()

            End If
        Else
            ' Rebar is tested only when no outline segment is under the cursor.
            obj = OnMdiGangJinPointF(aPos, sngScale)
            If Not obj Is Nothing Then
                If obj.GetType() Is GetType(cls_BuBanJin) Then

                    Dim objf
                    ' Marks every line and arc member with DrawMode Home; members of any other
                    ' type are skipped.
                    For Each objf In CType(obj, cls_BuBanJin).arrPolyObj
                        If objf.GetType() Is GetType(LINESEG) Then
                            CType(objf, LINESEG).DrawMode = GraphicDrawMode.Home


                        ElseIf objf.GetType() Is GetType(ARCSEG) Then
                            CType(objf, ARCSEG).DrawMode = GraphicDrawMode.Home

                        End If
                    Next
                    sTemp = "布板筋:" & CType(obj, cls_BuBanJin).clsBuBanJinPara.sType

                    sTemp = sTemp & " 编号:" & CType(obj, cls_BuBanJin).sName
                    sTemp = sTemp & " 类型:" & CType(obj, cls_BuBanJin).GetGangJinStr


                    sTemp = sTemp & " 参数名称:" & CType(obj, cls_BuBanJin).clsBuBanJinPara.sParaName

                    lbZhouXian.Text = sTemp
                    pZhouXian.Width = lbZhouXian.Width + 10
                    pZhouXian.Show()

                ElseIf obj.GetType() Is GetType(cls_MaDengJin) Then

                    Dim objf
                    For Each objf In CType(obj, cls_MaDengJin).arrPolyObj
                        If objf.GetType() Is GetType(LINESEG) Then
                            CType(objf, LINESEG).DrawMode = GraphicDrawMode.Home


                        ElseIf objf.GetType() Is GetType(ARCSEG) Then
                            CType(objf, ARCSEG).DrawMode = GraphicDrawMode.Home

                        End If
                    Next
                    ' Wraps the rebar's own segment list in a temporary POLYEHOME so
                    ' GetPolygonPoints can produce the vertex array for the area calculation.
                    Dim clsPoly As New POLYEHOME
                    clsPoly.arrObj = CType(obj, cls_MaDengJin).arrPolyObj

                    Dim itemp As Integer = 1000000
                    clsPoly.GetPolygonPoints(aarr, 1)

                    sTemp = "马凳筋"
                    sTemp = sTemp & " 类型:" & CType(obj, cls_MaDengJin).GetGangJinStr
                    sTemp = sTemp & " 筋跨立长度:" & CType(obj, cls_MaDengJin).iKuaLiLen
                    sTemp = sTemp & " 筋撑脚长度:" & CType(obj, cls_MaDengJin).iZhiChenLen

                    ' The raw polygon area is divided by 1,000,000 and shown as m2, so 12,000,000
                    ' becomes 12.00. Math.Abs keeps the figure positive whatever sign
                    ' Area_of_Polygon returns.
                    sTemp = sTemp & " 布置面积:" & Math.Abs(Area_of_Polygon(aarr) / itemp).ToString("0.00") & " m2"

                    lbZhouXian.Text = sTemp
                    pZhouXian.Width = lbZhouXian.Width + 10
                    pZhouXian.Show()
                    clsPoly = Nothing
                ElseIf obj.GetType() Is GetType(cls_ZhiZuoJin) Then

                    Dim objf
                    ' Both the left and right segment lists get the same DrawMode change.
                    For Each objf In CType(obj, cls_ZhiZuoJin).arrObjLeft
                        If objf.GetType() Is GetType(LINESEG) Then
                            CType(objf, LINESEG).DrawMode = GraphicDrawMode.Home


                        ElseIf objf.GetType() Is GetType(ARCSEG) Then
                            CType(objf, ARCSEG).DrawMode = GraphicDrawMode.Home

                        End If
                    Next
                    For Each objf In CType(obj, cls_ZhiZuoJin).arrObjRight
                        If objf.GetType() Is GetType(LINESEG) Then
                            CType(objf, LINESEG).DrawMode = GraphicDrawMode.Home


                        ElseIf objf.GetType() Is GetType(ARCSEG) Then
                            CType(objf, ARCSEG).DrawMode = GraphicDrawMode.Home

                        End If
                    Next

                    sTemp = "支座筋"
                    sTemp = sTemp & " 编号:" & CType(obj, cls_ZhiZuoJin).sName
                    sTemp = sTemp & " 类型:" & CType(obj, cls_ZhiZuoJin).GetGangJinStr
                    sTemp = sTemp & " 左端长度:" & CType(obj, cls_ZhiZuoJin).iLeftLenght
                    sTemp = sTemp & " 右端长度:" & CType(obj, cls_ZhiZuoJin).iRigthLenght


                    sTemp = sTemp & " 参数名称:" & CType(obj, cls_ZhiZuoJin).clsZhiZhuoJinPara.sParaName


                    lbZhouXian.Text = sTemp
                    pZhouXian.Width = lbZhouXian.Width + 10
                    pZhouXian.Show()

                    Dim clsPoly As POLYEHOME
                    ' GetFenBuJinFanWei may return Nothing; in that case no extra outline is
                    ' drawn.
                    clsPoly = CType(obj, cls_ZhiZuoJin).GetFenBuJinFanWei()
                    If Not clsPoly Is Nothing Then
                        Dim arrPenForSet(2) As Object
                        Dim clsLine As LINESEG
                        Dim clsArc As ARCSEG
                        Dim p1, p2 As PointF
                        Dim p As Object
                        Dim clor As Color
                        Dim iWidth As Integer
                        Dim ds As Drawing2D.DashStyle
                        For Each p In clsPoly.arrObj

                            If p.GetType Is GetType(LINESEG) Then
                                clsLine = CType(p, LINESEG)
                                ' DrawSetting returns the pen settings for the segment's DrawMode:
                                ' index 0 is the colour, 1 the width and 2 the dash style.
                                arrPenForSet = DrawSetting(clsLine.DrawMode)

                                ' Applies the view offset by subtracting X and adding Y. The arc
                                ' branch uses the same convention, so lines and arcs stay aligned.
                                p1.X = clsLine.s.X - X
                                p1.Y = clsLine.s.Y + Y


                                p2.X = clsLine.e.X - X
                                p2.Y = clsLine.e.Y + Y
                                clor = arrPenForSet(0)


                                iWidth = arrPenForSet(1)


                                ds = arrPenForSet(2)

                                ' A new pen is created and disposed for each segment, because each
                                ' segment may have its own settings.
                                Dim Penf As New Pen(clor, iWidth)
                                Penf.DashStyle = ds

                                g.DrawLine(Penf, p1, p2)
                                Penf.Dispose()


                            ElseIf p.GetType Is GetType(ARCSEG) Then

                                clsArc = CType(p, ARCSEG)

                                arrPenForSet = DrawSetting(clsArc.DrawMode)
                                clor = CType(arrPenForSet(0), Color)


                                iWidth = CType(arrPenForSet(1), Integer)


                                ds = CType(arrPenForSet(2), Drawing2D.DashStyle)
                                Dim Penf As New Pen(clor, iWidth)
                                Penf.DashStyle = ds

                                Dim rect As Rectangle
                                ' The bounding square has side 2r around the shifted centre.
                                ' Example: centre (100, 80), r = 20, X = 10 and Y = 5 give a
                                ' rectangle at (70, 65) that is 40 by 40. The values are converted
                                ' to whole pixels.
                                rect = New Rectangle(clsArc.pCenter.X - X - clsArc.r, clsArc.pCenter.Y + Y - clsArc.r, 2 * clsArc.r, 2 * clsArc.r)
                                g.DrawArc(Penf, rect, clsArc.BeginAngle, clsArc.AngleLen)
                                Penf.Dispose()

                            End If
                        Next


                    End If
                End If
            Else
                ' Hollows are tested only when neither a segment nor a rebar object was hit.
                obj = GetOnHollowPointF(aPos, sngScale)

                If Not obj Is Nothing Then
                    If obj.GetType() Is GetType(cls_RectHollow) Then
                        sTemp = "宽度:" & CType(obj, cls_RectHollow).HollowWidth.ToString("0.00")

                        sTemp = sTemp & " 高度:" & CType(obj, cls_RectHollow).HollowHeigth.ToString("0.00")
                        sTemp = sTemp & " x轴偏向:" & CType(obj, cls_RectHollow).Dx.ToString("0.00")
                        sTemp = sTemp & " y轴偏向:" & CType(obj, cls_RectHollow).Dy.ToString("0.00")
                        sTemp = sTemp & " 转角:" & CType(obj, cls_RectHollow).RotateAngle.ToString("0.00") & "°"


                        ' Fills a marker at the hollow's OpHollow reference point, the point its
                        ' Dx and Dy offsets are measured from.
                        FillOnPointRect(g, CType(obj, cls_RectHollow).OpHollow, X, Y, sngScale)

                        lbZhouXian.Text = sTemp

                        pZhouXian.Width = lbZhouXian.Width + 10


                        pZhouXian.Show()
                    ElseIf obj.GetType() Is GetType(cls_CirlceHollow) Then
                        sTemp = "半径:" & CType(obj, cls_CirlceHollow).HolloWr.ToString("0.00")

                        sTemp = sTemp & " x轴偏向:" & CType(obj, cls_CirlceHollow).Dx.ToString("0.00")
                        sTemp = sTemp & " y轴偏向:" & CType(obj, cls_CirlceHollow).Dy.ToString("0.00")
                        sTemp = sTemp & " 转角:" & CType(obj, cls_CirlceHollow).RotateAngle.ToString("0.00") & "°"


                        FillOnPointRect(g, CType(obj, cls_CirlceHollow).OpHollow, X, Y, sngScale)


                        lbZhouXian.Text = sTemp

                        pZhouXian.Width = lbZhouXian.Width + 10


                        pZhouXian.Show()
                    ElseIf obj.GetType() Is GetType(cls_PolygonHollow) Then


                    End If
                Else
                    Dim clsPoly As POLYEHOME
                    ' The last test: OnPolygonHome receives only the cursor position, without
                    ' sngScale.
                    clsPoly = OnPolygonHome(aPos)
                    If Not clsPoly Is Nothing Then
                        Dim itemp As Integer = 1000000
                        clsPoly.GetPolygonPoints(aarr, 1)


                        ' Uses the same conversion as the rebar area: the absolute raw area
                        ' divided by 1,000,000, shown with the slab's iBanDeep.
                        sTemp = "面积:" & Math.Abs(Area_of_Polygon(aarr) / itemp).ToString("0.00") & " m2"
                        sTemp = sTemp & " 板厚:" & clsPoly.iBanDeep.ToString("0.00")
                        lbZhouXian.Text = sTemp
                        pZhouXian.Width = lbZhouXian.Width + 10
                        pZhouXian.Show()

                    Else
                        ' Nothing was hit, so the panel is hidden instead of showing stale text.
                        pZhouXian.Hide()
                    End If

                End If

            End If
        End If
    End Sub

End Class
