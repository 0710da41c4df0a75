' Builds a filled ellipse from two left clicks. m_Step counts the clicks, mStartP holds the first
' click, and mEndP holds the latest end point. Between the clicks, MouseMove repaints the board
' and previews a CEllipse from the first click to the cursor, recording that cursor point in
' mEndP. The second click draws the final ellipse from the first click to the second, fills it,
' adds it to CShared.NormalElements and resets m_Step. A right click cancels.
Namespace ClassGraphics
Public Class CCreateEllipse
    Implements ICommand
    Private m_Step As Integer
    Private mStartP As PointF
    Private mEndP As PointF
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) _
            Implements ICommand.LButtonDown
        Dim mCenter As New PointF
        m_Step += 1
        Select Case m_Step
            Case 1
                mStartP = aPos
                mEndP = aPos
            Case 2
                mCenter = mStartP
                ' Before the final draw, the last preview is drawn once more in Drag mode, using
                ' mEndP as the last MouseMove left it.
                Dim gElement1 As New CEllipse(mStartP, mEndP)
                gElement1.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                gElement1 = Nothing
                ' mStartP passes through mCenter unchanged, so the final ellipse still starts at
                ' the first click.
                mStartP = mCenter
                mEndP = aPos
                Dim gElement As New CEllipse(mStartP, mEndP)
                gElement.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                gElement.Fill(g)
                ' No board repaint follows the Add; the ellipse stays as drawn and filled on g.
                CShared.NormalElements.Add(gElement)
                m_Step = 0
        End Select
    End Sub

    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, _
                            ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Select Case m_Step
            Case 1
                Dim ssPos As New PointF
                Dim eePos As New PointF()
                ssPos = mEndP
                eePos = aPos
                CShared.ReDrawBoard()
                Dim gElement As New CEllipse(mStartP, eePos)
                ' mEndP keeps the latest cursor point for the Drag-mode draw made by the second
                ' click.
                mEndP = eePos
                gElement.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                gElement = Nothing
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ' Only step 1 has a preview to clear; at every step the reset below drops the first point.
        If m_Step = 1 Then
            CShared.ReDrawBoard()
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
