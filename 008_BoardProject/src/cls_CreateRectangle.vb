' Builds a rectangle from two corner points using a step counter in m_Step. The first click or
' typed position stores the start corner. The second one completes the rectangle, passes it to
' clsTuYuans.AddTuYuan, calls clsCreateHome.CreateAllHome and returns the counter to 0. MouseMove
' repaints the board, draws a labelled preview from the start corner to the cursor and fills the
' width and height boxes. It also keeps in selObj whatever OnTuYuanPointF or OnTuYuanMeFObj found
' under the cursor. InputLineLen finishes the rectangle from a typed width and height,
' InputLinePos places a corner at a typed distance along the segment in selObj, and RButtonDown
' cancels a rectangle in progress.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization

<Serializable()> _
Public Class cls_CreateRectangle
    Inherits cls_Base
    ''' <summary>
    ''' Click count for the current rectangle: 0 means idle and 1 means the start corner is set and
    ''' the preview is live; it goes back to 0 as soon as a rectangle is stored.
    ''' </summary>
    Dim m_Step As Integer
    Dim mStartP As PointF
    Dim mEndP As PointF
    ''' <summary>
    ''' Object found under the cursor by the last MouseMove; InputLinePos reads it, so a typed
    ''' position only has an effect after the mouse has rested on a LINESEG.
    ''' </summary>
    Dim selObj As Object
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim psgd As PointF
        Dim TuY As cls_Rectangle
        Dim TuY1 As cls_Rectangle
        psgd = New PointF
        OnTuYuanPointF(aPos, sngScale)
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                mStartP = aPos
                mEndP = aPos
            ' Second click: the labelled preview is drawn once more with the old end point in
            ' Normal mode, then the final rectangle from the start corner to this click is drawn
            ' in AllYiZhi mode and stored.
            Case 2
                psgd = mStartP
                TuY1 = New cls_Rectangle(mStartP, mEndP, False)
                TuY1.bShowLabel = True
                TuY1.Draw(g, SelShowMode.Normal, X, Y)
                TuY1 = Nothing
                mStartP = psgd
                mEndP = aPos
                TuY = New cls_Rectangle(mStartP, mEndP, False)
                TuY.Draw(g, SelShowMode.AllYiZhi, X, Y)
                clsTuYuans.AddTuYuan(TuY, sngScale)

                ' Each path that stores a rectangle (here, InputLineLen and InputLinePos) follows
                ' AddTuYuan with CreateAllHome and a reset of m_Step to 0.
                clsCreateHome.CreateAllHome()
                m_Step = 0
        End Select
    End Sub
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim psgd As PointF
        Dim TuY As cls_Rectangle
        Dim mP As PointF
        ' Refresh comes first so the preview and labels drawn below replace those from the
        ' previous move instead of piling up.
        picDrawBoard.Refresh()
        selObj = OnTuYuanPointF(aPos, sngScale)
        If selObj IsNot Nothing Then
            FillOnPointRect(g, aPos, X, Y, sngScale)
            Dim gLen As Graphics = picDrawBoard.CreateGraphics
            DrawLenDis(gLen, selObj, aPos, X, Y)
            gLen.Dispose()
            ' A point hit skips both the segment lookup and Ppos.Hide; DrawLenDis itself shows or
            ' hides Ppos depending on whether the hit is a LINESEG.
            GoTo 1
        End If
        selObj = OnTuYuanMeFObj(aPos, sngScale)
        If selObj IsNot Nothing Then
            Dim gLen As Graphics = picDrawBoard.CreateGraphics
            DrawLenDis(gLen, selObj, aPos, X, Y)
            gLen.Dispose()
            GoTo 1
        End If
        ' Reached only when neither lookup found anything, so selObj is Nothing and InputLinePos
        ' will do nothing.
        Ppos.Hide()
