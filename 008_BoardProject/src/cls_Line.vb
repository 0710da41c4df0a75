' Runs the interactive line tool and defines the line shape it produces. cls_CreateLine is a
' two-step state machine driven by the mouse handlers and by two typed-input entry points.
' MouseMove records the hovered target and the rubber-band end, LButtonDown or InputLinePos fixes
' the start and then the end, and InputLineLen builds the end from a typed length and angle. Each
' finished segment becomes a cls_Line, goes into Mdu_Data.clsTuYuans, and triggers CreateAllHome.
' The new segment's end then becomes the next start, so lines chain until RButtonDown resets the
' step. cls_Line keeps its geometry as a list of LINESEG and handles drawing, dimension and angle
' labels, and hit tests.
Imports System.Math
<Serializable()> Public Class cls_CreateLine
    Inherits cls_Base
    ''' <summary>
    ''' 0 means no start point is fixed yet and 1 means the start is fixed and the tool waits for
    ''' the end. Each handler raises it to 2 only for the moment it takes to finish a segment.
    ''' </summary>
    Private m_Step As Integer '绘制步骤
    ''' <summary>
    ''' Start of the segment being drawn; after each finished segment it becomes that segment's end,
    ''' so consecutive lines share endpoints.
    ''' </summary>
    Private m_Begin As PointF '线段起点
    ''' <summary>
    ''' Latest end candidate. MouseMove overwrites it with the cursor in step 1, and LButtonDown and
    ''' InputLinePos use it to draw the guide line before replacing it with the clicked point.
    ''' </summary>
    Private m_End As PointF '终点
    ''' <summary>
    ''' Hover target found by the last MouseMove, either an endpoint hit or a segment hit;
    ''' InputLinePos reads it, so typed positions refer to whatever was under the cursor last.
    ''' </summary>
    Private selObj As Object
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Mouse-click driver of the step machine. The first click fixes both ends at the point. The
    ''' second click draws the guide line to the last tracked end, then the real segment to the
    ''' click, stores it and rebuilds meshes.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim bPos As New PointF
        Dim obj As Object
        Dim sLine As cls_Line
        '点位选取图元上的 点
        obj = OnTuYuanPointF(aPos, sngScale)
        If obj Is Nothing Then OnTuYuanMeF(aPos, sngScale)
        '记录坐标
        m_Step += 1
        ' m_Step is incremented before the Select, so a click from step 0 lands in Case 1 and a
        ' click from step 1 lands in Case 2.
        Select Case m_Step
            Case 1
                m_Begin = aPos '起点
                m_End = aPos '终点
            Case 2
                ' The start is saved and restored around the guide-line drawing, so m_Begin is
                ' unchanged when the final segment is built from it.
                bPos = m_Begin
                '引导线임시선
                sLine = New cls_Line(m_Begin, m_End, False) '辅助线 cls_Line
                sLine.bShowLabel = True
                sLine.bShowLabelArc = True
                sLine.Draw(g, SelShowMode.Temp, X, Y)
                sLine = Nothing
                m_Begin = bPos
                '绘制线段
                m_End = aPos
                sLine = New cls_Line(m_Begin, m_End, True)
                sLine.Draw(g, SelShowMode.AllYiZhi, X, Y)
                ' The stored shape is the same instance that was just drawn with the AllYiZhi
                ' mode; CreateAllHome then runs over the updated shape collection.
                Mdu_Data.clsTuYuans.AddTuYuan(sLine, sngScale)
                '生成网孔
                Mdu_Data.clsCreateHome.CreateAllHome()
                '点位下一条线起点
                m_Step = 0
                ' Chaining: the clicked end becomes the next start, and the step is left at 1, so
                ' the next click finishes another segment instead of starting over.
                m_Begin = aPos '起点
                m_End = aPos '终点
                m_Step = 1
        End Select
    End Sub
    ''' <summary>
    ''' Hover and rubber-band handler. It repaints the board, looks for an endpoint under the cursor
    ''' and then for a segment, and shows distance feedback for the hit. In step 1 it draws the
    ''' temporary line to the cursor and fills the length and angle boxes.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        ' Refresh repaints synchronously, so the previous frame's temporary drawing is cleared
        ' before this frame's markers and guide line are drawn on g.
        picDrawBoard.Refresh()
        selObj = OnTuYuanPointF(aPos, sngScale)
        If selObj IsNot Nothing Then
            FillOnPointRect(g, aPos, X, Y, sngScale)
            Dim gLen As Graphics = picDrawBoard.CreateGraphics
            ' Label drawing goes through a separate Graphics from the picture box, which is
            ' disposed right after use.
            DrawLenDis(gLen, selObj, aPos, X, Y)
            gLen.Dispose()
        Else
            '移动到线上
            selObj = OnTuYuanMeFObj(aPos, sngScale)
            If Not selObj Is Nothing Then
                Dim gSeg As Graphics = picDrawBoard.CreateGraphics
                DrawLenDis(gSeg, selObj, aPos, X, Y)
                gSeg.Dispose()
            Else
                ' With neither an endpoint nor a segment under the cursor, the position panel is
                ' hidden and selObj stays Nothing, so InputLinePos will do nothing.
                Ppos.Hide()
            End If
        End If

        Select Case m_Step
            Case 1 '选择终点임시
                Dim bPos As PointF
                Dim sLine As cls_Line
                bPos = New PointF
                bPos = m_End '保存终点 继续绘制
                Dim eLine As PointF
                eLine = New PointF
                eLine = aPos
                '画线段임선

                sLine = New cls_Line(m_Begin, eLine, False) '辅助线 cls_Line
                ' Updating m_End here is what lets the next LButtonDown draw its guide line to
                ' where the cursor last was.
                m_End = aPos
                sLine.bShowLabel = True
                sLine.bShowLabelArc = True
                sLine.Draw(g, SelShowMode.Temp, X, Y)

                sLine = Nothing
                ' The length shown is in user units: drawing distance divided by sngBiLiChi, with
                ' two decimals. For example, a distance of 25 at sngBiLiChi 10 shows "2.50".
                txtLen.Text = (DistPtoP(m_Begin, eLine) / sngBiLiChi).ToString("0.00")
                txtLen.SelectAll()
                ' Focus goes to the length box so the user can type an exact length straight away,
                ' which is then handled by InputLineLen.
                txtLen.Focus()
                txtLen.Enabled = True
                Dim tmpPt As LINESEG
                tmpPt = New LINESEG
                tmpPt.s = m_Begin
                tmpPt.e = eLine
                ' The angle box uses the same alpha90Angle value that DrawArcLabel prints, so the
                ' typed default matches the drawn angle label.
                txtJD.Text = Val(alpha90Angle(tmpPt)).ToString("0.00")
                txtJD.Enabled = True
                PLen.Show()
            Case Else
                PLen.Hide()
        End Select
    End Sub
    ''' <summary>
    ''' Shows the position of the cursor along a hovered segment. It draws a label for the span from
    ''' the segment start to the cursor, and writes both that span and the whole segment length into
    ''' the position panel. Any hit that is not a LINESEG only hides the panel.
    ''' </summary>
    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, ByVal x As Single, ByVal y As Single)
        If obj.GetType Is GetType(LINESEG) Then
            Dim sLine As cls_Line
            sLine = New cls_Line(CType(obj, LINESEG).s, apos, False) '辅助线 cls_Line
            sLine.bShowLabel = True
            sLine.bShowLabelArc = False
            ' The two SetGraphicsLabelOrg calls bracket the label drawing. DrawLabel negates Y
            ' itself, so it is drawn with the (1,0,0,1) form, and the (1,0,0,-1) form is put back
            ' for later drawing on the same Graphics.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            sLine.DrawLabel(Grap, x, y)
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            txtPos.Text = (DistPtoP(CType(obj, LINESEG).s, apos) / sngBiLiChi).ToString("0.00")
            txtPos.SelectAll()
            txtPos.Focus()
            txtTotalLen.Text = (DistPtoP(CType(obj, LINESEG).s, CType(obj, LINESEG).e) / sngBiLiChi).ToString("0.00")
            Ppos.Show()
        Else
            Ppos.Hide()
        End If
    End Sub

    '选定线工具时 输入坐标距起点的长度 确定线的起点
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        If selObj IsNot Nothing Then
            If selObj.GetType Is GetType(LINESEG) Then
                ' The typed value is multiplied by sngBiLiChi to get back to drawing units before
                ' GetLinePointF places the point on the segment.
                aPos = GetLinePointF(selObj, sngPosLen * sngBiLiChi)
                m_Step += 1
                Dim bPos As PointF
                Dim sLine As cls_Line
                Select Case m_Step
                    Case 1
                        m_Begin = aPos '起点
                        m_End = aPos '终点
                    Case 2
                        bPos = New PointF
                        bPos = m_Begin
                        '引导线 
                        sLine = New cls_Line(m_Begin, m_End, False) '辅助线 cls_Line 실선
                        sLine.bShowLabel = True
                        sLine.bShowLabelArc = True
                        Dim gPos As Graphics = picDrawBoard.CreateGraphics
                        sLine.Draw(gPos, SelShowMode.Temp, X, Y)
                        gPos.Dispose()
                        sLine = Nothing
                        m_Begin = bPos
                        '유도선 생성
                        m_End = aPos
                        sLine = New cls_Line(m_Begin, m_End, True)
                        gPos = picDrawBoard.CreateGraphics
                        sLine.Draw(gPos, SelShowMode.AllYiZhi, X, Y)
                        gPos.Dispose()
                        Mdu_Data.clsTuYuans.AddTuYuan(sLine, sngScale)
                        '망 생성
                        Mdu_Data.clsCreateHome.CreateAllHome()
                        '다음선 시작
                        m_Step = 0
                        m_Begin = aPos '起点
                        m_End = aPos '終点
                        m_Step = 1
                End Select
                Ppos.Hide()
            End If
        End If
        ' This final Refresh repaints the board, so only shapes in the stored collection remain
        ' visible and the temporary drawings are gone.
        picDrawBoard.Refresh()
    End Function
    '选定线工具时 输入长度 确定线的终点
    Public Function InputLineLen(ByRef picDrawBoard As PictureBox, ByVal sngLen As Single, ByVal sngJD As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single) As PointF
        picDrawBoard.Refresh()
        ' Angles other than exactly 90 are reduced with Mod 90, so 135 becomes 45 and 180 becomes
        ' 0. The quadrant of the cursor, not the angle, decides the direction.
        If sngJD <> 90 Then sngJD = sngJD Mod 90
        Dim obj As Object
        Dim sLine As cls_Line
        Dim vPos As PointF '方向
        If m_Step = 1 Then
            sngLen = sngLen * sngBiLiChi '长度改成相对好
            vPos.X = aPos.X - m_Begin.X
            vPos.Y = aPos.Y - m_Begin.Y
            ' Worked case: with the start at (0,0), the cursor at (-3,5), an angle of 30 and a
            ' scaled length of 10, the third branch runs and gives (-8.66, 5). If the cursor
            ' equals the start, no branch matches, and aPos stays on the start, giving a
            ' zero-length segment.
            If (vPos.X > 0 And vPos.Y > 0) Or (vPos.Y = 0 And vPos.X > 0) Then
                aPos.X = m_Begin.X + Cos(sngJD * PI / 180) * sngLen
                aPos.Y = m_Begin.Y + Sin(sngJD * PI / 180) * sngLen
            ElseIf (vPos.X > 0 And vPos.Y < 0) Or (vPos.X = 0 And vPos.Y < 0) Then
                aPos.X = m_Begin.X + Cos(sngJD * PI / 180) * sngLen
                aPos.Y = m_Begin.Y - Sin(sngJD * PI / 180) * sngLen
            ElseIf (vPos.X < 0 And vPos.Y > 0) Or (vPos.X = 0 And vPos.Y > 0) Then
                aPos.X = m_Begin.X - Cos(sngJD * PI / 180) * sngLen
                aPos.Y = m_Begin.Y + Sin(sngJD * PI / 180) * sngLen
            ElseIf (vPos.X < 0 And vPos.Y < 0) Or (vPos.Y = 0 And vPos.X < 0) Then
                aPos.X = m_Begin.X - Cos(sngJD * PI / 180) * sngLen
                aPos.Y = m_Begin.Y - Sin(sngJD * PI / 180) * sngLen
            End If
            '引导线임시 선
            Dim Grap As Graphics
            Grap = picDrawBoard.CreateGraphics
            ' This is a new Graphics, so the (1,0,0,-1) form is set explicitly before any line is
            ' drawn with drawing coordinates.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            sLine = New cls_Line(m_Begin, aPos, False) '辅助线 cls_Line
            sLine.bShowLabel = True
            sLine.bShowLabelArc = True
            sLine.Draw(Grap, SelShowMode.AllYiZhi, X, Y)
            sLine = Nothing
            '画线段
            sLine = New cls_Line(m_Begin, aPos, False) '辅助线 cls_Line
            m_End = aPos
            sLine.Draw(Grap, SelShowMode.AllYiZhi, X, Y)
            Mdu_Data.clsTuYuans.AddTuYuan(sLine, sngScale)
            Mdu_Data.clsCreateHome.CreateAllHome()
            '点位下一条线起点
            m_Begin = aPos '起点
            m_End = aPos '終点
            m_Step = 1
            Grap.Dispose()
            Return aPos
        End If
    End Function
    ''' <summary>
    ''' Cancels the current line. The board is only repainted when a rubber-band line may be on
    ''' screen (step 1), and the step returns to 0, so the next click starts a new chain.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_Step = 1 Then picDrawBoard.Refresh()
        m_Step = 0
    End Sub

