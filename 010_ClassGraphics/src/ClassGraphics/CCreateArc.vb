' Builds an arc from three left clicks on the drawing board: centre, start point, then end point.
' m_Step counts which click comes next. Between clicks, MouseMove draws rubber-band previews for
' the current step. The third click creates a cArc, adds it to CShared.NormalElements and resets
' m_Step to 0, so the next click starts a new arc; a right click at any step drops the points
' gathered so far. Points stay in board coordinates, and the scroll bar values are passed to Draw
' next to them.
Namespace ClassGraphics
Public Class CCreateArc
    Implements ICommand
    Private m_Step As Integer, m_Center As PointF, m_Begin As PointF, m_End As PointF
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) _
        Implements ICommand.LButtonDown
        ' m_Step is raised before the Select, so it names the click just made: 1 for the centre, 2
        ' for the start, 3 for the end.
        m_Step += 1
        Select Case m_Step
            Case 1
                m_Center = aPos
            Case 2
                m_Begin = aPos
                m_End = aPos
                Dim gElement As New cArc(m_Center, aPos, aPos)
                gElement.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                gElement = Nothing
            Case 3
                ' The arc runs from the stored start point to this third click around the stored
                ' centre.
                Dim pArc As New cArc(m_Center, m_Begin, aPos)
                pArc.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                CShared.NormalElements.Add(pArc)
                ' The reset comes before the repaint, so a MouseMove arriving afterwards draws no
                ' preview.
                m_Step = 0
                CShared.ReDrawBoard()
        End Select
    End Sub
    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, _
                        ByVal keyDown As System.Windows.Forms.MouseButtons) _
    Implements ICommand.MouseMove
        ' The board is repainted on every move before the preview, so each preview is drawn over a
        ' freshly repainted board.
        CShared.ReDrawBoard()
        Select Case m_Step
            Case 1
                Dim gElement1 As New CLine(m_Center, aPos)
                gElement1.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                gElement1 = Nothing
            ' With centre and start fixed, the preview shows both radius lines and the arc from
            ' the start to the cursor.
            Case 2
                Dim pLine As CLine
                Dim pArc As cArc
                Dim ss As New PointF
                Dim ee As New PointF()
                ss = m_Begin
                ee = aPos
                pLine = New CLine(m_Center, ss)
                pLine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                pLine = Nothing
                Dim l2 As New CLine(m_Center, ee)
                l2.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                l2 = Nothing
                pArc = New cArc(m_Center, m_Begin, ee)
                pArc.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                pArc = Nothing
        End Select
    End Sub
    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) _
        Implements ICommand.RButtonDown
        ' Only at step 2 does a right click repaint the board; at every step the reset below drops
        ' the gathered points.
        If m_Step = 2 Then
            CShared.ReDrawBoard()
        End If
        m_Step = 0
    End Sub
    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click

    End Sub
    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) _
        Implements ICommand.DoubleClick

    End Sub
    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp

    End Sub
End Class

End Namespace
