' Holds the drawing program's shared state and routes the drawing surface's events to whichever
' command object CurrentCommand holds. Mouse handlers on DrawBoard turn a mouse position into
' content coordinates by adding the scroll bar values, snap it to the grid for creation
' operations, and hand it to CurrentCommand, which works on the element lists. The Paint handler
' rebuilds the whole picture in a fixed order: black background, grid, NormalElements,
' SelectedElements, then TempPolygon items, so each later layer covers the earlier ones. The
' geometry helpers for distance, angle, rotation and path intersection keep no state. The font
' fields seed the font dialog and are updated from it.
Imports ClassGraphics.ClassGraphics.CElement

Namespace ClassGraphics
    Public Class CShared
        ''' <summary>
        ''' DeleteElements is declared with bounds 0 To n, so it has 21 slots; the ArrayLists in
        ''' those slots are not created here and stay Nothing until assigned.
        ''' </summary>
        Public Const n As Integer = 20
        ''' <summary>
        ''' These controls are created once as shared fields, so the Handles clauses below attach
        ''' their events for the whole program, not for one form instance.
        ''' </summary>
        Public Shared WithEvents ColorBoard As New ctl_ColorBoard
        Public Shared WithEvents LineBoard As New LineTBoard
        ''' <summary>
        ''' Holds items that DrawTempLine paints on top of everything else; they are drawn but never
        ''' filled.
        ''' </summary>
        Public Shared TempPolygon As New ArrayList
        Public Shared WithEvents DrawBoard As New PictureBox
        Public Shared WithEvents VScrollBar1 As New VScrollBar
        Public Shared WithEvents HScrollBar1 As New HScrollBar
        Public Shared WithEvents LabFont As New Label
        Public Shared WithEvents CBoxFont As New ComboBox

        'static data field
        Public Shared AllElements As New ArrayList
        Public Shared NormalElements As New ArrayList
        Public Shared SelectedElements As New ArrayList
        Public Shared DeleteElements(0 To n) As ArrayList
        Public Shared CurrentIndex As Integer

        'Command interface
        Public Shared CurrentCommand As ICommand

        ''' <summary>
        ''' CurTypeOp defaults to None (0); MouseDown uses it to decide whether a click is snapped
        ''' to the grid and whether blnChange is set.
        ''' </summary>
        Public Enum TypeOp
            None
            Selected                'selected elements
            Line                    'create line
            Circle
            Arc
            Rectangle
            Ellipse
            RoundRect
            Polygon
            Curve
            DynamicText
            StaticText
            SolidCir
            SolidRect

            Move
            Rotate
            ScaleZoom
            Delete              'delete element from normal list
            Restore
        End Enum

        'Command cariable
        Public Shared None As New CNone  'none operation
        Public Shared Selected As New CSelect
        Public Shared Move As New CMove
        Public Shared Rotate As New CRotate


        'create element command
        Public Shared Line As New CCreateLine
        Public Shared Circle As New CCreateCircle
        Public Shared Ellipse As New CCreateEllipse
        Public Shared Rectangle As New CCreateRectangle
        Public Shared RoundRect As New CCreateRoundRect
        Public Shared Arc As New CCreateArc
        Public Shared Polygon As New CCreatePolygon
        Public Shared Curve As New CCreateCurve
        ''' <summary>
        ''' The field has the same name as its class; SetGirdLine, Paint and MouseDown all reach the
        ''' grid through this shared instance.
        ''' </summary>
        Public Shared CCreateGirdLine As New CCreateGirdLine
        Public Shared DynamicText As New CCreateDynamicText
        Public Shared StaticText As New CCreateStaticText
        Public Shared SolidCir As New CCreateSolidCir
        Public Shared SolidRect As New CCreateSolidRect

        Public Shared blnChange As Boolean = False
        ''' <summary>
        ''' True in the debug view: dynamic texts draw sDebugText instead of Content.
        ''' </summary>
        Public Shared blnDrawState As Boolean = False

        'Type Operation
        Public Shared CurTypeOp As TypeOp
        Public Shared pFontName As New FontFamily("宋体")
        ''' <summary>
        ''' Integer, so a dialog size of 10.5 is rounded to even and stored as 10.
        ''' </summary>
        Public Shared pSize As Integer = 15
        Public Shared pStyle As FontStyle = FontStyle.Regular
        Private Shared CurrentPos As PointF

        ''' <summary>
        ''' Euclidean distance, narrowed from Double to Single; for (0,0) and (3,4) it returns 5.
        ''' </summary>
        Public Shared Function DistPtoP(ByVal p1 As PointF, ByVal p2 As PointF) As Single
            Dim x As Single
            Dim y As Single
            x = p2.X - p1.X
            y = p2.Y - p1.Y
            Return Math.Sqrt(x * x + y * y)
        End Function

        ''' <summary>
        ''' Returns the direction from p1 to p2 in radians within [0, 2π), with Y growing downward
        ''' as on screen. The acute angle comes from Atan of |dy|/|dx|, and the quadrant tests then
        ''' place it; for p1=(0,0), p2=(-1,1) Atan gives π/4 and the second branch returns 3π/4.
        ''' </summary>
        Public Shared Function GetAngle(ByVal p1 As PointF, ByVal p2 As PointF) As Single
            Dim x As Single
            Dim y As Single
            Dim Angle As Single
            x = Math.Abs(p2.X - p1.X)
            ' A vertical pair would divide by zero, so dx becomes 0.0001 and Atan gives nearly
            ' π/2; a point straight above p1 then falls to the third branch and returns about
            ' 3π/2. Equal points give 0.
            If p2.X = p1.X Then
                x = 0.0001
            End If
            y = Math.Abs(p2.Y - p1.Y) / x
            Angle = Math.Atan(y)

            If p2.X >= p1.X And p2.Y >= p1.Y Then
                Return Angle
            ElseIf p2.X <= p1.X And p2.Y >= p1.Y Then
                Return Math.PI - Angle
            ElseIf p2.X <= p1.X And p2.Y <= p1.Y Then
                Return Math.PI + Angle
            ElseIf p2.X >= p1.X And p2.Y <= p1.Y Then
                Return 2 * Math.PI - Angle
            End If
        End Function

        'set girdline and screen coordinates
        Public Shared Sub SetGirdLine()
            CCreateGirdLine.SetGirdLine()
            ReDrawBoard()
        End Sub

        Public Shared Sub ReDrawBoard()
            DrawBoard.Invalidate(DrawBoard.ClientRectangle)
            DrawBoard.Update()
        End Sub

        Public Shared Sub ReDrawBoard(ByRef Ractang As Rectangle)
            DrawBoard.Invalidate(Ractang)
            DrawBoard.Update()
        End Sub

        'Check GPath is intersect with SelectGPath
        Public Shared Function IsIntersection(ByRef GPath As Drawing2D.GraphicsPath, ByRef SelectGPath As Drawing2D.GraphicsPath) As Boolean
            Dim n, m As Integer
            Dim ps As PointF()
            Dim p1, p2 As PointF
            Dim spps As PointF()
            Dim sp1, sp2 As PointF

            Try
                ps = GPath.PathPoints
                spps = SelectGPath.PathPoints
                m = ps.GetUpperBound(0)
                n = spps.GetUpperBound(0)

                For count1 As Integer = 0 To n
                    If count1 >= n Then
                        sp1 = spps(n)
                        sp2 = spps(0)
                    Else
                        sp1 = spps(count1)
                        sp2 = spps(count1 + 1)
                    End If

                    For count As Integer = 0 To m
                        If count >= m Then
                            p1 = ps(m)
                            p2 = ps(0)
                        Else
                            p1 = ps(count)
                            p2 = ps(count + 1)
                        End If
                        If SelectGPath.GetBounds.Contains(p1) Or SelectGPath.GetBounds.Contains(p2) Then
                            Return True
                        ElseIf SegmentIntersect(sp1, sp2, p1, p2) = True Then
                            Return True
                        End If
                    Next
                Next

                Return False
            Catch e As Exception

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses cross products: the segments cross when each one's endpoints lie on opposite sides
        ''' of the other. For (0,0)-(2,2) against (0,2)-(2,0), d1=4, d2=-4, d3=-4 and d4=4, so the
        ''' first test is True.
        ''' </summary>
        Public Shared Function SegmentIntersect(ByVal p1 As PointF, ByVal p2 As PointF, ByVal p3 As PointF, ByVal p4 As PointF) As Boolean
            Dim d1, d2, d3, d4 As Double

            d1 = Direction(p3, p4, p1)
            d2 = Direction(p3, p4, p2)
            d3 = Direction(p1, p2, p3)
            d4 = Direction(p1, p2, p4)

            SegmentIntersect = False
            If (((d1 > 0 And d2 < 0) Or (d1 < 0 And d2 > 0)) And
               ((d3 > 0 And d4 < 0) Or (d3 < 0 And d4 > 0))) Then
                SegmentIntersect = True
            End If

            ' Catches touching and collinear cases that the strict sign test misses: an endpoint
            ' whose cross product is within 0.001 of zero and which lies inside the other
            ' segment's box counts as an intersection.
            If Math.Abs(d1) <= 0.001 And OnSegment(p3, p4, p1) Then
                SegmentIntersect = True
            End If
            If Math.Abs(d2) <= 0.001 And OnSegment(p3, p4, p2) Then
                SegmentIntersect = True
            End If
            If Math.Abs(d3) <= 0.001 And OnSegment(p1, p2, p3) Then
                SegmentIntersect = True
            End If
            If Math.Abs(d4) <= 0.001 And OnSegment(p1, p2, p4) Then
                SegmentIntersect = True
            End If
        End Function

        ''' <summary>
        ''' Cross product of (pk-Pi) and (Pj-Pi); its sign tells which side of line Pi-Pj the point
        ''' pk is on, and zero means collinear.
        ''' </summary>
        Private Shared Function Direction(ByVal Pi As PointF, ByVal Pj As PointF, ByVal pk As PointF) As Double
            Return (pk.X - Pi.X) * (Pj.Y - Pi.Y) - (Pj.X - Pi.X) * (pk.Y - Pi.Y)
        End Function

        ''' <summary>
        ''' Only a bounding-box test, so it shows pk is on the segment only when pk is already known
        ''' to be collinear with it.
        ''' </summary>
        Private Shared Function OnSegment(ByVal Pi As PointF, ByVal Pj As PointF, ByVal pk As PointF) As Boolean

            Return Math.Min(Pi.X, Pj.X) <= pk.X AndAlso pk.X <= Math.Max(Pi.X, Pj.X) AndAlso
                Math.Min(Pi.Y, Pj.Y) <= pk.Y AndAlso pk.Y <= Math.Max(Pi.Y, Pj.Y)
        End Function
        'draw all elements 
        Public Shared Sub DrawAll(ByRef g As Graphics)
            Dim m As Integer

            For m = 0 To NormalElements.Count - 1
                NormalElements.Item(m).draw(g, CElement.GraphicDrawMode.Normal, HScrollBar1.Value, VScrollBar1.Value)
                NormalElements.Item(m).Fill(g)
            Next

        End Sub
        'draw all selected elemetns
        Public Shared Sub DrawSel(ByRef g As Graphics)
            Dim m As Integer

            For m = 0 To SelectedElements.Count - 1
                SelectedElements.Item(m).draw(g, CElement.GraphicDrawMode.Selected, HScrollBar1.Value, VScrollBar1.Value)
                SelectedElements.Item(m).Fill(g)
            Next

        End Sub
        'draw templine which create by mouse events
        Public Shared Sub DrawTempLine(ByRef g As Graphics)
            Dim m As Integer

            For m = 0 To TempPolygon.Count - 1
                TempPolygon.Item(m).Draw(g, GraphicDrawMode.Normal, HScrollBar1.Value, VScrollBar1.Value)
            Next

        End Sub


        Public Shared Function PagetoWorld(ByVal ep As PointF) As PointF
        End Function

        Public Shared Function WorldtoPage(ByVal pp As PointF) As PointF
        End Function

        ''' <summary>
        ''' Rotates Pos about baseP by angle radians; the expansion equals rotating (Pos - baseP)
        ''' and adding baseP back. With base (1,1), Pos (2,1) and angle π/2 the result is (1,2),
        ''' which looks clockwise on screen because Y points down.
        ''' </summary>
        Public Shared Function pRotate(ByVal baseP As PointF, ByVal Pos As PointF, ByVal angle As Single) As PointF
            Dim cosx As Single
            Dim sinx As Single
            pRotate = New PointF()

            cosx = Math.Cos(angle)
            sinx = Math.Sin(angle)

            pRotate.X = Pos.X * cosx - Pos.Y * sinx + (1 - cosx) * baseP.X + baseP.Y * sinx
            pRotate.Y = sinx * Pos.X + cosx * Pos.Y + (1 - cosx) * baseP.Y - sinx * baseP.X
        End Function
        'zooml selected elements 
        Public Shared Sub ScaleZoom(ByRef g As Graphics, ByVal dx As Single, ByVal dy As Single)
            Dim m As Integer

            For m = 0 To SelectedElements.Count - 1
                SelectedElements.Item(m).scale(g, dx, dy)
            Next

            ReDrawBoard()
        End Sub

        Public Shared Sub DrawBoard_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) _
         Handles DrawBoard.Paint

            Dim g As Graphics = e.Graphics
            ' The board is cleared first because Paint redraws every layer from the lists and
            ' keeps nothing between paints.
            g.Clear(Color.Black)
            CCreateGirdLine.Draw(g)
            DrawAll(g)
            DrawSel(g)
            DrawTempLine(g)

        End Sub

        Public Shared Sub DrawBoard_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) _
         Handles DrawBoard.MouseDown

            Dim sx, sy As Single
            Dim dx, dy As Integer
            Dim cp, wp As PointF
            Dim g As Graphics
            Dim pCur As Point
            Dim sCursorPos As Point

            sx = e.X
            sy = e.Y
            wp = New PointF()
            ' Selection, move, delete and no-op work on the exact pixel; every other operation
            ' snaps to the grid through Pick.
            If CurTypeOp = TypeOp.Delete Or CurTypeOp = TypeOp.Move Or
                CurTypeOp = TypeOp.None Or CurTypeOp = TypeOp.Selected Then
                wp.X = sx
                wp.Y = sy
            Else
                wp = CCreateGirdLine.Pick(sx, sy)
            End If
            pCur = New Point(wp.X, wp.Y)
            ' The snap offset is applied to the system cursor so the pointer sits on the snapped
            ' point; the Integer variables round the Single difference.
            dx = wp.X - sx
            dy = wp.Y - sy
            sCursorPos = New Point(Cursor.Position.X + dx, Cursor.Position.Y + dy)
            System.Windows.Forms.Cursor.Position = sCursorPos
            ' Stored in screen coordinates, without scroll offsets, for the Click and DoubleClick
            ' handlers, which Windows raises after MouseDown.
            CurrentPos = New PointF(wp.X, wp.Y)
            g = DrawBoard.CreateGraphics
            ' The scroll values are added so the command receives content coordinates that match
            ' the ones Draw subtracts.
            cp = New PointF(wp.X + HScrollBar1.Value, wp.Y + VScrollBar1.Value)
            If e.Button() = Windows.Forms.MouseButtons.Left Then
                CurrentCommand.LButtonDown(g, cp)
            ElseIf e.Button() = Windows.Forms.MouseButtons.Right Then
                CurrentCommand.RButtonDown(g, cp)
            End If
            g.Dispose()
            ' Any operation other than None marks the drawing as changed, even if the command ends
            ' up doing nothing.
            If CurTypeOp <> TypeOp.None Then
                blnChange = True
            End If
        End Sub

        Public Shared Sub DrawBoard_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) _
         Handles DrawBoard.MouseMove

            Dim g As Graphics
            g = DrawBoard.CreateGraphics
            Dim cp As PointF
            ' Unlike MouseDown, moves are not snapped to the grid.
            cp = New PointF(e.X + HScrollBar1.Value, e.Y + VScrollBar1.Value)
            CurrentCommand.MouseMove(g, cp, e.Button)
            g.Dispose()
            ' Only a left-button drag in Move mode marks the drawing as changed.
            If CurTypeOp = TypeOp.Move And e.Button() = Windows.Forms.MouseButtons.Left Then
                blnChange = True
            End If
        End Sub
        Private Shared Sub DrawBoard_Click(ByVal sender As Object, ByVal e As EventArgs) _
         Handles DrawBoard.Click
            CurrentCommand.Click(CurrentPos)
        End Sub
        Private Shared Sub DrawBoard_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) _
        Handles DrawBoard.DoubleClick
            CurrentCommand.DoubleClick(CurrentPos)
        End Sub
        ''' <summary>
        ''' Redraws the selected elements in normal mode on a temporary Graphics, then empties the
        ''' selection. The full repaint that follows draws only what NormalElements still holds.
        ''' </summary>
        Public Shared Sub ReduSelectElement()
            Dim g As Graphics
            g = DrawBoard.CreateGraphics()
            For m As Integer = 0 To SelectedElements.Count - 1
                SelectedElements.Item(m).Draw(g, CElement.GraphicDrawMode.Normal, HScrollBar1.Value, VScrollBar1.Value)
            Next
            g.Dispose()
            SelectedElements.Clear()
            ReDrawBoard()
        End Sub
        Private Shared Sub HScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
            ' Draw and the mouse handlers take the scroll values off and on, so a scroll only
            ' redraws. The new and previous positions are kept. Before the first scroll both are (0,0).
            desPosBar = prePosBar
            prePosBar.X = HScrollBar1.Value
            prePosBar.Y = VScrollBar1.Value
            ReDrawBoard()
        End Sub
        ''' <summary>
        ''' prePosBar holds the latest (horizontal, vertical) scroll values and desPosBar the pair
        ''' before them.
        ''' </summary>
        Public Shared prePosBar As PointF
        Public Shared desPosBar As PointF
        ''' <summary>
        ''' Same bookkeeping as the horizontal handler, so a change on either bar records both
        ''' values.
        ''' </summary>
        Private Shared Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
            desPosBar = prePosBar
            prePosBar.X = HScrollBar1.Value
            prePosBar.Y = VScrollBar1.Value
            ReDrawBoard()
        End Sub

        Private Shared Sub CBoxFont_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CBoxFont.MouseDown
            ShowFontDlg()
        End Sub
        ''' <summary>
        ''' Opens the dialog on the current font settings. Cancel leaves all three fields as they
        ''' were; OK copies family, size and style back and shows them in CBoxFont.
        ''' </summary>
        Public Shared Sub ShowFontDlg()
            Dim MyfontDlg As New FontDialog()
            Dim MyFont As New Font(pFontName, pSize, pStyle)
            Dim dlgResult As System.Windows.Forms.DialogResult
            MyfontDlg.Font = MyFont
            MyfontDlg.ShowEffects = False
            MyfontDlg.ShowHelp = False
            dlgResult = MyfontDlg.ShowDialog()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                pFontName = MyfontDlg.Font.FontFamily
                pSize = MyfontDlg.Font.Size
                pStyle = MyfontDlg.Font.Style
                CBoxFont.Text = pFontName.Name & " " & GetFontStyleName(pStyle.ToString) & " " & pSize.ToString
            End If
        End Sub

        ''' <summary>
        ''' Maps the ToString form of a FontStyle to a display label; any other string, such as one
        ''' with Underline, returns Nothing.
        ''' </summary>
        Public Shared Function GetFontStyleName(ByVal sFont As String) As String
            Select Case sFont
                Case "Regular"
                    Return "正常"
                Case "Bold"
                    Return "粗体"
                Case "Italic"
                    Return "斜体"
                Case "Bold, Italic"
                    Return "粗斜体"
            End Select
        End Function

        Private Shared Sub DrawBoard_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawBoard.MouseWheel
            Dim g As Graphics
            ' The wheel scales only in Move or ScaleZoom mode. A positive Delta enlarges by 1.2,
            ' and any other Delta, zero included, shrinks by 0.8.
            If CurTypeOp = TypeOp.Move Or CurTypeOp = TypeOp.ScaleZoom Then
                If e.Delta > 0 Then
                    g = DrawBoard.CreateGraphics
                    ScaleZoom(g, 1.2, 1.2)
                Else
                    g = DrawBoard.CreateGraphics
                    ScaleZoom(g, 0.8, 0.8)
                End If
                g.Dispose()
            End If
        End Sub
        Private Shared Sub DrawBoard_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DrawBoard.MouseUp
            Dim g As Graphics
            g = DrawBoard.CreateGraphics
            Dim cp As PointF
            ' As in MouseMove, the point is unsnapped content coordinates, and the whole
            ' MouseEventArgs is passed so the command can read the button.
            cp = New PointF(e.X + HScrollBar1.Value, e.Y + VScrollBar1.Value)
            CurrentCommand.MouseUp(g, cp, e)
            g.Dispose()
        End Sub
    End Class
End Namespace
