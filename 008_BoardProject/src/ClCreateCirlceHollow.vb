''' <summary>
''' Turns mouse clicks on the drawing board into hollows, and draws each one as a filled circle with
''' two marker segments. cls_CreateCirlceHollow reads radius, rotation and offset from the
''' frmCircleHollow dialog. It previews a cls_CirlceHollow on MouseMove and stores it in clsHollows
''' on LButtonDown. When the dialog's ckAllHollow box is checked, it wraps the polygon under the
''' cursor in a cls_PolygonHollow instead. cls_CirlceHollow builds its circle and segments in
''' InforLines, then answers hit, rectangle and intersection queries; those queries set DrawMode,
''' which Draw reads to choose its pen.
''' </summary>
<Serializable()> _
Public Class cls_CreateCirlceHollow
    Inherits cls_Base

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Commits one hollow per click, using the same dialog values and geometry as the MouseMove
    ''' preview, so what was previewed is what gets stored.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim sgh As Single
        Dim sgrotate As Single
        Dim sgdx, sgdy As Single
        Dim sgxd, sgyd As Single
        Dim ppc As New System.Drawing.PointF
        Dim mArc As cls_CirlceHollow
        Dim mTuyuan As cls_PolygonHollow

        ' With ckAllHollow unchecked, a circle hollow is placed only when the click lands on a
        ' shape point; clicks anywhere else do nothing.
        If (frmCircleHollow.ckAllHollow.Checked = False) Then

            If (OnTuYuanPointF(aPos, sngScale) Is Nothing = False) Then
                sgh = Val(frmCircleHollow.txtHollowR.Text)
                sgrotate = Val(frmCircleHollow.txtRotate.Text)
                sgdx = Val(frmCircleHollow.txtDx.Text)
                sgdy = Val(frmCircleHollow.txtDy.Text)
                ' Dialog offsets are in drawing units and are scaled by sngBiLiChi into board
                ' coordinates: with aPos (100, 50), Dx 2, Dy -1 and sngBiLiChi 10, ppc becomes
                ' (120, 40).
                sgxd = sgdx * sngBiLiChi
                sgyd = sgdy * sngBiLiChi

                ppc.X = aPos.X + sgxd
                ppc.Y = aPos.Y + sgyd
                mArc = New cls_CirlceHollow(aPos, ppc, sgh, sgrotate, sgdx, sgdy)
                mArc.Draw(g, cls_Base.SelShowMode.AllYiZhi, X, Y)
                ' Only here does the hollow enter clsHollows; MouseMove builds the same object but
                ' discards it.
                clsHollows.AddHollows(mArc)
            End If
        Else
            ' With ckAllHollow checked, the whole polygon found under the cursor becomes a hollow
            ' and is added to clsTuYuans.arrTuYuans rather than clsHollows.
            Dim tyy As POLYEHOME
            tyy = Me.OnPolygonHome(aPos)
            If Not (tyy Is Nothing) Then
                mTuyuan = New cls_PolygonHollow(tyy.arrObj)
                clsTuYuans.arrTuYuans.Add(mTuyuan)
            End If
        End If

    End Sub

    '1:绘制图形
    Public Sub MouseMove(ByRef picDrawBoard As Windows.Forms.PictureBox, ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim sgh As Single
        Dim sgrotate As Single
        Dim sgdx, sgdy As Single
        Dim sgxd, sgyd As Single
        Dim ppc As New System.Drawing.PointF
        Dim mArc As cls_CirlceHollow
        Dim mTuyuan As cls_PolygonHollow

        ' Refreshing first wipes the previous frame's preview, so each move shows only the current
        ' candidate.
        picDrawBoard.Refresh()
        If (frmCircleHollow.ckAllHollow.Checked = False) Then


            If (OnTuYuanPointF(aPos, sngScale) Is Nothing = False) Then
                ' Marks the snapped shape point before drawing the candidate circle over it.
                FillOnPointRect(g, aPos, X, Y, sngScale)
                sgh = Val(frmCircleHollow.txtHollowR.Text)
                sgrotate = Val(frmCircleHollow.txtRotate.Text)
                sgdx = Val(frmCircleHollow.txtDx.Text)
                sgdy = Val(frmCircleHollow.txtDy.Text)
                sgxd = sgdx * sngBiLiChi
                sgyd = sgdy * sngBiLiChi
                ppc.X = aPos.X + sgxd
                ppc.Y = aPos.Y + sgyd
                mArc = New cls_CirlceHollow(aPos, ppc, sgh, sgrotate, sgdx, sgdy)
                mArc.Draw(g, cls_Base.SelShowMode.AllYiZhi, X, Y)
            End If
        Else
            Dim tyy As POLYEHOME
            tyy = Me.OnPolygonHome(aPos)
            If Not (tyy Is Nothing) Then
                mTuyuan = New cls_PolygonHollow(tyy.arrObj)
                mTuyuan.Draw(g, cls_Base.SelShowMode.AllYiZhi, X, Y)
            End If
        End If

    End Sub

    Public Sub ShowFrmCrilceHollow(ByVal P As System.Drawing.Point)

        ' Places the parameter dialog at P before showing it; LButtonDown and MouseMove read their
        ' values from this same form.
        frmCircleHollow.Location = P
        frmCircleHollow.Show()
    End Sub

End Class



''' <summary>
''' Holds one circular hollow. pCenter is rotated by RotateAngle about OpHollow (the clicked point)
''' to give the circle centre; the circle radius is HolloWr times sngBiLiChi.
''' </summary>
<Serializable()> _
Public Class cls_CirlceHollow
    Inherits cls_Base
    Public pCenter As System.Drawing.PointF
    Public HolloWr As Single
    Public RotateAngle As Single
    Public Dx As Integer
    Public Dy As Integer
    ''' <summary>
    ''' The two marker segments drawn inside the circle; they are rebuilt by InforLines and only
    ''' rescaled by Scale.
    ''' </summary>
    Private L1 As LINESEG
    Private L2 As LINESEG
    Public OpHollow As System.Drawing.PointF

    ''' <summary>
    ''' Set as a side effect by OnMeF and OnMeRectangle, and read by Draw to choose between the
    ''' selected and normal pen.
    ''' </summary>
    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Normal
    Public Arc As New ARCSEG


    Public iNo As Integer

    ''' <summary>
    ''' Multiplies the stored points and the derived circle and segments in place; HolloWr,
    ''' RotateAngle, Dx and Dy keep their values.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        '****Change the data****
        pCenter.X = pCenter.X * sgd
        pCenter.Y = pCenter.Y * sgd
        OpHollow.X = OpHollow.X * sgd
        OpHollow.Y = OpHollow.Y * sgd
        L1.Scale(sgd)
        L2.Scale(sgd)
        Arc.Scale(sgd)
    End Sub

    Public Sub New()

    End Sub

    ''' <summary>
    ''' idx and idy are whole numbers, so the Single offsets from the dialog are rounded on the way
    ''' in, halves to even: 2.5 becomes 2. The radius R and the centre cp keep their decimals.
    ''' </summary>
    Public Sub New(ByVal op As System.Drawing.PointF, ByVal cp As System.Drawing.PointF, ByVal R As Single, ByVal Rotate As Single, ByVal idx As Integer, ByVal idy As Integer)
        OpHollow = op
        pCenter = cp
        HolloWr = R
        RotateAngle = Rotate
        Dx = idx
        Dy = idy
        InforLines()
    End Sub

    ''' <summary>
    ''' Rebuilds Arc, L1 and L2 from OpHollow, pCenter, HolloWr and RotateAngle, so it must run
    ''' again after any of those fields change.
    ''' </summary>
    Public Sub InforLines()
        Dim pSingle As New System.Drawing.PointF
        Dim pCenter1 As New System.Drawing.PointF

        ' The circle centre is pCenter turned by RotateAngle about OpHollow; a zero angle leaves
        ' the centre at pCenter.
        Arc.pCenter = Me.Rotate(OpHollow, pCenter, RotateAngle)
        Arc.r = HolloWr * sngBiLiChi
        Arc.BeginAngle = 0.0!
        Arc.AngleLen = 360.0!

        ' pSingle is the circle's rightmost point; turning it by 60 and by 240 degrees gives two
        ' diametrically opposite start points.
        pSingle.X = Arc.pCenter.X + Arc.r
        pSingle.Y = Arc.pCenter.Y

        L1 = New LINESEG
        L2 = New LINESEG
        L1.s = Me.Rotate(Arc.pCenter, pSingle, 60.0!)
        ' Both segments end at the point halfway between the centre and the left edge: for centre
        ' (0, 0) and r 10, pSingle is (10, 0) and the shared end is (-5, 0).
        pCenter1.X = Arc.pCenter.X - Arc.r / 2
        pCenter1.Y = Arc.pCenter.Y
        L1.e = pCenter1
        L2.s = Me.Rotate(Arc.pCenter, pSingle, 240.0!)
        L2.e = L1.e

    End Sub

    Public Sub Draw(ByRef g As System.Drawing.Graphics, ByVal gSelMode As cls_Base.SelShowMode, ByVal X As Long, ByVal Y As Long)

        Try
            Dim MyPen As System.Drawing.Pen
            Dim rect1 As System.Drawing.Rectangle
            Dim MyBrush As System.Drawing.Brush
            Dim P1, P2 As System.Drawing.PointF
            If Arc Is Nothing Then Exit Sub

            MyPen = New System.Drawing.Pen(clrHollowSelLineColor)


            ' Selected hollows use the configured selection colour and dash style; unselected ones
            ' use a solid pen in the normal line colour, both 2 pixels wide.
            If DrawMode = GraphicDrawMode.Selected Then
                MyPen.Color = clrHollowSelLineColor
                MyPen.DashStyle = HollowSelLineStyle
                MyPen.Width = 2
            Else
                MyPen.Color = clrHollowLineColor
                MyPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                MyPen.Width = 2
            End If

            ' A near-zero radius skips the circle but still draws the segments. X is subtracted
            ' and Y added to map board coordinates to the view, and the rectangle's Integer fields
            ' round the Single values.
            If Arc.r > 0.0001 Then
                rect1 = New System.Drawing.Rectangle(Arc.pCenter.X - X - Arc.r, Arc.pCenter.Y + Y - Arc.r, 2 * Arc.r, 2 * Arc.r)
                g.DrawArc(MyPen, rect1, Arc.BeginAngle, Arc.AngleLen)
                MyBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                g.FillEllipse(MyBrush, rect1)
                MyBrush.Dispose()
            End If


            ' The segments are drawn after the black fill, so they stay visible on top of it.
            P1.X = L1.s.X - X
            P1.Y = L1.s.Y + Y
            P2.X = L1.e.X - X
            P2.Y = L1.e.Y + Y
            g.DrawLine(MyPen, P1, P2)

            P1.X = L2.s.X - X
            P1.Y = L2.s.Y + Y
            P2.X = L2.e.X - X
            P2.Y = L2.e.Y + Y
            g.DrawLine(MyPen, P1, P2)
            MyPen.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    ' on me in circle
    Public Function OnMeF(ByRef aPos As System.Drawing.PointF, ByVal sngScale As Single) As cls_CirlceHollow

        If (Arc Is Nothing) Then Return Nothing

        ' A point on or inside the circle selects it; any miss clears the selection, so each call
        ' resets DrawMode.
        If DistPtoP(Arc.pCenter, aPos) <= Arc.r Then
            DrawMode = GraphicDrawMode.Selected
            Return Me
        Else
            DrawMode = GraphicDrawMode.Normal
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a list holding this hollow once if the circle lies inside Rect or one of Rect's
    ''' edges meets the circle; otherwise it returns an empty list. DrawMode is set to match the
    ''' result.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As System.Drawing.RectangleF) As System.Collections.ArrayList
        Dim arr As New ArrayList
        Dim i As Integer
        Dim mArc As ARCSEG
        Dim L1 As LINESEG
        Dim L2 As LINESEG
        Dim L3 As LINESEG
        Dim L4 As LINESEG
        Dim L5 As LINESEG
        Dim p1 As System.Drawing.PointF
        Dim p2 As System.Drawing.PointF

        If (Arc Is Nothing) Then Return arr
        ' These locals hide the L1 and L2 fields; the four edges run top, right, bottom, left,
        ' each starting where the previous one ends.
        L5 = New LINESEG
        L1 = New LINESEG
        L1.s.X = Rect.X
        L1.s.Y = Rect.Y
        L1.e.X = Rect.X + Rect.Width
        L1.e.Y = Rect.Y
        L2 = New LINESEG
        L2.s = L1.e
        L2.e.X = Rect.X + Rect.Width
        L2.e.Y = Rect.Y + Rect.Height
        L3 = New LINESEG
        L3.s = L2.e
        L3.e.X = Rect.X
        L3.e.Y = Rect.Y + Rect.Height
        L4 = New LINESEG
        L4.s = L3.e
        L4.e = L1.s

        '*****Impose this code here to improve the efficences, if all circle in rect****
        If CircleRecRelation(Arc.pCenter, Arc.r, L4.s, L3.s, L2.s, L1.s) Then
            arr.Add(Me)
            Me.DrawMode = GraphicDrawMode.Selected
            Return arr
        End If

        ' From here each edge is tested in turn with ClPoint (0, 1 or 2 intersection points), and
        ' the first point found on the arc stops later edges from being tested, so Me is added at
        ' most once.
        mArc = Nothing
        '********************************************************************
        i = ClPoint(Arc.pCenter, Arc.r, L1, p1, p2)

        If i = 0 Then

        ElseIf (i = 1) Then
            If Me.OnArc(Arc, p1) = True Then
                mArc = Arc
                arr.Add(Me)
            End If
        Else
            If Me.OnArc(Arc, p1) Then
                mArc = Arc
                arr.Add(Me)
            Else
                If Me.OnArc(Arc, p2) Then
                    mArc = Arc
                    arr.Add(Me)
                End If
            End If
        End If
        '*********************************************************************
        If mArc Is Nothing Then
            i = ClPoint(Arc.pCenter, Arc.r, L2, p1, p2)

            If i = 0 Then

            ElseIf (i = 1) Then
                If Me.OnArc(Arc, p1) Then
                    mArc = Arc
                    arr.Add(Me)
                End If
            Else
                If Me.OnArc(Arc, p1) Then
                    mArc = Arc
                    arr.Add(Me)
                Else
                    If Me.OnArc(Arc, p2) Then
                        mArc = Arc
                        arr.Add(Me)
                    End If
                End If
            End If
        End If
        '*********************************************************************
        If mArc Is Nothing Then
            i = ClPoint(Arc.pCenter, Arc.r, L3, p1, p2)

            If i = 0 Then

            ElseIf (i = 1) Then
                If Me.OnArc(Arc, p1) Then
                    mArc = Arc
                    arr.Add(Me)
                End If
            Else
                If Me.OnArc(Arc, p1) Then
                    mArc = Arc
                    arr.Add(Me)
                Else
                    If Me.OnArc(Arc, p2) Then
                        mArc = Arc
                        arr.Add(Me)
                    End If
                End If
            End If

        End If
        '*********************************************************************
        If mArc Is Nothing Then
            i = ClPoint(Arc.pCenter, Arc.r, L4, p1, p2)

            If i = 0 Then

            ElseIf (i = 1) Then
                If Me.OnArc(Arc, p1) Then
                    mArc = Arc
                    arr.Add(Me)
                End If
            Else
                If Me.OnArc(Arc, p1) Then
                    mArc = Arc
                    arr.Add(Me)
                Else
                    If Me.OnArc(Arc, p2) Then
                        mArc = Arc
                        arr.Add(Me)
                    End If
                End If
            End If

        End If

        '********************************************************************
        If (mArc Is Nothing) Then
            ' Neither test found the circle, so the hollow is left unselected.
            Me.DrawMode = GraphicDrawMode.Normal
            Return arr
        Else
            Me.DrawMode = GraphicDrawMode.Selected
            Return arr
        End If

    End Function


    '线段穿过和在圆弧上
    Public Function OnInterp(ByVal L1 As LINESEG) As ArrayList
        Dim ret As New ArrayList
        Dim bLen As Long = 1000000
        Dim i As Integer
        ' A hollow whose area in millions of square units is at or below sgHollowMianJi yields no
        ' points: HolloWr 500 gives about 0.785.
        Dim sgM As Single = Math.PI * HolloWr * HolloWr / bLen
        Dim ua As Integer

        Dim p1, p2 As System.Drawing.PointF

        ' Points where segment L1 meets the arc, at most two; none if the hollow is under the area
        ' threshold.
        If sgM <= sgHollowMianJi Then
            Return ret
        End If

        '**************************
        i = ClPoint(Arc.pCenter, Arc.r, L1, p1, p2)
        If (i = 0) Then
        ElseIf (i = 1) Then
            If Me.OnArc(Arc, p1) Then
                ret.Add(p1)
            End If

        Else
            If Me.OnArc(Arc, p1) Then
                ret.Add(p1)
            End If
            If Me.OnArc(Arc, p2) Then
                ret.Add(p2)
            End If
        End If

        Return ret

    End Function

    Public Function OnInterp(ByVal Arc1 As ARCSEG) As ArrayList
        Dim ret As New ArrayList
        Dim bLen As Long = 1000000
        Dim i As Integer
        Dim sgM As Single = Math.PI * HolloWr * HolloWr / bLen
        Dim ua As Integer

        Dim p1, p2 As System.Drawing.PointF

        If sgM <= sgHollowMianJi Then
            Return ret
        End If

        '**************************
        i = c2point(Arc.pCenter, Arc.r, Arc1.pCenter, Arc1.r, p1, p2)

        ' The same area threshold applies; then ClPoint's circle-circle counterpart c2point finds
        ' up to two points, and a point is kept only when it lies on both arcs.
        If (i = 0) Then

        ElseIf (i = 1) Then
            ' And evaluates both OnArc calls even when the first is False.
            If (Me.OnArc(Arc1, p1) And Me.OnArc(Arc, p1)) Then
                ret.Add(p1)
            End If
        ElseIf (i = 2) Then
            If (Me.OnArc(Arc1, p1) And Me.OnArc(Arc, p1)) Then
                ret.Add(p1)
            End If
            If (Me.OnArc(Arc1, p2) And Me.OnArc(Arc, p2)) Then
                ret.Add(p2)
            End If
        End If

        Return ret
    End Function

End Class
