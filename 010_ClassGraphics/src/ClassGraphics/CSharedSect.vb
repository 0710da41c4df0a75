' Holds the drawing board's shared state and connects its WinForms events to whichever command
' object is current. Mouse events on the picture box are turned into document coordinates by
' adding the scroll bar values, snapped to the grid for drawing modes, and passed to
' CurrentCommand. Painting clears the board and then draws the grid, normal elements, selected
' elements and the temporary polygon, in that order. Geometry helpers for distance, angle,
' rotation and segment intersection serve the commands. Two floating text boxes handle dynamic
' text: one creates a new element, the other edits existing ones and steps through them in Index
' order on Enter.
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace ClassGraphics
Public Class CSharedSect
    ''' <summary>
    ''' Editing mode kept in CurTypeOp; MouseDown uses it to decide whether to snap to the grid, and
    ''' the mouse wheel only scales in Move or ScaleZoom mode.
    ''' </summary>
    Public Enum TypeOp
        None
        Selected
        Line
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
        Delete
        Restore
        SectA
        SectB
    End Enum
    Public Enum GirdlineStyle
        Soid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum
    'Delete
    Public Const n As Integer = 20
    ''' <summary>
    ''' Editor box for an existing dynamic text. Being WithEvents, a new TextBox assigned to it is
    ''' hooked to the eText handlers below.
    ''' </summary>
    Public Shared WithEvents eText As TextBox
    ''' <summary>
    ''' Entry box for a new dynamic text, handled by sText_KeyDown.
    ''' </summary>
    Public Shared WithEvents sText As TextBox
    ''' <summary>
    ''' Elements drawn last, on top of everything, by DrawTempLine.
    ''' </summary>
    Public Shared TempPolygon As New ArrayList
    Public Shared AllElements As New ArrayList
    ''' <summary>
    ''' Elements drawn in normal mode on each paint; dynamic texts are also searched here by Index
    ''' and name.
    ''' </summary>
    Public Shared NormalElements As New ArrayList
    ''' <summary>
    ''' Elements drawn in selected mode after the normal ones; ScaleZoom and ReduSelectElement act
    ''' on this list.
    ''' </summary>
    Public Shared SelectedElements As New ArrayList
    Public Shared DeleteElements(20) As ArrayList

    Public Shared WithEvents ColorBoard As New ctl_ColorBoard
    Public Shared WithEvents LineBoard As New LineTBoard
    ''' <summary>
    ''' Next Index handed to a new dynamic text; sText_KeyDown increments it after each use, so
    ''' Index follows creation order.
    ''' </summary>
    Public Shared CurrentIndex As Integer
    ''' <summary>
    ''' Position of the last MouseDown after snapping, in board client coordinates without scroll
    ''' offset; Click and DoubleClick reuse it.
    ''' </summary>
    Private Shared CurrentPos As PointF
    Public Shared WithEvents DrawBoard As New PictureBox
    Public Shared WithEvents VScrollBar1 As New VScrollBar
    Public Shared WithEvents HScrollBar1 As New HScrollBar
    Public Shared GirdLines As New ArrayList
    Public Shared WithEvents LabFont As New Label
    Public Shared WithEvents CBoxFont As New ComboBox
    'to every Command
    Public Shared CurrentCommand As ICommand
    Public Shared None As New CNone
    Public Shared Selected As New CSelect
    Public Shared Move As New CMove
    Public Shared Rotate As New CRotate
    Public Shared Line As New CCreateLine
    Public Shared Circle As New CCreateCircle
    Public Shared Ellipse As New CCreateEllipse
    Public Shared Rectangle As New CCreateRectangle
    Public Shared SectRectangleA As New CCreateSectRcetangleA
    Public Shared SectRectangleB As New CCreateSectRcetangleB
    Public Shared RoundRect As New CCreateRoundRect
    Public Shared Arc As New CCreateArc
    Public Shared Polygon As New CCreatePolygon
    Public Shared Curve As New CCreateCurve
    Public Shared CCreateGirdLine As New CCreateGirdLine
    Public Shared DynamicText As New CCreateDynamicText
    Public Shared StaticText As New CCreateStaticText
    Public Shared SolidCir As New CCreateSolidCir
    Public Shared SolidRect As New CCreateSolidRect
    ''' <summary>
    ''' Change flag, set by MouseDown in any mode except None and by left-button drags in Move mode.
    ''' </summary>
    Public Shared blnChange As New Boolean
    Public Shared CurTypeOp As CSharedSect.TypeOp
    Public Shared pFontName As FontFamily = New FontFamily("宋体")
    Public Shared pSize As Integer = 15
    Public Shared pStyle As FontStyle = FontStyle.Regular
    Public Shared prePosBar As PointF
    Public Shared desPosBar As PointF
    ''' <summary>
    ''' When True, the dynamic text editor edits sDebugText and leaves Content unchanged.
    ''' </summary>
    Public Shared blnDrawState As Boolean = False
    ''' <summary>
    ''' Euclidean distance; for example (0,0) to (3,4) gives sqrt(9+16) = 5.
    ''' </summary>
    Public Shared Function DistPtoP(ByVal p1 As System.Drawing.PointF, ByVal p2 As System.Drawing.PointF) As Single
        Dim X, Y, paramterA As Single
        X = p2.X - p1.X
        Y = p2.Y - p1.Y
        paramterA = X * X + Y * Y
        DistPtoP = Math.Sqrt(paramterA)
    End Function
    ''' <summary>
    ''' Returns the direction from p1 to p2 in radians within [0, 2π), measured from +X toward +Y.
    ''' The reference angle comes from the absolute differences, and the quadrant tests pick the
    ''' matching formula. For example, p1=(0,0) and p2=(-1,1) give atan(1)=π/4, and the second
    ''' branch returns 3π/4.
    ''' </summary>
    Public Shared Function GetAngle(ByVal p1 As System.Drawing.PointF, ByVal p2 As System.Drawing.PointF) As Single
        Dim tx As Single
        tx = Math.Abs(p2.X - p1.X)
        ' A vertical pair would divide by zero, so a tiny width is used instead; identical points
        ' give tg=0 and return 0.
        If p2.X = p1.X Then
            tx = 0.0001
        End If
        Dim tg, tAngle As Single
        tg = Math.Abs(p2.Y - p1.Y) / tx
        tAngle = Math.Atan(tg)
        If p2.X >= p1.X And p2.Y >= p1.Y Then
            'arctan is on [-pi/2, +pi/2]
            Return tAngle
        ElseIf p2.X <= p1.X And p2.Y >= p1.Y Then
            Return Math.PI - tAngle
        ElseIf p2.X <= p1.X And p2.Y <= p1.Y Then
            Return Math.PI + tAngle
        ElseIf p2.X >= p1.X And p2.Y <= p1.Y Then
            Return 2 * Math.PI - tAngle
        End If
    End Function
    ''' <summary>
    ''' Invalidate followed by Update makes the board repaint at once instead of waiting for the
    ''' message queue.
    ''' </summary>
    Public Shared Sub ReDrawBoard()
        DrawBoard.Invalidate(CShared.DrawBoard.ClientRectangle)
        DrawBoard.Update()
    End Sub
    Public Shared Sub SetGirdLine()
        CCreateGirdLine.SetGirdLine()
        ReDrawBoard()
    End Sub
    Public Shared Sub ReDrawBoard(ByRef Ractang As System.Drawing.Rectangle)
        'call borad  paint
        DrawBoard.Invalidate(Ractang)
        DrawBoard.Update()
    End Sub

    ''' <summary>
    ''' Treats both point lists as closed outlines, wrapping from the last point to the first. The
    ''' result is True as soon as any point of GPath lies inside SelectGPath's bounding rectangle,
    ''' or any pair of edges crosses. Any exception makes it return False.
    ''' </summary>
    Public Shared Function IsIntersection(ByRef GPath As System.Drawing.Drawing2D.GraphicsPath, ByRef SelectGPath As System.Drawing.Drawing2D.GraphicsPath) As Boolean
        ' This local n hides the shared constant n inside this function.
        Dim j, m, k, n As Integer
        Dim SelPen As Pen
        Dim GPoints(), BasePoints() As PointF
        Dim GetPoint1, GetPoint2, BasePoint1, BasePoint2 As PointF
        Try

            GPoints = GPath.PathPoints
            BasePoints = SelectGPath.PathPoints

            SelPen = New Pen(System.Drawing.Color.White)


            m = GPoints.GetUpperBound(0)
            ' An empty path gives an upper bound of -1, so neither loop runs and the result is
            ' False.
            n = BasePoints.GetUpperBound(0)
            For k = 0 To n
                ' The last index closes the outline by pairing the final point with the first one.
                If k >= n Then
                    BasePoint1 = BasePoints(n)
                    BasePoint2 = BasePoints(0)
                Else
                    BasePoint1 = BasePoints(k)
                    BasePoint2 = BasePoints(k + 1)
                End If
                For j = 0 To m
                    If j >= m Then
                        GetPoint1 = GPoints(m)
                        GetPoint2 = GPoints(0)
                    Else
                        GetPoint1 = GPoints(j)
                        GetPoint2 = GPoints(j + 1)
                    End If


                    If (SelectGPath.GetBounds.Contains(GetPoint1)) Or (SelectGPath.GetBounds.Contains(GetPoint2)) Then
                        Return True
                    End If
                    If SegmentIntersect(BasePoint1, BasePoint2, GetPoint1, GetPoint2) Then
                        Return True
                    End If

                Next
            Next
            Return False
        Catch ex As Exception
            Return False
        Finally
            If Not SelPen Is Nothing Then
                SelPen.Dispose()
            End If
        End Try


    End Function
    ''' <summary>
    ''' Tests whether segments p1-p2 and p3-p4 intersect, either by a proper crossing (each
    ''' segment's ends on opposite sides of the other) or by an endpoint lying on the other segment
    ''' within a 0.001 tolerance. For example, (0,0)-(10,10) and (0,10)-(10,0) become (1,1)-(9,9)
    ''' and (1,11)-(9,-1), which gives d1=80, d2=-80, d3=-80 and d4=80, so the result is True.
    ''' </summary>
    Public Shared Function SegmentIntersect(ByVal p1 As PointF, ByVal p2 As PointF, ByVal p3 As PointF, ByVal p4 As PointF) As Boolean

        Dim d1, d2, d3, d4 As Double
        Dim flag As Boolean
        ' The points are passed ByVal, so these one-unit shifts (first endpoints +1, second
        ' endpoints -1 on both axes) do not change the caller's values.
        p1.X = p1.X + 1
        p1.Y = p1.Y + 1
        p2.X = p2.X - 1
        p2.Y = p2.Y - 1
        p3.X = p3.X + 1
        p3.Y = p3.Y + 1
        p4.X = p4.X - 1
        p4.Y = p4.Y - 1
        d1 = Direction(p3, p4, p1)
        d2 = Direction(p3, p4, p2)
        d3 = Direction(p1, p2, p3)
        d4 = Direction(p1, p2, p4)
        flag = False
        If ((d1 > 0 And d2 < 0) Or (d1 < 0 And d2 > 0)) And ((d3 > 0 And d4 < 0) Or (d3 < 0 And d4 > 0)) Then
            flag = True
        End If
        If (Math.Abs(d1) <= 0.001 And OnSegment(p3, p4, p1)) Then
            flag = True
        End If
        If (Math.Abs(d2) <= 0.001 And OnSegment(p3, p4, p2)) Then
            flag = True
        End If
        If (Math.Abs(d3) <= 0.001 And OnSegment(p1, p2, p3)) Then
            flag = True
        End If
        If (Math.Abs(d4) <= 0.001 And OnSegment(p1, p2, p4)) Then
            flag = True
        End If
        Return flag
    End Function

    ''' <summary>
    ''' Cross product of (pk-Pi) and (Pj-Pi): its sign tells which side of line Pi-Pj the point pk
    ''' is on, and zero means the three points are collinear.
    ''' </summary>
    Private Shared Function Direction(ByVal Pi As PointF, ByVal Pj As PointF, ByVal pk As PointF) As Double
        Return (pk.X - Pi.X) * (Pj.Y - Pi.Y) - (Pj.X - Pi.X) * (pk.Y - Pi.Y)
    End Function

    ''' <summary>
    ''' Inclusive bounding-box test; it only shows pk is on the segment when pk is already known to
    ''' be collinear with it.
    ''' </summary>
    Private Shared Function OnSegment(ByVal Pi As PointF, ByVal Pj As PointF, ByVal pk As PointF) As Boolean
        Dim flag As Boolean

        If Math.Min(Pi.X, Pj.X) <= pk.X And pk.X <= Math.Max(Pi.X, Pj.X) And Math.Min(Pi.Y, Pj.Y) <= pk.Y And pk.Y <= Math.Max(Pi.Y, Pj.Y) Then
            flag = True
        Else
            flag = False
        End If
        Return flag
    End Function
    ''' <summary>
    ''' The calls are late-bound under Option Strict Off, so each element only needs Draw and Fill
    ''' members. The scroll values are passed so that elements can move from document to screen
    ''' coordinates.
    ''' </summary>
    Public Shared Sub DrawAll(ByRef g As Graphics)
        Dim i As Integer
        For i = 0 To NormalElements.Count - 1
            NormalElements(i).draw(g, CElement.GraphicDrawMode.Normal, HScrollBar1.Value, VScrollBar1.Value)
            NormalElements(i).Fill(g)
        Next
    End Sub
    Public Shared Sub DrawSel(ByRef g As Graphics)
        Dim i As Integer

        For i = 0 To SelectedElements.Count - 1
            SelectedElements(i).draw(g, CElement.GraphicDrawMode.Selected, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
            SelectedElements(i).Fill(g)
        Next
    End Sub
    Public Shared Sub DrawTempLine(ByRef g As Graphics)
        Dim i As Integer
        For i = 0 To TempPolygon.Count - 1
            TempPolygon(i).Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
        Next
    End Sub
    Public Shared Function PagetoWorld(ByVal ep As PointF) As PointF

    End Function
    Public Shared Function WorldtoPage(ByVal pp As PointF) As PointF

    End Function

    ''' <summary>
    ''' Rotates Pos about baseP by angle radians: x' = cos·(x-bx) - sin·(y-by) + bx, and y' =
    ''' sin·(x-bx) + cos·(y-by) + by. For example, base (1,0), point (2,0) and angle π/2 give (1,1).
    ''' </summary>
    Public Shared Function pRotate(ByVal baseP As PointF, ByVal Pos As PointF, ByVal angle As Single) As PointF
        Dim tcos As Single
        pRotate = New PointF(0, 0)
        tcos = Math.Cos(angle)
        Dim tsin As Single
        tsin = Math.Sin(angle)
        pRotate.X = Pos.X * tcos - Pos.Y * tsin + (1 - tcos) * baseP.X + baseP.Y * tsin
        pRotate.Y = tsin * Pos.X + tcos * Pos.Y + (1 - tcos) * baseP.Y - tsin * baseP.X
    End Function
    ''' <summary>
    ''' Asks each selected element to scale itself by dx and dy, then repaints the whole board.
    ''' </summary>
    Public Shared Sub ScaleZoom(ByRef g As Graphics, ByVal dx As Single, ByVal dy As Single)
        Dim i As Integer
        For i = 0 To SelectedElements.Count - 1
            SelectedElements(i).scale(g, dx, dy)
        Next
        CShared.ReDrawBoard()
    End Sub
    Public Shared Sub DrawBoard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DrawBoard.Paint
        Dim g As Graphics
        g = e.Graphics
        ' The order of the calls below sets the stacking order: grid at the bottom, then normal,
        ' selected and temporary elements.
        g.Clear(System.Drawing.Color.Black)
        CShared.CCreateGirdLine.Draw(g)
        CShared.DrawAll(g)
        CShared.DrawSel(g)
        CShared.DrawTempLine(g)

    End Sub
    Public Shared Sub DrawBoard_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawBoard.MouseDown
        Dim ep, newPos As PointF
        Dim g As Graphics
        Dim newMouse As Point
        Dim CursorPos As Point
        Dim x, y As Single
        Dim ox, oy As Integer
        x = e.X
        y = e.Y
        ' Selecting, moving and deleting use the raw pointer; drawing modes snap the point to the
        ' grid with Pick.
        If CurTypeOp = CSharedSect.TypeOp.Delete Or CurTypeOp = CSharedSect.TypeOp.Move Or CurTypeOp = CSharedSect.TypeOp.None Or CurTypeOp = CSharedSect.TypeOp.Selected Then
            newPos.X = x
            newPos.Y = y
        Else
            newPos = CShared.CCreateGirdLine.Pick(x, y)
        End If
        newMouse = New Point(newPos.X, newPos.Y)
        ' The snap offset moves the system cursor onto the snapped point, so the visible pointer
        ' matches where drawing starts.
        ox = newPos.X - x
        oy = newPos.Y - y
        CursorPos = New Point(Cursor.Position.X + ox, Cursor.Position.Y + oy)
        If Cursor.Position.X <> CursorPos.X Or Cursor.Position.Y <> CursorPos.Y Then
            Cursor.Position = CursorPos
        End If
        CurrentPos = New PointF(newPos.X, newPos.Y)
        g = DrawBoard.CreateGraphics
        ' Adds the scroll offsets to turn the board position into a document position for the
        ' command.
        ep = New PointF(newPos.X + HScrollBar1.Value, newPos.Y + VScrollBar1.Value)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            CShared.CurrentCommand.LButtonDown(g, ep)
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            CShared.CurrentCommand.RButtonDown(g, ep)
        End If
        g.Dispose()
        If CurTypeOp <> CSharedSect.TypeOp.None Then
            blnChange = True
        End If
    End Sub
    Public Shared Sub DrawBoard_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawBoard.MouseMove
        Dim g As Graphics
        Dim ep As PointF
        g = DrawBoard.CreateGraphics
        ' Movement is passed on unsnapped, in document coordinates, along with the pressed button.
        ep = New PointF(e.X + HScrollBar1.Value, e.Y + VScrollBar1.Value)
        CShared.CurrentCommand.MouseMove(g, ep, e.Button)
        g.Dispose()
        If CurTypeOp = CSharedSect.TypeOp.Move And e.Button = System.Windows.Forms.MouseButtons.Left Then
            blnChange = True
        End If
    End Sub

    Private Shared Sub DrawBoard_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawBoard.MouseUp

        Dim g As Graphics
        Dim ep As PointF
        g = DrawBoard.CreateGraphics
        ep = New PointF(e.X + HScrollBar1.Value, e.Y + VScrollBar1.Value)
        CShared.CurrentCommand.MouseUp(g, ep, e)
        g.Dispose()
    End Sub
    Private Shared Sub DrawBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawBoard.Click
        ' WinForms raises MouseDown before Click, so CurrentPos holds this click's snapped
        ' position, which has no scroll offset added.
        CShared.CurrentCommand.Click(CurrentPos)
    End Sub
    Private Shared Sub DrawBoard_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawBoard.DoubleClick
        CShared.CurrentCommand.DoubleClick(CurrentPos)
    End Sub
    ''' <summary>
    ''' Redraws the selected elements in normal mode, empties the selection, then repaints the board
    ''' so nothing is left drawn as selected.
    ''' </summary>
    Public Shared Sub ReduSelectElement()
        Dim g As Graphics
        Dim i As Integer
        g = DrawBoard.CreateGraphics
        For i = 0 To SelectedElements.Count - 1
            SelectedElements(i).Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
        Next
        SelectedElements.Clear()
        ReDrawBoard()
    End Sub

    Private Shared Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
    End Sub

    ''' <summary>
    ''' Each scroll value change repaints, because every element is drawn relative to the scroll
    ''' values.
    ''' </summary>
    Private Shared Sub HScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        ReDrawBoard()
    End Sub

    Private Shared Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
    End Sub

    Private Shared Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        ReDrawBoard()
    End Sub

    Private Shared Sub CBoxFont_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CBoxFont.MouseDown
        ShowFontDlg()
    End Sub
    ''' <summary>
    ''' Opens the font dialog set to the current font. Unless it is cancelled, it stores the chosen
    ''' family, size and style for new texts and shows them in CBoxFont.
    ''' </summary>
    Public Shared Sub ShowFontDlg()

        Dim FontD As New System.Windows.Forms.FontDialog
        Dim pFont As New System.Drawing.Font(pFontName, pSize, pStyle)
        FontD.Font = pFont
        FontD.ShowEffects = False
        FontD.ShowHelp = False
        Dim dlgResult As DialogResult
        dlgResult = FontD.ShowDialog
        If dlgResult <> DialogResult.Cancel Then
            pFontName = FontD.Font.FontFamily
            ' Size is a Single; the implicit conversion to Integer rounds it to a whole number.
            pSize = FontD.Font.Size
            pStyle = FontD.Font.Style
            CBoxFont.Text = pFontName.Name & " " & GetFontStyleName(pStyle.ToString) & " " & pSize.ToString
        End If
        pFont.Dispose()
        FontD.Dispose()
    End Sub
    ''' <summary>
    ''' Maps the four FontStyle.ToString values to display labels for CBoxFont; any other
    ''' combination, such as one with Underline, returns Nothing.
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
    ''' <summary>
    ''' Wheel scaling applies only in Move or ScaleZoom mode: forward steps scale the selection by
    ''' 1.2 and backward steps by 0.8, so one step each way leaves 0.96 of the size.
    ''' </summary>
    Private Shared Sub DrawBoard_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawBoard.MouseWheel
        Dim g As Graphics
        If CShared.CurTypeOp = CShared.TypeOp.Move Or CShared.CurTypeOp = CShared.TypeOp.ScaleZoom Then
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
    ''' <summary>
    ''' Enter saves the edit to the current dynamic text and then moves the editor to the next
    ''' dynamic text by Index; Escape closes the editor.
    ''' </summary>
    Private Shared Sub eText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eText.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Dim i, k As Integer
                Dim colorc As System.Drawing.Color
                Dim TempArr As ArrayList
                Dim TTxtPos As PointF
                Dim sName, sContext, sDebugText As String
                Dim TheDynamicText As CDynamicText
                ' An empty box saves nothing, but Enter still moves on to the next text.
                If eText.Text <> "" Then
                    k = CCreateDynamicText.CurrentText.Index
                    sName = CCreateDynamicText.CurrentText.sName
                    i = CCreateDynamicText.CurrentText.iType
                    colorc = CCreateDynamicText.CurrentText.LineColor
                    sContext = CCreateDynamicText.CurrentText.ContentHelp
                    sDebugText = CCreateDynamicText.CurrentText.sDebugText
                    ' The element is replaced rather than changed: a new CDynamicText is built and
                    ' its Index, name, type, colour and help text are copied from the old one. It
                    ' is then added back at the end of NormalElements.
                    CShared.NormalElements.Remove(CCreateDynamicText.CurrentText)
                    ' In draw state the displayed content stays and the typed text goes to
                    ' sDebugText; otherwise the typed text, trimmed and in upper case, becomes the
                    ' content.
                    CCreateDynamicText.CurrentText = New CDynamicText(IIf(blnDrawState, CCreateDynamicText.CurrentText.Content, eText.Text.ToUpper.Trim), CCreateDynamicText.CurrentText.Position)
                    CCreateDynamicText.CurrentText.Index = k
                    CCreateDynamicText.CurrentText.sName = sName
                    CCreateDynamicText.CurrentText.iType = i
                    CCreateDynamicText.CurrentText.LineColor = colorc
                    CCreateDynamicText.CurrentText.ContentHelp = sContext
                    CCreateDynamicText.CurrentText.sDebugText = IIf(blnDrawState, eText.Text.Trim, sDebugText)
                    CShared.NormalElements.Add(CCreateDynamicText.CurrentText)
                    eText.Dispose()
                    CShared.ReDrawBoard()
                End If
                TempArr = New ArrayList
                Dim tType As Type
                tType = GetType(CDynamicText)
                For k = 0 To CShared.NormalElements.Count - 1
                    If CShared.NormalElements(k).GetType Is tType Then
                        ' Gathers the dynamic texts after the current one; the smallest Index
                        ' among them is chosen below.
                        If CShared.NormalElements(k).Index >= (CCreateDynamicText.CurrentText.Index + 1) Then
                            TempArr.Add(CShared.NormalElements(k))
                        End If
                    End If
                Next
                ' If the current text has the highest Index, the search wraps round to Index 0.
                ' For example, with indices 0, 1, 2 and 5, Enter on 2 goes to 5, and Enter on 5
                ' goes to 0.
                If TempArr.Count = 0 Then
                    For k = 0 To CShared.NormalElements.Count - 1
                        If CShared.NormalElements(k).GetType Is tType Then
                            If CShared.NormalElements(k).Index = 0 Then
                                TempArr.Add(CShared.NormalElements(k))
                            End If
                        End If
                    Next
                End If
                If TempArr.Count = 0 Then

                    eText.Dispose()
                Else
                    ' Finds the smallest Index among the candidates.
                    i = TempArr(0).Index
                    For k = 1 To TempArr.Count - 1
                        If TempArr(k).Index < i Then
                            i = TempArr(k).Index
                            TheDynamicText = TempArr(k)
                        End If
                    Next
                    For k = 0 To CShared.NormalElements.Count - 1
                        If CShared.NormalElements(k).GetType Is tType Then
                            If CShared.NormalElements(k).Index = i Then

                                CCreateDynamicText.CurrentText = CShared.NormalElements(k)
                                TTxtPos = New PointF(CCreateDynamicText.CurrentText.GPath.GetBounds.X, CCreateDynamicText.CurrentText.GPath.GetBounds.Y)
                                ' The editor opens only if the element reports a hit at the
                                ' top-left corner of its own path bounds.
                                If CShared.NormalElements(k).PickTwo(TTxtPos) = True Then
                                    DynamicText.CheckIsClickTxt(TTxtPos)
                                    If Not eText Is Nothing Then
                                        eText.Dispose()
                                    End If
                                    ' A new box replaces the old one, and because eText is
                                    ' WithEvents the KeyDown and LostFocus handlers move to the
                                    ' new box.
                                    eText = New TextBox
                                    eText.BorderStyle = BorderStyle.FixedSingle
                                    eText.BackColor = Color.Yellow
                                    eText.Width = 180
                                    eText.Text = IIf(blnDrawState, CCreateDynamicText.CurrentText.sDebugText, CCreateDynamicText.CurrentText.Content)
                                    eText.Parent = CShared.DrawBoard
                                    ' Positions are in document coordinates, so the scroll values
                                    ' are subtracted to place the box over the text on screen.
                                    eText.Left = CCreateDynamicText.CurrentText.Position.X - CShared.HScrollBar1.Value
                                    eText.Top = CCreateDynamicText.CurrentText.Position.Y - CShared.VScrollBar1.Value
                                    eText.ImeMode = ImeMode.On
                                    eText.SelectAll()
                                    eText.Focus()
                                End If
                            End If
                        End If
                    Next
                End If
            Case Keys.Escape
                eText.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Losing focus only hides the box; the box is disposed by Enter, by Escape, or when it is
    ''' replaced.
    ''' </summary>
    Private Shared Sub eText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eText.LostFocus
        eText.Hide()
    End Sub

    Private Shared Sub sText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sText.LostFocus
        sText.Hide()
    End Sub
    ''' <summary>
    ''' Enter with text creates a dynamic text, trimmed and in upper case, using the current font
    ''' settings at CCreateDynamicText.curPos. It draws the text at once and adds it to
    ''' NormalElements. Enter with an empty box, or Escape, just closes the box.
    ''' </summary>
    Public Shared Sub sText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sText.KeyDown
        Dim g As Graphics
        Select Case e.KeyCode
            Case Keys.Enter
                If sText.Text = "" Then
                    sText.Dispose()
                Else
                    ' The new text takes CurrentIndex and the counter is then incremented, so a
                    ' numeric content gets a name with the incremented value. For example, Index 3
                    ' gives the name DyTxt4.
                    CCreateDynamicText.newText = New CDynamicText(sText.Text.ToUpper.Trim, pFontName, pSize, CCreateDynamicText.curPos, pStyle) : CCreateDynamicText.newText.Index = CShared.CurrentIndex : CShared.CurrentIndex = CShared.CurrentIndex + 1
                    g = CShared.DrawBoard.CreateGraphics
                    CCreateDynamicText.newText.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                    g.Dispose()
                    CCreateDynamicText.newText.sName = GetDynamicTxtName(CCreateDynamicText.newText.Content)
                    ' sDebugText starts out as the generated name.
                    CCreateDynamicText.newText.sDebugText = CCreateDynamicText.newText.sName
                    CShared.NormalElements.Add(CCreateDynamicText.newText)
                    sText.Dispose()
                End If
            Case Keys.Escape
                sText.Dispose()

        End Select
    End Sub
    ''' <summary>
    ''' Numeric content gets a name built from CurrentIndex. Other content, trimmed and in upper
    ''' case, is checked against the sName of every dynamic text; on each clash a counter is
    ''' appended to the untrimmed sContext and the scan starts again. For example, content "A" with
    ''' "A" and "A1" already present becomes "A2".
    ''' </summary>
    Public Shared Function GetDynamicTxtName(ByVal sContext As String) As String
        Dim k, iCount As Integer
        Dim NewTxtName As String
        NewTxtName = sContext.Trim.ToUpper
        If IsNumeric(NewTxtName) Then
            Return "DyTxt" & CShared.CurrentIndex.ToString
        End If
NextCond:
        For k = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(k).GetType Is GetType(CDynamicText) Then
                If NewTxtName = CType(CShared.NormalElements(k), CDynamicText).sName Then
                    iCount += 1
                    NewTxtName = sContext & iCount
                    Exit For
                End If
            End If
        Next
        ' Exit For leaves k on the matching element, which restarts the scan; a complete pass with
        ' no match ends with k equal to Count, and the name is returned.
        If k <= CShared.NormalElements.Count - 1 Then
            GoTo NextCond
        End If
        Return NewTxtName
    End Function
End Class
End Namespace
