''' <summary>
''' Models one straight segment of a board drawing together with its implicit equation a·x+b·y+c=0
''' and two offset auxiliary lines, line1 and line2. CountAuxL12Dist turns depth, offset and view
''' scale into L1Dist and L2Dist and then calls CreateLine12, which builds each auxiliary line from
''' rotated crossings at both endpoints. ClearAux resets that state. MakeLine must be rerun whenever
''' s or e change, including after Scale, because nothing else updates a, b and c. Hit testing
''' through OnMeF and OnPointF works the same way as for arcs, with tolerances divided by the view
''' scale.
''' </summary>
<Serializable()> _
Public Class LINESEG

    Inherits cls_Base
    '线段信息
    Public s As PointF '起始点
    Public e As PointF '终止点
    Public iNo As Integer '线段编号
    Public line1 As LINESEG
    Public line2 As LINESEG
    Public lines As LINESEG '作为直片构成线之一条直线
    Public linee As LINESEG '与line1相连接
    ''' <summary>
    ''' A value of -1 means not computed; ClearAux restores it.
    ''' </summary>
    Public L1Dist As Single = -1
    Public L2Dist As Single = -1
    Public iZhiZhuoDeep As Integer  '直卓深度
    Public iPianXingDis As Integer '偏行距(点正，点反)
    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Normal
    Public a, b, c As Single '线段直线方程   ax+by+c=0 '只用于线段
    Public InterP As New ArrayList '交点信息
    Public lineAngle As Single '成圆时起始角度
    Public bse As Boolean '作圆时起始或终止，起为真
    Public bsP As PointF '该元素开始点 帮助使用者判断刀具走向的
    Public beP As PointF '该元素终止点
    Public iFlag As Integer
    '计算辅助线１２的确切距离,适用于曲面
    Public Sub CountAuxL12Dist(ByVal scale As Single)
        If (Me.iZhiZhuoDeep = 0) Then Exit Sub
        '如果偏行距为零
        If iPianXingDis = 0 Then
            L1Dist = scale * iZhiZhuoDeep / 2
            L2Dist = L1Dist
        Else '不为零
            Dim deltaDist, delta As Single
            deltaDist = scale * iPianXingDis
            delta = scale * iZhiZhuoDeep / 2
            ' With scale 1, depth 4 and offset 3, delta is 2 and deltaDist is 3, so TempZZ1 gives
            ' 5 and -1; the -1 is then clamped to 1.
            If Me.DrawMode = GraphicDrawMode.TempZZ1 Then
                L1Dist = delta + deltaDist
                L2Dist = delta - deltaDist
            Else
                L1Dist = delta - deltaDist
                L2Dist = delta + deltaDist
            End If
            ' Both distances are clamped here, since either one can fall to zero or below
            ' depending on the mode.
            If L1Dist <= 0 Then L1Dist = 1
            If L2Dist <= 0 Then L2Dist = 1
        End If
        '计算辅助线
        Me.CreateLine12()
    End Sub


    '清除辅助线等信息
    Public Sub ClearAux()
        line1 = Nothing
        line2 = Nothing
        lines = Nothing
        linee = Nothing
        L1Dist = -1
        L2Dist = -1
        iZhiZhuoDeep = 0
        iPianXingDis = 0
    End Sub

    ''' <summary>
    ''' Unlike CopyArc, this also copies the number, depth, offset and flag fields.
    ''' </summary>
    Public Sub CopyLine(ByRef L As LINESEG)
        If L Is Nothing Then L = New LINESEG
        L.s = s
        L.e = e
        L.DrawMode = DrawMode
        L.a = a
        L.b = b
        L.c = c
        Dim tempP As PointF
        For Each tempP In InterP
            L.InterP.Add(tempP)
        Next
        If line1 Is Nothing = False Then line1.CopyLine(L.line1)
        If line2 Is Nothing = False Then line2.CopyLine(L.line2)
        If linee Is Nothing = False Then linee.CopyLine(L.linee)
        If lines Is Nothing = False Then lines.CopyLine(L.lines)
        L.L1Dist = L1Dist
        L.L2Dist = L2Dist
        L.lineAngle = lineAngle
        L.bse = bse
        L.bsP = bsP
        L.beP = beP
        L.iNo = iNo
        L.iZhiZhuoDeep = iZhiZhuoDeep
        L.iPianXingDis = iPianXingDis
        L.iFlag = iFlag
    End Sub

    ''' <summary>
    ''' a, b and c are left unchanged, so they describe the unscaled line until MakeLine runs again.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        'xy
        s.X = s.X * sgd
        s.Y = s.Y * sgd
        e.X = e.X * sgd
        e.Y = e.Y * sgd
        bsP.X = bsP.X * sgd
        bsP.Y = bsP.Y * sgd
        beP.X = beP.X * sgd
        beP.Y = beP.Y * sgd
        For i As Integer = 0 To InterP.Count - 1
            Dim tempP As PointF = CType(InterP(i), PointF)
            tempP.X = tempP.X * sgd
            tempP.Y = tempP.Y * sgd
            InterP(i) = tempP
        Next
        If line1 Is Nothing = False Then
            line1.s.X = line1.s.X * sgd
            line1.s.Y = line1.s.Y * sgd
            line1.e.X = line1.e.X * sgd
            line1.e.Y = line1.e.Y * sgd
            line1.beP.X = line1.beP.X * sgd
            line1.beP.Y = line1.beP.Y * sgd
            line1.bsP.X = line1.bsP.X * sgd
            line1.bsP.Y = line1.bsP.Y * sgd
        End If
        If line2 Is Nothing = False Then
            line2.s.X = line2.s.X * sgd
            line2.s.Y = line2.s.Y * sgd
            line2.e.X = line2.e.X * sgd
            line2.e.Y = line2.e.Y * sgd
            line2.beP.X = line2.beP.X * sgd
            line2.beP.Y = line2.beP.Y * sgd
            line2.bsP.X = line2.bsP.X * sgd
            line2.bsP.Y = line2.bsP.Y * sgd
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

    Public ReadOnly Property GetarrInterP() As ArrayList
        Get
            Return InterP
        End Get
    End Property
    ''' <summary>
    ''' Skips a point lying within 1 unit on both axes of one already stored.
    ''' </summary>
    Public Sub AddarrInterP(ByVal p As PointF)
        Dim tempP As PointF
        For Each tempP In InterP
            If Math.Abs(tempP.X - p.X) <= 1 And Math.Abs(tempP.Y - p.Y) <= 1 Then Exit Sub
        Next
        InterP.Add(p)
    End Sub

    '计算线段a,b,c; //线段直线方程   ax+by+c=0 '只用于线段
    Public Sub MakeLine()
        ' Keeps a non-negative by flipping the signs of the whole equation. Example: s=(0,2),
        ' e=(4,0) gives a=2, b=4, c=-8, and both points satisfy 2x+4y-8=0.
        a = 0
        b = 0
        c = 0
        Dim iFlag As Integer = 1
        a = e.Y - s.Y
        If a < 0 Then
            iFlag = -1
            a = iFlag * a
        End If
        b = iFlag * (s.X - e.X)
        c = iFlag * ((s.Y * e.X) - (s.X * e.Y))
        ' Near-zero a or b is snapped to exactly 0 so that horizontal and vertical lines compare
        ' exactly; c is not snapped.
        If Math.Abs(a) <= 0.0001 Then a = 0
        If Math.Abs(b) <= 0.0001 Then b = 0
    End Sub

    '线上的第一段或最后一段圆弧
    Public Sub CountIniterArcAngle(ByVal o As PointF, ByVal r As Single)
        ' Requires both auxiliary lines to exist, then records the angle about o at which this
        ' segment meets the circle of radius r.
        If (Me.line1 Is Nothing = True) Or (Me.line2 Is Nothing = True) Then Exit Sub
        Dim iresult As Integer
        Dim ip1, ip2 As PointF
        '如果有交点
        iresult = ClPoint(o, r, Me, ip1, ip2)
        ' lineAngle is set only for exactly one crossing; two crossings or none leave it
        ' unchanged.
        If iresult = 1 Then
            Me.lineAngle = GetAngleBegin(o, ip1)
        End If
        '圆弧不在线上
        '算出起始角度和叫偏移量
        If Me.bse = True Then
            Me.lines = Nothing
        Else
            Me.linee = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same angle update as above, without the auxiliary-line precondition or the dropping of a
    ''' connecting line.
    ''' </summary>
    Public Sub CountZhouXianArcAngle(ByVal o As PointF, ByVal r As Single) 'igBasePointZhuoYuan
        Dim iresult As Integer
        Dim ip1, ip2 As PointF
        '如果有交
        iresult = ClPoint(o, r, Me, ip1, ip2)
        If iresult = 1 Then
            Me.lineAngle = GetAngleBegin(o, ip1)
        End If
    End Sub

    '该函数根据当前直片对象的L1,L2求出两条辅助线对象Line1,Line2所构成的线后再由这两条辅助线对象的L1,L2求出下一条辅助线的距离（2003-7-31）
    Public Sub CreateLine12()
        ' Requires L1Dist and L2Dist from CountAuxL12Dist; with the default -1 no usable circles
        ' exist.
        line1 = Nothing : line2 = Nothing
        Dim iresult1 As Integer
        Dim iresult3 As Integer
        '求里面一根
        Dim templine As New LINESEG
        templine.s = Me.s
        templine.e = Me.e
        '求直线的第一部分
        Dim inp, inn As PointF
        Dim inp1, inn1 As PointF
        iresult1 = ClPoint(Me.s, L1Dist, templine, inp, inn)
        iresult3 = ClPoint(Me.e, L1Dist, templine, inp1, inn1)
        If iresult1 <> 0 And iresult3 <> 0 Then
            ' Only when each endpoint circle reports exactly one crossing is line1 built, from the
            ' crossings rotated 90 at s and 270 at e.
            If iresult1 = 1 And iresult3 = 1 Then
                '旋转
                Dim fp1 As PointF = Rotate(s, inp, 90)
                Dim fp2 As PointF = Rotate(e, inp1, 270)
                line1 = New LINESEG
                line1.s = fp1
                line1.e = fp2
                line1.bsP = fp1 : line1.beP = fp2
            End If
        End If
        '求直线的第二部分
        iresult1 = ClPoint(Me.s, Me.L2Dist, templine, inp, inn)
        iresult3 = ClPoint(Me.e, Me.L2Dist, templine, inp1, inn1)
        If iresult1 <> 0 And iresult3 <> 0 Then
            If iresult1 = 1 And iresult3 = 1 Then
                '旋转
                Dim fp1 As PointF = Rotate(s, inp, 270)
                Dim fp2 As PointF = Rotate(e, inp1, 90)
                line2 = New LINESEG
                line2.s = fp1
                line2.e = fp2
                line2.bsP = fp1 : line2.beP = fp2
            End If
        End If
    End Sub

    '线段上的点
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single, ByRef InterP As PointF) As Boolean '需要用户给出 == 一段线
        ' Tests a short horizontal probe and then a vertical probe, each 4/sngScale on either side
        ' of aPos, against a copy of this segment's endpoints, and snaps aPos to the first
        ' intersection found.
        Dim smallLine As New LINESEG
        Dim tmp As New LINESEG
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
        smallLine.s = Me.s
        smallLine.e = Me.e

        If Intersection(smallLine, tmp, InterP) Then
            aPos = InterP
            Return True
        ElseIf Intersection(smallLine, Horizon, InterP) Then
            aPos = InterP
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Endpoint snap with a square of 10/sngScale centred on s, then on e; s takes priority when
    ''' the squares overlap.
    ''' </summary>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean
        Dim sgd As Single = 5 / sngScale
        Dim sgd2 As Single
        sgd2 = 10 / sngScale
        Dim rectg1 As RectangleF
        rectg1 = New RectangleF(s.X - sgd, s.Y - sgd, sgd2, sgd2)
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