End Class
''' <summary>
''' Line shape made of LINESEG pieces. The constructor that takes two points always creates exactly
''' one piece, but drawing, labelling and hit tests loop over arrLines and handle any number of
''' pieces.
''' </summary>
<Serializable()> Public Class cls_Line
    Inherits cls_Base
    Public mStartP As PointF
    Public mEndP As PointF
    Public iNo As Integer '网络编号

    ''' <summary>
    ''' Segments making up this shape; Draw, the label routines and all hit tests read geometry from
    ''' here, not from mStartP/mEndP.
    ''' </summary>
    Public arrLines As ArrayList
    ''' <summary>
    ''' Scales the shape about the origin by multiplying both stored endpoints and every segment by
    ''' the same factor. The PointF values are Single, so the Double product is narrowed back to
    ''' Single.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        mStartP.X *= sgd
        mStartP.Y *= sgd
        mEndP.X *= sgd
        mEndP.Y *= sgd
        Dim obj As LINESEG
        For Each obj In arrLines
            obj.Scale(sgd)
        Next
    End Sub
    ''' <summary>
    ''' Empty shape with both ends at (0,0) and no segments, so drawing and hit tests on it find
    ''' nothing.
    ''' </summary>
    Public Sub New()
        arrLines = New ArrayList
        mEndP = New PointF(0, 0)
        mStartP = mEndP
    End Sub
    Public Sub New(ByVal pBegin As PointF, ByVal pEnd As PointF, ByVal bDrawAux As Boolean)
        arrLines = New ArrayList
        mStartP = pBegin
        mEndP = pEnd
        InforLines(bDrawAux)
    End Sub

    '处理线段信息 对线拐点 (圆弧线单独处理)进行赋值
    Private Sub InforLines(ByVal bDrawAux As Boolean)
        Dim tt As New LINESEG
        tt.s = mStartP
        tt.e = mEndP
        arrLines.Add(tt)

    End Sub

    ''' <summary>
    ''' 线段画图
    ''' </summary>
    ''' <param name="Grap"></param>
    Public Sub Draw(ByRef Grap As Graphics, ByVal gSelMode As SelShowMode, ByVal X As Integer, ByVal Y As Integer)
        Dim DrawMode As GraphicDrawMode
        If gSelMode = SelShowMode.AllYiZhi Then
            DrawMode = Me.GetZhenTiDrawMode
        End If
        Dim obj As LINESEG
        Dim p1 As New PointF
        Dim p2 As New PointF
        Dim penColor As Color
        Dim penSize As Integer
        Dim penStyle As Drawing2D.DashStyle
        For Each obj In arrLines
            Dim arr(2)
            If gSelMode = SelShowMode.AllYiZhi Then
                ' DrawSetting returns three values in a fixed order: color, width and dash style,
                ' read by index below.
                arr = DrawSetting(DrawMode)
            Else
                DrawMode = obj.DrawMode
                arr = DrawSetting(DrawMode)
            End If
            p1.X = obj.s.X - X
            p1.Y = obj.s.Y + Y
            p2.X = obj.e.X - X
            p2.Y = obj.e.Y + Y
            penColor = arr(0)
            penSize = arr(1)
            penStyle = arr(2)
            Dim myPen As New Pen(penColor, penSize)
            myPen.DashStyle = penStyle
            Grap.DrawLine(myPen, p1, p2)
            myPen.Dispose()
            ' For the two TempZZ modes, the auxiliary lines are computed on a copy that gets its
            ' depth and offset from frmZhiZhuo. This means the stored segment's own auxiliary data
            ' is never changed just by previewing.
            If DrawMode = GraphicDrawMode.TempZZ1 _
            Or DrawMode = GraphicDrawMode.TempZZ2 Then
                Dim t As LINESEG
                t = New LINESEG
                obj.CopyLine(t)
                t.iZhiZhuoDeep = Val(Mdu_Data.frmZhiZhuo.GetZZDeep)
                t.iPianXingDis = Val(Mdu_Data.frmZhiZhuo.GetPianXin)
                t.DrawMode = DrawMode
                t.CountAuxL12Dist(CType(sngBiLiChi, Single))
                t.bShowAux = True
                DrawAux(Grap, t, DrawMode, X, Y)
            Else
                DrawAux(Grap, obj, DrawMode, X, Y)
            End If
        Next
        ' Labels are drawn after all segments so they sit on top. The transform switch wraps both
        ' label routines, and the flipped form is restored afterwards.
        If bShowLabelArc = True Or bShowLabel = True Then
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            If bShowLabel = True Then Me.DrawLabel(Grap, X, Y)
            If bShowLabelArc = True Then Me.DrawArcLabel(Grap, X, Y)
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
        End If
    End Sub
    ''' <summary>
    ''' Draws the up to four helper segments (line1, line2, lines, linee) of a segment, only when
    ''' bShowAux is set. Each one is drawn only if present, using the same offset as Draw. The pen
    ''' takes its width from the mode's setting and its color from clsAuxLineColor, which overrides
    ''' the mode color.
    ''' </summary>
    Private Sub DrawAux(ByRef Grap As Graphics, ByRef L As LINESEG _
                        , ByVal DrawMode As GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim p1 As New PointF
        Dim p2 As New PointF
        Dim myPen As Pen
        Dim penColor As Color
        Dim penSize As Integer
        Dim penStyle As Drawing2D.DashStyle
        If L.bShowAux = True Then
            Dim arr(2)
            myPen = New Pen(penColor, penSize)
            arr = DrawSetting(DrawMode)
            penColor = arr(0)
            penSize = arr(1)
            penStyle = arr(2)
            myPen.Color = penColor
            myPen.Width = penSize '线粗细
            myPen.Color = clsAuxLineColor  '线颜色 
            If L.line1 IsNot Nothing Then
                p1.X = L.line1.s.X - x
                p1.Y = L.line1.s.Y + y
                p2.X = L.line1.e.X - x
                p2.Y = L.line1.e.Y + y
                Grap.DrawLine(myPen, p1, p2)
            End If
            If L.line2 IsNot Nothing Then
                p1.X = L.line2.s.X - x
                p1.Y = L.line2.s.Y + y
                p2.X = L.line2.e.X - x
                p2.Y = L.line2.e.Y + y
                Grap.DrawLine(myPen, p1, p2)
            End If
            If L.lines IsNot Nothing Then
                p1.X = L.lines.s.X - x
                p1.Y = L.lines.s.Y + y
                p2.X = L.lines.e.X - x
                p2.Y = L.lines.e.Y + y
                Grap.DrawLine(myPen, p1, p2)
            End If
            If L.linee IsNot Nothing Then
                p1.X = L.linee.s.X - x
                p1.Y = L.linee.s.Y + y
                p2.X = L.linee.e.X - x
                p2.Y = L.linee.e.Y + y
                Grap.DrawLine(myPen, p1, p2)
            End If
            myPen.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Draws an angle marker at each segment start. A horizontal reference line of the segment's
    ''' own length runs from the start, and an arc of that radius sweeps from 0 or 180 degrees by
    ''' the angle. The printed value is rounded to two decimals. Y is negated because this runs
    ''' under the (1,0,0,1) label transform.
    ''' </summary>
    Private Sub DrawArcLabel(ByRef Grap As Graphics, ByVal x As Long, ByVal y As Long)
        Try
            Dim myPen As Pen
            myPen = New Pen(txtLabelLineColor, 1)
            myPen.DashStyle = txtLabelLineStyle
            Dim f As Font = New Font("宋体", CType(txtLabelSize, Single), FontStyle.Regular)
            Dim bs As SolidBrush
            bs = New SolidBrush(txtLabelColor)
            Dim tLen As Single
            Dim Ang As Double
            Dim p1, p2, p3, p4 As PointF
            Dim obj As LINESEG
            For Each obj In arrLines
                ' tLen is both the reference-line length and the arc radius. For a segment from
                ' (0,0) to (3,4) with no offset, the reference line runs from (0,0) to (5,0), the
                ' arc's bounding box is (-5,-5,10,10), and the text sits at (15,-20).
                tLen = DistPtoP(obj.s, obj.e)
                Ang = Val(alpha90Angle(obj))
                Dim ssAngle As Single = CSng(Ang.ToString("0.00"))
                p1.X = obj.e.X - obj.s.X
                p1.Y = obj.e.Y - obj.s.Y
                ' The direction quadrant picks the side of the reference line and the sign of the
                ' sweep. A zero-length segment matches no branch and gets no marker.
                If (p1.X > 0 And p1.Y > 0) Or (p1.Y = 0 And p1.X > 0) Then
                    p3.X = obj.s.X + tLen - x
                    p3.Y = -(obj.s.Y + y)
                    p4.X = obj.s.X - x
                    p4.Y = -(obj.s.Y + y)
                    Grap.DrawLine(myPen, p4, p3)

                    Grap.DrawArc(myPen, p4.X - tLen, p4.Y - tLen, 2 * tLen, 2 * tLen, 0, 0 - ssAngle)
                    p2.X = p3.X + 10
                    p2.Y = p3.Y - 20
                    Grap.DrawString(ssAngle.ToString("0.00") + "°", f, bs, p2)

                ElseIf (p1.X > 0 And p1.Y < 0) Or (p1.X = 0 And p1.Y < 0) Then
                    p3.X = obj.s.X + tLen - x
                    p3.Y = -(obj.s.Y + y)
                    p4.X = obj.s.X - x
                    p4.Y = -(obj.s.Y + y)
                    Grap.DrawLine(myPen, p4, p3)

                    Grap.DrawArc(myPen, p4.X - tLen, p4.Y - tLen, 2 * tLen, 2 * tLen, 0, ssAngle)

                    p2.X = p3.X + 10
                    p2.Y = p3.Y + 20
                    Grap.DrawString(ssAngle.ToString("0.00") + "°", f, bs, p2)

                ElseIf (p1.X < 0 And p1.Y > 0) Or (p1.X = 0 And p1.Y > 0) Then
                    p3.X = obj.s.X - tLen - x
                    p3.Y = -(obj.s.Y + y)
                    p4.X = obj.s.X - x
                    p4.Y = -(obj.s.Y + y)
                    Grap.DrawLine(myPen, p4, p3)

                    Grap.DrawArc(myPen, p4.X - tLen, p4.Y - tLen, 2 * tLen, 2 * tLen, 180, ssAngle)

                    p2.X = p3.X - 50
                    p2.Y = p3.Y - 20
                    Grap.DrawString(ssAngle.ToString("0.00") + "°", f, bs, p2)

                ElseIf (p1.X < 0 And p1.Y < 0) Or (p1.Y = 0 And p1.X < 0) Then
                    p3.X = obj.s.X - tLen - x
                    p3.Y = -(obj.s.Y + y)
                    p4.X = obj.s.X - x
                    p4.Y = -(obj.s.Y + y)
                    Grap.DrawLine(myPen, p4, p3)

                    Grap.DrawArc(myPen, p4.X - tLen, p4.Y - tLen, 2 * tLen, 2 * tLen, 180, 0 - ssAngle)

                    p2.X = p3.X - 50
                    p2.Y = p3.Y + 20
                    Grap.DrawString(ssAngle.ToString("0.00") + "°", f, bs, p2)
                End If

            Next
            myPen.Dispose()
            f.Dispose()
            bs.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Draws a dimension for each segment: an extension line at each endpoint built from ClPoint1
    ''' at distance 15 and a 90-degree Rotate, and a dimension line between two points built the
    ''' same way at distance 10. The length in user units is printed near the midpoint.
    ''' </summary>
    Public Sub DrawLabel(ByRef Grap As Graphics, ByVal x As Long, ByVal y As Long)
        Dim myPen As Pen
        myPen = New Pen(txtLabelLineColor, 1)
        myPen.DashStyle = txtLabelLineStyle
        Dim f As Font = New Font("宋体", CType(txtLabelSize, Single), FontStyle.Regular)
        Dim bs As SolidBrush
        bs = New SolidBrush(txtLabelColor)
        Dim p1, p2, p3, p4, p5, p6 As PointF
        Dim obj As LINESEG
        Dim i As Integer
        For Each obj In arrLines
            i = ClPoint1(obj.s, 15, obj, p3, p4)
            p1 = Rotate(obj.s, p3, 90)
            i = ClPoint1(obj.e, 15, obj, p3, p4)
            p2 = Rotate(obj.e, p3, 90)
            p5.X = p1.X - x
            p5.Y = -(p1.Y + y)
            p6.X = obj.s.X - x
            p6.Y = -(obj.s.Y + y)
            Grap.DrawLine(myPen, p5, p6)
            p5.X = p2.X - x
            p5.Y = -(p2.Y + y)
            p6.X = obj.e.X - x
            p6.Y = -(obj.e.Y + y)
            Grap.DrawLine(myPen, p5, p6)
            i = ClPoint1(obj.s, 10, obj, p3, p4)
            p1 = Rotate(obj.s, p3, 90)
            i = ClPoint1(obj.e, 10, obj, p3, p4)
            p2 = Rotate(obj.e, p3, 90)
            p5.X = p1.X - x
            p5.Y = -(p1.Y + y)
            p6.X = p2.X - x
            p6.Y = -(p2.Y + y)
            Grap.DrawLine(myPen, p5, p6)
            Dim LongSTotal, longKG As Single
            ' The text is the drawing length divided by sngBiLiChi. For example, a segment from
            ' (0,0) to (100,0) at sngBiLiChi 10 reads "10.00", placed 50 left of the midpoint and
            ' 20 further along the negated Y.
            LongSTotal = CType(DistPtoP(obj.s, obj.e) / sngBiLiChi, Single)
            Dim pCenter As PointF
            pCenter.X = obj.s.X + (obj.e.X - obj.s.X) / 2 - x - 50
            pCenter.Y = -(obj.s.Y + (obj.e.Y - obj.s.Y) / 2 + y + 20)
            Grap.DrawString(LongSTotal.ToString("0.00"), f, bs, pCenter)
        Next
        myPen.Dispose()
        f.Dispose()
        bs.Dispose()
    End Sub
    ''' <summary>
    ''' Gives one mode for the whole shape: Selected as soon as any segment is Selected, otherwise
    ''' Normal, even if the segments carry other modes.
    ''' </summary>
    Private Function GetZhenTiDrawMode() As GraphicDrawMode
        Dim obj As LINESEG
        For Each obj In arrLines
            If obj.DrawMode = GraphicDrawMode.Selected Then
                Return GraphicDrawMode.Selected
            End If
        Next
        Return GraphicDrawMode.Normal
    End Function
    '移动点位在线上 选线时
    Public Sub MouseMove(ByVal aPos As PointF, ByVal sngScale As Single)
        Dim obj As LINESEG
        Dim vPl1, vPl2 As LINESEG
        vPl1 = New LINESEG
        vPl2 = New LINESEG
        Dim sngW As Single '邻近
        Dim bRes As Boolean
        Dim interPoint As PointF
        ' Dividing by the view scale keeps the tolerance roughly constant on screen; at sngScale 2
        ' the arms reach 1 drawing unit each way.
        sngW = 2 / sngScale
        vPl1.s.X = aPos.X - sngW
        vPl1.s.Y = aPos.Y
        vPl1.e.X = aPos.X + sngW
        vPl1.e.Y = aPos.Y
        vPl2 = New LINESEG
        vPl2.s.X = aPos.X
        vPl2.s.Y = aPos.Y - sngW
        vPl2.e.X = aPos.X
        vPl2.e.Y = aPos.Y + sngW
        For Each obj In arrLines
            bRes = Intersection(obj, vPl1, interPoint)
            If bRes = True Then
                obj.DrawMode = GraphicDrawMode.Selected
            Else
                bRes = Intersection(obj, vPl2, interPoint)
                If bRes = True Then
                    obj.DrawMode = GraphicDrawMode.Selected
                Else
                    obj.DrawMode = GraphicDrawMode.Normal
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' 线段的端点 
    ''' </summary>
    ''' <param name="aPos"></param>
    ''' <param name="sngScale"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnPointF(ByRef aPos As PointF, ByVal sngScale As Single) As Object
        Dim sngWRec As Single '邻近
        Dim obj As LINESEG
        Dim sngLen As Single
        sngLen = 5 / sngScale
        sngWRec = 10 / sngScale
        Dim r As RectangleF
        For Each obj In arrLines
            ' At sngScale 2, the box runs from 2.5 before the endpoint with side 5, so the hit
            ' radius is 2.5 drawing units on each axis.
            r = New RectangleF(obj.s.X - sngLen, obj.s.Y - sngLen, sngWRec, sngWRec)
            If r.Contains(aPos) Then
                aPos = obj.s
                Return obj
            Else
                r = New RectangleF(obj.e.X - sngLen, obj.e.Y - sngLen, sngWRec, sngWRec)
                If r.Contains(aPos) Then
                    aPos = obj.e
                    Return obj
                End If
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' 靠近线段 上的任意一点
    ''' </summary>
    ''' <param name="aPos"></param>
    ''' <param name="sngScale"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As LINESEG
        Dim res As LINESEG = Nothing
        Dim obj As LINESEG
        Dim vPl1, vPl2 As LINESEG
        vPl1 = New LINESEG
        vPl2 = New LINESEG
        Dim sngW As Single '邻近
        Dim bRes As Boolean
        Dim interPoint As PointF
        sngW = 4 / sngScale
        vPl2.s.X = aPos.X - sngW
        vPl2.s.Y = aPos.Y
        vPl2.e.X = aPos.X + sngW
        vPl2.e.Y = aPos.Y
        vPl1 = New LINESEG
        vPl1.s.X = aPos.X
        vPl1.s.Y = aPos.Y - sngW
        vPl1.e.X = aPos.X
        vPl1.e.Y = aPos.Y + sngW
        For Each obj In arrLines
            bRes = Intersection(obj, vPl2, interPoint)
            If bRes = True Then
                obj.DrawMode = GraphicDrawMode.Selected
                ' aPos is ByRef, so the caller's point is moved onto the reported intersection.
                aPos = interPoint
                res = obj
            Else
                bRes = Intersection(obj, vPl1, interPoint)
                If bRes = True Then
                    obj.DrawMode = GraphicDrawMode.Selected
                    aPos = interPoint
                    res = obj
                Else
                    obj.DrawMode = GraphicDrawMode.Normal
                End If
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Rectangle selection. A segment is collected if it crosses any of the four edges or has
    ''' either endpoint inside the rectangle, and Continue For adds each segment at most once.
    ''' Segments that are not collected are reset to Normal, and collected ones keep their mode. It
    ''' returns Nothing rather than an empty list when there are no hits.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As ArrayList
        Dim pts As New ArrayList
        Dim obj As LINESEG
        Dim bRes As Boolean
        Dim interPoint As PointF
        Dim Line1, Line2, Line3, Line4 As LINESEG
        Line1 = New LINESEG
        Line2 = New LINESEG
        Line3 = New LINESEG
        Line4 = New LINESEG
        ' The four edges are built clockwise from the top-left corner, each starting where the
        ' previous one ends, and Line4 closes back to Line1's start.
        Line1.s.X = Rect.X
        Line1.s.Y = Rect.Y
        Line1.e.X = Rect.X + Rect.Width
        Line1.e.Y = Rect.Y

        Line2.s = Line1.e
        Line2.e.X = Rect.X + Rect.Width
        Line2.e.Y = Rect.Y + Rect.Height

        Line3.s = Line2.e
        Line3.e.X = Rect.X
        Line3.e.Y = Rect.Y + Rect.Height

        Line4.s = Line3.e
        Line4.e = Line1.s


        For Each obj In arrLines
            bRes = Intersection(obj, Line1, interPoint)
            If bRes Then
                pts.Add(obj)
                Continue For
            End If
            bRes = Intersection(obj, Line2, interPoint)
            If bRes Then
                pts.Add(obj)
                Continue For
            End If
            bRes = Intersection(obj, Line3, interPoint)
            If bRes Then
                pts.Add(obj)
                Continue For
            End If
            bRes = Intersection(obj, Line4, interPoint)
            If bRes Then
                pts.Add(obj)
                Continue For
            End If

            ' The endpoint tests catch segments lying wholly inside the rectangle, which cross no
            ' edge.
            bRes = Rect.Contains(obj.s)
            If bRes = True Then
                pts.Add(obj)
                Continue For
            End If
            bRes = Rect.Contains(obj.e)
            If bRes = True Then
                pts.Add(obj)
                Continue For
            Else
                obj.DrawMode = GraphicDrawMode.Normal
            End If
        Next
        If pts.Count >= 1 Then
            Return pts
        Else
            Return Nothing
        End If
    End Function
    Public Function OnIntert(ByRef obj As Object) As Object
        If obj.GetType Is GetType(cls_Line) Then

        ElseIf obj.GetType Is GetType(cls_Arc) Then

        End If
    End Function

End Class
