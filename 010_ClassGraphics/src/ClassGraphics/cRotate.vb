' Rotates the selected elements in two left clicks. The first click fixes the pivot, and mouse
' moves then draw a rubber-band line in drag mode from the pivot to the pointer. The second click
' rotates every selected element about the pivot by the angle GetAngle gives for the pivot and the
' last pointer position, then redraws the board. m_Step tracks the stage and returns to 0 after
' the rotation or on a right click.
Imports ClassGraphics.ClassGraphics.CShared
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
Public Class CRotate
    Implements ICommand
    Dim m_Step As Integer
    Dim m_basePos As PointF
    Dim m_desPos As PointF


    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                m_basePos = aPos
                m_desPos = aPos
            Case 2
                If CShared.SelectedElements.Count > 0 Then
                    Dim i As Integer
                    Dim aAngle As Single
                    ' The angle uses m_desPos from the last mouse move, not the second click's
                    ' position. With no move between the clicks, both points are the pivot.
                    aAngle = GetAngle(m_basePos, m_desPos)
                    For i = 0 To CShared.SelectedElements.Count - 1
                        CShared.SelectedElements(i).Rotate(g, m_basePos, aAngle)
                    Next
                End If
                m_Step = 0
                ReDrawBoard()
        End Select
    End Sub
    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Select Case m_Step
            Case 1
                Dim basePos, desPos As PointF
                Dim aLine As CLine
                basePos = m_desPos
                desPos = aPos
                ' Redrawing the board first erases the previous rubber-band line before the new
                ' one is drawn.
                ReDrawBoard()
                aLine = New CLine(m_basePos, desPos)
                ' The scroll bar values are passed as offsets so the line is drawn in screen
                ' coordinates.
                aLine.Draw(g, CElement.GraphicDrawMode.Drag, CType(HScrollBar1.Value, Long), CType(VScrollBar1.Value, Long))
                aLine = Nothing
                m_desPos = aPos
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ' A right click during stage 1 redraws the board to remove the rubber band, and any stage
        ' is reset.
        If m_Step = 1 Then
            ReDrawBoard()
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
