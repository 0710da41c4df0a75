' Builds a curve from three left clicks kept in mFormPoint: a first point, a second point, then a
' third that ends up in slot 1, between the other two. m_step counts the clicks, and each click
' grows mFormPoint so that slot m_step-1 holds the newest point. MouseMove previews the curve with
' the cursor in slot 1, where the third click will land. The third click adds a CCurve to
' CShared.NormalElements and resets m_step. A right click cancels.
Namespace ClassGraphics
Public Class CCreateCurve
    Implements ICommand
    Private m_step As Integer
    Private mFormPoint() As PointF
    Private mStartP As PointF
    Private mMidP As PointF
    Private mEndp As PointF

    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        m_step += 1
        ' ReDim Preserve keeps earlier clicks and sizes the array to m_step+1 slots. Only slots
        ' below m_step hold points of the current curve; a new curve shrinks the array back to two
        ' slots and overwrites slot 0.
        ReDim Preserve mFormPoint(0 To m_step)
        mFormPoint(m_step - 1) = aPos
        Select Case m_step
            Case 2
                Dim curve1 As New CCurve(mFormPoint)
                curve1.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                curve1 = Nothing

            Case 3
                ' Swapping slots 1 and 2 gives the order first click, third click, second click;
                ' clicks A, B, C become A, C, B.
                mMidP = mFormPoint(2)
                mFormPoint(2) = mFormPoint(1)
                mFormPoint(1) = mMidP
                Dim curve2 As New CCurve(mFormPoint)
                curve2.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                curve2 = Nothing
                ' The stored element is a second CCurve over the same array; curve2 is only drawn
                ' in Drag mode.
                Dim curve3 As New CCurve(mFormPoint)
                CShared.NormalElements.Add(curve3)
                m_step = 0
                CShared.ReDrawBoard()
        End Select
    End Sub

    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Dim p1() As PointF
        Select Case m_step
            Case 1
                ' p1 gets m_step+2 slots; at step 1 it carries the first click and the cursor.
                ReDim p1(0 To m_step + 1)
                p1(0) = mFormPoint(0)
                p1(1) = aPos

                CShared.ReDrawBoard()
                Dim curve As New CCurve(p1)
                curve.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                curve = Nothing
            Case 2
                ' At step 2 the cursor goes in slot 1 and the second click in slot 2, the same
                ' order the third click produces.
                ReDim p1(0 To m_step + 1)
                p1(0) = mFormPoint(0)
                p1(1) = aPos
                p1(2) = mFormPoint(1)

                CShared.ReDrawBoard()
                Dim curve As New CCurve(p1)
                curve.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                curve = Nothing
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ' A right click before any left click does nothing; otherwise it repaints the board and
        ' drops the points.
        If m_step > 0 Then
            CShared.ReDrawBoard()
            m_step = 0
        End If
    End Sub

    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click

    End Sub

    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick

    End Sub

    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp

    End Sub


End Class

End Namespace
