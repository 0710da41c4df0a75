' Models a rectangular cutout that can be rotated about a base point and scaled. InforLines turns
' the start point, width, height and angle into a closed outline and two short marker lines, all
' rotated about OpHollow. The constructor with arguments calls InforLines. Scale, Draw and the hit
' and intersection tests all work on those derived points, so InforLines must run before any of
' them. OnMeF and OnMeRectangle also set DrawMode, which Draw reads to choose the selected or
' normal pen. The two OnInterp overloads return where a line or arc crosses the outline, and
' return nothing for cutouts at or below an area threshold.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D

<Serializable()> _
Public Class cls_RectHollow
    Inherits cls_Base
    Public HollowStartP As PointF       '开始点位置（未乘倍率、未算旋转角）
    Public HollowWidth As Long          '镂空的宽
    Public HollowHeigth As Long         '镂空的高
    Public RotateAngle As Single        '旋转的角度
    Public Dx As Integer            '旋转基点的偏移量
    Public Dy As Integer
    Public OpHollow As PointF           '旋转的基点(已乘倍率、已考虑层的偏移量)
    Public iNo As Integer           '序号，用于缓冲线的时候进行排序

    ''' <summary>
    ''' Closed outline built by InforLines: the pointLT corner, the start corner, the pointRB corner
    ''' and the fourth corner, with index 4 repeating index 0 so that consecutive pairs cover all
    ''' four edges.
    ''' </summary>
    Public mPoints() As PointF
    ''' <summary>
    ''' Two marker lines drawn inside the cutout; they are stored already rotated, so Draw only
    ''' offsets them.
    ''' </summary>
    Private L1 As LINESEG
    Private L2 As LINESEG

    ''' <summary>
    ''' Set by OnMeF and OnMeRectangle as a side effect of hit testing; Draw reads it to pick pen
    ''' colour and dash style.
    ''' </summary>
    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Normal

    ''' <summary>
    ''' Multiplies the derived, rotated geometry in place, while HollowWidth and HollowHeigth stay
    ''' unchanged. mPoints must already be built, since GetLength on an unassigned array throws.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        Dim I As Integer

        HollowStartP.X = HollowStartP.X * sgd
        HollowStartP.Y = HollowStartP.Y * sgd

        OpHollow.X = OpHollow.X * sgd
        OpHollow.Y = OpHollow.Y * sgd

        Call L1.Scale(sgd)
        Call L2.Scale(sgd)

        For I = 0 To mPoints.GetLength(0) - 1
            mPoints(I).X = mPoints(I).X * sgd
            mPoints(I).Y = mPoints(I).Y * sgd
        Next
    End Sub

    Public Sub New()

    End Sub

    Public Sub New(ByVal OP As PointF, _
                    ByVal pStart As PointF, _
                     ByVal W As Long, ByVal H As Long, ByVal Rotate As Single, _
                     ByVal idx As Integer, ByVal idy As Integer)
        OpHollow = OP
        HollowStartP = pStart
        HollowWidth = W
        HollowHeigth = H
        RotateAngle = Rotate
        Dx = idx
        Dy = idy

        ' Derived geometry is built at once; the parameterless constructor skips this, leaving
        ' mPoints unassigned until InforLines is called.
        InforLines()
    End Sub

    ''' <summary>
    ''' Rebuilds mPoints, L1 and L2 from the current start point, size, angle and base point,
    ''' placing each point unrotated first and then rotating it about OpHollow.
    ''' </summary>
    Public Sub InforLines()
        Dim p1 As PointF, p2 As PointF
        Dim pLT As PointF, pRB As PointF

        pLT = pointLT
        pRB = pointRB

        L1 = New LINESEG
        L2 = New LINESEG

        '生成4个点组成的区域
        ReDim Preserve mPoints(0)
        mPoints(0) = Rotate(OpHollow, pLT, RotateAngle)         '左上角
        ReDim Preserve mPoints(1)
        mPoints(1) = Rotate(OpHollow, New PointF(pLT.X, pRB.Y), RotateAngle)    '左下脚
        ' L1 starts at the start corner and L2 at the diagonally opposite corner, both kept
        ' unrotated until the end of the method.
        L1.s = New PointF(pLT.X, pRB.Y)
        ReDim Preserve mPoints(2)
        mPoints(2) = Rotate(OpHollow, pRB, RotateAngle)         '右下脚
        ReDim Preserve mPoints(3)
        mPoints(3) = Rotate(OpHollow, New PointF(pRB.X, pLT.Y), RotateAngle)        '右上脚
        L2.s = New PointF(pRB.X, pLT.Y)

        ReDim Preserve mPoints(4)
        mPoints(4) = mPoints(0)

        '生成两根线
        p1 = New PointF(pLT.X, pRB.Y)
        ' Both lines end at one shared inner point. Example: start (0,0), width 30, height 60,
        ' sngBiLiChi 1 gives pLT (0,60) and pRB (30,0), so p2 = (0+30/3, 60-60/3) = (10,40).
        ' Before rotation, L1 runs from (0,0) to (10,40) and L2 from (30,60) to (10,40).
        p2.X = p1.X + DistPtoP(p1, pRB) / 3
        p2.Y = pLT.Y - DistPtoP(pLT, New PointF(pLT.X, pRB.Y)) / 3
        L1.e.X = p2.X
        L1.e.Y = p2.Y
        ' Copied before rotation so both end points rotate from the same unrotated point.
        L2.e = L1.e
        L1.s = Rotate(OpHollow, L1.s, RotateAngle)
        L1.e = Rotate(OpHollow, L1.e, RotateAngle)
        L2.s = Rotate(OpHollow, L2.s, RotateAngle)
        L2.e = Rotate(OpHollow, L2.e, RotateAngle)
    End Sub

    Public Sub Draw(ByRef Grap As System.Drawing.Graphics, _
                        ByVal gSelMode As SelShowMode, _
                        ByVal x As Long, _
                        ByVal y As Long)
        Dim br As SolidBrush
        Dim drawPen As Pen
        Dim I As Integer
        Dim Pfrom As PointF, Pto As PointF

        ' Fewer than three points cannot form a polygon, so nothing is drawn.
        If mPoints.GetLength(0) < 3 Then
            Exit Sub
        End If

        Dim pTemp() As PointF
        ' Works on a copy so the stored outline is not shifted; X moves by -x and Y by +y, the
        ' same offset later applied to both marker lines.
        ReDim pTemp(0 To mPoints.GetLength(0) - 1)
        For I = 0 To mPoints.GetLength(0) - 1
            pTemp(I).X = mPoints(I).X - x
            pTemp(I).Y = mPoints(I).Y + y
        Next

        '封口的线用选择线的颜色
        drawPen = New Pen(clrHollowSelLineColor)
        ' Both modes use width 2; only colour and dash style differ.
        If Me.DrawMode = cls_Base.GraphicDrawMode.Selected Then
            drawPen.Color = clrHollowSelLineColor
            drawPen.DashStyle = HollowSelLineStyle
            drawPen.Width = 2
        Else
            drawPen.Color = clrHollowLineColor
            drawPen.DashStyle = DashStyle.Solid
            drawPen.Width = 2
        End If
        Grap.DrawPolygon(drawPen, pTemp)
        '填充颜色探
        br = New SolidBrush(Color.Black)
        ' The fill is painted after the outline, so it covers the inner half of the stroke; the
        ' marker lines come after the fill so they stay visible on the black area.
        Grap.FillPolygon(br, pTemp)
        br.Dispose()
        Pfrom.X = L1.s.X - x
        Pfrom.Y = L1.s.Y + y
        Pto.X = L1.e.X - x
        Pto.Y = L1.e.Y + y
        Grap.DrawLine(drawPen, Pfrom, Pto)
        Pfrom.X = L2.s.X - x
        Pfrom.Y = L2.s.Y + y
        Pto.X = L2.e.X - x
        Pto.Y = L2.e.Y + y
        Grap.DrawLine(drawPen, Pfrom, Pto)
        drawPen.Dispose()
    End Sub

    '判断鼠标点击的位置是否在矩形镂空区域内
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As cls_RectHollow

        Dim flag As Integer
        ' Only results 0 or 1 from Insidepolygon count as a hit; any other value resets DrawMode
        ' to Normal.
        flag = Insidepolygon(mPoints, aPos)

        If flag = 0 Or flag = 1 Then
            DrawMode = cls_Base.GraphicDrawMode.Selected
            Return Me
        Else
            DrawMode = cls_Base.GraphicDrawMode.Normal
            Return Nothing
        End If
    End Function

    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        Dim Aa As ArrayList, P As PointF
        Aa = New ArrayList
        ' This local L1 hides the field of the same name, so the marker line is untouched.
        Dim L1 As New LINESEG, l111 As New LINESEG, l112 As New LINESEG, L3 As New LINESEG

        ' Builds the rectangle's four edges as a chain starting at (X,Y), each starting where the
        ' previous one ends, with the last returning to (X,Y).
        l111.s.X = Rect.X
        l111.s.Y = Rect.Y
        l111.e.X = Rect.X + Rect.Width
        l111.e.Y = Rect.Y
        l112.s = l111.e
        l112.e.X = Rect.X + Rect.Width
        l112.e.Y = Rect.Y + Rect.Height
        L3.s = l112.e
        L3.e.X = Rect.X
        L3.e.Y = Rect.Y + Rect.Height
        Dim L4 As New LINESEG
        L4.s = L3.e
        L4.e = l111.s

        Dim Pointi As PointF
        Dim j As Integer
        '如果有一个点在矩形范围内
        For Each Pointi In mPoints
            If Rect.Contains(Pointi) Then
                Aa.Add(Me)
                DrawMode = cls_Base.GraphicDrawMode.Selected
                Return Aa
            End If
        Next

        ' Otherwise any crossing between a cutout edge and a box edge selects. A box lying wholly
        ' inside the cutout touches neither, so the cutout is left unselected and the list comes
        ' back empty.
        For j = 1 To mPoints.GetLength(0) - 1
            L1.s = mPoints(j - 1)
            L1.e = mPoints(j)
            '矩形与一些边有交点
            If Intersection(L1, l111, P) Then
                Aa.Add(Me)
                DrawMode = cls_Base.GraphicDrawMode.Selected
                Return Aa
            End If
            If Intersection(L1, l112, P) Then
                Aa.Add(Me)
                DrawMode = cls_Base.GraphicDrawMode.Selected
                Return Aa
            End If
            If Intersection(L1, L3, P) Then
                Aa.Add(Me)
                DrawMode = cls_Base.GraphicDrawMode.Selected
                Return Aa
            End If
            If Intersection(L1, L4, P) Then
                Aa.Add(Me)
                DrawMode = cls_Base.GraphicDrawMode.Selected
                Return Aa
            End If
        Next
        DrawMode = cls_Base.GraphicDrawMode.Normal
        Return Aa
    End Function

    Public Function OnInterp(ByVal L1 As LINESEG) As ArrayList
        Dim mL1 As LINESEG
        Dim sngArea As Single
        Dim I As Integer
        Dim IL As ArrayList, p As PointF
        Dim lL As Long

        IL = New ArrayList
        mL1 = New LINESEG

        lL = 1000000
        ' The area is divided by one million before the threshold check, so a 1000 by 1000 outline
        ' gives 1. At or below sgHollowMianJi the empty list is returned.
        sngArea = System.Math.Abs(Area_of_Polygon(mPoints) / lL)
        If sngArea <= cls_Base.sgHollowMianJi Then Return IL

        ' Runs over the four edges, adding each crossing point that Intersection writes into p.
        For I = 1 To mPoints.GetLength(0) - 1
            mL1.s = mPoints(I - 1)
            mL1.e = mPoints(I)
            '镂空和线进行求交
            If Intersection(mL1, L1, p) Then IL.Add(p)
        Next
        Return IL
    End Function
    Public Function OnInterp(ByVal Arc As ARCSEG) As ArrayList
        Dim p1 As PointF, p2 As PointF
        Dim flag As Integer, I As Integer
        Dim IL As ArrayList, Ls As LINESEG
        Dim lL As Long

        lL = 1000000
        Dim sngArea As Single
        sngArea = System.Math.Abs(Area_of_Polygon(mPoints) / lL)
        IL = New ArrayList
        If sngArea <= cls_Base.sgHollowMianJi Then Return IL

        Ls = New LINESEG
        For I = 1 To mPoints.GetLength(0) - 1
            Ls.s = mPoints(I - 1)
            Ls.e = mPoints(I)
            ' A result of 2 uses both p1 and p2, a result of 1 only p1, and any other value adds
            ' nothing; each candidate is kept only if OnArc accepts it.
            flag = ClPoint(Arc.pCenter, Arc.r, Ls, p1, p2)
            If flag = 2 Then
                If OnArc(Arc, p1) Then IL.Add(p1)
                If OnArc(Arc, p2) Then IL.Add(p2)
            ElseIf flag = 1 Then
                If OnArc(Arc, p1) Then IL.Add(p1)
            End If
        Next
        Return IL
    End Function

    Public ReadOnly Property pointLT() As PointF
        Get
            ' Keeps the start X and offsets Y by the height times sngBiLiChi, while pointRB
            ' offsets X by the width instead, so the two are diagonal corners.
            Dim p2 As PointF
            p2.X = HollowStartP.X
            p2.Y = HollowStartP.Y + HollowHeigth * sngBiLiChi
            Return p2
        End Get
    End Property
    Public ReadOnly Property pointRB() As PointF
        Get
            Dim p2 As PointF
            p2.X = HollowStartP.X + HollowWidth * sngBiLiChi
            p2.Y = HollowStartP.Y
            Return p2
        End Get
    End Property
End Class
