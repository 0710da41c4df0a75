' Builds an arc on the board from three points in turn: a centre, a start point and an end point.
' Each point can come from a mouse click, from a position typed along a hovered segment, or from a
' typed length and angle. m_Step counts the points held, and LButtonDown, InputLinePos and
' InputLineLen all advance it and share m_Center and m_Begin. The final step adds the arc to
' clsTuYuans, calls clsCreateHome.CreateAllHome and resets m_Step to 0. MouseMove draws the
' preview for the current step, fills the entry boxes and records the hovered object in selObj,
' which InputLinePos depends on.
Option Explicit On
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports Microsoft.VisualBasic
Imports System.Collections.ArrayList

<Serializable()> _
Public Class cls_CreateArc

    Inherits cls_Base

    ''' <summary>
    ''' Counts the points collected so far: 0 means none, 1 means the centre is held, and 2 means
    ''' the centre and start are held. It reaches 3 only while the arc is being created, then
    ''' returns to 0.
    ''' </summary>
    Private m_Step As Integer
    Private m_Center As PointF
    Private m_Begin As PointF
    Private m_End As PointF
    ''' <summary>
    ''' Holds the object found under the cursor on the last MouseMove, or Nothing. InputLinePos acts
    ''' only when this is a LINESEG.
    ''' </summary>
    Private selObj As Object

    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        If OnTuYuanPointF(aPos, sngScale) Is Nothing Then
            OnTuYuanMeF(aPos, sngScale)
        End If
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                m_Center = aPos
            Case 2
                m_Begin = aPos
                m_End = aPos
                ' The step 2 preview is an arc whose start and end are both the clicked point.
                Dim sArc As cls_Arc = New cls_Arc(m_Center, aPos, aPos, False)
                sArc.Draw(g, cls_Base.SelShowMode.No, X, Y)
                sArc = Nothing
            Case 3
                Dim tmpArc As cls_Arc = New cls_Arc(m_Center, m_Begin, aPos, True)

                tmpArc.Draw(g, SelShowMode.AllYiZhi, X, Y)
                clsTuYuans.AddTuYuan(tmpArc, sngScale)

                ' CreateAllHome is called after each arc is added to clsTuYuans.
                clsCreateHome.CreateAllHome()

                m_Step = 0

        End Select

    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim tmpLine As cls_Line
        Dim tmpLineaPos, tmpMeaPos As PointF
        Dim tmLen As Double
        ' picDrawBoard is repainted before this move's markers and preview are drawn.
        picDrawBoard.Refresh()
        Dim tmpLine1 As LINESEG

        ' selObj is replaced on every move, so InputLinePos uses whatever was hovered last. A
        ' point hit takes precedence over the OnTuYuanMeFObj lookup.
        selObj = OnTuYuanPointF(aPos, sngScale)
        If selObj IsNot Nothing Then
            FillOnPointRect(g, aPos, X, Y, sngScale)
            Dim ptGrap As Graphics = picDrawBoard.CreateGraphics
            DrawLenDis(ptGrap, selObj, aPos, X, Y)
            ptGrap.Dispose()
        Else
            selObj = OnTuYuanMeFObj(aPos, sngScale)
            If selObj IsNot Nothing Then
                Dim meGrap As Graphics = picDrawBoard.CreateGraphics
                DrawLenDis(meGrap, selObj, aPos, X, Y)
                meGrap.Dispose()
            Else
                Ppos.Hide()
            End If
        End If
        Select Case m_Step
            Case 1
                tmpLine = New cls_Line(m_Center, aPos, False)
                tmpLine.bShowLabel = True
                tmpLine.bShowLabelArc = True
                tmpLine.Draw(g, cls_Base.SelShowMode.No, X, Y)
                tmpLine = Nothing
                ' The shown length is the drawing distance divided by sngBiLiChi; for example, a
                ' radius of 250 at sngBiLiChi 2.5 shows 100.00.
                txtLen.Text = (DistPtoP(m_Center, aPos) / sngBiLiChi).ToString("0.00")

                txtLen.SelectAll()
                txtLen.Focus()
                txtLen.Enabled = True
                tmpLine1 = New LINESEG
                tmpLine1.s = m_Center
                tmpLine1.e = aPos
                ' alpha90Angle of the centre-to-cursor segment fills the angle box with two
                ' decimals.
                txtJD.Text = Val(alpha90Angle(tmpLine1)).ToString("0.00")
                txtJD.Enabled = True
                PLen.Show()
            Case 2
                tmpLineaPos = Nothing
                tmpMeaPos = Nothing
                tmpLineaPos = m_Begin
                tmpMeaPos = aPos
                tmpLine = New cls_Line(m_Center, tmpLineaPos, False)
                tmpLine.Draw(g, cls_Base.SelShowMode.No, X, Y)
                tmpLine = Nothing
                tmpLine = New cls_Line(m_Center, tmpMeaPos, False)
                tmpLine.bShowLabel = True
                tmpLine.bShowLabelArc = True
                tmpLine.Draw(g, cls_Base.SelShowMode.No, X, Y)
                tmpLine = Nothing
                ' This local m_End is a cls_Arc that hides the PointF field of the same name, so
                ' the field is not changed here.
                Dim m_End As cls_Arc = New cls_Arc(m_Center, m_Begin, tmpMeaPos, False)
                m_End.Draw(g, cls_Base.SelShowMode.No, X, Y)
                m_End = Nothing
                ' In step 2 the radius is fixed by m_Begin, so txtLen shows that distance and is
                ' disabled while the angle box takes focus.
                txtLen.Text = (DistPtoP(m_Center, m_Begin) / sngBiLiChi).ToString("0.00")

                txtLen.SelectAll()
                txtLen.Enabled = False
                tmpLine1 = New LINESEG
                tmpLine1.s = m_Center
                tmpLine1.e = aPos
                txtJD.Text = Val(alpha90Angle(tmpLine1)).ToString("0.00")
                txtJD.Enabled = True
                txtJD.Focus()
                txtJD.SelectAll()
                PLen.Show()
            Case Else
                PLen.Hide()
        End Select

    End Sub

    ''' <summary>
    ''' Shows distance readouts only for a LINESEG. txtPos gets the distance from the segment start
    ''' to the cursor and txtTotalLen the whole segment length, both divided by sngBiLiChi. Any
    ''' other object hides Ppos.
    ''' </summary>
    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, _
