' Models one circular arc of a board drawing and derives two offset auxiliary arcs, Arc1 and Arc2,
' from a depth and an offset setting. CountAuxL12Dist turns the depth, offset and drawing scale
' into Arc1Dist and Arc2Dist, then CreateArc12 builds the auxiliary arcs around the same centre
' and copies this arc's BeginAngle and AngleLen onto them. ClearAux resets that state to "not
' computed". CountBeginAngleLen should therefore run before CreateArc12. CopyArc and Scale carry
' the arc, its collected intersection points and its auxiliary arcs and lines along. OnMeF and
' OnPointF hit-test a cursor position, using a tolerance that is divided by the view scale.
Imports System
Imports Microsoft.VisualBasic.compatibility
<Serializable()> _
Public Class ARCSEG : Inherits cls_Base
    Public pCenter As PointF    '圆心
    Public s As PointF     '起始点
    Public e As PointF     '终止点
    Public r As Single     '半径
    Public iNo As Integer
    Public BeginAngle As Single  '起始角度
    Public AngleLen As Single    '角度的长度
    ''' <summary>
    ''' Arc1 and Arc2 are created only by CreateArc12 and are set to Nothing whenever it cannot
    ''' place them.
    ''' </summary>
    Public Arc1 As ARCSEG ' 第一根圆弧
    Public Arc2 As ARCSEG  ' 第二根圆弧 用于下边线内圆和上边线外圆 ，作为直片的L1
    Public lines As LINESEG '作为直片构成线之一条直线
    Public linee As LINESEG '与line1相连接
    ''' <summary>
    ''' A value of -1 means the distance has not been computed yet; ClearAux restores it.
    ''' </summary>
    Public Arc1Dist As Single = -1
    Public Arc2Dist As Single = -1
    Public iZhiZhuoDeep As Integer  '直卓深度
    Public iPianXingDis As Integer '偏行距(点正，点反)
    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Normal
    ''' <summary>
    ''' Holds boxed PointF values; AddarrInterP keeps them at least 1 unit apart on some axis.
    ''' </summary>
    Public InterP As New ArrayList '交点信息
    Public ArcAngle As Single '线上时圆弧起始角度
    Public bse As Boolean '作圆时起始或终止，起为真
    Public bsP As PointF '该元素开始点 帮助使用者判断刀具走向的
    Public beP As PointF '该元素终止点
    Public iFlag As Integer
    ''' <summary>
    ''' Splits half the scaled depth into the two offsets, shifted in opposite directions by the
    ''' scaled offset distance, then rebuilds the auxiliary arcs from them.
    ''' </summary>
    Public Sub CountAuxL12Dist(ByVal scale As Single)
        ' With zero depth, the distances and any existing Arc1/Arc2 are left untouched.
        If (Me.iZhiZhuoDeep = 0) Then Exit Sub
        '如果偏行距为零
        If iPianXingDis = 0 Then
            Arc1Dist = scale * Me.iZhiZhuoDeep / 2
            Arc2Dist = Arc1Dist
        Else '不为零
            Dim deltaDist, delta As Single
            deltaDist = scale * iPianXingDis
            delta = scale * iZhiZhuoDeep / 2
            ' Example: scale 2, depth 10, offset 3 gives delta 10 and deltaDist 6, so TempZZ1
            ' yields 16/4 and any other mode yields 4/16.
            If Me.DrawMode = GraphicDrawMode.TempZZ1 Then
                Arc1Dist = delta + deltaDist
                Arc2Dist = delta - deltaDist
                ' Only the side reduced by the offset can reach zero or below, so only that side
                ' is clamped to 1 here.
                If Arc2Dist <= 0 Then Arc2Dist = 1
            Else
                Arc1Dist = delta - deltaDist
                Arc2Dist = delta + deltaDist
                If Arc1Dist <= 0 Then Arc1Dist = 1
            End If
           
        End If
       
        Me.CreateArc12()
    End Sub
    ''' <summary>
    ''' Puts the arc back to the state before CountAuxL12Dist, so CreateArc12 must not run again
    ''' until the distances are recomputed.
    ''' </summary>
    Public Sub ClearAux()
        Arc1 = Nothing
        Arc2 = Nothing
        lines = Nothing
        linee = Nothing
        Arc1Dist = -1
        Arc2Dist = -1
        iZhiZhuoDeep = 0
        iPianXingDis = 0
    End Sub

    ''' <summary>
    ''' ByRef lets a Nothing target be replaced by a new instance that the caller then sees.
    ''' </summary>
    Public Sub CopyArc(ByRef Arc As ARCSEG)
        If Arc Is Nothing Then Arc = New ARCSEG
        Arc.s = Me.s
        Arc.e = Me.e
        Arc.DrawMode = Me.DrawMode
        Arc.r = Me.r

        Arc.pCenter = Me.pCenter
        Arc.BeginAngle = Me.BeginAngle
        Arc.AngleLen = Me.AngleLen

        Dim tempP As PointF
        ' The points are appended, so copying into an existing target that already has points
        ' accumulates them.
        For Each tempP In InterP
            Arc.InterP.Add(tempP)
        Next
        ' The target's own field is passed ByRef, so a missing Arc1 or Arc2 on the target is
        ' created by the nested CopyArc.
        If Me.Arc1 Is Nothing = False Then Me.Arc1.CopyArc(Arc.Arc1)

        If Me.Arc2 Is Nothing = False Then Me.Arc2.CopyArc(Arc.Arc2)

        If Me.linee Is Nothing = False Then Me.linee.CopyLine(Arc.linee)
        If Me.lines Is Nothing = False Then Me.lines.CopyLine(Arc.lines)

        Arc.Arc1Dist = Me.Arc1Dist
        Arc.Arc2Dist = Me.Arc2Dist
        Arc.ArcAngle = Me.ArcAngle
        Arc.bse = Me.bse
        Arc.bsP = Me.bsP
        Arc.beP = Me.beP
    End Sub

    ''' <summary>
    ''' Multiplies every coordinate and radius by sgd; the angles are left alone because uniform
    ''' scaling keeps them.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        'xy 
        s.X = s.X * sgd
        s.Y = s.Y * sgd
        e.X = e.X * sgd
        e.Y = e.Y * sgd
        pCenter.X = pCenter.X * sgd
        pCenter.Y = pCenter.Y * sgd
        r = r * sgd
        bsP.X = bsP.X * sgd
        bsP.Y = bsP.Y * sgd
        beP.X = beP.X * sgd
        beP.Y = beP.Y * sgd
        ' PointF is a structure boxed inside the ArrayList, so each point is unboxed, changed and
        ' written back into its slot.
        For i As Integer = 0 To InterP.Count - 1
            Dim tempP As PointF = CType(InterP(i), PointF)
            tempP.X = tempP.X * sgd
            tempP.Y = tempP.Y * sgd
            InterP(i) = tempP
        Next
        ' For the auxiliary arcs only the endpoints, centre and radius are multiplied.
        If Arc1 Is Nothing = False Then
            Arc1.s.X = Arc1.s.X * sgd
            Arc1.s.Y = Arc1.s.Y * sgd
            Arc1.e.X = Arc1.e.X * sgd
            Arc1.e.Y = Arc1.e.Y * sgd
            Arc1.beP.X = Arc1.beP.X * sgd
            Arc1.beP.Y = Arc1.beP.Y * sgd
            Arc1.bsP.X = Arc1.bsP.X * sgd
            Arc1.bsP.Y = Arc1.bsP.Y * sgd
            Arc1.pCenter.X = Arc1.pCenter.X * sgd
            Arc1.pCenter.Y = Arc1.pCenter.Y * sgd
            Arc1.r = Arc1.r * sgd
        End If
        If Arc2 Is Nothing = False Then
           
            Arc2.s.X = Arc2.s.X * sgd
            Arc2.s.Y = Arc2.s.Y * sgd
            Arc2.e.X = Arc2.e.X * sgd
            Arc2.e.Y = Arc2.e.Y * sgd
            Arc2.beP.X = Arc2.beP.X * sgd
            Arc2.beP.Y = Arc2.beP.Y * sgd
            Arc2.bsP.X = Arc2.bsP.X * sgd
            Arc2.bsP.Y = Arc2.bsP.Y * sgd
            Arc2.pCenter.X = Arc2.pCenter.X * sgd
            Arc2.pCenter.Y = Arc2.pCenter.Y * sgd
            Arc2.r = Arc2.r * sgd
        End If


        If lines Is Nothing = False Then
            lines.s.X = lines.s.X * sgd
            lines.s.Y = lines.s.Y * sgd
            lines.e.X = lines.e.X * sgd
            lines.e.Y = lines.e.Y * sgd
        End If

        If linee Is Nothing = False Then
            linee.s.X = linee.s.X * sgd
            linee.s.Y = linee.s.Y * sgd
            linee.e.X = linee.e.X * sgd
            linee.e.Y = linee.e.Y * sgd
        End If

    End Sub

    ''' <summary>
    ''' Returns the live list itself, so a caller that changes it changes this arc.
    ''' </summary>
    Public ReadOnly Property GetarrInterP() As ArrayList
        Get
            Return InterP
        End Get
    End Property
    ''' <summary>
    ''' Treats a point within 1 unit on both axes of a stored point as a duplicate: with (10,10)
    ''' stored, (10.8,9.5) is skipped but (11.5,10) is added.
    ''' </summary>
    Public Sub AddarrInterP(ByVal p As PointF)
        Dim tempP As PointF
        For Each tempP In InterP
            If Math.Abs(tempP.X - p.X) <= 1 And Math.Abs(tempP.Y - p.Y) <= 1 Then Exit Sub
        Next
        InterP.Add(p)
    End Sub

    '该函数计算出圆弧的起始角和张角
    Public Sub CountBeginAngleLen()
        ' AngleLen is the end angle minus the start angle, both measured about pCenter.
        Me.BeginAngle = GetAngleBegin(Me.pCenter, Me.s)
        Me.AngleLen = GetAngleEnd(Me.pCenter, Me.s, Me.e) - Me.BeginAngle

    End Sub
    '第一部分 初次定位圆弧计算开始角度，同线的计算和画法一样
    ' //线上的第一段或最后一段圆弧
    Public Sub CountIniterArcAngle(ByVal o As PointF, ByVal r1 As Single) 'igBasePointZhuoYuan
        ' Runs only after CreateArc12 has produced both auxiliary arcs.
        If (Me.Arc1 Is Nothing = True) Or (Me.Arc2 Is Nothing = True) Then Exit Sub
        '   //first:求该圆弧角点与基准点交点
        Dim iresult As Integer
        Dim ip1, ip2 As PointF
        iresult = c2point(o, r1, Me.pCenter, Me.r, ip1, ip2)
        '如果有交点
        If iresult >= 1 Then
            ' ip1 wins when both crossings lie on the arc; if neither does, ArcAngle keeps its
            ' previous value.
            If Me.OnArc(Me, ip1) = True Then
                Me.ArcAngle = GetAngleBegin(o, ip1)
            Else
                If Me.OnArc(Me, ip2) = True Then Me.ArcAngle = GetAngleBegin(o, ip2)
            End If
        End If
        '圆弧不在线上 算出起始角度和叫偏移量
        If Me.bse = True Then
            Me.lines = Nothing
        Else
            Me.linee = Nothing
        End If
    End Sub
    '第二部分        '曲面上的第一根交线的上端，计算圆弧的起始角，
    Public Sub CountZhouXianArcAngle(ByVal o As PointF, ByVal r1 As Single) 'igBasePointZhuoYuan
        ' r1 is ByVal, so the one-unit enlargement of the circle stays local.
        r1 += 1
        '   //first:求该圆弧角点与基准点交点
        Dim iresult As Integer
        Dim ip1, ip2 As PointF
        iresult = c2point(o, r1, Me.pCenter, Me.r, ip1, ip2)
        '如果有交点
        If iresult >= 1 Then
            If Me.OnArc(Me, ip1) = True Then
                Me.ArcAngle = GetAngleBegin(o, ip1)
            Else
                If Me.OnArc(Me, ip2) = True Then Me.ArcAngle = GetAngleBegin(o, ip2)
            End If
        End If
    End Sub
    '=============================================================================
    Public Sub CreateArc12()
        ' Clearing first means any early Exit Sub below leaves the arc with no auxiliary arcs, not
        ' stale ones.
        Arc1 = Nothing : Arc2 = Nothing
        Dim CenterArc As New ARCSEG
        CenterArc.pCenter = Me.pCenter
        CenterArc.r = Me.r
        Dim iresult1 As Integer
        Dim iresult3 As Integer
        '第一步：求外边一根辅助线上的两点（1.旋转前的一个点，2.旋转后的另一点）
        ' //求直线的第一部分
        Dim inp, inn As PointF
        Dim inp1, inn1 As PointF
        ' When the start and end coincide, both crossings around the single endpoint are used as
        ' the two anchors.
        If Me.s.X = Me.e.X And Me.s.Y = Me.e.Y Then
            iresult3 = c2point(Me.pCenter, Me.r, Me.s, Me.Arc1Dist, inp1, inn1)
            If iresult3 <> 0 Then
                If iresult3 = 2 Then
                    '旋转
                    Dim fp1 As PointF = Rotate(Me.s, inp1, 90)
                    Dim fp2 As PointF = Rotate(Me.e, inn1, 270)
                    Arc1 = New ARCSEG
                    Arc1.s = fp1
                    Arc1.e = fp2
                    Arc1.bsP = fp1 : Arc1.beP = fp2
                    ' The radius is rounded to one decimal, for example 52.347 becomes 52.3.
                    Arc1.r = CSng(DistPtoP(Me.pCenter, fp1).ToString("0.0"))
                    Arc1.pCenter = Me.pCenter
                    Arc1.BeginAngle = Me.BeginAngle
                    Arc1.AngleLen = Me.AngleLen
                End If
            End If
            iresult3 = c2point(Me.pCenter, Me.r, Me.s, Me.Arc2Dist, inp1, inn1)
            If iresult3 <> 0 Then
                If iresult3 = 2 Then
                    '旋转
                    Dim fp1 As PointF = Rotate(Me.s, inp1, 270)
                    Dim fp2 As PointF = Rotate(Me.e, inn1, 90)
                    Arc2 = New ARCSEG
                    Arc2.s = fp1
                    Arc2.e = fp2
                    Arc2.bsP = fp1 : Arc2.beP = fp2
                    Arc2.r = CSng(DistPtoP(Me.pCenter, fp1).ToString("0.0"))
                    Arc2.pCenter = Me.pCenter
                    Arc2.BeginAngle = Me.BeginAngle
                    Arc2.AngleLen = Me.AngleLen
                End If
            End If
        Else
            ' In the open-arc case, each endpoint gets its own crossing at distance Arc1Dist.
            iresult3 = c2point(Me.pCenter, Me.r, Me.s, Me.Arc1Dist, inp1, inn1)
            iresult1 = c2point(Me.pCenter, Me.r, Me.e, Me.Arc1Dist, inp, inn)
            If iresult3 <> 0 And iresult1 <> 0 Then
                If iresult3 = 2 And iresult1 = 2 Then
                    ' Keeps whichever crossing lies on this arc; if neither does, the whole Sub
                    ' exits, so Arc2 is skipped too.
                    If Me.OnArc(Me, inp1) = True Then
                    ElseIf Me.OnArc(Me, inn1) = True Then
                        inp1 = inn1
                    Else
                        Exit Sub
                    End If

                    If Me.OnArc(Me, inp) = True Then
                    ElseIf Me.OnArc(Me, inn) = True Then
                        inp = inn
                    Else
                        Exit Sub
                    End If

                    Dim fp1 As PointF = Rotate(Me.s, inp1, 90)
                    Dim fp2 As PointF = Rotate(Me.e, inp, 270)
                    Arc1 = New ARCSEG
                    Arc1.s = fp1
                    Arc1.e = fp2
                    Arc1.bsP = fp1 : Arc1.beP = fp2
                    Arc1.r = CSng(DistPtoP(Me.pCenter, fp1).ToString("0.0"))
                    Arc1.pCenter = Me.pCenter
                    Arc1.BeginAngle = Me.BeginAngle
                    Arc1.AngleLen = Me.AngleLen

                ElseIf iresult3 = 1 And iresult1 = 1 Then
                    Dim fp1 As PointF = Rotate(Me.s, inp1, 90)
                    Dim fp2 As PointF = Rotate(Me.e, inp, 270)
                    Arc1 = New ARCSEG
                    Arc1.s = fp1
                    Arc1.e = fp2
                    Arc1.bsP = fp1 : Arc1.beP = fp2
                    Arc1.r = CSng(DistPtoP(Me.pCenter, fp1).ToString("0.0"))
                    Arc1.pCenter = Me.pCenter
                    Arc1.BeginAngle = Me.BeginAngle
                    Arc1.AngleLen = Me.AngleLen
                End If
            End If
            ' Arc2 repeats the procedure with Arc2Dist and the mirrored rotation angles.
            iresult3 = c2point(Me.pCenter, Me.r, Me.s, Me.Arc2Dist, inp1, inn1)
            iresult1 = c2point(Me.pCenter, Me.r, Me.e, Me.Arc2Dist, inp, inn)
            If iresult3 <> 0 And iresult1 <> 0 Then
                If iresult3 = 2 And iresult1 = 2 Then
                    If Me.OnArc(Me, inp1) = True Then
                    ElseIf Me.OnArc(Me, inn1) = True Then
                        inp1 = inn1
                    Else
                        Exit Sub
                    End If

                    If Me.OnArc(Me, inp) = True Then
                    ElseIf Me.OnArc(Me, inn) = True Then
                        inp = inn
                    Else
                        Exit Sub
                    End If
                    Dim fp1 As PointF = Rotate(Me.s, inp1, 270)
                    Dim fp2 As PointF = Rotate(Me.e, inp, 90)
                    Arc2 = New ARCSEG
                    Arc2.s = fp1
                    Arc2.e = fp2
                    Arc2.bsP = fp1 : Arc2.beP = fp2
                    Arc2.r = CSng(DistPtoP(Me.pCenter, fp1).ToString("0.0"))
                    Arc2.pCenter = Me.pCenter
                    Arc2.BeginAngle = Me.BeginAngle
                    Arc2.AngleLen = Me.AngleLen
                ElseIf iresult3 = 1 And iresult1 = 1 Then
                    Dim fp1 As PointF = Rotate(Me.s, inp1, 270)
                    Dim fp2 As PointF = Rotate(Me.e, inp, 90)
                    Arc2 = New ARCSEG
                    Arc2.s = fp1
                    Arc2.e = fp2
                    Arc2.bsP = fp1 : Arc2.beP = fp2
                    Arc2.r = CSng(DistPtoP(Me.pCenter, fp1).ToString("0.0"))
                    Arc2.pCenter = Me.pCenter
                    Arc2.BeginAngle = Me.BeginAngle
                    Arc2.AngleLen = Me.AngleLen
                End If
            End If
        End If
        '第二步：利用根据旋转前的点求其交点
        '第三部步：得到两条辅助线(求辅助线是同一元素，中心点，半径，所以旋转后的点的半径可以得到）
    End Sub
  
    ''' <summary>
    ''' Probes with a short horizontal segment (tmp) and then a vertical one (Horizon) through aPos,
    ''' and snaps aPos to the first crossing that lies on the arc; the InterP parameter hides the
    ''' field of the same name.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single, ByRef InterP As PointF) As Boolean '需要用户给出 == 一条圆弧
        Dim tmp As New LINESEG
        ' The probe half-length shrinks in model units as sngScale grows; for example, sngScale 2
        ' gives probes running from x-2 to x+2.
        Dim sgd As Single = 4 / sngScale

        tmp.s.X = aPos.X - sgd
        tmp.s.Y = aPos.Y
        tmp.e.X = aPos.X + sgd
        tmp.e.Y = aPos.Y

        Dim Horizon As New LINESEG
        Horizon.s.X = aPos.X
        Horizon.s.Y = aPos.Y - sgd
        Horizon.e.X = aPos.X
        Horizon.e.Y = aPos.Y + sgd


        Dim ip1, ip2 As PointF '如果有交
        Dim iresult As Integer
        iresult = ClPoint(Me.pCenter, r, tmp, ip1, ip2)
        ' False converts to 0 here, so this branch is the no-crossing case.
        If iresult = False Then

        ElseIf iresult = 1 Then
            If Me.OnArc(Me, ip1) = True Then
                InterP = ip1
                aPos = InterP
                Return True
            End If
        Else
            If Me.OnArc(Me, ip1) = True Then
                InterP = ip1
                aPos = InterP
                Return True
            End If
            If Me.OnArc(Me, ip2) = True Then
                InterP = ip2
                aPos = InterP
                Return True
            End If
        End If


        ' The vertical probe is tried only when the horizontal one found nothing on the arc.
        iresult = ClPoint(Me.pCenter, r, Horizon, ip1, ip2)
        If iresult = False Then

        ElseIf iresult = 1 Then
            If Me.OnArc(Me, ip1) = True Then
                InterP = ip1
                aPos = InterP
                Return True
            End If
        Else
            If Me.OnArc(Me, ip1) = True Then
                InterP = ip1
                aPos = InterP
                Return True
            End If
            If Me.OnArc(Me, ip2) = True Then
                InterP = ip2
                aPos = InterP
                Return True
            End If
        End If
        Return False
    End Function

  

    ''' <summary>
    ''' Snaps aPos to s or e when it falls in a 10/sngScale square centred on that endpoint; with
    ''' scale 1 and s at (100,100), x must be in 95..105.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean
        Dim sgd As Single = 5 / sngScale
        Dim sgd2 As Single
        sgd2 = 10 / sngScale
        Dim rectg1 As RectangleF
        rectg1 = New RectangleF(s.X - sgd, s.Y - sgd, sgd2, sgd2)
        ' s is tested first, so on a very short arc a point inside both squares snaps to the
        ' start.
        If rectg1.Contains(aPos) Then
            aPos = s
            Return True
        End If
        Dim rectg2 As New RectangleF(e.X - sgd, e.Y - sgd, sgd2, sgd2)
        If rectg2.Contains(aPos) Then
            aPos = e
            Return True
        End If
        Return False
    End Function
End Class
