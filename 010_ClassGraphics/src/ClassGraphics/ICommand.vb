' Mouse-input contract for a drawing command: the button-down, move and up handlers get the
' Graphics by reference plus the pointer position, while the click handlers get only the position.
Option Explicit On
Option Strict On
Namespace ClassGraphics
Public Interface ICommand
    Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF)
    Sub RButtonDown(ByRef g As Graphics, ByVal aPos As PointF)
    Sub MouseMove(ByRef g As Graphics, ByVal aPos As PointF, ByVal KeyDown As MouseButtons)
    Sub MouseUp(ByRef e As Graphics, ByVal aPos As PointF, ByVal keyDown As MouseEventArgs)
    Sub Click(ByVal aPos As PointF)
    Sub DoubleClick(ByVal aPos As PointF)
End Interface
End Namespace
