' Builds a filled circle from two left clicks: a centre, then a point that sets its size, with
' m_Step counting the clicks taken. Between the clicks, MouseMove repaints the board and previews
' a radius line and the circle through the cursor. The second click draws and fills a cCircle,
' adds it to CShared.NormalElements and resets m_Step. A right click cancels.
Namespace ClassGraphics
Public Class CCreateCircle
    Implements ICommand
    Dim m_Step As Integer, m_Center As PointF, m_pCircle As PointF
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        m_Step += 1
        Select Case m_Step
            Case 1
                m_Center = aPos
                ' m_pCircle starts at the centre and then follows the cursor on each move; the
                ' final circle is built from the click point, not from this value.
                m_pCircle = aPos
            Case 2
                Dim pCircle As New cCircle(m_Center, aPos)
                pCircle.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                ' Draw gives the outline in Normal mode and Fill then paints the inside on the
                ' same Graphics, before the element is stored.
                pCircle.Fill(g)
                CShared.NormalElements.Add(pCircle)
                m_Step = 0
                CShared.ReDrawBoard()
        End Select
    End Sub


    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Select Case m_Step
            Case 1
                Dim ssPos As New PointF
                Dim eePos As New PointF
                ssPos = m_pCircle
                eePos = aPos
                ' The repaint comes before both preview shapes, so they show over a freshly
                ' repainted board on each move.
                CShared.ReDrawBoard()

                Dim gElement As New CLine(m_Center, eePos)
                gElement.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                gElement = Nothing

                Dim gCircle As New cCircle(m_Center, eePos)
                gCircle.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                gCircle = Nothing
                m_pCircle = eePos
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        If m_Step = 1 Then
            ' At step 1 the whole client area is invalidated and Update repaints it at once,
            ' removing the preview; the reset below then drops the centre.
            CShared.DrawBoard.Invalidate(CShared.DrawBoard.ClientRectangle)
            CShared.DrawBoard.Update()
        End If
        m_Step = 0
    End Sub

    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click

    End Sub

    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick

    End Sub

    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp

    End Sub
End Class

End Namespace
