' Two-click line tool. The first left click fixes the start, mouse moves draw a rubber-band
' preview to the cursor, and the second left click adds a finished CLine to
' CShared.NormalElements. m_Step is 0 while idle and 1 while waiting for the end point, and a
' right click returns it to 0.
Option Explicit On
Namespace ClassGraphics
Public Class CCreateLine
    Implements ICommand
    Private m_Step As Integer
    Private m_Begin As PointF
    Private m_End As PointF
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        Dim ptmp As PointF = New PointF()
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                m_Begin = aPos
                m_End = aPos
            ' The last preview is drawn once more in Drag mode, then the final line to the clicked
            ' point is drawn in Normal mode.
            Case 2
                ptmp = m_Begin
                Dim templine, newLine As CLine
                templine = New CLine(m_Begin, m_End)
                templine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                templine = Nothing
                m_Begin = ptmp
                m_End = aPos
                newLine = New CLine(m_Begin, m_End)
                newLine.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                CShared.NormalElements.Add(newLine)
                ' Reset so that the next left click starts a new line.
                m_Step = 0
        End Select
    End Sub
    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Dim tmpPoint, pPos As PointF
        Dim tmpLine As CLine
        ' A preview is shown only between the two clicks. The board is repainted first to remove
        ' the previous preview, and m_End follows the cursor.
        Select Case m_Step
            Case 1
                tmpPoint = New PointF()
                pPos = New PointF()
                tmpPoint = m_End
                pPos = aPos
                tmpLine = New CLine(m_Begin, pPos)
                CShared.ReDrawBoard()
                m_End = pPos
                tmpLine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                tmpLine = Nothing
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ' Repainting clears any preview on screen; cancelling with no start point just resets the
        ' step.
        If m_Step = 1 Then
            CShared.ReDrawBoard()
        End If
        m_Step = 0
    End Sub
    ''' <summary>
    ''' Left empty, because the tool reacts only to left and right button downs and to mouse moves.
    ''' </summary>
    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click
    End Sub
    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick
    End Sub
    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp
    End Sub
End Class
End Namespace
