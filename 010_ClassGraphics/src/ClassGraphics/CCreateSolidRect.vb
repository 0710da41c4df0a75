' Stamp tool like the solid circle one. It places a CSolidRect sized by the shared mDistance at
' each left click and adds it to CShared.NormalElements. Mouse moves repaint the board and draw a
' filled preview at the cursor.
Namespace ClassGraphics
Public Class CCreateSolidRect
    Implements ICommand
    Private newRadius As EditRadius
    Private PrePos As PointF
    ''' <summary>
    ''' Shared size value, default 5, read at every click and move by all instances.
    ''' </summary>
    Public Shared mDistance As Single = 5
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        Dim newEllise As CSolidRect
        newEllise = New CSolidRect(aPos, mDistance)
        newEllise.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
        newEllise.Fill(g)
        CShared.NormalElements.Add(newEllise)
        CShared.ReDrawBoard()
    End Sub
    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove
        CShared.ReDrawBoard()
        Dim newEllise As CSolidRect
        newEllise = New CSolidRect(aPos, mDistance)
        newEllise.Draw(g, CElement.GraphicDrawMode.Drag, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
        newEllise.Fill(g)
        newEllise = Nothing
    End Sub
    ''' <summary>
    ''' Opens the EditRadius dialog modally and disposes it. The next stamp uses whatever mDistance
    ''' holds at that point.
    ''' </summary>
    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        newRadius = New EditRadius
        newRadius.StartPosition = FormStartPosition.CenterScreen
        newRadius.ShowDialog()
        newRadius.Dispose()
    End Sub
    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click
    End Sub
    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick
    End Sub
    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp
    End Sub
End Class
End Namespace
