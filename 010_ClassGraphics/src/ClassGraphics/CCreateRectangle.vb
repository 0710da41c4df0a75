' Two-click rectangle tool that works like the line tool. The first left click fixes one corner,
' mouse moves preview a CRectangle from it to the cursor, and the second left click draws, fills
' and adds the finished CRectangle to CShared.NormalElements. m_Step is 0 while idle and 1 between
' the clicks, and a right click cancels.
Namespace ClassGraphics
Public Class CCreateRectangle
    Implements ICommand
    Private m_Step As Integer
    Private mStartP As PointF
    Private mEndP As PointF
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        Dim ptmp As PointF = New PointF()
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                mStartP = aPos
                mEndP = aPos
            ' The last preview at mEndP is drawn once more in Drag mode. Then the final rectangle
            ' to the clicked point is drawn in Normal mode and filled.
            Case 2
                ptmp = mStartP
                Dim templine As CRectangle, newLine As CRectangle
                templine = New CRectangle(mStartP, mEndP)
                templine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                templine = Nothing
                mStartP = ptmp
                mEndP = aPos
                newLine = New CRectangle(mStartP, mEndP)
                newLine.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                newLine.Fill(g)
                CShared.NormalElements.Add(newLine)
                m_Step = 0
        End Select
    End Sub

    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Dim p1, p2 As PointF
        Dim p As CRectangle
        Select Case m_Step
            ' The board is repainted before each preview so that only the current rectangle shows,
            ' and mEndP tracks the cursor.
            Case 1
                p1 = New PointF()
                p2 = New PointF()
                p1 = mEndP
                p2 = aPos
                CShared.ReDrawBoard()

                p = New CRectangle(mStartP, p2)
                mEndP = p2
                p.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                p = Nothing
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ' Repaint only when a preview may be on screen; either way the tool returns to idle.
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