1:
        Select Case m_Step
            Case 1
                psgd = New PointF
                mP = New PointF
                mP = aPos
                TuY = New cls_Rectangle(mStartP, mP, False)
                mEndP = mP
                TuY.bShowLabel = True
                TuY.Draw(g, SelShowMode.Normal, X, Y)
                TuY = Nothing
                ' txtLen gets the horizontal extent, measured from the start to the point with the
                ' cursor's X and the start's Y, divided by sngBiLiChi; txtJD gets the vertical
                ' extent the same way. Example: start (0,0), cursor (30,40), sngBiLiChi 10 gives
                ' 3.00 and 4.00.
                psgd.X = mP.X
                psgd.Y = mStartP.Y
                txtLen.Text = (DistPtoP(mStartP, psgd) / sngBiLiChi).ToString("0.00")
                txtLen.SelectAll()
                txtLen.Focus()
                txtLen.Enabled = True
                psgd.X = mStartP.X
                psgd.Y = mP.Y
                txtJD.Text = (DistPtoP(mStartP, psgd) / sngBiLiChi).ToString("0.00")
                txtJD.SelectAll()
                txtJD.Enabled = True
                PLen.Show()
            Case Else
                PLen.Hide()
        End Select
    End Sub
    Public Function InputLineLen(ByRef picDrawBoard As PictureBox, ByVal sngLenW As Single, ByVal sngLenH As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single) As PointF
        Dim TuY As cls_Rectangle
        Dim g As Graphics
        Dim mP As PointF
        picDrawBoard.Refresh()
        If m_Step = 1 Then
            ' Typed sizes are multiplied by sngBiLiChi, the inverse of the division used to fill
            ' the text boxes.
            sngLenW = sngLenW * sngBiLiChi
            sngLenH = sngLenH * sngBiLiChi

            mP.X = aPos.X - mStartP.X
            mP.Y = aPos.Y - mStartP.Y
            ' The cursor's offset from the start decides which way the width and height are laid
            ' off, and offsets lying on an axis fall into a neighbouring branch. A cursor exactly
            ' on the start matches no branch and leaves aPos unchanged. Example: start (100,100),
            ' cursor (50,150), width 2, height 3, sngBiLiChi 10 gives offset (-50,50), the second
            ' branch, and corner (80,130).
            If (mP.X > 0 And mP.Y > 0) Or (mP.Y = 0 And mP.X > 0) Then  '第一象限
                aPos.X = mStartP.X + sngLenW
                aPos.Y = mStartP.Y + sngLenH
            ElseIf (mP.X > 0 And mP.Y < 0) Or (mP.X = 0 And mP.Y < 0) Then   '第四象限
                aPos.X = mStartP.X + sngLenW
                aPos.Y = mStartP.Y - sngLenH
            ElseIf (mP.X < 0 And mP.Y > 0) Or (mP.X = 0 And mP.Y > 0) Then  '第二象限
                aPos.X = mStartP.X - sngLenW
                aPos.Y = mStartP.Y + sngLenH
            ElseIf (mP.X < 0 And mP.Y < 0) Or (mP.Y = 0 And mP.X < 0) Then    '第三象限
                aPos.X = mStartP.X - sngLenW
                aPos.Y = mStartP.Y - sngLenH
            End If
            g = picDrawBoard.CreateGraphics
            SetGraphicsLabelOrg(g, 1, 0, 0, -1, sngOrgX, sngOrgY)

            Dim t As New cls_Rectangle(mStartP, aPos, False)
            t.bShowLabel = True
            t.Draw(g, SelShowMode.AllYiZhi, X, Y)
            t = Nothing
            TuY = New cls_Rectangle(mStartP, aPos, False)
            TuY.Draw(g, SelShowMode.AllYiZhi, X, Y)
            g.Dispose()
            clsTuYuans.AddTuYuan(TuY, sngScale)

            clsCreateHome.CreateAllHome()
            m_Step = 0
            InputLineLen = aPos
        Else

        End If
    End Function
    ''' <summary>
    ''' For a LINESEG, draws a labelled line from the segment's start to the cursor and shows Ppos
    ''' with the distance along the segment and the segment's full length, both divided by
    ''' sngBiLiChi; any other object hides Ppos.
    ''' </summary>
    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, ByVal x As Single, ByVal y As Single)
        Dim l As cls_Line
        If obj.GetType Is GetType(LINESEG) Then
            l = New cls_Line(CType(obj, LINESEG).s, apos, False)
            l.bShowLabel = True
            l.bShowLabelArc = False
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            l.DrawLabel(Grap, x, y)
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
    ''' GetLinePointF gives the point the typed distance (times sngBiLiChi) along selObj, and that
    ''' point then counts as a click under the same two-step logic as LButtonDown.
    ''' </summary>
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim mTuYuan As cls_Rectangle
        Dim psgd As PointF
        Dim t2 As cls_Rectangle
        Dim g As Graphics
        If selObj IsNot Nothing Then
            If selObj.GetType Is GetType(LINESEG) Then
                aPos = GetLinePointF(selObj, sngPosLen * sngBiLiChi)
                m_Step = m_Step + 1
                Select Case m_Step
                    Case 1
                        mStartP = aPos
                        mEndP = aPos
                    Case 2
                        psgd = mStartP
                        t2 = New cls_Rectangle(mStartP, mEndP, False)
                        t2.bShowLabel = True
                        g = picDrawBoard.CreateGraphics
                        t2.Draw(g, SelShowMode.Normal, X, Y)
                        t2 = Nothing
                        mStartP = psgd
                        mEndP = aPos
                        mTuYuan = New cls_Rectangle(mStartP, mEndP, False)
                        mTuYuan.Draw(g, SelShowMode.AllYiZhi, X, Y)
                        g.Dispose()
                        clsTuYuans.AddTuYuan(mTuYuan, sngScale)
                        clsCreateHome.CreateAllHome()
                        m_Step = 0
                End Select
                Ppos.Hide()
            End If
        End If
        picDrawBoard.Refresh()
    End Function

    ''' <summary>
    ''' Cancels the current rectangle, repainting only when a preview may be on screen.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_Step = 1 Then
            picDrawBoard.Refresh()
        End If
        m_Step = 0
    End Sub
End Class
