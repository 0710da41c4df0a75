' Drives interactive circle creation as a small state machine held in m_Step. The first click, or
' a typed position on a snapped segment, fixes the center. The second input, or a typed radius,
' creates a cls_Circle, adds it to clsTuYuans and calls clsCreateHome.CreateAllHome, then returns
' to step 0. Between those inputs, MouseMove refreshes the board and previews the radius line and
' circle. It also shows the radius in display units, where world distance is divided by
' sngBiLiChi. RButtonDown cancels a pending circle.
Imports System.Math
Imports BoardProject.Mdu_Const
Imports BoardProject.cls_Base

<Serializable()> Public Class cls_CreateCircle
    Inherits cls_Base

    ''' <summary>
    ''' 0 means no point is placed yet, and 1 means the center is fixed and a preview is shown.
    ''' </summary>
    Private m_Step As Integer
    Private m_Center As PointF
    ''' <summary>
    ''' The most recent preview rim point, updated on every mouse move while m_Step is 1.
    ''' </summary>
    Private m_pCircle As PointF

    ''' <summary>
    ''' The object MouseMove last found under the cursor. InputLinePos acts only when it is a
    ''' LINESEG.
    ''' </summary>
    Private selObj As Object

    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim i As Integer
        Dim cir As cls_Circle

        ' OnTuYuanMeF is tried only when OnTuYuanPointF finds nothing, so the point check takes
        ' priority when both would match.
        If OnTuYuanPointF(aPos, sngScale) Is Nothing Then
            OnTuYuanMeF(aPos, sngScale)
        End If
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                m_Center = aPos
                m_pCircle = aPos
            Case 2
                ' The circle is drawn with auxiliary geometry, stored, and followed by
                ' CreateAllHome. The step is then reset so the next click starts a new circle.
                cir = New cls_Circle(m_Center, aPos, True)
                cir.Draw(g, cls_Base.SelShowMode.AllYiZhi, X, Y)
                clsTuYuans.AddTuYuan(cir, sngScale)
                clsCreateHome.CreateAllHome()
                m_Step = 0
        End Select

    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        Dim p1 As PointF
        Dim pCurrent As PointF
        Dim Circle As cls_Circle
        Dim Line As cls_Line
        Dim p As Double
        Dim i As Integer
        ' The refresh clears the previous frame's preview before anything is drawn again.
        picDrawBoard.Refresh()

        selObj = OnTuYuanPointF(aPos, sngScale) '点的“设为起始点”实现及信息显示，并高亮
        If Not selObj Is Nothing Then
            FillOnPointRect(g, aPos, X, Y, sngScale)
            Dim gPoint As Graphics = picDrawBoard.CreateGraphics
            DrawLenDis(gPoint, selObj, aPos, X, Y)
            gPoint.Dispose()
        Else
            selObj = OnTuYuanMeFObj(aPos, sngScale)
            If Not selObj Is Nothing Then
                Dim gSeg As Graphics = picDrawBoard.CreateGraphics
                DrawLenDis(gSeg, selObj, aPos, X, Y)
                gSeg.Dispose()
            Else
                Ppos.Hide()
            End If
        End If

        Select Case m_Step
            Case 1
                pCurrent = New PointF
                p1 = New PointF
                pCurrent = m_pCircle
                p1 = aPos

                Line = New cls_Line(m_Center, p1, False) '用cls_Line函数画一个线段
                Line.bShowLabel = True
                Line.Draw(g, cls_Base.SelShowMode.Selected, X, Y)

                Line = Nothing

                Circle = New cls_Circle(m_Center, p1, False)

                Circle.Draw(g, cls_Base.SelShowMode.Selected, X, Y)
                Circle = Nothing

                m_pCircle = p1

                ' Shows the radius in display units. For example, a world distance of 50 with
                ' sngBiLiChi 10 shows 5.00.
                txtLen.Text = (DistPtoP(m_Center, p1) / sngBiLiChi).ToString("0.00")
                txtLen.SelectAll()

                txtLen.Enabled = True
                txtLen.Focus()


                Dim l2 As LINESEG
                l2 = New LINESEG
                l2.s = m_Center
                l2.e = aPos
                ' A circle always sweeps a full turn, so the angle box is fixed at 360.00 and
                ' disabled.
                txtJD.Text = "360.00"

                txtJD.Enabled = False

                PLen.Show()

            Case Else
                PLen.Hide()
        End Select

    End Sub

    ''' <summary>
    ''' The typed length is converted to world units by multiplying by sngBiLiChi. The sngJD
    ''' argument is replaced by the angle of the cursor direction, reduced Mod 90 unless it is
    ''' exactly 90. The quadrant of aPos relative to the center picks the signs for cos and sin. For
    ''' example, reference angle 30 and length 10 with the cursor up and to the left give (cx−8.66,
    ''' cy+5). When aPos equals the center, no branch matches and aPos is returned unchanged.
    ''' </summary>
    Public Function InputLineLen(ByRef picDrawBoard As PictureBox, ByVal sngLen As Single, ByVal sngJD As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single) As PointF
        picDrawBoard.Refresh()
        Dim g As Graphics
        Dim l2 As LINESEG
        l2 = New LINESEG
        l2.s = m_Center
        l2.e = aPos
        sngJD = Val(alpha90Angle(l2)).ToString("0.00")
        If sngJD <> 90 Then sngJD = sngJD Mod 90

        Dim Circle As cls_Circle
        Dim Line As cls_Line
        sngLen = sngLen * sngBiLiChi


        Dim angpos As PointF
        angpos.X = aPos.X - m_Center.X
        angpos.Y = aPos.Y - m_Center.Y
        If (angpos.X > 0 And angpos.Y > 0) Or (angpos.Y = 0 And angpos.X > 0) Then
            aPos.X = m_Center.X + Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y + Sin(sngJD * (PI / 180)) * sngLen
        ElseIf (angpos.X > 0 And angpos.Y < 0) Or (angpos.X = 0 And angpos.Y < 0) Then
            aPos.X = m_Center.X + Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y - Sin(sngJD * (PI / 180)) * sngLen
        ElseIf (angpos.X < 0 And angpos.Y > 0) Or (angpos.X = 0 And angpos.Y > 0) Then
            aPos.X = m_Center.X - Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y + Sin(sngJD * (PI / 180)) * sngLen
        ElseIf (angpos.X < 0 And angpos.Y < 0) Or (angpos.Y = 0 And angpos.X < 0) Then
            aPos.X = m_Center.X - Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y - Sin(sngJD * (PI / 180)) * sngLen
        End If

        g = picDrawBoard.CreateGraphics
        SetGraphicsLabelOrg(g, 1, 0, 0, -1, sngOrgX, sngOrgY)

        ' The circle is committed only when a center is already placed. At step 0 the computed
        ' point is only returned.
        If m_Step = 1 Then
            Line = New cls_Line(m_Center, aPos, False)
            Line.bShowLabel = True
            Line.Draw(g, cls_Base.SelShowMode.AllYiZhi, X, Y)
            Line = Nothing


            Circle = New cls_Circle(m_Center, aPos, True)
            Circle.Draw(g, cls_Base.SelShowMode.AllYiZhi, X, Y)

            clsTuYuans.AddTuYuan(Circle, sngScale)
            clsCreateHome.CreateAllHome()
            m_Step = 0
        End If

        g.Dispose()
        Return aPos

    End Function

    ''' <summary>
    ''' Only a hovered LINESEG gets a distance label and text fields, showing the distance from its
    ''' start to the cursor and its total length, both divided by sngBiLiChi. Any other object hides
    ''' Ppos.
    ''' </summary>
    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, ByVal x As Single, ByVal y As Single)
        '显示距离
        Dim Line As cls_Line

        If obj.GetType Is GetType(LINESEG) Then
            Line = New cls_Line(DirectCast(obj, LINESEG).s, apos, False)
            Line.bShowLabel = True
            Line.bShowLabelArc = False

            ' The transform is switched to the 1,0,0,1 form for the label and restored to 1,0,0,-1
            ' afterwards, so later drawing on this Graphics keeps the earlier setting.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            Line.DrawLabel(Grap, x, y)
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)

            txtPos.Text = (DistPtoP(DirectCast(obj, LINESEG).s, apos) / sngBiLiChi).ToString("0.00")
            txtPos.SelectAll()
            txtPos.Focus()
            txtTotalLen.Text = (DistPtoP(DirectCast(obj, LINESEG).s, DirectCast(obj, LINESEG).e) / sngBiLiChi).ToString("0.00")
            Ppos.Show()
        Else
            Ppos.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the last MouseMove left a LINESEG in selObj. The typed position is
    ''' converted with sngBiLiChi and located along that segment, then counts as a click.
    ''' </summary>
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim objTempObj As Object
        Dim Circle As cls_Circle
        Dim g As Graphics
        Dim i As Integer

        If Not selObj Is Nothing Then
            If selObj.GetType Is GetType(LINESEG) Then
                ' The typed distance is converted to world units before it is located along the
                ' segment.
                aPos = GetLinePointF(selObj, sngPosLen * sngBiLiChi)

                ' This is the same step handling as LButtonDown, so a typed position can set
                ' either the center or the rim point.
                m_Step = m_Step + 1
                Select Case m_Step
                    Case 1
                        m_Center = aPos
                        m_pCircle = aPos
                    Case 2
                        Circle = New cls_Circle(m_Center, aPos, True)
                        g = picDrawBoard.CreateGraphics
                        Circle.Draw(g, cls_Base.SelShowMode.AllYiZhi, X, Y)
                        g.Dispose()

                        clsTuYuans.AddTuYuan(Circle, sngScale)
                        clsCreateHome.CreateAllHome()

                        m_Step = 0
                End Select
                Ppos.Hide()
            End If
        End If

        picDrawBoard.Refresh()

        Return objTempObj
    End Function

    ''' <summary>
    ''' The board is refreshed only when a preview could be on screen, and any pending center is
    ''' discarded.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_Step = 1 Then picDrawBoard.Refresh()
        m_Step = 0

    End Sub
End Class
