' Polygon tool that collects vertices in mFormPoint, one left click at a time, and closes the
' shape when a click lands near the first vertex. Each click after the first draws a segment and
' keeps it in the shared CShared.TempPolygon list. Mouse moves show a rubber band from the last
' vertex, and a right click removes the last vertex. When Judge reports a closed outline, a
' CPolygon is added to CShared.NormalElements, the temporary segments are cleared and m_step
' returns to 0.
Option Explicit On
Namespace ClassGraphics
Public Class CCreatePolygon
    Implements ICommand
    Private m_step As Integer
    Private mFormPoint() As PointF
    Public Sub New()
        m_step = 0
    End Sub
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        m_step = m_step + 1
        ' ReDim Preserve keeps m_step + 1 slots, one more than the clicks so far, and the new
        ' point goes into index m_step - 1.
        ReDim Preserve mFormPoint(m_step)
        mFormPoint(m_step - 1) = aPos
        Select Case m_step
            Case 1

            Case 2
                Dim TmpPolyLine As CLine
                TmpPolyLine = New CLine(mFormPoint(m_step - 2), mFormPoint(m_step - 1))
                TmpPolyLine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                CShared.TempPolygon.Add(TmpPolyLine)
            Case 3
                Dim TmpPolyLine As CLine
                TmpPolyLine = New CLine(mFormPoint(m_step - 2), mFormPoint(m_step - 1))
                TmpPolyLine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                CShared.TempPolygon.Add(TmpPolyLine)
            ' Closing is checked only from the fourth click on, so an outline has at least three
            ' distinct vertices before the closing point.
            Case Else
                Dim TmpPolyLine As CLine
                TmpPolyLine = New CLine(mFormPoint(m_step - 2), mFormPoint(m_step - 1))
                TmpPolyLine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                CShared.TempPolygon.Add(TmpPolyLine)
                TmpPolyLine = Nothing
                If Judge() Then
                    ' Trims the spare slot so the array holds exactly the clicked points, with the
                    ' last equal to the first. Clicks A, B, C and then a fourth near A give the
                    ' array A, B, C, A.
                    ReDim Preserve mFormPoint(m_step - 1)
                    Dim p As CPolygon
                    p = New CPolygon(mFormPoint)
                    CShared.NormalElements.Add(p)
                    Call CShared.TempPolygon.RemoveRange(0, CShared.TempPolygon.Count)
                    m_step = 0
                    CShared.ReDrawBoard()
                End If
        End Select
    End Sub
    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        Dim pAddPruPoiyLine As CLine
        Select Case m_step
            Case 0

            ' Once there is at least one vertex, the board is repainted and a preview runs from
            ' the latest vertex to the cursor.
            Case Else
                CShared.ReDrawBoard()
                pAddPruPoiyLine = New CLine(mFormPoint(m_step - 1), aPos)
                pAddPruPoiyLine.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
        End Select
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ' Undo drops the latest temporary segment and steps m_step back, so the next click
        ' overwrites the undone vertex slot.
        If m_step > 0 Then
            If CShared.TempPolygon.Count > 0 Then
                CShared.TempPolygon.RemoveAt(CShared.TempPolygon.Count - 1)
            End If
            m_step = m_step - 1
            CShared.ReDrawBoard()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when CShared.DistPtoP between the first and latest vertex is 10 or less. In
    ''' that case it also replaces the latest vertex with the first, so the outline closes exactly.
    ''' </summary>
    Private Function Judge() As Boolean
        Dim temps As Single
        temps = CShared.DistPtoP(mFormPoint(0), mFormPoint(m_step - 1))
        If temps <= 10 Then
            mFormPoint(m_step - 1) = mFormPoint(0)
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click
    End Sub
    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick
    End Sub
    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp
    End Sub
End Class
End Namespace