ByVal x As Single, ByVal y As Single)
        Dim tmpLine As cls_Line

        If obj.GetType() Is GetType(LINESEG) Then
            tmpLine = New cls_Line(CType(obj, LINESEG).s, apos, False)
            tmpLine.bShowLabel = True
            tmpLine.bShowLabelArc = False
            ' The label is drawn with the 1,0,0,1 setting, and the second call switches back to
            ' 1,0,0,-1, the same setting InputLineLen uses for its drawing.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            tmpLine.DrawLabel(Grap, x, y)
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

    ''' <summary>
    ''' Places the next arc point at the typed length sngPosLen, scaled by sngBiLiChi, from the start
    ''' of the hovered segment, and acts only if a LINESEG was last hovered.
    ''' </summary>
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single) As Object
        Dim tmpLineaPos, tmpMeaPos As PointF
        Dim tmpArc As cls_Arc

        ' No step advances unless the last hovered object was a LINESEG, but the board is
        ' refreshed either way.
        If selObj IsNot Nothing Then
            If selObj.GetType() Is GetType(LINESEG) Then
                ' The typed distance is multiplied by sngBiLiChi to return to drawing units, the
                ' inverse of the division in DrawLenDis. For example, 40 at 2.5 gives 100 along
                ' selObj.
                aPos = GetLinePointF(selObj, sngPosLen * sngBiLiChi)

                m_Step = m_Step + 1
                Select Case m_Step
                    Case 1
                        m_Center = aPos
                    Case 2
                        m_Begin = aPos
                        m_End = aPos
                        Dim sArc As cls_Arc = New cls_Arc(m_Center, aPos, aPos, False)
                        ' No Graphics is passed in, so one is created from picDrawBoard for each
                        ' drawing and disposed right after.
                        Dim sGrap As Graphics = picDrawBoard.CreateGraphics
                        sArc.Draw(sGrap, cls_Base.SelShowMode.No, X, Y)
                        sGrap.Dispose()
                        sArc = Nothing
                    Case 3
                        tmpArc = New cls_Arc(m_Center, m_Begin, aPos, True)

                        Dim aGrap As Graphics = picDrawBoard.CreateGraphics
                        tmpArc.Draw(aGrap, SelShowMode.AllYiZhi, X, Y)
                        aGrap.Dispose()
                        clsTuYuans.AddTuYuan(tmpArc, sngScale)

                        clsCreateHome.CreateAllHome()

                        m_Step = 0
                End Select
                Ppos.Hide()
            End If
        End If
        picDrawBoard.Refresh()
    End Function


    Public Function InputLineLen(ByRef picDrawBoard As PictureBox, ByVal sngLen As Single, ByVal sngJD As Single, _
    ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single) As PointF
        Dim tmpLen As Integer

        picDrawBoard.Refresh()
        ' Angles other than 90 are reduced modulo 90, so 135 becomes 45 and 180 becomes 0, while
        ' 90 itself is kept. The quadrant is chosen below from the cursor's position, not from the
        ' angle.
        If sngJD <> 90 Then
            sngJD = sngJD Mod 90
        End If

        ' Multiplying the typed length by sngBiLiChi gives drawing units; for example, 100 at 2.5
        ' gives 250.
        sngLen = sngLen * sngBiLiChi
        Dim liXY As PointF
        liXY.X = aPos.X - m_Center.X
        liXY.Y = aPos.Y - m_Center.Y
        ' The signs of the cursor's offset from m_Center pick the quadrant. For example, centre
        ' (0,0), aPos (-10,5), angle 30 and length 250 take the third branch and give (-216.51,
        ' 125). Points on an axis fall into the branch whose test includes zero for that axis, and
        ' aPos exactly at the centre matches no branch and stays unchanged.
        If (liXY.X > 0 And liXY.Y > 0) Or (liXY.Y = 0 And liXY.X > 0) Then     'x站+y站+
            aPos.X = m_Center.X + Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y + Sin(sngJD * (PI / 180)) * sngLen
        ElseIf (liXY.X > 0 And liXY.Y < 0) Or (liXY.X = 0 And liXY.Y < 0) Then    'x+y站-
            aPos.X = m_Center.X + Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y - Sin(sngJD * (PI / 180)) * sngLen
        ElseIf (liXY.X < 0 And liXY.Y > 0) Or (liXY.X = 0 And liXY.Y > 0) Then    'x-y站+
            aPos.X = m_Center.X - Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y + Sin(sngJD * (PI / 180)) * sngLen
        ElseIf (liXY.X < 0 And liXY.Y < 0) Or (liXY.Y = 0 And liXY.X < 0) Then    'x-y站-
            aPos.X = m_Center.X - Cos(sngJD * (PI / 180)) * sngLen
            aPos.Y = m_Center.Y - Sin(sngJD * (PI / 180)) * sngLen
        End If

        Dim m_Grap As Graphics = picDrawBoard.CreateGraphics
        SetGraphicsLabelOrg(m_Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)

        ' Only steps 1 and 2 act. At m_Step 0 no centre is held, so the computed point is returned
        ' and nothing is drawn.
        If m_Step = 1 Then
            m_Begin = aPos
            m_Step = m_Step + 1
            Dim tmpLine As cls_Line
            tmpLine = New cls_Line(m_Center, aPos, False)
            tmpLine.bShowLabel = True
            tmpLine.bShowLabelArc = True
            tmpLine.Draw(m_Grap, cls_Base.SelShowMode.AllYiZhi, X, Y)
            tmpLine = Nothing
            Dim tmpArc As cls_Arc
            ' Until the second input, the preview arc starts and ends at the same new point.
            tmpArc = New cls_Arc(m_Center, m_Begin, aPos, True)
            tmpArc.Draw(m_Grap, SelShowMode.No, X, Y)
            tmpArc = Nothing
            ' txtLen is disabled so the radius stays as set by this first entry.
            txtLen.Enabled = False

        ElseIf m_Step = 2 Then

            Dim tmpLine As cls_Line
            tmpLine = New cls_Line(m_Center, aPos, False)
            tmpLine.bShowLabel = True
            tmpLine.bShowLabelArc = True
            tmpLine.Draw(m_Grap, cls_Base.SelShowMode.AllYiZhi, X, Y)
            tmpLine = Nothing
            Dim tmpArc As cls_Arc
            tmpArc = New cls_Arc(m_Center, m_Begin, aPos, True)
            tmpArc.Draw(m_Grap, SelShowMode.No, X, Y)
            clsTuYuans.AddTuYuan(tmpArc, sngScale)

            clsCreateHome.CreateAllHome()
            m_Step = 0
        End If

        m_Grap.Dispose()
        ' Returns the computed point, or aPos unchanged when no quadrant branch matched.
        Return aPos

    End Function

    ''' <summary>
    ''' Repaints only when m_Step is 2, and always resets it to 0. The held points are overwritten
    ''' by the next input.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_Step = 2 Then
            picDrawBoard.Refresh()
        End If
        m_Step = 0
    End Sub

End Class
