' Drags the selected elements with the mouse. A left press records the starting pointer position.
' Each mouse move with the left button held shifts every element in SelectedElements by the
' distance since the previous recorded position. A right press ends the move mode: it switches
' back to the Selected command, its cursor and its toolbar button. m_desPos is the only state
' kept, so a drag that starts without a left press measures its first step from the point (0,0).
Imports ClassGraphics.ClassGraphics.CShared
Namespace ClassGraphics
Public Class CMove
    Implements ICommand

    Dim m_desPos As PointF

    'Chuyển dạng
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        m_desPos = aPos
    End Sub

    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Dim i As Integer
        Dim basePos As New PointF
        ' Each move shifts by the change since the previous event, not since the press, so small
        ' steps add up: pointer events at (10,10) then (15,12) move the elements by (5,2).
        ' m_desPos is updated even without the left button, which keeps the anchor current while
        ' hovering.
        basePos = m_desPos
        m_desPos = aPos
        If keyDown = Windows.Forms.MouseButtons.Left Then
            If SelectedElements.Count > 0 Then
                For i = 0 To SelectedElements.Count - 1
                    SelectedElements(i).Move(g, basePos, m_desPos)
                Next
            End If
        End If
        ' The board is redrawn on every move, even when nothing was shifted.
        ReDrawBoard()
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ReduSelectElement()
        CurrentCommand = Selected
        CurTypeOp = TypeOp.Selected
        DrawBoard.Cursor = Cursors.Cross
        Dim i As Integer
        For i = 0 To cGraphics.gToolbar.Buttons.Count - 1
            ' Every button is released first, so only index 1 is left pushed.
            cGraphics.gToolbar.Buttons(i).Pushed = False
        Next
        cGraphics.gToolbar.Buttons(1).Pushed = True

    End Sub

    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click

    End Sub

    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick

    End Sub

    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp

    End Sub
End Class
End Namespace
