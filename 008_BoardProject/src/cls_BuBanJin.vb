' Lays out one group of steel pieces inside a boundary made of LINESEG and ARCSEG pieces held in
' arrPolyObj, in one of six placement modes chosen by iBuZhiFangShi. A picked point goes through
' CountPos (two points go through CountPos3), which finds a representative span or arc across the
' boundary. The result is stored in LPos/RPos or ArcGJ, and CreateWanGouGJ then derives the
' end-leg points that Draw shows. CountGangJin fills arrSteels with DrawSteelClass pieces by
' sweeping parallel, concentric or radial probes across the boundary, moving each span's ends by
' the rules in clsBuBanJinPara and cutting it around hollows. Draw, the three hit tests and Scale
' all read this stored state, and the hit tests also set DrawMode, which Draw uses to pick its
' pen.
Imports System.Math
Imports System.Drawing.Drawing2D
<Serializable()> _
Public Class cls_BuBanJin
    Inherits cls_Base
    ''' <summary>
    ''' Grade index. GetGangJinStr returns an empty label unless it lies between 1 and 4, and GetLA
    ''' passes it on to CountAnchorLengLa.
    ''' </summary>
    Public iGrade As Integer = 1
    ''' <summary>
    ''' Diameter, in the same units as iJMDis and the iZhiZuoKuan widths. The end-length rules
    ''' multiply it by 5, 12 or 15 before scaling by sngBiLiChi, and GetGangJinStr needs it above
    ''' zero.
    ''' </summary>
    Public sngDia As Single = 10
    ''' <summary>
    ''' Spacing before scaling. The row and ring sweeps step by iJMDis times sngBiLiChi;
    ''' CountGangJin5 divides it by iLenDisPos instead, and the "钢筋间距/2" edge rule uses half of it.
    ''' </summary>
    Public iJMDis As Integer = 100
    ''' <summary>
    ''' Boundary of the layout region. Only LINESEG and ARCSEG items are looked at, and every
    ''' intersection loop skips items of any other type. CountPos returns False at once when the
    ''' list is empty. GetArrInterP also reads each item's iZhiZhuoDeep and iPianXingDis and its
    ''' companion line1/line2 or Arc1/Arc2.
    ''' </summary>
    Public arrPolyObj As New ArrayList  '多边形对象集合
    Public iNo As Integer
    Public iBuZhiFanWei As Integer = 0
    ''' <summary>
    ''' Placement mode. 0 gives horizontal rows, 1 vertical columns, 2 and 3 rows parallel to a
    ''' reference or to two picked points, 4 concentric arcs about pCenter and 5 lines radiating
    ''' from pCenter. The value 4 also switches Draw and the hit tests from LPos/RPos to ArcGJ.
    ''' </summary>
    Public iBuZhiFangShi As Integer = 0
    ''' <summary>
    ''' Reference for mode 2 in CountPos2. A LINESEG gives the probe direction, and an ARCSEG gives
    ''' a probe through the foot that Perpendicular returns on its middle radius. Nothing makes
    ''' CountPos2 return False.
    ''' </summary>
    Public objPingXing As Object
    '圆心,用于环形布筋，辐射布筋
    Public pCenter As PointF
    '标注钢筋相对于线的位置
    Public iLenDisPos As Integer

    ''' <summary>
    ''' Layout parameters, read as text. sType ("面筋" or "底筋") picks the end-leg shape and the
    ''' end-length rules; the other string members pick the edge offset, end lengths, leg lengths
    ''' and naming. Any other sType makes AddGangJin add nothing.
    ''' </summary>
    Public clsBuBanJinPara As New cls_BuBanJinPara '布板筋参数
    '左右起点
    Public LPos As PointF
    ''' <summary>
    ''' Ends of the representative span, written by the CountPos variants; in mode 4 they hold the
    ''' arc's start and end. CreateWanGouGJ and CountGangJin2/3 read them, so they must be set
    ''' before either of those runs.
    ''' </summary>
    Public RPos As PointF
    ''' <summary>
    ''' Representative arc for mode 4. CountPos4 fills its centre, radius, ends and angles, and it
    ''' is drawn, hit-tested and used for the leg points in that mode.
    ''' </summary>
    Public ArcGJ As New ARCSEG
    ''' <summary>
    ''' Label text that Draw shows in brackets. GetGJNameCode sets it either from the parameters or
    ''' to the lowest free number.
    ''' </summary>
    Public sName As String = ""
    ''' <summary>
    ''' Passed to DrawSetting to get the pen colour, width and dash style. OnMdiMeF, OnMeF and
    ''' OnMeRectangle set it to SteelSelected on a hit and back to Steel on a miss.
    ''' </summary>
    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Steel
    ''' <summary>
    ''' End-leg points of the representative span, written only by CreateWanGouGJ and multiplied by
    ''' Scale. "面筋" uses LP1/RP1 as one leg per end; "底筋" on a straight span uses LP1-LP2 and
    ''' RP1-RP2 as two-part legs.
    ''' </summary>
    Private LP1 As PointF
    Private LP2 As PointF
    Private RP1 As PointF
    Private RP2 As PointF
    ''' <summary>
    ''' When set, Draw also traces every piece in arrSteels in yellow at width 1, over the
    ''' representative span.
    ''' </summary>
    Public bShowAllGJ As Boolean = False
    ''' <summary>
    ''' DrawSteelClass pieces produced by CountGangJin through the AddGangJin overloads. Each
    ''' CountGangJin variant clears the list first, so a run replaces the previous layout instead of
    ''' adding to it. Scale and Draw read it.
    ''' </summary>
    Public arrSteels As New ArrayList
    ''' <summary>
    ''' Paints the representative span or arc with its end legs and label, offset by X and Y. For
    ''' shapes, screen X is model X minus X and screen Y is model Y plus Y. Label anchors use the
    ''' negated screen Y while SetGraphicsLabelOrg is in its label setting. The pens, font and brush
    ''' made here are disposed in both branches.
    ''' </summary>
    Public Sub Draw(ByRef Grap As Graphics, ByVal gSelMode As SelShowMode, ByVal X As Integer, ByVal Y As Integer)
        ' bShowBuBanJin is a shared switch. When it is off nothing is drawn, and OnMdiMeF, OnMeF
        ' and OnMeRectangle also return False.
        If bShowBuBanJin = False Then Exit Sub
        Dim element(2) As Object
        Dim P1, P2, P3, P4, P5, P6 As PointF
        Dim c As Color
        Dim Pen1 As Pen
        ' element holds colour, width and dash style, in that order, for the current DrawMode;
        ' both branches unpack it the same way.
        element = DrawSetting(DrawMode)
        If Me.iBuZhiFangShi = 4 Then
            c = element(0)
            Dim iWidth As Integer = element(1)
            Dim d As Drawing2D.DashStyle = element(2)
            Pen1 = New Pen(c, iWidth)
            Pen1.DashStyle = d
            ' Bounding square of the arc's circle in screen terms, converted to Integer by
            ' Rectangle. Example: centre (100, 50), r 20, X 10 and Y 5 give Rectangle(70, 35, 40,
            ' 40). DrawArc then sweeps AngleLen from BeginAngle.
            Dim rect As New Rectangle(ArcGJ.pCenter.X - X - ArcGJ.r, ArcGJ.pCenter.Y + Y - ArcGJ.r, 2 * ArcGJ.r, 2 * ArcGJ.r)
            Grap.DrawArc(Pen1, rect, ArcGJ.BeginAngle, ArcGJ.AngleLen)
            ' In mode 4 only "面筋" gets legs: one straight line from each arc end to LP1 or RP1.
            ' CreateWanGouGJ places those points 15 units from the ends on the radii, towards the
            ' centre. "底筋" arcs are drawn without legs.
            If Me.clsBuBanJinPara.sType = "面筋" Then
                P1.X = ArcGJ.s.X - X
                P1.Y = ArcGJ.s.Y + Y

                P2.X = ArcGJ.e.X - X
                P2.Y = ArcGJ.e.Y + Y
                P3.X = LP1.X - X
                P3.Y = LP1.Y + Y
                Grap.DrawLine(Pen1, P1, P3)
                P5.X = RP1.X - X
                P5.Y = RP1.Y + Y
                Grap.DrawLine(Pen1, P2, P5)
            End If
            ' Colour and width are overwritten on the same pen, so the pieces ignore the selection
            ' colour. Each piece's arc is boxed exactly like the representative arc.
            If Me.bShowAllGJ And arrSteels.Count > 0 Then
                Pen1.Color = Color.Yellow
                Pen1.Width = 1

                For Each obj As DrawSteelClass In arrSteels
                    rect = New Rectangle(obj.ArcGJ.pCenter.X - X - obj.ArcGJ.r, obj.ArcGJ.pCenter.Y + Y - obj.ArcGJ.r, 2 * obj.ArcGJ.r, 2 * obj.ArcGJ.r)
                    Grap.DrawArc(Pen1, rect, obj.ArcGJ.BeginAngle, obj.ArcGJ.AngleLen)
                Next
            End If
            ' Label setting for text. The matching call with -1 further down puts it back after
            ' the label has been drawn.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            Dim txtLabelLine As New Pen(txtLabelLineColor, 1)
            Pen1.DashStyle = txtLabelLineStyle
            Dim nF As New Font("宋体", txtLabelSize, FontStyle.Regular)
            Dim sB = New SolidBrush(txtLabelColor)
            ' Rotating the start point about the centre by half the sweep gives a point on the
            ' circle midway along the arc. The line from that point to the centre is then cut with
            ' the circle, and whichever of the two cut points lies on the arc becomes the label
            ' anchor.
            Dim p0 As PointF = Rotate(ArcGJ.pCenter, ArcGJ.s, ArcGJ.AngleLen / 2)
            Dim lp As New LINESEG
            Dim llg As New LINESEG
            llg.s = ArcGJ.s
            llg.e = ArcGJ.e
            lp.s = p0
            lp.e = ArcGJ.pCenter
            Dim pC1, pC2 As PointF
            ' ClPoint1 gives the points where the line through p0 and the centre meets the circle.
            ' A result of 0 means no label is drawn.
            Dim iPointNo As Integer = ClPoint1(ArcGJ.pCenter, ArcGJ.r, lp, pC1, pC2)
            If iPointNo <> 0 Then
                If OnArc(ArcGJ, pC1) Then
                    p0 = pC1
                    p0.X = p0.X - X
                    p0.Y = -(p0.Y + Y)
                    ' The label is turned by the angle of the chord from start to end. At the
                    ' arc's midpoint this is also the direction of the tangent, so the text runs
                    ' along the arc.
                    Dim alpha As Single = alpha180Angle(llg)
                    Grap.TranslateTransform(p0.X, p0.Y)
                    Grap.RotateTransform(-alpha)
                    If bShowGangJinLab Then
                        ' With labels on, the spec text from GetGangJinStr sits above the anchor,
                        ' and the parameter name with the bracketed sName sits below it.
                        Grap.DrawString(GetGangJinStr(), nF, sB, -25, -15)
                        Grap.DrawString(Me.clsBuBanJinPara.sParaName & ":[" & Me.sName & "]", nF, sB, -30, 0)
                    Else
                        Grap.DrawString("[" & Me.sName & "]", nF, sB, -15, 0)
                    End If
                ElseIf OnArc(ArcGJ, pC2) Then
                    p0 = pC2
                    p0.X = p0.X - X
                    p0.Y = -(p0.Y + Y)
                    Dim alpha As Single = alpha180Angle(llg)
                    Grap.TranslateTransform(p0.X, p0.Y)
                    Grap.RotateTransform(-alpha)
                    If bShowGangJinLab Then
                        Grap.DrawString(GetGangJinStr(), nF, sB, -25, -15)
                        Grap.DrawString(Me.clsBuBanJinPara.sParaName & ":[" & Me.sName & "]", nF, sB, -30, 0)
                    Else
                        Grap.DrawString("[" & Me.sName & "]", nF, sB, -15, 0)
                    End If
                End If
                Grap.ResetTransform()
                SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            End If
            Pen1.Dispose()
            txtLabelLine.Dispose()
            nF.Dispose()
            sB.Dispose()
        Else
            ' Straight modes: the span from LPos to RPos is drawn first, then the legs at its ends
            ' according to sType.
            c = element(0)
            Dim iWidth As Integer = element(1)
            Dim d As Drawing2D.DashStyle = element(2)
            Pen1 = New Pen(c, iWidth)
            Pen1.DashStyle = d
            P1.X = LPos.X - X
            P1.Y = LPos.Y + Y

            P2.X = RPos.X - X
            P2.Y = RPos.Y + Y
            Grap.DrawLine(Pen1, P1, P2)

            ' "底筋" draws a two-part leg at each end, LPos→LP1→LP2 and RPos→RP1→RP2. "面筋" draws
            ' only LPos→LP1 and RPos→RP1. Other sType values get the bare span.
            If Me.clsBuBanJinPara.sType = "底筋" Then
                P3.X = LP1.X - X
                P3.Y = LP1.Y + Y

                P4.X = LP2.X - X
                P4.Y = LP2.Y + Y

                P5.X = RP1.X - X
                P5.Y = RP1.Y + Y

                P6.X = RP2.X - X
                P6.Y = RP2.Y + Y
                Grap.DrawLine(Pen1, P1, P3)
                Grap.DrawLine(Pen1, P3, P4)
                Grap.DrawLine(Pen1, P2, P5)
                Grap.DrawLine(Pen1, P5, P6)
            ElseIf Me.clsBuBanJinPara.sType = "面筋" Then
                P3.X = LP1.X - X
                P3.Y = LP1.Y + Y
                Grap.DrawLine(Pen1, P1, P3)
                P5.X = RP1.X - X
                P5.Y = RP1.Y + Y
                Grap.DrawLine(Pen1, P2, P5)
            End If
            ' Pieces from the last CountGangJin run. Each is drawn as a plain LPos–RPos line,
            ' since this branch serves the straight modes.
            If Me.bShowAllGJ And arrSteels.Count > 0 Then
                Pen1.Width = 1
                Pen1.Color = Color.Yellow
                For Each obj As DrawSteelClass In arrSteels
                    P1.X = obj.LPos.X - X
                    P1.Y = obj.LPos.Y + Y

                    P2.X = obj.RPos.X - X
                    P2.Y = obj.RPos.Y + Y
                    Grap.DrawLine(Pen1, P1, P2)
                Next
            End If
            P1.X = LPos.X - X
            P1.Y = LPos.Y + Y

            P2.X = RPos.X - X
            P2.Y = RPos.Y + Y

            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            Dim txtLabelLine As New Pen(txtLabelLineColor, 1)
            Pen1.DashStyle = txtLabelLineStyle
            Dim nF As New Font("宋体", txtLabelSize, FontStyle.Regular)
            Dim sB = New SolidBrush(txtLabelColor)
            Dim lg As New LINESEG
            lg.s = LPos
            lg.e = RPos
            Dim newP As New PointF
            ' Label anchor at the span midpoint, in screen X and negated screen Y. Example: LPos
            ' (0, 0), RPos (200, 100), X 0 and Y 0 give newP (100, -50).
            newP.X = LPos.X - X + (RPos.X - LPos.X) / 2
            newP.Y = -(LPos.Y + Y + (RPos.Y - LPos.Y) / 2)
            ' The label is turned to the span's angle so that it runs along the line.
            Dim alpha As Single = alpha180Angle(lg)
            Grap.TranslateTransform(newP.X, newP.Y)
            Grap.RotateTransform(-alpha)
            If bShowGangJinLab Then
                Grap.DrawString(GetGangJinStr(), nF, sB, -25, -15)
                Grap.DrawString(Me.clsBuBanJinPara.sParaName & ":[" & Me.sName & "]", nF, sB, -30, 0)
            Else
                Grap.DrawString("[" & Me.sName & "]", nF, sB, -15, 0)
            End If
            Grap.ResetTransform()
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            Pen1.Dispose()
            txtLabelLine.Dispose()
            nF.Dispose()
            sB.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Builds the spec text as grade string, diameter, "-", spacing; any part out of range gives an
    ''' empty string instead. Example: iGrade 1, sngDia 10 and iJMDis 100 give GetGradeString(1)
    ''' followed by "10-100".
    ''' </summary>
    Public Function GetGangJinStr() As String
        If iGrade < 1 Or iGrade > 4 Then Return ""
        If sngDia <= 0 Then Return ""
        If iJMDis <= 0 Then Return ""
        Return GetGradeString(iGrade) & sngDia & "-" & iJMDis

    End Function
    ''' <summary>
    ''' Finds the representative span for a picked point, according to the current mode. Mode 3,
    ''' unknown modes and an empty boundary all return False here; mode 3 spans come from CountPos3
    ''' with two points instead. Each variant stores its result and calls CreateWanGouGJ only on
    ''' success.
    ''' </summary>
    Public Function CountPos(ByVal p As PointF) As Boolean
        If Me.arrPolyObj.Count <= 0 Then Exit Function
        Select Case Me.iBuZhiFangShi
            Case 0 : Return CountPos0(p)
            Case 1 : Return CountPos1(p)
            Case 2 : Return CountPos2(p)
            Case 3
            Case 4 : Return CountPos4(p)
            Case 5 : Return CountPos5(p)
        End Select
    End Function
    ''' <summary>
    ''' Casts a horizontal line through p and keeps, among its crossings with the boundary, the
    ''' nearest one on each side of p. lg only fixes the direction: crossings left of p are kept
    ''' too, so it acts as an unbounded line. p1 holds the first side found and p2 the other, and a
    ''' later crossing replaces either one only if it is nearer to p. Example: the sides of a
    ''' rectangle at X 0 and X 400, with p (100, 50), give ends (0, 50) and (400, 50).
    ''' </summary>
    Private Function CountPos0(ByVal p As PointF) As Boolean
        Dim lg As New LINESEG
        lg.s = p
        lg.e.X = p.X + 100
        lg.e.Y = p.Y

        Dim iLeft As Boolean = False
        Dim iNo As Integer = 0
        Dim pInter, p1, p2 As PointF
        Dim p0 As Object
        For Each p0 In Me.arrPolyObj
            ' Boundary lines: LineIntersect gives the crossing with the unbounded probe, and
            ' OnLine keeps it only if it lies within the boundary segment itself.
            If p0.GetType Is GetType(LINESEG) Then
                Dim iResult = LineIntersect(lg, p0, pInter)
                If iResult Then
                    If OnLine(CType(p0, LINESEG).s, CType(p0, LINESEG).e, pInter) Then
                        If iNo = 0 Then
                            p1 = pInter
                            iNo += 1
                        ElseIf iNo = 1 Then

                            ' Sides are judged by X alone. A crossing exactly at p.X does not
                            ' count as p1's side, so while p2 is still empty it becomes p2.
                            If (p1.X > p.X And pInter.X > p.X) Or (p1.X < p.X And pInter.X < p.X) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                p2 = pInter
                                iNo += 1
                            End If
                        ElseIf iNo = 2 Then
                            If (p1.X > p.X And pInter.X > p.X) Or (p1.X < p.X And pInter.X < p.X) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                If (p2.X > p.X And pInter.X > p.X) Or (p2.X < p.X And pInter.X < p.X) Then
                                    If DistPtoP(p2, p) > DistPtoP(pInter, p) Then
                                        p2 = pInter
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf p0.GetType Is GetType(ARCSEG) Then
                ' Boundary arcs: the probe can cut the arc's circle twice, and each cut point that
                ' lies on the arc itself goes through the same side rules as a line crossing.
                Dim pInter1, pInter2 As PointF
                Dim result = ClPoint1(CType(p0, ARCSEG).pCenter, CType(p0, ARCSEG).r, lg, pInter1, pInter2)
                If result = 0 Then Continue For
                If OnArc(CType(p0, ARCSEG), pInter1) Then
                    If iNo = 0 Then
                        p1 = pInter1
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.X > p.X And pInter1.X > p.X) Or (p1.X < p.X And pInter1.X < p.X) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            p2 = pInter1
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.X > p.X And pInter1.X > p.X) Or (p1.X < p.X And pInter1.X < p.X) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            If (p2.X > p.X And pInter1.X > p.X) Or (p2.X < p.X And pInter1.X < p.X) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter1, p) Then
                                    p2 = pInter1
                                End If
                            End If
                        End If
                    End If
                End If
                If OnArc(CType(p0, ARCSEG), pInter2) Then
                    If iNo = 0 Then
                        p1 = pInter2
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.X > p.X And pInter2.X > p.X) Or (p1.X < p.X And pInter2.X < p.X) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            p2 = pInter2
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.X > p.X And pInter2.X > p.X) Or (p1.X < p.X And pInter2.X < p.X) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            If (p2.X > p.X And pInter2.X > p.X) Or (p2.X < p.X And pInter2.X < p.X) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter2, p) Then
                                    p2 = pInter2
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' A valid span needs a crossing on each side, with ends more than 1 unit apart. LPos and
        ' RPos are written before CreateWanGouGJ because it derives the legs from them; on False
        ' both keep their old values.
        If iNo = 2 Then
            If DistPtoP(p1, p2) <= 1 Then Return False
            Me.LPos = p1
            Me.RPos = p2
            CreateWanGouGJ()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Derives LP1, RP1, LP2 and RP2 from the stored span or arc; Draw joins them to the span ends.
    ''' Leg sizes are fixed numbers in drawing units and are not scaled by sngBiLiChi. Points are
    ''' written only when ClPoint returns 1, and in the straight cases only when it does so at both
    ''' ends. Any other result leaves the earlier values in place.
    ''' </summary>
    Public Sub CreateWanGouGJ()
        If Me.iBuZhiFangShi = 4 Then
            If Me.clsBuBanJinPara.sType = "底筋" Then
            ElseIf Me.clsBuBanJinPara.sType = "面筋" Then
                ' Mode 4 "面筋": each leg runs 15 units along the radius through the arc end. Of the
                ' two points ClPoint gives at that distance from the end, the one nearer the
                ' centre is taken, so the leg points inward.
                Dim lg As New LINESEG
                Dim iDeep As Integer = 15
                lg.s = Me.ArcGJ.pCenter
                lg.e = Me.ArcGJ.s
                Dim pL As PointF
                Dim pR As PointF

                Dim iResultL As Integer = ClPoint(Me.ArcGJ.s, iDeep, lg, pL, pR)
                If iResultL = 1 Then
                    If DistPtoP(Me.ArcGJ.pCenter, pL) < DistPtoP(Me.ArcGJ.pCenter, pR) Then
                        LP1 = pL
                    Else
                        LP1 = pR
                    End If
                End If
                lg.s = Me.ArcGJ.pCenter
                lg.e = Me.ArcGJ.e
                Dim iResultR As Integer = ClPoint(Me.ArcGJ.e, iDeep, lg, pL, pR)
                If iResultR = 1 Then
                    If DistPtoP(Me.ArcGJ.pCenter, pL) < DistPtoP(Me.ArcGJ.pCenter, pR) Then
                        RP1 = pL
                    Else
                        RP1 = pR
                    End If
                End If
            Else
            End If
        Else
            ' "底筋" on a straight span: the first leg part is 5 units long. It is turned square to
            ' the span by rotating a point on the span about its end, 90 degrees at the left end
            ' and 270 at the right.
            If Me.clsBuBanJinPara.sType = "底筋" Then
                Dim lg As New LINESEG
                Dim iLen As Integer = DistPtoP(LPos, RPos)
                Dim iDeep As Integer = 5
                Dim pL, pR, sp, ep As PointF

                lg.s = LPos
                lg.e = RPos
                ' Short spans shrink the leg. A length of 5 or less gives half the length, rounded
                ' to Integer and at least 1. Example: a length of 4 gives 2; a length of 1 gives
                ' 0.5, which rounds to 0 and is then raised to 1.
                If iLen <= 5 Then
                    iDeep = iLen / 2
                    If iDeep < 1 Then iDeep = 1
                End If
                Dim iResultL As Integer = ClPoint(LPos, iDeep, lg, pL, pR)
                Dim iResultR As Integer = ClPoint(RPos, iDeep, lg, sp, ep)
                If iResultL <> 0 And iResultR <> 0 Then
                    If iResultL = 1 And iResultR = 1 Then
                        Me.LP1 = Rotate(LPos, pL, 90)
                        Me.RP1 = Rotate(RPos, sp, 270)
                    End If
                End If

                ' The second part runs from LP1 along the line LP1–RP1. It is 10 units long, or a
                ' third of that distance (at least 1) when the distance is 20 or less. Example:
                ' LP1 and RP1 15 apart give 5. LP2 and RP2 take the first point ClPoint returns at
                ' each end.
                iDeep = 10
                iLen = DistPtoP(LP1, RP1)

                If iLen <= iDeep * 2 Then
                    iDeep = iLen / 3
                    If iDeep < 1 Then iDeep = 1
                End If
                lg.s = LP1
                lg.e = RP1
                iResultL = ClPoint(LP1, iDeep, lg, pL, pR)
                iResultR = ClPoint(RP1, iDeep, lg, sp, ep)
                If iResultL <> 0 And iResultR <> 0 Then
                    If iResultL = 1 And iResultR = 1 Then
                        Me.LP2 = pL
                        Me.RP2 = sp
                    End If
                End If
            ElseIf Me.clsBuBanJinPara.sType = "面筋" Then
                ' "面筋" on a straight span: one 15-unit leg per end, turned square to the span in
                ' the same 90/270 way. LP2 and RP2 are left as they were.
                Dim lg As New LINESEG
                Dim iLen As Integer = DistPtoP(LPos, RPos)
                Dim iDeep As Integer = 15
                Dim spL, epL, spR, epR As PointF

                lg.s = LPos
                lg.e = RPos
                Dim iResultL As Integer = ClPoint(LPos, iDeep, lg, spL, epL)
                Dim iResultR As Integer = ClPoint(RPos, iDeep, lg, spR, epR)
                If iResultL <> 0 And iResultR <> 0 Then
                    If iResultL = 1 And iResultR = 1 Then
                        Me.LP1 = Rotate(LPos, spL, 90)
                        Me.RP1 = Rotate(RPos, spR, 270)
                    End If
                End If
            Else
                ' Any other type puts all four points on the span ends, so the legs have no
                ' length.
                Me.LP1 = Me.LPos
                Me.RP1 = Me.RPos

                Me.LP2 = Me.LPos
                Me.RP2 = Me.RPos
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same search as CountPos0, but with a vertical probe through p and sides judged by Y. The
    ''' ends are the nearest crossings with smaller and with larger Y.
    ''' </summary>
    Private Function CountPos1(ByVal p As PointF) As Boolean
        Dim lg As New LINESEG
        lg.s = p
        lg.e.X = p.X
        lg.e.Y = p.Y + 100

        Dim iLeft As Boolean = False
        Dim iNo As Integer = 0
        Dim pInter, p1, p2 As PointF
        Dim p0 As Object
        For Each p0 In Me.arrPolyObj
            If p0.GetType Is GetType(LINESEG) Then
                Dim iResult = LineIntersect(lg, p0, pInter)
                If iResult Then
                    If OnLine(CType(p0, LINESEG).s, CType(p0, LINESEG).e, pInter) Then
                        If iNo = 0 Then
                            p1 = pInter
                            iNo += 1
                        ElseIf iNo = 1 Then

                            If (p1.Y > p.Y And pInter.Y > p.Y) Or (p1.Y < p.Y And pInter.Y < p.Y) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                p2 = pInter
                                iNo += 1
                            End If
                        ElseIf iNo = 2 Then
                            If (p1.Y > p.Y And pInter.Y > p.Y) Or (p1.Y < p.Y And pInter.Y < p.Y) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                If (p2.Y > p.Y And pInter.Y > p.Y) Or (p2.Y < p.Y And pInter.Y < p.Y) Then
                                    If DistPtoP(p2, p) > DistPtoP(pInter, p) Then
                                        p2 = pInter
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf p0.GetType Is GetType(ARCSEG) Then
                Dim pInter1, pInter2 As PointF
                Dim result = ClPoint1(CType(p0, ARCSEG).pCenter, CType(p0, ARCSEG).r, lg, pInter1, pInter2)
                If result = 0 Then Continue For
                If OnArc(CType(p0, ARCSEG), pInter1) Then
                    If iNo = 0 Then
                        p1 = pInter1
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.Y > p.Y And pInter1.Y > p.Y) Or (p1.Y < p.Y And pInter1.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            p2 = pInter1
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.Y > p.Y And pInter1.Y > p.Y) Or (p1.Y < p.Y And pInter1.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            If (p2.Y > p.Y And pInter1.Y > p.Y) Or (p2.Y < p.Y And pInter1.Y < p.Y) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter1, p) Then
                                    p2 = pInter1
                                End If
                            End If
                        End If
                    End If
                End If
                If OnArc(CType(p0, ARCSEG), pInter2) Then
                    If iNo = 0 Then
                        p1 = pInter2
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.Y > p.Y And pInter2.Y > p.Y) Or (p1.Y < p.Y And pInter2.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            p2 = pInter2
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.Y > p.Y And pInter2.Y > p.Y) Or (p1.Y < p.Y And pInter2.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            If (p2.Y > p.Y And pInter2.Y > p.Y) Or (p2.Y < p.Y And pInter2.Y < p.Y) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter2, p) Then
                                    p2 = pInter2
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        If iNo = 2 Then
            If DistPtoP(p1, p2) <= 1 Then Return False
            Me.LPos = p1
            Me.RPos = p2
            CreateWanGouGJ()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same search with a probe parallel to the reference in objPingXing. A reference line within 1
    ''' of 0, 90 or 180 goes to CountPos0 or CountPos1, so for line references the Y-based side test
    ''' below always sees a probe with some vertical extent.
    ''' </summary>
    Private Function CountPos2(ByVal p As PointF) As Boolean
        If Me.objPingXing Is Nothing Then Return False
        Dim lg As New LINESEG
        If Me.objPingXing.GetType Is GetType(LINESEG) Then
            ' alpha180Angle is rounded into an Integer here, so the 1-unit windows apply to the
            ' rounded value.
            Dim iAngle As Integer = alpha180Angle(DirectCast(Me.objPingXing, LINESEG))
            If Math.Abs(iAngle) <= 1 Or Math.Abs(iAngle - 180) <= 1 Then Return CountPos0(p)
            If Math.Abs(iAngle - 90) <= 1 Then Return CountPos1(p)
            lg.s = p
            ' The probe direction is the reference's start minus its end; only the direction
            ' matters, not the length.
            lg.e.X = p.X + CType(Me.objPingXing, LINESEG).s.X - CType(Me.objPingXing, LINESEG).e.X
            lg.e.Y = p.Y + CType(Me.objPingXing, LINESEG).s.Y - CType(Me.objPingXing, LINESEG).e.Y
        ElseIf Me.objPingXing.GetType Is GetType(ARCSEG) Then

            ' Arc reference: lg2 runs from the centre to the arc's midpoint, which is the start
            ' rotated by half the sweep. The probe runs from p to the point Perpendicular returns
            ' for p and lg2.
            Dim lg2 As New LINESEG
            lg2.s = CType(Me.objPingXing, ARCSEG).pCenter
            lg2.e = Rotate(lg2.s, CType(Me.objPingXing, ARCSEG).s, CType(Me.objPingXing, ARCSEG).AngleLen / 2)

            Dim pP As PointF = Perpendicular(p, lg2)
            lg.s = p
            lg.e = pP
        End If
        Dim iLeft As Boolean = False
        Dim iNo As Integer = 0
        Dim pInter, p1, p2 As PointF
        Dim p0 As Object
        For Each p0 In Me.arrPolyObj
            If p0.GetType Is GetType(LINESEG) Then
                Dim iResult = LineIntersect(lg, p0, pInter)
                If iResult Then
                    If OnLine(CType(p0, LINESEG).s, CType(p0, LINESEG).e, pInter) Then
                        If iNo = 0 Then
                            p1 = pInter
                            iNo += 1
                        ElseIf iNo = 1 Then

                            If (p1.Y > p.Y And pInter.Y > p.Y) Or (p1.Y < p.Y And pInter.Y < p.Y) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                p2 = pInter
                                iNo += 1
                            End If
                        ElseIf iNo = 2 Then
                            If (p1.Y > p.Y And pInter.Y > p.Y) Or (p1.Y < p.Y And pInter.Y < p.Y) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                If (p2.Y > p.Y And pInter.Y > p.Y) Or (p2.Y < p.Y And pInter.Y < p.Y) Then
                                    If DistPtoP(p2, p) > DistPtoP(pInter, p) Then
                                        p2 = pInter
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf p0.GetType Is GetType(ARCSEG) Then
                Dim pInter1, pInter2 As PointF
                Dim result = ClPoint1(CType(p0, ARCSEG).pCenter, CType(p0, ARCSEG).r, lg, pInter1, pInter2)
                If result = 0 Then Continue For
                If OnArc(CType(p0, ARCSEG), pInter1) Then
                    If iNo = 0 Then
                        p1 = pInter1
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.Y > p.Y And pInter1.Y > p.Y) Or (p1.Y < p.Y And pInter1.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            p2 = pInter1
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.Y > p.Y And pInter1.Y > p.Y) Or (p1.Y < p.Y And pInter1.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            If (p2.Y > p.Y And pInter1.Y > p.Y) Or (p2.Y < p.Y And pInter1.Y < p.Y) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter1, p) Then
                                    p2 = pInter1
                                End If
                            End If
                        End If
                    End If
                End If
                If OnArc(CType(p0, ARCSEG), pInter2) Then
                    If iNo = 0 Then
                        p1 = pInter2
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.Y > p.Y And pInter2.Y > p.Y) Or (p1.Y < p.Y And pInter2.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            p2 = pInter2
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.Y > p.Y And pInter2.Y > p.Y) Or (p1.Y < p.Y And pInter2.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            If (p2.Y > p.Y And pInter2.Y > p.Y) Or (p2.Y < p.Y And pInter2.Y < p.Y) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter2, p) Then
                                    p2 = pInter2
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        If iNo = 2 Then
            If DistPtoP(p1, p2) <= 1 Then Return False
            Me.LPos = p1
            Me.RPos = p2
            CreateWanGouGJ()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Takes the two ends directly instead of searching the boundary; ends 1 unit apart or closer
    ''' are refused.
    ''' </summary>
    Public Function CountPos3(ByVal sp1 As PointF, ByVal sp2 As PointF) As Boolean
        If DistPtoP(sp1, sp2) <= 1 Then Return False
        Me.LPos = sp1
        Me.RPos = sp2
        CreateWanGouGJ()
        Return True
    End Function
    ''' <summary>
    ''' Mode 4: the arc through p about pCenter. Every point where that full circle meets the
    ''' boundary is collected, and the hits with the largest and smallest value from angle, measured
    ''' relative to p, become the arc's start and end. Example: hits with angle values 20, 110 and
    ''' 75 make the 110 hit the start and the 20 hit the end.
    ''' </summary>
    Private Function CountPos4(ByVal p As PointF) As Boolean
        Dim Arc As New ARCSEG
        Arc.pCenter = Me.pCenter
        Arc.r = DistPtoP(p, Me.pCenter)
        Arc.s = p
        Arc.e = p
        Arc.BeginAngle = 0
        Arc.AngleLen = 360
        Dim p1, p2 As PointF
        Dim iNo As Integer = 0
        Dim arrP As New ArrayList
        Dim p0 As Object
        For Each p0 In Me.arrPolyObj
            If p0.GetType Is GetType(LINESEG) Then
                ' ClPoint gives the circle's cut points with the boundary line. Each is kept only
                ' if it lies on the segment, and the second only if it is more than 1 unit from
                ' the first, so a touching line counts once.
                Dim iResult As Integer = ClPoint(Arc.pCenter, Arc.r, p0, p1, p2)
                If iResult >= 1 Then
                    If OnLine(CType(p0, LINESEG).s, CType(p0, LINESEG).e, p1) Then arrP.Add(p1)
                    If DistPtoP(p1, p2) > 1 Then
                        If OnLine(CType(p0, LINESEG).s, CType(p0, LINESEG).e, p2) Then arrP.Add(p2)
                    End If
                End If
            ElseIf p0.GetType Is GetType(ARCSEG) Then
                ' c2point cuts the two circles; the same on-arc check and 1-unit duplicate check
                ' apply.
                Dim iResult = c2point(CType(p0, ARCSEG).pCenter, CType(p0, ARCSEG).r, Arc.pCenter, Arc.r, p1, p2)
                If iResult >= 1 Then
                    If OnArc(CType(p0, ARCSEG), p1) Then arrP.Add(p1)
                    If DistPtoP(p1, p2) > 1 Then
                        If OnArc(CType(p0, ARCSEG), p2) Then arrP.Add(p2)
                    End If
                End If
            End If
        Next
        ' Centre and radius are stored before the count check, so a False return still leaves
        ' ArcGJ with the new circle.
        Me.ArcGJ.r = Arc.r
        Me.ArcGJ.pCenter = Arc.pCenter
        ' Fewer than two hits cannot bound an arc. In that case the arc ends and LPos/RPos keep
        ' their old values.
        If arrP.Count >= 2 Then
            Dim iAngle As Integer
            Dim iMax As Integer = -1
            Dim pMax As PointF
            Dim iMin As Integer = -1
            Dim pMin As PointF
            Dim pt As PointF
            For Each pt In arrP
                iAngle = angle(Arc.pCenter, p, pt)
                If iMax = -1 Then
                    iMax = iAngle
                    pMax = pt
                Else
                    If iMax < iAngle Then
                        iMax = iAngle
                        pMax = pt
                    End If
                End If

                If iMin = -1 Then
                    iMin = iAngle
                    pMin = pt
                Else
                    If iMin > iAngle Then
                        iMin = iAngle
                        pMin = pt
                    End If
                End If
            Next
            Me.ArcGJ.s = pMax
            Me.ArcGJ.e = pMin
            ' BeginAngle comes from the start point, and AngleLen is the end angle from
            ' GetAngleEnd minus it. LPos and RPos copy the two ends so that code reading only them
            ' still sees the span.
            Me.ArcGJ.BeginAngle = GetAngleBegin(Me.ArcGJ.pCenter, ArcGJ.s)
            Me.ArcGJ.AngleLen = GetAngleEnd(Me.ArcGJ.pCenter, ArcGJ.s, ArcGJ.e) - ArcGJ.BeginAngle
            Me.LPos = pMax
            Me.RPos = pMin
            CreateWanGouGJ()
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Mode 5: the probe is the line from pCenter through p. As in CountPos0, the nearest crossings
    ''' on each side of p, split by Y, become the span.
    ''' </summary>
    Private Function CountPos5(ByVal p As PointF) As Boolean
        Dim lg As New LINESEG
        lg.s = pCenter
        lg.e = p

        Dim iLeft As Boolean = False
        Dim iNo As Integer = 0
        Dim pInter, p1, p2 As PointF
        Dim p0 As Object
        For Each p0 In Me.arrPolyObj
            If p0.GetType Is GetType(LINESEG) Then
                Dim iResult = LineIntersect(lg, p0, pInter)
                If iResult Then
                    If OnLine(CType(p0, LINESEG).s, CType(p0, LINESEG).e, pInter) Then
                        If iNo = 0 Then
                            p1 = pInter
                            iNo += 1
                        ElseIf iNo = 1 Then

                            If (p1.Y > p.Y And pInter.Y > p.Y) Or (p1.Y < p.Y And pInter.Y < p.Y) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                p2 = pInter
                                iNo += 1
                            End If
                        ElseIf iNo = 2 Then
                            If (p1.Y > p.Y And pInter.Y > p.Y) Or (p1.Y < p.Y And pInter.Y < p.Y) Then
                                If DistPtoP(p1, p) > DistPtoP(pInter, p) Then
                                    p1 = pInter
                                End If
                            Else
                                If (p2.Y > p.Y And pInter.Y > p.Y) Or (p2.Y < p.Y And pInter.Y < p.Y) Then
                                    If DistPtoP(p2, p) > DistPtoP(pInter, p) Then
                                        p2 = pInter
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf p0.GetType Is GetType(ARCSEG) Then
                Dim pInter1, pInter2 As PointF
                Dim result = ClPoint1(CType(p0, ARCSEG).pCenter, CType(p0, ARCSEG).r, lg, pInter1, pInter2)
                If result = 0 Then Continue For
                If OnArc(CType(p0, ARCSEG), pInter1) Then
                    If iNo = 0 Then
                        p1 = pInter1
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.Y > p.Y And pInter1.Y > p.Y) Or (p1.Y < p.Y And pInter1.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            p2 = pInter1
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.Y > p.Y And pInter1.Y > p.Y) Or (p1.Y < p.Y And pInter1.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter1, p) Then
                                p1 = pInter1
                            End If
                        Else
                            If (p2.Y > p.Y And pInter1.Y > p.Y) Or (p2.Y < p.Y And pInter1.Y < p.Y) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter1, p) Then
                                    p2 = pInter1
                                End If
                            End If
                        End If
                    End If
                End If
                If OnArc(CType(p0, ARCSEG), pInter2) Then
                    If iNo = 0 Then
                        p1 = pInter2
                        iNo += 1
                    ElseIf iNo = 1 Then

                        If (p1.Y > p.Y And pInter2.Y > p.Y) Or (p1.Y < p.Y And pInter2.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            p2 = pInter2
                            iNo += 1
                        End If
                    ElseIf iNo = 2 Then
                        If (p1.Y > p.Y And pInter2.Y > p.Y) Or (p1.Y < p.Y And pInter2.Y < p.Y) Then
                            If DistPtoP(p1, p) > DistPtoP(pInter2, p) Then
                                p1 = pInter2
                            End If
                        Else
                            If (p2.Y > p.Y And pInter2.Y > p.Y) Or (p2.Y < p.Y And pInter2.Y < p.Y) Then
                                If DistPtoP(p2, p) > DistPtoP(pInter2, p) Then
                                    p2 = pInter2
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        If iNo = 2 Then
            If DistPtoP(p1, p2) <= 1 Then Return False
            Me.LPos = p1
            Me.RPos = p2
            CreateWanGouGJ()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Multiplies every stored point by sgd, including ArcGJ through its own Scale and each piece
    ''' in arrSteels. Example: sgd 2 turns LPos (10, 5) into (20, 10). arrPolyObj and objPingXing
    ''' are not changed by this method.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        Me.LPos.X = LPos.X * sgd
        Me.LPos.Y = LPos.Y * sgd
        Me.RPos.X = RPos.X * sgd
        Me.RPos.Y = RPos.Y * sgd

        Me.LP1.X = LP1.X * sgd
        Me.LP1.Y = LP1.Y * sgd
        Me.RP1.X = RP1.X * sgd
        Me.RP1.Y = RP1.Y * sgd
        Me.LP2.X = LP2.X * sgd
        Me.LP2.Y = LP2.Y * sgd
        Me.RP2.X = RP2.X * sgd
        Me.RP2.Y = RP2.Y * sgd
        Me.pCenter.X = pCenter.X * sgd
        Me.pCenter.Y = pCenter.Y * sgd
        Me.ArcGJ.Scale(sgd)
        For Each obj As DrawSteelClass In arrSteels
            obj.LPos.X = obj.LPos.X * sgd
            obj.LPos.Y = obj.LPos.Y * sgd
            obj.RPos.X = obj.RPos.X * sgd
            obj.RPos.Y = obj.RPos.Y * sgd
            obj.ArcGJ.Scale(sgd)
        Next
    End Sub
    ''' <summary>
    ''' Hit test for a point. A small cross with arms reaching 4/sngScale either side of aPos is
    ''' tested against the arc or the span, so the cross shrinks in model units as sngScale grows.
    ''' Example: sngScale 2 gives arms from aPos.X-2 to aPos.X+2, and likewise in Y. A hit sets
    ''' DrawMode to SteelSelected and returns True; a miss sets it back to Steel.
    ''' </summary>
    Public Function OnMdiMeF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean
        If bShowBuBanJin = False Then Return False
        Dim lg1, lg2, lg3 As LINESEG
        Dim sngLen As Single
        lg1 = New LINESEG
        lg2 = New LINESEG
        sngLen = 4 / sngScale
        lg2.s.X = aPos.X - sngLen
        lg2.s.Y = aPos.Y
        lg2.e.X = aPos.X + sngLen
        lg2.e.Y = aPos.Y

        lg3 = New LINESEG
        lg3.s.X = aPos.X
        lg3.s.Y = aPos.Y - sngLen
        lg3.e.X = aPos.X
        lg3.e.Y = aPos.Y + sngLen
        Dim iNo As Integer
        Dim pL, pR As PointF
        ' Arc: each arm's crossings with the circle from ClPoint count only if OnArc confirms they
        ' lie on the swept part. A result of 1 tests one point; larger results test both.
        If iBuZhiFangShi = 4 Then
            iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg2, pL, pR)
            If iNo = 0 Then
            ElseIf iNo = 1 Then
                If OnArc(Me.ArcGJ, pL) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                End If
            Else

                If OnArc(Me.ArcGJ, pL) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                End If
                If OnArc(Me.ArcGJ, pR) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                End If
            End If
            iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg3, pL, pR)
            If iNo = 0 Then
            ElseIf iNo = 1 Then
                If OnArc(Me.ArcGJ, pL) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                End If
            Else
                If OnArc(Me.ArcGJ, pL) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                End If
                If OnArc(Me.ArcGJ, pR) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                End If
            End If
            Me.DrawMode = GraphicDrawMode.Steel
            Return False
        Else
            ' Straight span: a hit is any intersection of the span with either arm, as reported by
            ' Intersection.
            lg1.s = Me.LPos
            lg1.e = Me.RPos
            Dim p As PointF
            If Intersection(lg1, lg2, p) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            ElseIf Intersection(lg1, lg3, p) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            Else
                Me.DrawMode = GraphicDrawMode.Steel
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Same test as OnMdiMeF, but only while one of the two delete options on frmDelGangJin is
    ''' ticked. Otherwise it returns False and leaves DrawMode as it was.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean
        If bShowBuBanJin = False Then Return False
        If frmDelGangJin.ckDelAll.Checked Or frmDelGangJin.ckDelBuBanJin.Checked Then
            Dim lg1, lg2, lg3 As LINESEG
            Dim sngLen As Single
            lg1 = New LINESEG
            lg2 = New LINESEG
            sngLen = 4 / sngScale
            lg2.s.X = aPos.X - sngLen
            lg2.s.Y = aPos.Y
            lg2.e.X = aPos.X + sngLen
            lg2.e.Y = aPos.Y

            lg3 = New LINESEG
            lg3.s.X = aPos.X
            lg3.s.Y = aPos.Y - sngLen
            lg3.e.X = aPos.X
            lg3.e.Y = aPos.Y + sngLen
            Dim iNo As Integer
            Dim pL, pR As PointF
            If iBuZhiFangShi = 4 Then
                iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg2, pL, pR)
                If iNo = 0 Then
                ElseIf iNo = 1 Then
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                Else

                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                    If OnArc(Me.ArcGJ, pR) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                End If
                iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg3, pL, pR)
                If iNo = 0 Then
                ElseIf iNo = 1 Then
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                Else
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                    If OnArc(Me.ArcGJ, pR) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                End If
                Me.DrawMode = GraphicDrawMode.Steel
                Return False
            Else
                lg1.s = Me.LPos
                lg1.e = Me.RPos
                Dim p As PointF
                If Intersection(lg1, lg2, p) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Intersection(lg1, lg3, p) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                Else
                    Me.DrawMode = GraphicDrawMode.Steel
                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Box selection, under the same delete-option condition. lg2 to lg5 run along the edges at
    ''' Rect.Y, at the right side, at Rect.Y + Height and at the left side, and each is tested for
    ''' crossings with the arc or the span.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As Boolean
        If bShowBuBanJin = False Then Return False
        If frmDelGangJin.ckDelAll.Checked Or frmDelGangJin.ckDelBuBanJin.Checked Then
            Dim lg1, lg2, lg3, lg4, lg5 As LINESEG

            lg1 = New LINESEG
            lg2 = New LINESEG
            lg2.s.X = Rect.X
            lg2.s.Y = Rect.Y
            lg2.e.X = Rect.X + Rect.Width
            lg2.e.Y = Rect.Y

            lg3 = New LINESEG
            lg3.s = lg2.e
            lg3.e.X = Rect.X + Rect.Width
            lg3.e.Y = Rect.Y + Rect.Height

            lg4 = New LINESEG
            lg4.s = lg3.e
            lg4.e.X = Rect.X
            lg4.e.Y = Rect.Y + Rect.Height

            lg5 = New LINESEG
            lg5.s = lg4.e
            lg5.e = lg2.s

            Dim iNo As Integer
            Dim pL, pR As PointF
            If iBuZhiFangShi = 4 Then
                iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg2, pL, pR)
                If iNo = 0 Then
                ElseIf iNo = 1 Then
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                Else

                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                    If OnArc(Me.ArcGJ, pR) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                End If

                iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg3, pL, pR)
                If iNo = 0 Then
                ElseIf iNo = 1 Then
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                Else
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                    If OnArc(Me.ArcGJ, pR) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                End If


                iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg4, pL, pR)
                If iNo = 0 Then
                ElseIf iNo = 1 Then
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                Else
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                    If OnArc(Me.ArcGJ, pR) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                End If

                iNo = ClPoint(Me.ArcGJ.pCenter, Me.ArcGJ.r, lg5, pL, pR)
                If iNo = 0 Then
                ElseIf iNo = 1 Then
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                Else
                    If OnArc(Me.ArcGJ, pL) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                    If OnArc(Me.ArcGJ, pR) Then
                        Me.DrawMode = GraphicDrawMode.SteelSelected
                        Return True
                    End If
                End If
                ' No edge was crossed. An arc lying wholly inside the box has its ends inside, so
                ' testing the ends completes the check.
                If Rect.Contains(ArcGJ.s) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Rect.Contains(ArcGJ.e) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                Else
                    Me.DrawMode = GraphicDrawMode.Steel
                    Return False
                End If
            Else
                lg1.s = Me.LPos
                lg1.e = Me.RPos
                Dim p As PointF

                If Intersection(lg1, lg2, p) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Intersection(lg1, lg3, p) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Intersection(lg1, lg4, p) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Intersection(lg1, lg5, p) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Rect.Contains(lg1.s) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Rect.Contains(lg1.e) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                Else
                    Me.DrawMode = GraphicDrawMode.Steel
                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds arrSteels for the current mode. Modes 2 and 3 run the same sweep, and unknown modes
    ''' leave arrSteels as it was.
    ''' </summary>
    Public Function CountGangJin()
        Select Case Me.iBuZhiFangShi
            Case 0 : CountGangJin0()
            Case 1 : CountGangJin1()
            Case 2 : CountGangJin2()
            Case 3 : CountGangJin3()
            Case 4 : CountGangJin4()
            Case 5 : CountGangJin5()
        End Select
    End Function

    ''' <summary>
    ''' Horizontal rows. The first row sits at the lowest boundary Y plus the edge offset, and rows
    ''' step up by the scaled spacing until they pass the highest Y less the edge offset. Each row
    ''' is cut against the boundary and its crossings are sorted; every neighbouring pair whose
    ''' midpoint lies inside the polygon becomes a span for AddGangJin. Example: edge offset 50 and
    ''' spacing 100 at sngBiLiChi 1 over Y 0 to 400 give rows at 50, 150, 250 and 350.
    ''' </summary>
    Private Sub CountGangJin0()
        Dim arrP As ArrayList
        Dim iNo As Integer
        Dim bOk As Boolean

        Dim clsP As New POLYEHOME
        clsP.arrObj = Me.arrPolyObj
        Dim p1, p2, pMax, pMin As PointF, inP As PointF
        Dim aryP() As PointF
        ' GetPolygonPoints fills aryP from the boundary pieces. aryP serves both for the extents
        ' and for the inside test.
        clsP.GetPolygonPoints(aryP, 1)

        pMin = GetMinY(aryP)

        pMax = GetMaxY(aryP)

        ' Both distances are scaled by sngBiLiChi into drawing units before use.
        Dim sngZuoBian As Single = Me.GetZhiZhuoBianDis() * sngBiLiChi
        Dim sngJMDis As Single = iJMDis * sngBiLiChi
        Dim lg As New LINESEG
        Dim piP, inPy, inPX As cls_GangJinInterP
        ' Only the row's direction matters: its end lies 100 units to the right, and the boundary
        ' crossings are taken on the unbounded line.
        lg.s.X = pMin.X
        lg.s.Y = pMin.Y + sngZuoBian
        lg.e.X = pMin.X + 100
        lg.e.Y = pMin.Y + sngZuoBian

        pMax.Y = pMax.Y - sngZuoBian
        Me.arrSteels.Clear()
        arrP = New ArrayList
        bOk = False
        Do Until lg.e.Y > pMax.Y
            arrP.Clear()

            arrP = Me.GetArrInterP(lg)

            iNo = 1
            ' Sorting with clsSortGangJinInterPointF fixes the order in which the pairing below
            ' walks the crossings.
            arrP.Sort(New clsSortGangJinInterPointF)
            For Each piP In arrP
                ' Pairing: odd positions load inPy and even positions load inPX, so from the
                ' second crossing on, every new crossing closes a span with the previous one. At
                ' odd positions the newer crossing is passed first. A span is kept only if its
                ' midpoint gives Insidepolygon 1 or less. Example: crossings at X 0, 100, 300 and
                ' 400 across a notch between 100 and 300 give midpoints 50, 200 and 350; only 200
                ' is outside, so two spans are added.
                If iNo Mod 2 = 0 Then
                    inPX = piP
                    inP.X = (inPX.pInter.X + inPy.pInter.X) / 2
                    inP.Y = (inPX.pInter.Y + inPy.pInter.Y) / 2
                    If Insidepolygon(aryP, inP) <= 1 Then
                        AddGangJin(inPy, inPX)
                    End If
                Else
                    inPy = piP
                    If iNo > 1 Then

                        inP.X = (inPX.pInter.X + inPy.pInter.X) / 2
                        inP.Y = (inPX.pInter.Y + inPy.pInter.Y) / 2
                        If Insidepolygon(aryP, inP) <= 1 Then
                            AddGangJin(inPy, inPX)
                        End If
                    End If
                End If
                iNo += 1
            Next
            ' A row on the upper limit (within 1 mm, as the steps add up in Single) is the last one.
            If lg.e.Y >= pMax.Y - sngBiLiChi Then Exit Do
            lg.s.Y = lg.s.Y + sngJMDis
            lg.e.Y = lg.e.Y + sngJMDis
            If bOk Then Exit Do
            ' With iCountGsFs 2 or 3, when the last row laid is short of the upper limit and the
            ' step overshoots it, one extra row is laid exactly on the limit, and bOk ends the loop
            ' after that row. Example: limits 0 to 250 with step 100 give rows at 0, 100, 200 and
            ' 250, and limits 0 to 200 rows at 0, 100 and 200; other settings stop at 200.
            If iCountGsFs = 2 Or iCountGsFs = 3 Then
                If lg.e.Y > pMax.Y Then
                    lg.e.Y = pMax.Y
                    lg.s.Y = pMax.Y
                    bOk = True
                End If
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Vertical columns, the same sweep as CountGangJin0 turned on its side. Columns run from the
    ''' leftmost X plus the edge offset to the rightmost X less it, stepping by the scaled spacing.
    ''' </summary>
    Private Sub CountGangJin1()
        Dim arrP As ArrayList
        Dim iNo As Integer
        Dim bOk As Boolean

        Dim clsP As New POLYEHOME
        clsP.arrObj = Me.arrPolyObj
        Dim p1, p2, pMax, pMin As PointF, inP As PointF
        Dim aryP() As PointF
        clsP.GetPolygonPoints(aryP, 1)

        pMin = GetMinX(aryP)

        pMax = GetMaxX(aryP)

        Dim sngZuoBian As Single = Me.GetZhiZhuoBianDis() * sngBiLiChi
        Dim sngJMDis As Single = iJMDis * sngBiLiChi
        Dim lg As New LINESEG
        Dim piP, inPy, inPx As cls_GangJinInterP
        lg.s.X = pMin.X + sngZuoBian
        ' The column's two points differ only in Y, by 100, which gives the vertical direction.
        lg.s.Y = pMin.Y + 100
        lg.e.X = pMin.X + sngZuoBian
        lg.e.Y = pMin.Y

        pMax.X = pMax.X - sngZuoBian
        Me.arrSteels.Clear()
        arrP = New ArrayList
        bOk = False
        Do Until lg.e.X > pMax.X
            arrP.Clear()

            arrP = Me.GetArrInterP(lg)

            iNo = 1
            arrP.Sort(New clsSortGangJinInterPointF)
            For Each piP In arrP
                If iNo Mod 2 = 0 Then
                    inPx = piP
                    inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                    inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                    If Insidepolygon(aryP, inP) <= 1 Then
                        AddGangJin(inPy, inPx)
                    End If
                Else
                    inPy = piP
                    If iNo > 1 Then

                        inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                        inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                        If Insidepolygon(aryP, inP) <= 1 Then
                            AddGangJin(inPy, inPx)
                        End If
                    End If
                End If
                iNo += 1
            Next
            ' A column on the right limit (within 1 mm) is the last one.
            If lg.e.X >= pMax.X - sngBiLiChi Then Exit Do
            lg.s.X = lg.s.X + sngJMDis
            lg.e.X = lg.e.X + sngJMDis
            If bOk Then Exit Do
            ' Same extra last column on the right limit for iCountGsFs 2 or 3, when the last column
            ' laid is short of it.
            If iCountGsFs = 2 Or iCountGsFs = 3 Then
                If lg.e.X > pMax.X Then
                    lg.e.X = pMax.X
                    lg.s.X = pMax.X
                    bOk = True
                End If
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Rows parallel to LPos→RPos. A direction within 1 of 0, 90 or 180 after rounding is handed to
    ''' CountGangJin0 or CountGangJin1. Otherwise lg is a diagonal of the bounding box that crosses
    ''' the rows, trimmed by the edge offset at both ends. Row starts step along lg from its low-Y
    ''' end to its high-Y end, and every row keeps the span's direction.
    ''' </summary>
    Private Sub CountGangJin2()
        Dim arrP As ArrayList
        Dim iNo As Integer
        Dim bOk As Boolean

        Dim clsP As New POLYEHOME
        clsP.arrObj = Me.arrPolyObj
        Dim p1, p2, pMax, pMin, iPMx, iPMn As PointF, inP As PointF
        Dim aryP() As PointF
        clsP.GetPolygonPoints(aryP, 1)

        pMin = GetMinX(aryP)
        pMax = GetMaxX(aryP)
        ' iPMx holds the lowest point and iPMn the highest; only their Y values are used.
        iPMx = GetMinY(aryP)
        iPMn = GetMaxY(aryP)

        Dim sngZuoBian As Single = Me.GetZhiZhuoBianDis() * sngBiLiChi
        Dim sngJMDis As Single = iJMDis * sngBiLiChi
        Dim lg2, lg As New LINESEG
        Dim piP, inPy, inPx As cls_GangJinInterP
        lg2.s = LPos
        lg2.e = RPos

        Dim alpha As Integer = alpha180Angle(lg2)
        If Math.Abs(alpha) <= 1 Or Math.Abs(alpha - 180) <= 1 Then
            CountGangJin0()
            Exit Sub
        ElseIf Math.Abs(alpha - 90) <= 1 Then
            CountGangJin1()
            Exit Sub
        End If
        ' Rows below 90 use the diagonal from (max X, min Y) to (min X, max Y); rows above 90 use
        ' the one from (min X, min Y) to (max X, max Y). In both cases lg.e has the largest Y,
        ' which the loop's stop test depends on.
        If alpha < 90 Then
            '  lg  -----------------
            'pMin--------------pMx               / 
            'lg  -----------------              /
            '                                  /
            ' lg2                              /
            '                        alpha <90
            lg.s.X = pMax.X
            lg.s.Y = iPMx.Y

            lg.e.X = pMin.X
            lg.e.Y = iPMn.Y
            Dim pLg, pRg As PointF

            ' Each end of lg is moved inward by the edge offset. ClPoint1 gives the two points at
            ' that distance on lg, and the one nearer the other end is taken; with no result, the
            ' end stays on the box corner.
            Dim i0 As Integer = ClPoint1(lg.s, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.e, pLg) < DistPtoP(lg.e, pRg) Then
                    lg.s = pLg
                Else
                    lg.s = pRg
                End If
            End If
            i0 = ClPoint1(lg.e, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.s, pLg) < DistPtoP(lg.s, pRg) Then
                    lg.e = pLg
                Else
                    lg.e = pRg
                End If
            End If
            ' The first row starts at the trimmed start of lg and points along LPos minus RPos.
            lg2.s = lg.s
            lg2.e.X = lg2.s.X + LPos.X - RPos.X
            lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
            Dim alpha1 As Integer = alpha180Angle(lg)
            ' Stepping a distance s along lg moves the rows apart by s times the sine of the angle
            ' between lg and the rows. Dividing by the cosine of 90 minus that angle keeps the
            ' rows iJMDis apart when measured square to them. Example: rows at 30 and lg at 135
            ' give convAlpha -15, and a step of about 1.035 times the spacing.
            Dim convAlpha As Integer = 90 - Math.Abs(alpha1 - alpha)
            sngJMDis = sngJMDis / Math.Cos(convAlpha * Math.PI / 180)
        ElseIf alpha > 90 Then
            lg.s.X = pMin.X
            lg.s.Y = iPMx.Y

            lg.e.X = pMax.X
            lg.e.Y = iPMn.Y
            Dim pLg, pRg As PointF
            Dim i0 As Integer = ClPoint1(lg.s, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.e, pLg) < DistPtoP(lg.e, pRg) Then
                    lg.s = pLg
                Else
                    lg.s = pRg
                End If
            End If
            i0 = ClPoint1(lg.e, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.s, pLg) < DistPtoP(lg.s, pRg) Then
                    lg.e = pLg
                Else
                    lg.e = pRg
                End If
            End If
            lg2.s = lg.s
            lg2.e.X = lg2.s.X + LPos.X - RPos.X
            lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
            Dim alpha1 As Integer = alpha180Angle(lg)
            ' The same correction, written for rows above 90: the cosine of alpha − 90 − alpha1
            ' equals the sine of the angle between the rows and lg. Example: rows at 120 and lg at
            ' 45 give convAlpha 15 and the same factor of about 1.035.
            Dim convAlpha As Integer = Math.Abs(alpha - 90 - alpha1)
            sngJMDis = sngJMDis / Math.Cos(convAlpha * Math.PI / 180)
        End If
        Me.arrSteels.Clear()
        arrP = New ArrayList
        bOk = False
        ' The loop stops once a row start passes lg's end in Y. Testing Y alone works because lg
        ' rises along its whole length.
        Do Until lg2.s.Y > lg.e.Y
            arrP.Clear()
            arrP = Me.GetArrInterP(lg2)
            iNo = 1
            arrP.Sort(New clsSortGangJinInterPointF)
            For Each piP In arrP
                If iNo Mod 2 = 0 Then
                    inPx = piP
                    inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                    inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                    If Insidepolygon(aryP, inP) <= 1 Then
                        AddGangJin(inPy, inPx)
                    End If
                Else
                    inPy = piP
                    If iNo > 1 Then

                        inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                        inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                        If Insidepolygon(aryP, inP) <= 1 Then
                            AddGangJin(inPy, inPx)
                        End If
                    End If
                End If
                iNo += 1
            Next
            ' A row on the far end's Y (within 1 mm) is the last one. From the far end itself both
            ' points of the next step lie equally near it, and the step may go back.
            If lg2.s.Y >= lg.e.Y - sngBiLiChi Then Exit Do
            Dim pLg, pRg As PointF
            ' Next row start: of the two points one scaled step away on lg, the one nearer lg.e,
            ' so the sweep moves towards lg.e.
            Dim i0 = ClPoint1(lg2.s, sngJMDis, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.e, pLg) < DistPtoP(lg.e, pRg) Then
                    lg2.s = pLg
                Else
                    lg2.s = pRg
                End If
            End If
            ' The row's far point is rebuilt from the new start so that the direction stays LPos
            ' minus RPos.
            lg2.e.X = lg2.s.X + LPos.X - RPos.X
            lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
            If bOk Then Exit Do
            ' Same extra last row as CountGangJin0, placed on the far end's Y when the last row
            ' laid is short of it.
            If iCountGsFs = 2 Or iCountGsFs = 3 Then
                If lg2.s.Y > lg.e.Y Then
                    lg2.s.Y = lg.e.Y
                    lg2.e.X = lg2.s.X + LPos.X - RPos.X
                    lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
                    bOk = True
                End If
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Same sweep as CountGangJin2, step for step. In mode 3, LPos and RPos come from CountPos3's
    ''' two picked points.
    ''' </summary>
    Private Sub CountGangJin3()
        Dim arrP As ArrayList
        Dim iNo As Integer
        Dim bOk As Boolean

        Dim clsP As New POLYEHOME
        clsP.arrObj = Me.arrPolyObj
        Dim p1, p2, pMax, pMin, iPMx, iPMn As PointF, inP As PointF
        Dim aryP() As PointF
        clsP.GetPolygonPoints(aryP, 1)

        pMin = GetMinX(aryP)
        pMax = GetMaxX(aryP)
        iPMx = GetMinY(aryP)
        iPMn = GetMaxY(aryP)

        Dim sngZuoBian As Single = Me.GetZhiZhuoBianDis() * sngBiLiChi
        Dim sngJMDis As Single = iJMDis * sngBiLiChi
        Dim lg2, lg As New LINESEG
        Dim piP, inPy, inPx As cls_GangJinInterP
        lg2.s = LPos
        lg2.e = RPos

        Dim alpha As Integer = alpha180Angle(lg2)
        If Math.Abs(alpha) <= 1 Or Math.Abs(alpha - 180) <= 1 Then
            CountGangJin0()
            Exit Sub
        ElseIf Math.Abs(alpha - 90) <= 1 Then
            CountGangJin1()
            Exit Sub
        End If
        If alpha < 90 Then
            '  lg  -----------------
            'pMin--------------pMx               / 
            'lg  -----------------              /
            '                                  /
            ' lg2                              /
            '                        alpha <90
            lg.s.X = pMax.X
            lg.s.Y = iPMx.Y

            lg.e.X = pMin.X
            lg.e.Y = iPMn.Y
            Dim pLg, pRg As PointF

            Dim i0 As Integer = ClPoint1(lg.s, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.e, pLg) < DistPtoP(lg.e, pRg) Then
                    lg.s = pLg
                Else
                    lg.s = pRg
                End If
            End If
            i0 = ClPoint1(lg.e, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.s, pLg) < DistPtoP(lg.s, pRg) Then
                    lg.e = pLg
                Else
                    lg.e = pRg
                End If
            End If
            lg2.s = lg.s
            lg2.e.X = lg2.s.X + LPos.X - RPos.X
            lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
            Dim alpha1 As Integer = alpha180Angle(lg)
            Dim convAlpha As Integer = 90 - Math.Abs(alpha1 - alpha)
            sngJMDis = sngJMDis / Math.Cos(convAlpha * Math.PI / 180)
        ElseIf alpha > 90 Then
            lg.s.X = pMin.X
            lg.s.Y = iPMx.Y

            lg.e.X = pMax.X
            lg.e.Y = iPMn.Y
            Dim pLg, pRg As PointF
            Dim i0 As Integer = ClPoint1(lg.s, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.e, pLg) < DistPtoP(lg.e, pRg) Then
                    lg.s = pLg
                Else
                    lg.s = pRg
                End If
            End If
            i0 = ClPoint1(lg.e, sngZuoBian, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.s, pLg) < DistPtoP(lg.s, pRg) Then
                    lg.e = pLg
                Else
                    lg.e = pRg
                End If
            End If
            lg2.s = lg.s
            lg2.e.X = lg2.s.X + LPos.X - RPos.X
            lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
            Dim alpha1 As Integer = alpha180Angle(lg)
            Dim convAlpha As Integer = Math.Abs(alpha - 90 - alpha1)
            sngJMDis = sngJMDis / Math.Cos(convAlpha * Math.PI / 180)
        End If
        Me.arrSteels.Clear()
        arrP = New ArrayList
        bOk = False
        Do Until lg2.s.Y > lg.e.Y
            arrP.Clear()
            arrP = Me.GetArrInterP(lg2)
            iNo = 1
            arrP.Sort(New clsSortGangJinInterPointF)
            For Each piP In arrP
                If iNo Mod 2 = 0 Then
                    inPx = piP
                    inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                    inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                    If Insidepolygon(aryP, inP) <= 1 Then
                        AddGangJin(inPy, inPx)
                    End If
                Else
                    inPy = piP
                    If iNo > 1 Then

                        inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                        inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                        If Insidepolygon(aryP, inP) <= 1 Then
                            AddGangJin(inPy, inPx)
                        End If
                    End If
                End If
                iNo += 1
            Next
            ' As in CountGangJin2, a row on the far end's Y is the last one.
            If lg2.s.Y >= lg.e.Y - sngBiLiChi Then Exit Do
            Dim pLg, pRg As PointF
            Dim i0 = ClPoint1(lg2.s, sngJMDis, lg, pLg, pRg)
            If i0 <> 0 Then
                If DistPtoP(lg.e, pLg) < DistPtoP(lg.e, pRg) Then
                    lg2.s = pLg
                Else
                    lg2.s = pRg
                End If
            End If
            lg2.e.X = lg2.s.X + LPos.X - RPos.X
            lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
            If bOk Then Exit Do
            If iCountGsFs = 2 Or iCountGsFs = 3 Then
                If lg2.s.Y > lg.e.Y Then
                    lg2.s.Y = lg.e.Y
                    lg2.e.X = lg2.s.X + LPos.X - RPos.X
                    lg2.e.Y = lg2.s.Y + LPos.Y - RPos.Y
                    bOk = True
                End If
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Concentric arcs about pCenter. The first radius is the scaled spacing plus the edge offset,
    ''' and each later one adds the spacing while staying below the largest distance from pCenter to
    ''' a bounding-box corner. Each circle is cut against the boundary, and neighbouring cut points
    ''' become arc pieces when the middle of the arc between them lies inside. Example: pCenter (0,
    ''' 0), a box from (0, 0) to (300, 400), spacing 100 and edge offset 50 give radii 150, 250, 350
    ''' and 450, all below the limit of 500.
    ''' </summary>
    Private Sub CountGangJin4()
        Dim arr As ArrayList
        Dim iNo As Integer
        Dim iAngle As Integer
        Dim aRC As New ARCSEG
        Dim clsP As New POLYEHOME
        clsP.arrObj = Me.arrPolyObj
        Dim p1, p2, pMax, pMin, iA1, iA2 As PointF, inP As PointF
        Dim aryP() As PointF
        clsP.GetPolygonPoints(aryP, 1)

        pMin = GetMinX(aryP)
        pMax = GetMaxX(aryP)
        iA1 = GetMinY(aryP)
        iA2 = GetMaxY(aryP)
        Dim piP, inPy, inPx As cls_GangJinInterP
        Dim sngZuoBian As Single = Me.GetZhiZhuoBianDis() * sngBiLiChi
        Dim sngJMDis As Single = iJMDis * sngBiLiChi
        aRC.pCenter = pCenter
        Dim iMax As Integer

        inP.X = pMin.X
        inP.Y = iA1.Y
        ' iMax is an Integer, so the corner distances are rounded before the comparisons.
        iMax = DistPtoP(inP, pCenter)

        inP.X = pMax.X
        inP.Y = iA1.Y
        If iMax < DistPtoP(inP, pCenter) Then iMax = DistPtoP(inP, pCenter)

        inP.X = pMax.X
        inP.Y = iA2.Y
        If iMax < DistPtoP(inP, pCenter) Then iMax = DistPtoP(inP, pCenter)

        inP.X = pMin.X
        inP.Y = iA2.Y
        If iMax < DistPtoP(inP, pCenter) Then iMax = DistPtoP(inP, pCenter)
        Me.arrSteels.Clear()
        arr = New ArrayList
        Dim sngR As Single = sngJMDis + sngZuoBian
        Do Until sngR >= iMax
            aRC.r = sngR
            arr.Clear()
            ' aRC carries only a centre and a radius, and GetArrInterP's circle branch tests the
            ' boundary against the full circle.
            arr = Me.GetArrInterP(aRC)
            iNo = 1

            ' Each cut point is tagged with this radius and centre before sorting.
            ' clsSortArcPointF and the midpoint rotation below both use these values.
            For Each piP In arr
                piP.ir = sngR
                piP.pCenter = pCenter

            Next
            ' The crossings are sorted with clsSortArcPointF, and the pairing then follows the
            ' same odd/even scheme as the straight sweeps.
            arr.Sort(New clsSortArcPointF)
            For Each piP In arr
                If iNo Mod 2 = 0 Then
                    inPx = piP
                    ' Ends within 1 unit of each other are skipped. The arc's middle is found by
                    ' rotating the first point about the centre by half the absolute angle to the
                    ' second. If that point is outside, the other way round is tried with the ends
                    ' swapped; if neither middle is inside, nothing is added.
                    If DistPtoP(inPy.pInter, inPx.pInter) > 1 Then
                        iAngle = angle(inPy.pCenter, inPy.pInter, inPx.pInter)
                        inP = Rotate(inPy.pCenter, inPy.pInter, Math.Abs(iAngle) / 2)
                        If Insidepolygon(aryP, inP) <= 1 Then
                            AddGangJin(inPy, inPx, pCenter)
                        Else
                            iAngle = angle(inPy.pCenter, inPx.pInter, inPy.pInter)
                            inP = Rotate(inPy.pCenter, inPx.pInter, Math.Abs(iAngle) / 2)
                            If Insidepolygon(aryP, inP) <= 1 Then
                                AddGangJin(inPx, inPy, pCenter)
                            End If
                        End If
                    End If
                Else
                    inPy = piP
                    If iNo > 1 Then
                        If DistPtoP(inPy.pInter, inPx.pInter) > 1 Then
                            iAngle = angle(inPy.pCenter, inPy.pInter, inPx.pInter)
                            inP = Rotate(inPy.pCenter, inPy.pInter, Math.Abs(iAngle) / 2)
                            If Insidepolygon(aryP, inP) <= 1 Then
                                AddGangJin(inPy, inPx, pCenter)
                            Else
                                iAngle = angle(inPy.pCenter, inPx.pInter, inPy.pInter)
                                inP = Rotate(inPy.pCenter, inPx.pInter, Math.Abs(iAngle) / 2)
                                If Insidepolygon(aryP, inP) <= 1 Then
                                    AddGangJin(inPx, inPy, pCenter)
                                End If
                            End If
                        End If
                    End If

                End If
                iNo += 1
            Next
            sngR += sngJMDis
        Loop
    End Sub
    ''' <summary>
    ''' Lines radiating from pCenter. The first line points at a bounding-box corner more than 1
    ''' unit from pCenter, and later lines are turned by a fixed angle step, first one way and then
    ''' the other; each fan stops once its turned total reaches 90. Every line is cut against the
    ''' boundary and paired as in CountGangJin0, so its spans go to the straight AddGangJin.
    ''' </summary>
    Private Sub CountGangJin5()
        Dim arr As ArrayList
        Dim iNo As Integer
        Dim iAngle As Integer
        Dim sngZuoBian As Single
        Dim aRC As New ARCSEG
        Dim lg As New LINESEG
        Dim clsP As New POLYEHOME
        clsP.arrObj = Me.arrPolyObj
        Dim sngOld As Single
        Dim p1, p2, pMax, pMin, iA1, iA2 As PointF, inP As PointF
        Dim aryP() As PointF
        Dim alpha As Single
        clsP.GetPolygonPoints(aryP, 1)

        pMin = GetMinX(aryP)
        pMax = GetMaxX(aryP)
        iA1 = GetMinY(aryP)
        iA2 = GetMaxY(aryP)

        Me.arrSteels.Clear()
        aRC.pCenter = pCenter
        lg.s = pCenter
        lg.e.X = pMin.X
        lg.e.Y = iA1.Y

        ' Corners are tried in the order (min X, min Y), (max X, min Y), (max X, max Y), (min X,
        ' max Y).
        If DistPtoP(lg.s, lg.e) <= 1 Then
            lg.e.X = pMax.X
            lg.e.Y = iA1.Y
        End If
        If DistPtoP(lg.s, lg.e) <= 1 Then
            lg.e.X = pMax.X
            lg.e.Y = iA2.Y
        End If
        If DistPtoP(lg.s, lg.e) <= 1 Then
            lg.e.X = pMin.X
            lg.e.Y = iA2.Y
        End If
        aRC.r = DistPtoP(lg.s, lg.e)
        arr = New ArrayList
        Dim piP, inPy, inPx As cls_GangJinInterP
        ' The chord spacing at the first corner's distance r is scaled by iJMDis / iLenDisPos.
        ' s/(2r) therefore reduces to iJMDis / (2·iLenDisPos), and the step is the angle whose
        ' chord at radius iLenDisPos equals iJMDis. Example: iJMDis 100 and iLenDisPos 1000 give
        ' twice asin(0.05), about 5.73 degrees.
        Dim sngJMDis As Single = iJMDis / iLenDisPos * DistPtoP(lg.s, lg.e)
        alpha = 2 * Math.Asin(sngJMDis / (2 * aRC.r)) * 180 / Math.PI


        Dim pOld = lg.e
        ' sngOld starts at 0, so this fan covers turns of 0, alpha, 2·alpha and so on while the
        ' total is below 90. Example: with alpha 5.73 that gives 16 lines, from 0 to about 85.9.
        Do Until sngOld >= 90
            arr.Clear()
            arr = Me.GetArrInterP(lg)
            iNo = 1
            arr.Sort(New clsSortGangJinInterPointF)
            For Each piP In arr
                If iNo Mod 2 = 0 Then
                    inPx = piP
                    inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                    inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                    If Insidepolygon(aryP, inP) <= 1 Then
                        AddGangJin(inPy, inPx)
                    End If
                Else
                    inPy = piP
                    If iNo > 1 Then

                        inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                        inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                        If Insidepolygon(aryP, inP) <= 1 Then
                            AddGangJin(inPy, inPx)
                        End If
                    End If
                End If
                iNo += 1
            Next

            lg.e = Rotate(lg.s, lg.e, alpha)
            sngOld += alpha
        Loop
        ' The second fan starts one step the other way from the first corner line and counts from
        ' alpha, so the line at 0 is not laid twice. With alpha 5.73 it adds 15 lines, from about
        ' -5.73 to -85.9.
        sngOld = alpha

        lg.e = Rotate(lg.s, pOld, -alpha)
        Do Until sngOld >= 90
            arr.Clear()
            arr = Me.GetArrInterP(lg)
            iNo = 1
            arr.Sort(New clsSortGangJinInterPointF)
            For Each piP In arr
                If iNo Mod 2 = 0 Then
                    inPx = piP
                    inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                    inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                    If Insidepolygon(aryP, inP) <= 1 Then
                        AddGangJin(inPy, inPx)
                    End If
                Else
                    inPy = piP
                    If iNo > 1 Then

                        inP.X = (inPx.pInter.X + inPy.pInter.X) / 2
                        inP.Y = (inPx.pInter.Y + inPy.pInter.Y) / 2
                        If Insidepolygon(aryP, inP) <= 1 Then
                            AddGangJin(inPy, inPx)
                        End If
                    End If
                End If
                iNo += 1
            Next

            lg.e = Rotate(lg.s, lg.e, -alpha)
            sngOld += alpha
        Loop
    End Sub

    ''' <summary>
    ''' Turns one straight span between two boundary crossings into pieces. The ends are moved by
    ''' the "面筋" or "底筋" end-length rules, and spans whose GetShiJiLen is at most sgMixCountDis are
    ''' dropped. The rest go to the point-based overload with type 0 for "面筋" and 1 for "底筋"; any
    ''' other sType adds nothing.
    ''' </summary>
    Private Sub AddGangJin(ByVal p1 As cls_GangJinInterP, ByVal p2 As cls_GangJinInterP)
        If Me.clsBuBanJinPara.sType = "面筋" Then
            Dim pL, pR As PointF
            pL = GetLeftaddMianJinLenPointF(p1, p2)
            pR = GetRigthaddMianJinLenPointF(p1, p2)
            Dim iMixLen As Integer = Me.GetShiJiLen(pL, pR)
            If iMixLen <= sgMixCountDis Then Exit Sub
            AddGangJin(pL, pR, 0)
        ElseIf Me.clsBuBanJinPara.sType = "底筋" Then
            Dim pL, pR As PointF
            pL = GetLeftaddDiJinLenPointF(p1, p2)
            pR = GetRigthaddDiJinLenPointF(p1, p2)
            Dim iMixLen As Integer = Me.GetShiJiLen(pL, pR)
            If iMixLen <= sgMixCountDis Then Exit Sub
            AddGangJin(pL, pR, 1)
        End If
    End Sub
    ''' <summary>
    ''' Arc variant: the ends stay exactly on the boundary crossings, no end-length rule is applied,
    ''' and the same 0/1 type is passed on.
    ''' </summary>
    Private Sub AddGangJin(ByVal p1 As cls_GangJinInterP, ByVal p2 As cls_GangJinInterP, ByVal pCenter As PointF)
        If Me.clsBuBanJinPara.sType = "面筋" Then
            Dim pL As PointF = p1.pInter
            Dim pR As PointF = p2.pInter
            AddGangJin(pL, pR, pCenter, 0)
        ElseIf Me.clsBuBanJinPara.sType = "底筋" Then
            Dim pL As PointF = p1.pInter
            Dim pR As PointF = p2.pInter
            AddGangJin(pL, pR, pCenter, 1)
        End If
    End Sub
    ''' <summary>
    ''' Builds the arc from PL to PR about pCenter and collects its crossings with every rectangular
    ''' and circular hollow. With no crossings, one piece covers the whole arc. Otherwise the arc is
    ''' walked from PL through the crossings in sweep order to PR, and each sub-arc whose middle is
    ''' not in a hollow becomes a piece. Example: an arc that enters a hollow at A and leaves at B
    ''' gives pieces PL–A and B–PR, while A–B is dropped.
    ''' </summary>
    Private Sub AddGangJin(ByVal PL As PointF, ByVal PR As PointF, ByVal pCenter As PointF, ByVal iGJtype As Integer)
        Dim newArc As New ARCSEG
        newArc.pCenter = pCenter
        newArc.s = PL
        newArc.e = PR
        newArc.r = DistPtoP(pCenter, PL)
        newArc.CountBeginAngleLen()
        Dim arrPointF As New ArrayList
        Dim arrObj As New ArrayList
        For Each h As Object In Mdu_Data.clsHollows.arrHollows
            If h.GetType Is GetType(cls_RectHollow) Then
                Dim hX As cls_RectHollow = h
                arrObj = hX.OnInterp(newArc)
                If arrObj.Count >= 1 Then
                    For Each p As PointF In arrObj
                        arrPointF.Add(p)
                    Next
                End If
            ElseIf h.GetType Is GetType(cls_CirlceHollow) Then
                Dim hO As cls_CirlceHollow = h
                arrObj = hO.OnInterp(newArc)
                If arrObj.Count >= 1 Then
                    For Each p As PointF In arrObj
                        arrPointF.Add(p)
                    Next
                End If
            End If
        Next
        If arrPointF.Count >= 1 Then
            ' PR is appended so that the walk's last stop is the arc's own end.
            arrPointF.Add(PR)
            Dim pS As PointF

            pS = PL
            Do
                Dim pMin As PointF

                ' GetMinDis takes the point with the smallest sweep from pS and removes it. The
                ' list therefore shrinks on each pass, and the walk ends when no point further
                ' than 1 unit remains.
                If GetMinDis(pCenter, pS, arrPointF, pMin) Then
                    Dim newArcT As New ARCSEG
                    newArcT.pCenter = pCenter
                    newArcT.s.X = pS.X
                    newArcT.s.Y = pS.Y
                    newArcT.e.X = pMin.X
                    newArcT.e.Y = pMin.Y
                    newArcT.r = DistPtoP(pCenter, pS)
                    newArcT.CountBeginAngleLen()

                    ' Middle of the sub-arc: pS turned about the centre by half the absolute angle
                    ' to pMin. GetOnHollowPointF returning Nothing means that point is not on a
                    ' hollow.
                    Dim alpha As Single = angle(newArcT.pCenter, newArcT.s, newArcT.e)
                    Dim pC1 As PointF = Rotate(newArcT.pCenter, newArcT.s, Math.Abs(alpha) / 2)
                    Dim pH As Object = GetOnHollowPointF(pC1, Mdu_Const.sngScale)
                    If pH Is Nothing Then
                        Dim newSteel As New DrawSteelClass

                        newSteel.ArcGJ.pCenter = pCenter
                        ' Leg lengths come from this piece's own ends, so a piece cut by a hollow
                        ' also gets them at the cut.
                        Dim iL As Integer = GetLeftWanZheLen(newArcT.s, newArcT.e)
                        Dim iR As Integer = GetRigthWanZheLen(newArcT.s, newArcT.e)
                        newSteel.ArcGJ.s = newArcT.s
                        newSteel.ArcGJ.e = newArcT.e
                        newSteel.ArcGJ.r = newArcT.r
                        newSteel.iLH = iL
                        newSteel.iRH = iR

                        newSteel.iTDtype = iGJtype
                        newSteel.ArcGJ.CountBeginAngleLen()
                        ' iGJyangShi is set to 1 on arc pieces only; the straight overload leaves
                        ' it at its default.
                        newSteel.iGJyangShi = 1
                        arrSteels.Add(newSteel)

                    End If
                    newArcT = Nothing
                    pS = pMin
                Else
                    Exit Do
                End If
            Loop
        Else
            Dim newSteel As New DrawSteelClass

            newSteel.ArcGJ.pCenter = pCenter
            Dim iL As Integer = GetLeftWanZheLen(PL, PR)
            Dim iR As Integer = GetRigthWanZheLen(PL, PR)
            newSteel.ArcGJ.s = PL
            newSteel.ArcGJ.e = PR
            newSteel.ArcGJ.r = DistPtoP(pCenter, PL)
            newSteel.iLH = iL
            newSteel.iRH = iR

            newSteel.iTDtype = iGJtype
            newSteel.ArcGJ.CountBeginAngleLen()
            newSteel.iGJyangShi = 1
            arrSteels.Add(newSteel)

        End If
    End Sub
    ''' <summary>
    ''' Straight counterpart. The span is cut by every hollow's OnInterp and then walked from pL to
    ''' pR, nearest point first; each sub-span whose midpoint is not on a hollow is kept. Example: a
    ''' span from (0, 0) to (100, 0) that meets a hollow at X 40 and 60 gives pieces 0–40 and
    ''' 60–100.
    ''' </summary>
    Private Sub AddGangJin(ByVal pL As PointF, ByVal pR As PointF, ByVal iGJtype As Integer)
        Dim lg As New LINESEG
        lg.s = pL
        lg.e = pR
        Dim arr As New ArrayList
        Dim arrP As New ArrayList
        For Each h As Object In Mdu_Data.clsHollows.arrHollows
            If h.GetType Is GetType(cls_RectHollow) Then
                Dim hX As cls_RectHollow = h
                arr = hX.OnInterp(lg)
                If arr.Count >= 1 Then
                    For Each p As PointF In arr
                        arrP.Add(p)
                    Next
                End If
            ElseIf h.GetType Is GetType(cls_CirlceHollow) Then
                Dim hO As cls_CirlceHollow = h
                arr = hO.OnInterp(lg)
                If arr.Count >= 1 Then
                    For Each p As PointF In arr
                        arrP.Add(p)
                    Next
                End If
            End If
        Next
        If arrP.Count >= 1 Then
            arrP.Add(pR)
            Dim pS As PointF
            Dim pC1 As PointF
            pS = pL
            Do
                Dim pMin As PointF

                ' GetMinDis picks and removes the crossing nearest pS; points within 1 unit of pS
                ' are dropped as duplicates of it.
                If GetMinDis(pS, arrP, pMin) Then
                    Dim lgT As New LINESEG
                    lgT.s.X = pS.X
                    lgT.s.Y = pS.Y
                    lgT.e.X = pMin.X
                    lgT.e.Y = pMin.Y

                    ' The sub-span's midpoint decides whether the sub-span lies in a hollow;
                    ' GetOnHollowPointF is also given Mdu_Const.sngScale.
                    pC1.X = (lgT.s.X + lgT.e.X) / 2
                    pC1.Y = (lgT.s.Y + lgT.e.Y) / 2
                    Dim pH As Object = GetOnHollowPointF(pC1, Mdu_Const.sngScale)
                    If pH Is Nothing Then
                        Dim newSteel As New DrawSteelClass

                        newSteel.LPos = pS
                        newSteel.RPos = pMin
                        Dim iL As Integer = GetLeftWanZheLen(pS, pMin)
                        Dim iR As Integer = GetRigthWanZheLen(pS, pMin)
                        newSteel.iLH = iL
                        newSteel.iRH = iR
                        newSteel.iTDtype = iGJtype
                        arrSteels.Add(newSteel)

                    End If
                    lgT = Nothing
                    pS = pMin
                Else
                    Exit Do
                End If
            Loop
        Else

            Dim newSteel As New DrawSteelClass

            newSteel.LPos = pL
            newSteel.RPos = pR
            Dim iL As Integer = GetLeftWanZheLen(pL, pR)
            Dim iR As Integer = GetRigthWanZheLen(pL, pR)

            newSteel.iLH = iL
            newSteel.iRH = iR
            newSteel.iTDtype = iGJtype
            arrSteels.Add(newSteel)

        End If
    End Sub
    ''' <summary>
    ''' Finds the point in arrps nearest p that is more than 1 unit away, returns it in MinP and
    ''' removes it; points within 1 unit of p are removed as well. It returns False, leaving MinP
    ''' unchanged, when nothing lies further than 1 unit away. Example: p (0, 0) and {(0.5, 0), (30,
    ''' 0), (10, 0)} give MinP (10, 0) and leave {(30, 0)}.
    ''' </summary>
    Private Function GetMinDis(ByVal p As PointF, ByRef arrps As ArrayList, ByRef MinP As PointF) As Boolean
        Dim arrDTG As New ArrayList
        Dim sngMix As Single = -1
        Dim sngDis As Single = -1
        Dim bMax As Boolean = False
        For Each po As PointF In arrps
            sngDis = DistPtoP(p, po)
            ' Points this close count as p itself. They are gathered and removed after the loop,
            ' because an ArrayList cannot be changed while For Each walks it.
            If sngDis <= 1 Then
                arrDTG.Add(po)
            Else
                If sngMix = -1 Then
                    bMax = True
                    sngMix = sngDis
                    MinP.X = po.X
                    MinP.Y = po.Y
                Else
                    If sngMix > sngDis Then
                        sngMix = sngDis
                        bMax = True
                        MinP.X = po.X
                        MinP.Y = po.Y
                    End If
                End If
            End If
        Next
        If bMax Then
            For Each po As PointF In arrps
                ' Removal by value: ArrayList.Remove finds the first equal PointF, and Exit For
                ' leaves the loop right away, before the enumerator sees the change.
                If MinP.X = po.X And MinP.Y = po.Y Then
                    arrps.Remove(po)
                    Exit For
                End If
            Next
        End If
        For Each po As PointF In arrDTG
            If arrps.Contains(po) Then
                arrps.Remove(po)
            End If
        Next
        Return bMax
    End Function
    ''' <summary>
    ''' Angular version for arc walks. Each candidate is ranked by its sweep from s about p, which
    ''' is GetAngleEnd minus GetAngleBegin. The smallest sweep above 1 wins and is removed; points
    ''' within 1 unit of s, or with a sweep of 1 or less, are removed as duplicates of s.
    ''' </summary>
    Private Function GetMinDis(ByVal p As PointF, ByVal s As PointF, ByRef arrps As ArrayList, ByRef MinP As PointF) As Boolean
        Dim arrDTG As New ArrayList
        Dim sngMix As Single = -1
        Dim sngDis As Single = -1
        Dim bMax As Boolean = False
        Dim alpha As Single
        alpha = GetAngleBegin(p, s)
        For Each po As PointF In arrps
            If DistPtoP(s, po) > 1 Then
                sngDis = GetAngleEnd(p, s, po) - alpha
                If sngDis <= 1 Then
                    arrDTG.Add(po)
                Else
                    If sngMix = -1 Then
                        bMax = True
                        sngMix = sngDis
                        MinP.X = po.X
                        MinP.Y = po.Y
                    Else
                        If sngMix > sngDis Then
                            sngMix = sngDis
                            bMax = True
                            MinP.X = po.X
                            MinP.Y = po.Y
                        End If
                    End If
                End If
            Else
                arrDTG.Add(po)
            End If
        Next
        If bMax Then
            For Each po As PointF In arrps
                If MinP.X = po.X And MinP.Y = po.Y Then
                    arrps.Remove(po)
                    Exit For
                End If
            Next
        End If
        For Each po As PointF In arrDTG
            If arrps.Contains(po) Then
                arrps.Remove(po)
            End If
        Next
        Return bMax
    End Function
    ''' <summary>
    ''' Edge offset in model units from sZhiZhuoBianDis: iBaoHuCengDeep, half the spacing, or the
    ''' text read as a number. Val reads a leading number and ignores the rest, so "50mm" gives 50
    ''' and text without a leading number gives 0. Half the spacing is rounded to Integer: 150 gives
    ''' 75, and 125 gives 62 because 62.5 rounds to even.
    ''' </summary>
    Private Function GetZhiZhuoBianDis() As Integer
        Select Case Me.clsBuBanJinPara.sZhiZhuoBianDis.Trim
            Case "保护层距离"
                Return iBaoHuCengDeep
            Case "钢筋间距/2"
                Return iJMDis / 2
            Case Else
                Return Val(Me.clsBuBanJinPara.sZhiZhuoBianDis.Trim)
        End Select
    End Function
    ''' <summary>
    ''' Cuts a probe, either an unbounded line or a full circle, against every boundary piece and
    ''' returns one cls_GangJinInterP per cut point. Each carries the piece's iPianXingDis and
    ''' iZhiZhuoDeep, plus pLAux and pRAux. These are the probe's cuts with the piece's companion
    ''' line1/line2 or Arc1/Arc2, or pInter itself when there is no companion or no cut. The
    ''' end-length rules measure from those two points.
    ''' </summary>
    Private Function GetArrInterP(ByRef objInter As Object) As ArrayList
        Dim arrP As New ArrayList
        Dim p1, p2, ppL, ppR As PointF
        Dim clsInterp As cls_GangJinInterP
        If objInter.GetType Is GetType(LINESEG) Then
            Dim lg As LINESEG = objInter

            For Each piP As Object In Me.arrPolyObj
                If piP.GetType Is GetType(LINESEG) Then
                    If LineIntersect(lg, piP, p1) Then
                        If OnLine(CType(piP, LINESEG).s, CType(piP, LINESEG).e, p1) Then
                            clsInterp = New cls_GangJinInterP
                            clsInterp.pInter = p1
                            clsInterp.iPianXin = CType(piP, LINESEG).iPianXingDis
                            clsInterp.iZhiZuoKuan = CType(piP, LINESEG).iZhiZhuoDeep
                            ' For straight pieces the companion cut must lie within the companion
                            ' segment; otherwise pLAux falls back to the crossing itself.
                            If CType(piP, LINESEG).line1 IsNot Nothing Then
                                If LineIntersect(lg, CType(piP, LINESEG).line1, p1) Then
                                    If OnLine(CType(piP, LINESEG).line1.s, CType(piP, LINESEG).line1.e, p1) Then
                                        clsInterp.pLAux = p1
                                    Else
                                        clsInterp.pLAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pLAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pLAux = clsInterp.pInter
                            End If
                            If CType(piP, LINESEG).line2 IsNot Nothing Then
                                If LineIntersect(lg, CType(piP, LINESEG).line2, p1) Then
                                    If OnLine(CType(piP, LINESEG).line2.s, CType(piP, LINESEG).line2.e, p1) Then
                                        clsInterp.pRAux = p1
                                    Else
                                        clsInterp.pRAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pRAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pRAux = clsInterp.pInter
                            End If

                            arrP.Add(clsInterp)
                            clsInterp = Nothing
                        End If
                    End If
                ElseIf piP.GetType Is GetType(ARCSEG) Then
                    ' The Integer count from ClPoint1 is read as a Boolean, so any nonzero result
                    ' goes on.
                    If ClPoint1(CType(piP, ARCSEG).pCenter, CType(piP, ARCSEG).r, lg, p1, p2) Then
                        If OnArc(CType(piP, ARCSEG), p1) Then
                            clsInterp = New cls_GangJinInterP
                            clsInterp.pInter = p1
                            clsInterp.iZhiZuoKuan = CType(piP, ARCSEG).iZhiZhuoDeep
                            clsInterp.iPianXin = CType(piP, ARCSEG).iPianXingDis
                            ' For arc companions the cut is not checked against the companion's
                            ' extent; of the two circle cuts, the one nearer pInter is taken.
                            If CType(piP, ARCSEG).Arc1 IsNot Nothing Then
                                If ClPoint1(CType(piP, ARCSEG).Arc1.pCenter, CType(piP, ARCSEG).Arc1.r, lg, ppL, ppR) Then
                                    If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                        clsInterp.pLAux = ppL
                                    Else
                                        clsInterp.pLAux = ppR
                                    End If
                                Else
                                    clsInterp.pLAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pLAux = clsInterp.pInter
                            End If
                            If CType(piP, ARCSEG).Arc2 IsNot Nothing Then
                                If ClPoint1(CType(piP, ARCSEG).Arc2.pCenter, CType(piP, ARCSEG).Arc2.r, lg, ppL, ppR) Then
                                    If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                        clsInterp.pRAux = ppL
                                    Else
                                        clsInterp.pRAux = ppR
                                    End If
                                Else
                                    clsInterp.pRAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pRAux = clsInterp.pInter
                            End If
                            arrP.Add(clsInterp)
                            clsInterp = Nothing
                        End If
                        ' A second cut is recorded only when it lies more than 1 unit from the
                        ' first, so a tangent probe yields one point.
                        If DistPtoP(p1, p2) > 1 Then
                            If OnArc(CType(piP, ARCSEG), p2) Then
                                clsInterp = New cls_GangJinInterP
                                clsInterp.pInter = p2
                                clsInterp.iZhiZuoKuan = CType(piP, ARCSEG).iZhiZhuoDeep
                                clsInterp.iPianXin = CType(piP, ARCSEG).iPianXingDis
                                If CType(piP, ARCSEG).Arc1 IsNot Nothing Then
                                    If ClPoint1(CType(piP, ARCSEG).Arc1.pCenter, CType(piP, ARCSEG).Arc1.r, lg, ppL, ppR) Then
                                        If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                            clsInterp.pLAux = ppL
                                        Else
                                            clsInterp.pLAux = ppR
                                        End If
                                    Else
                                        clsInterp.pLAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pLAux = clsInterp.pInter
                                End If
                                If CType(piP, ARCSEG).Arc2 IsNot Nothing Then
                                    If ClPoint1(CType(piP, ARCSEG).Arc2.pCenter, CType(piP, ARCSEG).Arc2.r, lg, ppL, ppR) Then
                                        If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                            clsInterp.pRAux = ppL
                                        Else
                                            clsInterp.pRAux = ppR
                                        End If
                                    Else
                                        clsInterp.pRAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pRAux = clsInterp.pInter
                                End If
                                arrP.Add(clsInterp)
                                clsInterp = Nothing
                            End If
                        End If
                    End If
                End If
            Next

        ElseIf objInter.GetType Is GetType(ARCSEG) Then
            ' Circle probe: lines are cut with ClPoint1 and arcs with c2point, whose results 1 and
            ' 2 are accepted. Companion cuts pick the nearer of the two points, as above.
            Dim ag As ARCSEG = objInter
            For Each piP As Object In Me.arrPolyObj
                If piP.GetType Is GetType(LINESEG) Then
                    If ClPoint1(ag.pCenter, ag.r, piP, p1, p2) Then
                        If OnLine(CType(piP, LINESEG).s, CType(piP, LINESEG).e, p1) Then
                            clsInterp = New cls_GangJinInterP
                            clsInterp.pInter = p1
                            clsInterp.iPianXin = CType(piP, LINESEG).iPianXingDis
                            clsInterp.iZhiZuoKuan = CType(piP, LINESEG).iZhiZhuoDeep

                            If CType(piP, LINESEG).line1 IsNot Nothing Then
                                If ClPoint1(ag.pCenter, ag.r, CType(piP, LINESEG).line1, ppL, ppR) Then
                                    If DistPtoP(p1, ppL) < DistPtoP(p1, ppR) Then
                                        clsInterp.pLAux = ppL
                                    Else
                                        clsInterp.pLAux = ppR
                                    End If
                                Else
                                    clsInterp.pLAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pLAux = clsInterp.pInter
                            End If
                            If CType(piP, LINESEG).line2 IsNot Nothing Then
                                If ClPoint1(ag.pCenter, ag.r, CType(piP, LINESEG).line2, ppL, ppR) Then
                                    If DistPtoP(p1, ppL) < DistPtoP(p1, ppR) Then
                                        clsInterp.pRAux = ppL
                                    Else
                                        clsInterp.pRAux = ppR
                                    End If
                                Else
                                    clsInterp.pRAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pRAux = clsInterp.pInter
                            End If
                            arrP.Add(clsInterp)
                            clsInterp = Nothing
                        End If
                        If DistPtoP(p1, p2) > 1 Then
                            If OnLine(CType(piP, LINESEG).s, CType(piP, LINESEG).e, p2) Then
                                clsInterp = New cls_GangJinInterP
                                clsInterp.pInter = p2
                                clsInterp.iPianXin = CType(piP, LINESEG).iPianXingDis
                                clsInterp.iZhiZuoKuan = CType(piP, LINESEG).iZhiZhuoDeep
                                If CType(piP, LINESEG).line1 IsNot Nothing Then
                                    If ClPoint1(ag.pCenter, ag.r, CType(piP, LINESEG).line1, ppL, ppR) Then
                                        If DistPtoP(p2, ppL) < DistPtoP(p2, ppR) Then
                                            clsInterp.pLAux = ppL
                                        Else
                                            clsInterp.pLAux = ppR
                                        End If
                                    Else
                                        clsInterp.pLAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pLAux = clsInterp.pInter
                                End If
                                If CType(piP, LINESEG).line2 IsNot Nothing Then
                                    If ClPoint1(ag.pCenter, ag.r, CType(piP, LINESEG).line2, ppL, ppR) Then
                                        If DistPtoP(p2, ppL) < DistPtoP(p2, ppR) Then
                                            clsInterp.pRAux = ppL
                                        Else
                                            clsInterp.pRAux = ppR
                                        End If
                                    Else
                                        clsInterp.pRAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pRAux = clsInterp.pInter
                                End If

                                arrP.Add(clsInterp)
                                clsInterp = Nothing
                            End If
                        End If
                    End If
                ElseIf piP.GetType Is GetType(ARCSEG) Then
                    Dim result As Integer = c2point(CType(piP, ARCSEG).pCenter, CType(piP, ARCSEG).r, ag.pCenter, ag.r, p1, p2)
                    If result = 1 Or result = 2 Then
                        If OnArc(CType(piP, ARCSEG), p1) Then
                            clsInterp = New cls_GangJinInterP
                            clsInterp.pInter = p1
                            clsInterp.iZhiZuoKuan = CType(piP, ARCSEG).iZhiZhuoDeep
                            clsInterp.iPianXin = CType(piP, ARCSEG).iPianXingDis
                            If CType(piP, ARCSEG).Arc1 IsNot Nothing Then
                                If c2point(CType(piP, ARCSEG).Arc1.pCenter, CType(piP, ARCSEG).Arc1.r, ag.pCenter, ag.r, ppL, ppR) Then
                                    If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                        clsInterp.pLAux = ppL
                                    Else
                                        clsInterp.pLAux = ppR
                                    End If
                                Else
                                    clsInterp.pLAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pLAux = clsInterp.pInter
                            End If
                            If CType(piP, ARCSEG).Arc2 IsNot Nothing Then
                                If c2point(CType(piP, ARCSEG).Arc2.pCenter, CType(piP, ARCSEG).Arc2.r, ag.pCenter, ag.r, ppL, ppR) Then
                                    If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                        clsInterp.pRAux = ppL
                                    Else
                                        clsInterp.pRAux = ppR
                                    End If
                                Else
                                    clsInterp.pRAux = clsInterp.pInter
                                End If
                            Else
                                clsInterp.pRAux = clsInterp.pInter
                            End If
                            arrP.Add(clsInterp)
                            clsInterp = Nothing
                        End If
                        If DistPtoP(p1, p2) > 1 Then
                            If OnArc(CType(piP, ARCSEG), p2) Then
                                clsInterp = New cls_GangJinInterP
                                clsInterp.pInter = p2
                                clsInterp.iZhiZuoKuan = CType(piP, ARCSEG).iZhiZhuoDeep
                                clsInterp.iPianXin = CType(piP, ARCSEG).iPianXingDis
                                If CType(piP, ARCSEG).Arc1 IsNot Nothing Then
                                    If c2point(CType(piP, ARCSEG).Arc1.pCenter, CType(piP, ARCSEG).Arc1.r, ag.pCenter, ag.r, ppL, ppR) Then
                                        If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                            clsInterp.pLAux = ppL
                                        Else
                                            clsInterp.pLAux = ppR
                                        End If
                                    Else
                                        clsInterp.pLAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pLAux = clsInterp.pInter
                                End If
                                If CType(piP, ARCSEG).Arc2 IsNot Nothing Then
                                    If c2point(CType(piP, ARCSEG).Arc2.pCenter, CType(piP, ARCSEG).Arc2.r, ag.pCenter, ag.r, ppL, ppR) Then
                                        If DistPtoP(clsInterp.pInter, ppL) < DistPtoP(clsInterp.pInter, ppR) Then
                                            clsInterp.pRAux = ppL
                                        Else
                                            clsInterp.pRAux = ppR
                                        End If
                                    Else
                                        clsInterp.pRAux = clsInterp.pInter
                                    End If
                                Else
                                    clsInterp.pRAux = clsInterp.pInter
                                End If
                                arrP.Add(clsInterp)
                                clsInterp = Nothing
                            End If
                        End If
                    End If
                End If
            Next
        End If
        Return arrP
    End Function
    ''' <summary>
    ''' Left end of a "底筋" span between crossings P1 and P2. A positive sLTiaoZhenLen overrides
    ''' everything: the end moves that scaled length from P1, on the side away from P2. Example: P1
    ''' (0, 0), P2 (100, 0) and a length of 20 at sngBiLiChi 1 give candidates (20, 0) and (-20, 0),
    ''' and (-20, 0) is returned. Otherwise sDiJinShenRuChang picks a rule; unmatched text, or a
    ''' rule whose ClPoint1 finds nothing, returns P1 itself.
    ''' </summary>
    Private Function GetLeftaddDiJinLenPointF(ByVal P1 As cls_GangJinInterP, ByVal P2 As cls_GangJinInterP) As PointF
        Dim sngBHCdeep As Single = iBaoHuCengDeep * sngBiLiChi
        Dim sng As Single
        Dim iTiaoZhenLen As Integer = Val(Me.clsBuBanJinPara.sLTiaoZhenLen)
        Dim PL, PR As PointF
        Dim lg As New LINESEG
        lg.s = P1.pInter
        lg.e = P2.pInter
        If iTiaoZhenLen > 0 Then

            Dim iResult As Integer
            Dim sngLen As Single = iTiaoZhenLen * sngBiLiChi
            iResult = ClPoint1(P1.pInter, Math.Abs(sngLen), lg, PL, PR)
            If DistPtoP(PL, lg.e) > DistPtoP(PR, lg.e) Then
                Return PL
            Else
                Return PR
            End If
        Else
            ' ToUpper only changes the Latin letters, so "la" or "max(支座宽/2,5*d)" also match.
            Select Case Me.clsBuBanJinPara.sDiJinShenRuChang.ToUpper
                ' The end lies iBaoHuCengDeep (scaled) in from the aux point farther from P2: of
                ' the two points at that distance from it, the one nearer P1 is taken. Example: a
                ' far aux point (-10, 0), P1 (0, 0) and a scaled depth of 2 give (-8, 0). Without
                ' iZhiZuoKuan on P1, P1 itself is returned.
                Case "支座宽-保护层"
                    If P1.iZhiZuoKuan <= 0 Then Return P1.pInter
                    If DistPtoP(P1.pLAux, P2.pInter) > DistPtoP(P1.pRAux, P2.pInter) Then
                        If ClPoint1(P1.pLAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.s) < DistPtoP(PR, lg.s) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    Else
                        If ClPoint1(P1.pRAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.s) < DistPtoP(PR, lg.s) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    End If
                ' Midway between the two aux points.
                Case "支座宽/2"
                    If P1.iZhiZuoKuan <= 0 Then Return P1.pInter
                    PL.X = (P1.pLAux.X + P1.pRAux.X) / 2
                    PL.Y = (P1.pLAux.Y + P1.pRAux.Y) / 2
                    Return PL
                ' Half of iZhiZuoKuan is compared with five diameters, both in model units. If
                ' half the width is larger, the end is the aux midpoint; otherwise it lies
                ' 5·sngDia (scaled) beyond the aux point nearer P2, on the side away from P2.
                ' Example: sngDia 12 and width 200 compare 100 with 60, giving the midpoint; width
                ' 100 compares 50 with 60, giving 60 past the near aux point.
                Case "MAX(支座宽/2,5*D)"
                    If P1.iZhiZuoKuan <= 0 Then Return P1.pInter
                    If P1.iZhiZuoKuan / 2 > 5 * sngDia Then
                        PL.X = (P1.pLAux.X + P1.pRAux.X) / 2
                        PL.Y = (P1.pLAux.Y + P1.pRAux.Y) / 2
                        Return PL
                    Else
                        sng = 5 * sngDia * sngBiLiChi
                        If DistPtoP(P1.pLAux, P2.pInter) < DistPtoP(P1.pRAux, P2.pInter) Then
                            If ClPoint1(P1.pLAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P2.pInter) > DistPtoP(PR, P2.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        Else

                            If ClPoint1(P1.pRAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P2.pInter) > DistPtoP(PR, P2.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        End If
                    End If
                ' The same rule as above with twelve diameters. Example: width 300 and sngDia 12
                ' compare 150 with 144, giving the midpoint.
                Case "MAX(支座宽/2,12*D)"
                    If P1.iZhiZuoKuan <= 0 Then Return P1.pInter
                    If P1.iZhiZuoKuan / 2 > 12 * sngDia Then
                        PL.X = (P1.pLAux.X + P1.pRAux.X) / 2
                        PL.Y = (P1.pLAux.Y + P1.pRAux.Y) / 2
                        Return PL
                    Else
                        sng = 12 * sngDia * sngBiLiChi
                        If DistPtoP(P1.pLAux, P2.pInter) < DistPtoP(P1.pRAux, P2.pInter) Then
                            If ClPoint1(P1.pLAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P2.pInter) > DistPtoP(PR, P2.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        Else

                            If ClPoint1(P1.pRAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P2.pInter) > DistPtoP(PR, P2.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        End If
                    End If
                ' The length is five diameters plus half of iZhiZuoKuan, scaled, laid off outward
                ' from the aux point nearer P2. Example: sngDia 10 and width 200 give 150 before
                ' scaling.
                Case "支座宽/2+5*D"
                    If P1.iZhiZuoKuan <= 0 Then Return P1.pInter
                    sng = (5 * sngDia + (P1.iZhiZuoKuan) / 2) * sngBiLiChi
                    If DistPtoP(P1.pLAux, P2.pInter) < DistPtoP(P1.pRAux, P2.pInter) Then
                        If ClPoint1(P1.pLAux, sng, lg, PL, PR) Then
                            If DistPtoP(PL, P2.pInter) > DistPtoP(PR, P2.pInter) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    Else

                        If ClPoint1(P1.pRAux, sng, lg, PL, PR) Then
                            If DistPtoP(PL, P2.pInter) > DistPtoP(PR, P2.pInter) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    End If
                Case "支座轴线"
                    Return P1.pInter
                ' GetLA's value, scaled, laid off outward from the aux point nearer P2, or from P1
                ' when P1 has no iZhiZuoKuan.
                Case "LA"
                    Dim sngLa As Single = GetLA() * sngBiLiChi
                    Dim iResult1 As Integer
                    Dim pp As PointF
                    If P1.iZhiZuoKuan > 0 Then
                        If DistPtoP(P1.pLAux, lg.e) < DistPtoP(P1.pRAux, lg.e) Then
                            pp = P1.pLAux
                        Else
                            pp = P1.pRAux
                        End If
                    Else
                        pp = P1.pInter
                    End If

                    iResult1 = ClPoint1(pp, Math.Abs(sngLa), lg, PL, PR)
                    If DistPtoP(PL, lg.e) > DistPtoP(PR, lg.e) Then
                        Return PL
                    Else
                        Return PR
                    End If
            End Select
            Return P1.pInter
        End If
    End Function
    ''' <summary>
    ''' Mirror of GetLeftaddDiJinLenPointF for the P2 end. sRTiaoZhenLen replaces sLTiaoZhenLen, aux
    ''' points are judged against P1, and each length is laid off beyond P2 on the side away from
    ''' P1.
    ''' </summary>
    Private Function GetRigthaddDiJinLenPointF(ByVal P1 As cls_GangJinInterP, ByVal P2 As cls_GangJinInterP) As PointF
        Dim sngBHCdeep As Single = iBaoHuCengDeep * sngBiLiChi
        Dim sng As Single
        Dim iTiaoZhenLen As Integer = Val(Me.clsBuBanJinPara.sRTiaoZhenLen)
        Dim PL, PR As PointF

        Dim lg As New LINESEG
        lg.s = P1.pInter
        lg.e = P2.pInter
        If iTiaoZhenLen > 0 Then
            Dim iResult As Integer
            Dim sngLen As Single = iTiaoZhenLen * sngBiLiChi
            iResult = ClPoint1(P2.pInter, Math.Abs(sngLen), lg, PL, PR)
            If DistPtoP(PL, lg.s) > DistPtoP(PR, lg.s) Then
                Return PL
            Else
                Return PR
            End If
        Else
            Select Case Me.clsBuBanJinPara.sDiJinShenRuChang.ToUpper
                Case "支座宽-保护层"
                    If P2.iZhiZuoKuan <= 0 Then Return P2.pInter
                    If DistPtoP(P2.pLAux, P1.pInter) > DistPtoP(P2.pRAux, P1.pInter) Then
                        If ClPoint1(P2.pLAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.e) < DistPtoP(PR, lg.e) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    Else
                        If ClPoint1(P2.pRAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.e) < DistPtoP(PR, lg.e) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    End If
                Case "支座宽/2"
                    If P2.iZhiZuoKuan <= 0 Then Return P2.pInter
                    PL.X = (P2.pLAux.X + P2.pRAux.X) / 2
                    PL.Y = (P2.pLAux.Y + P2.pRAux.Y) / 2
                    Return PL
                Case "MAX(支座宽/2,5*D)"
                    If P2.iZhiZuoKuan <= 0 Then Return P2.pInter
                    If P2.iZhiZuoKuan / 2 > 5 * sngDia Then
                        PL.X = (P2.pLAux.X + P2.pRAux.X) / 2
                        PL.Y = (P2.pLAux.Y + P2.pRAux.Y) / 2
                        Return PL
                    Else
                        sng = 5 * sngDia * sngBiLiChi
                        If DistPtoP(P2.pLAux, P1.pInter) < DistPtoP(P2.pRAux, P1.pInter) Then
                            If ClPoint1(P2.pLAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P1.pInter) > DistPtoP(PR, P1.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        Else

                            If ClPoint1(P2.pRAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P1.pInter) > DistPtoP(PR, P1.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        End If
                    End If
                Case "MAX(支座宽/2,12*D)"
                    If P2.iZhiZuoKuan <= 0 Then Return P2.pInter
                    If P2.iZhiZuoKuan / 2 > 12 * sngDia Then
                        PL.X = (P2.pLAux.X + P2.pRAux.X) / 2
                        PL.Y = (P2.pLAux.Y + P2.pRAux.Y) / 2
                        Return PL
                    Else
                        sng = 12 * sngDia * sngBiLiChi
                        If DistPtoP(P2.pLAux, P1.pInter) < DistPtoP(P2.pRAux, P1.pInter) Then
                            If ClPoint1(P2.pLAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P1.pInter) > DistPtoP(PR, P1.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        Else

                            If ClPoint1(P2.pRAux, sng, lg, PL, PR) Then
                                If DistPtoP(PL, P1.pInter) > DistPtoP(PR, P1.pInter) Then
                                    Return PL
                                Else
                                    Return PR
                                End If
                            End If
                        End If
                    End If
                Case "支座宽/2+5*D"
                    If P2.iZhiZuoKuan <= 0 Then Return P2.pInter
                    sng = (5 * sngDia + (P2.iZhiZuoKuan) / 2) * sngBiLiChi
                    If DistPtoP(P2.pLAux, P1.pInter) < DistPtoP(P2.pRAux, P1.pInter) Then
                        If ClPoint1(P2.pLAux, sng, lg, PL, PR) Then
                            If DistPtoP(PL, P1.pInter) > DistPtoP(PR, P1.pInter) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    Else

                        If ClPoint1(P2.pRAux, sng, lg, PL, PR) Then
                            If DistPtoP(PL, P1.pInter) > DistPtoP(PR, P1.pInter) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    End If
                Case "支座轴线"
                    Return P2.pInter
                Case "LA"


                    Dim sngLa As Single = GetLA() * sngBiLiChi
                    Dim iResult1 As Integer
                    Dim pp As PointF
                    If P2.iZhiZuoKuan > 0 Then
                        If DistPtoP(P2.pLAux, lg.s) < DistPtoP(P2.pRAux, lg.s) Then
                            pp = P2.pLAux
                        Else
                            pp = P2.pRAux
                        End If
                    Else
                        pp = P2.pInter
                    End If

                    iResult1 = ClPoint1(pp, Math.Abs(sngLa), lg, PL, PR)
                    If DistPtoP(PL, lg.s) > DistPtoP(PR, lg.s) Then
                        Return PL
                    Else
                        Return PR
                    End If
            End Select
            Return P2.pInter
        End If
    End Function

    ''' <summary>
    ''' "面筋" counterpart of GetLeftaddDiJinLenPointF, with its rule chosen by sMianJinMaoGu. It
    ''' shares the sLTiaoZhenLen override and the "支座轴线", "支座宽-保护层", "支座宽/2" and "LA" rules, adds
    ''' "0.4*LA+15*D" and has no MAX rules.
    ''' </summary>
    Private Function GetLeftaddMianJinLenPointF(ByVal P1 As cls_GangJinInterP, ByVal P2 As cls_GangJinInterP) As PointF
        Dim sngBHCdeep As Single = iBaoHuCengDeep * sngBiLiChi
        Dim iTiaoZhenLen As Integer = Val(Me.clsBuBanJinPara.sLTiaoZhenLen)
        Dim PL, PR As PointF

        Dim lg As New LINESEG
        lg.s = P1.pInter
        lg.e = P2.pInter
        If iTiaoZhenLen > 0 Then

            Dim iResult As Integer
            Dim sngLen As Single = iTiaoZhenLen * sngBiLiChi
            iResult = ClPoint1(P1.pInter, Math.Abs(sngLen), lg, PL, PR)
            If DistPtoP(PL, lg.e) > DistPtoP(PR, lg.e) Then
                Return PL
            Else
                Return PR
            End If
        Else
            Select Case Me.clsBuBanJinPara.sMianJinMaoGu.ToUpper
                Case "支座轴线"
                    Return P1.pInter
                Case "支座宽-保护层"
                    If P1.iZhiZuoKuan <= 0 Then Return P1.pInter
                    If DistPtoP(P1.pLAux, P2.pInter) > DistPtoP(P1.pRAux, P2.pInter) Then
                        If ClPoint1(P1.pLAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.s) < DistPtoP(PR, lg.s) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    Else
                        If ClPoint1(P1.pRAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.s) < DistPtoP(PR, lg.s) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    End If
                Case "支座宽/2"
                    If P1.iZhiZuoKuan <= 0 Then Return P1.pInter
                    PL.X = (P1.pLAux.X + P1.pRAux.X) / 2
                    PL.Y = (P1.pLAux.Y + P1.pRAux.Y) / 2
                    Return PL
                Case "LA"
                    Dim sngLa As Single = GetLA() * sngBiLiChi
                    Dim iResult1 As Integer
                    Dim pp As PointF
                    If P1.iZhiZuoKuan > 0 Then
                        If DistPtoP(P1.pLAux, lg.e) < DistPtoP(P1.pRAux, lg.e) Then
                            pp = P1.pLAux
                        Else
                            pp = P1.pRAux
                        End If
                    Else
                        pp = P1.pInter
                    End If

                    iResult1 = ClPoint1(pp, Math.Abs(sngLa), lg, PL, PR)
                    If DistPtoP(PL, lg.e) > DistPtoP(PR, lg.e) Then
                        Return PL
                    Else
                        Return PR
                    End If
                ' The length is 0.4·LA plus 15 diameters, scaled, laid off outward from the aux
                ' point nearer P2. Example: LA 400 and sngDia 10 give 160 + 150 = 310 before
                ' scaling.
                Case "0.4*LA+15*D"
                    Dim sng As Single = (0.4 * GetLA() + 15 * sngDia) * sngBiLiChi
                    Dim iResult1 As Integer
                    Dim pp As PointF
                    If P1.iZhiZuoKuan > 0 Then
                        If DistPtoP(P1.pLAux, lg.e) < DistPtoP(P1.pRAux, lg.e) Then
                            pp = P1.pLAux
                        Else
                            pp = P1.pRAux
                        End If
                    Else
                        pp = P1.pInter
                    End If

                    iResult1 = ClPoint1(pp, Math.Abs(sng), lg, PL, PR)
                    If DistPtoP(PL, lg.e) > DistPtoP(PR, lg.e) Then
                        Return PL
                    Else
                        Return PR
                    End If
            End Select
            Return P1.pInter
        End If
    End Function
    ''' <summary>
    ''' Mirror for the P2 end of a "面筋" span: it uses sRTiaoZhenLen and lays lengths off beyond P2.
    ''' </summary>
    Private Function GetRigthaddMianJinLenPointF(ByVal P1 As cls_GangJinInterP, ByVal P2 As cls_GangJinInterP) As PointF
        Dim sngBHCdeep As Single = iBaoHuCengDeep * sngBiLiChi
        Dim iTiaoZhenLen As Integer = Val(Me.clsBuBanJinPara.sRTiaoZhenLen)
        Dim PL, PR As PointF

        Dim lg As New LINESEG
        lg.s = P1.pInter
        lg.e = P2.pInter
        If iTiaoZhenLen > 0 Then
            Dim iResult As Integer
            Dim sngLen As Single = iTiaoZhenLen * sngBiLiChi
            iResult = ClPoint1(P2.pInter, Math.Abs(sngLen), lg, PL, PR)
            If DistPtoP(PL, lg.s) > DistPtoP(PR, lg.s) Then
                Return PL
            Else
                Return PR
            End If
        Else
            Select Case Me.clsBuBanJinPara.sMianJinMaoGu.ToUpper
                Case "支座轴线"
                    Return P2.pInter
                Case "支座宽-保护层"
                    If P2.iZhiZuoKuan <= 0 Then Return P2.pInter
                    If DistPtoP(P2.pLAux, P1.pInter) > DistPtoP(P2.pRAux, P1.pInter) Then
                        If ClPoint1(P2.pLAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.e) < DistPtoP(PR, lg.e) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    Else
                        If ClPoint1(P2.pRAux, sngBHCdeep, lg, PL, PR) Then
                            If DistPtoP(PL, lg.e) < DistPtoP(PR, lg.e) Then
                                Return PL
                            Else
                                Return PR
                            End If
                        End If
                    End If
                Case "支座宽/2"
                    If P2.iZhiZuoKuan <= 0 Then Return P2.pInter
                    PL.X = (P2.pLAux.X + P2.pRAux.X) / 2
                    PL.Y = (P2.pLAux.Y + P2.pRAux.Y) / 2
                    Return PL
                Case "LA"
                    Dim sngLa As Single = GetLA() * sngBiLiChi
                    Dim iResult1 As Integer
                    Dim pp As PointF
                    If P2.iZhiZuoKuan > 0 Then
                        If DistPtoP(P2.pLAux, lg.s) < DistPtoP(P2.pRAux, lg.s) Then
                            pp = P2.pLAux
                        Else
                            pp = P2.pRAux
                        End If
                    Else
                        pp = P2.pInter
                    End If

                    iResult1 = ClPoint1(pp, Math.Abs(sngLa), lg, PL, PR)
                    If DistPtoP(PL, lg.s) > DistPtoP(PR, lg.s) Then
                        Return PL
                    Else
                        Return PR
                    End If
                Case "0.4*LA+15*D"
                    Dim sng As Single = (0.4 * GetLA() + 15 * sngDia) * sngBiLiChi
                    Dim iResult1 As Integer
                    Dim pp As PointF
                    If P2.iZhiZuoKuan > 0 Then
                        If DistPtoP(P2.pLAux, lg.s) < DistPtoP(P2.pRAux, lg.s) Then
                            pp = P2.pLAux
                        Else
                            pp = P2.pRAux
                        End If
                    Else
                        pp = P2.pInter
                    End If

                    iResult1 = ClPoint1(pp, Math.Abs(sng), lg, PL, PR)
                    If DistPtoP(PL, lg.s) > DistPtoP(PR, lg.s) Then
                        Return PL
                    Else
                        Return PR
                    End If
            End Select
            Return P2.pInter
        End If
    End Function
    ''' <summary>
    ''' Leg length at the left end, from sLWanZhe: the iBanDeep found under pL less one or two
    ''' iBaoHuCengDeep, or the text read as a number. When GetBanDeep gives 0 under pL, the span
    ''' midpoint is tried; if that also gives 0, the length is 150 with nothing subtracted. Example:
    ''' iBanDeep 120 and iBaoHuCengDeep 15 give 90 for "板厚-2*保护层" and 105 for "板厚-保护层".
    ''' </summary>
    Private Function GetLeftWanZheLen(ByVal pL As PointF, ByVal pR As PointF) As Integer
        Dim wz As String = Me.clsBuBanJinPara.sLWanZhe
        Dim iD, iB As Integer
        Dim p As PointF
        Select Case wz
            Case "板厚-2*保护层"

                iD = GetBanDeep(pL)
                If iD = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    iB = GetBanDeep(p)
                    If iB > 0 Then
                        iD = iB - 2 * iBaoHuCengDeep
                    Else
                        iD = 150
                    End If
                Else
                    iD = iD - 2 * iBaoHuCengDeep
                End If
            Case "板厚-保护层"
                iD = GetBanDeep(pL)
                If iD = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    iB = GetBanDeep(p)
                    If iB > 0 Then
                        iD = iB - iBaoHuCengDeep
                    Else
                        iD = 150
                    End If
                Else
                    iD = iD - iBaoHuCengDeep
                End If
            Case Else
                iD = Val(Me.clsBuBanJinPara.sLWanZhe)
        End Select
        Return iD
    End Function
    ''' <summary>
    ''' Mirror for the right end: it looks under pR first and reads sRWanZhe.
    ''' </summary>
    Private Function GetRigthWanZheLen(ByVal pL As PointF, ByVal pR As PointF) As Integer
        Dim wz As String = Me.clsBuBanJinPara.sRWanZhe
        Dim iD, iB As Integer
        Dim p As PointF
        Select Case wz
            Case "板厚-2*保护层"
                iD = GetBanDeep(pR)
                If iD = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    iB = GetBanDeep(p)
                    If iB > 0 Then
                        If iD = 0 Then iD = iB - 2 * iBaoHuCengDeep
                    Else
                        iD = 150
                    End If
                Else
                    iD = iD - 2 * iBaoHuCengDeep
                End If
            Case "板厚-保护层"
                iD = GetBanDeep(pR)
                If iD = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    iB = GetBanDeep(p)
                    If iB > 0 Then
                        If iD = 0 Then iD = iB - iBaoHuCengDeep
                    Else
                        iD = 150
                    End If
                Else
                    iD = iD - iBaoHuCengDeep
                End If
            Case Else
                iD = Val(Me.clsBuBanJinPara.sRWanZhe)
        End Select
        Return iD
    End Function
    ''' <summary>
    ''' iBanDeep of a polygon in clsHomes that contains p. A containing polygon accepted by
    ''' bWaiBaoPolygon is returned at once. Otherwise the last containing polygon's value is kept as
    ''' a fallback, and 0 comes back when no polygon contains p.
    ''' </summary>
    Private Function GetBanDeep(ByRef p As PointF) As Integer
      Dim ag As POLYEHOME
      For Each ag In Mdu_Data.clsHomes.arrPolyeHome
        If ag.OnPolygon(p) Then
          If bWaiBaoPolygon(ag) Then
            Return ag.iBanDeep
          Else
            GetBanDeep = ag.iBanDeep
          End If
        End If
      Next
    End Function
    ''' <summary>
    ''' Samples clsH's vertices and the midpoints between consecutive vertices, then tests them
    ''' against this object's boundary with Insidepolygon; the closing edge from last vertex to
    ''' first is not sampled. The flag is set when any sample gives 2 and is then inverted, so True
    ''' means no sample gave 2. Example: a triangle A, B, C is sampled at A, mid AB, B, mid BC and
    ''' C.
    ''' </summary>
    Private Function bWaiBaoPolygon(ByRef clsH As POLYEHOME) As Boolean
      bWaiBaoPolygon = False
      Dim clsP As New POLYEHOME
      Dim p0 As PointF
      Dim iLen As Integer
      Dim ii As Integer
      Dim iResult As Integer
      Dim arrP(), arrP0() As PointF
      clsH.GetPolygonPoints(arrP0, 2)
      clsP.arrObj = Me.arrPolyObj
      clsP.GetPolygonPoints(arrP, 2)
      iLen = arrP0.GetLength(0)

      bWaiBaoPolygon = False

      For i As Integer = 0 To iLen - 1
        p0 = arrP0(i)
        iResult = Insidepolygon(arrP, p0)

        If iResult = 2 Then bWaiBaoPolygon = True : Exit For
        If i < iLen - 1 Then
          p0.X = (arrP0(i).X + arrP0(i + 1).X) / 2
          p0.Y = (arrP0(i).Y + arrP0(i + 1).Y) / 2
          iResult = Insidepolygon(arrP, p0)

          If iResult = 2 Then bWaiBaoPolygon = True : Exit For
        End If
      Next
      If bWaiBaoPolygon Then bWaiBaoPolygon = False Else bWaiBaoPolygon = True

    End Function
    ''' <summary>
    ''' Sets sName from sGJNameFS unless that text is empty or "自动编号". In that case it takes the
    ''' smallest positive whole number that no cls_BuBanJin in Mdu_Data.arrGangJin already uses as a
    ''' numeric name, rescanning the list for each candidate. Example: names "1", "2", "4" and "A"
    ''' give "3".
    ''' </summary>
    Public Function GetGJNameCode() As String
        Dim s As String = Me.clsBuBanJinPara.sGJNameFS
        If s <> "自动编号" And s.Length > 0 Then
            Me.sName = s
        Else
            Dim iNo As Integer = 1
            Dim bFind As Boolean = False
            Do
                bFind = False
                Dim ag As Object
                For Each ag In Mdu_Data.arrGangJin
                    If ag.GetType Is GetType(cls_BuBanJin) Then
                        ' Val compares values, so a name such as "2.0" also blocks 2.
                        If IsNumeric(CType(ag, cls_BuBanJin).sName) Then
                            If Val(CType(ag, cls_BuBanJin).sName) = iNo Then
                                bFind = True
                            End If
                        End If
                    End If
                Next
                If bFind Then
                    iNo = iNo + 1
                Else
                    Exit Do
                End If
            Loop
            Me.sName = CStr(iNo)
        End If
        Return Me.sName
    End Function
    ''' <summary>
    ''' Value from CountAnchorLengLa for this grade and diameter and the shared iHunNiTuNo, in model
    ''' units; the end-length rules scale it by sngBiLiChi.
    ''' </summary>
    Public Function GetLA() As Integer
        Return CountAnchorLengLa(Me.iGrade, Me.sngDia, iHunNiTuNo)
    End Function
End Class
