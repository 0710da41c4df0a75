' Two-click rounded rectangle tool with the same click, preview and cancel steps as the rectangle
' tool, storing a CRoundRect in CShared.NormalElements. Each CRoundRect gets a third argument
' equal to one eighth of the shorter side from Calculate, so that value grows with the shape's
' size.
Namespace ClassGraphics
Public Class CCreateRoundRect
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
            ' The third argument comes from mStartP and mEndP, the last previewed corner that
            ' MouseMove kept current. The final shape still ends at the clicked point.
            Case 2
                ptmp = mStartP
                Dim templine As CRoundRect, newLine As CRoundRect
                Dim infTmp As Integer
                infTmp = Calculate(mStartP, mEndP)
                Dim n1 As CRoundRect
                ' Example: corners (10, 10) and (90, 50) give sides of 80 and 40. Calculate
                ' returns 40, and the shape gets 5.
                n1 = New CRoundRect(mStartP, mEndP, infTmp / 8)
                n1.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                n1 = Nothing


                mStartP = ptmp
                mEndP = aPos
                newLine = New CRoundRect(mStartP, mEndP, infTmp / 8)
                newLine.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                newLine.Fill(g)
                CShared.NormalElements.Add(newLine)
                m_Step = 0
        End Select
    End Sub

    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Dim p1, p2 As PointF
        Dim inftmp As Integer
        Dim p As CRoundRect
        Select Case m_Step
            ' Each move repaints the board and previews with the value recomputed for the cursor
            ' position.
            Case 1
                p1 = New PointF()
                p2 = New PointF()
                p1 = mEndP
                p2 = aPos
                CShared.ReDrawBoard()
                inftmp = Calculate(mStartP, p2)
                p = New CRoundRect(mStartP, p2, inftmp / 8)
                mEndP = p2
                p.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                p = Nothing
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ' A right click cancels, as in the other two-click tools.
        If m_Step = 1 Then
            CShared.ReDrawBoard()
        End If
        m_Step = 0
    End Sub
    ''' <summary>
    ''' Returns the shorter of the horizontal and vertical distances. Each Single is rounded when
    ''' stored in an Integer, so a side of 80.6 counts as 81.
    ''' </summary>
    Public Function Calculate(ByVal p1 As PointF, ByVal p2 As PointF) As Integer
        Dim inf1, inf2 As Integer
        inf1 = Math.Abs(p1.X - p2.X)
        inf2 = Math.Abs(p1.Y - p2.Y)
        Return Math.Min(inf1, inf2)
    End Function
    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click
    End Sub
    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick
    End Sub
    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp
    End Sub
End Class
End Namespace
