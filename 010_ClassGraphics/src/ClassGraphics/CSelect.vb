' Implements the drawing board's selection tool as an ICommand. A left press toggles the selection
' of every element it hits and starts a rubber-band rectangle. Each mouse move redraws that
' rectangle, and the release adds every unselected element the rectangle intersects. Selection
' state lives in the shared CShared lists NormalElements and SelectedElements, while m_Step tracks
' the press, move and release sequence. A right press opens a context menu whose handlers select
' all, clear the selection, or switch CShared to the move or none command and update the toolbar
' to match.
Option Strict Off
Option Explicit On 
Namespace ClassGraphics
Public Class CSelect
	Implements ICommand
	
	Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenu = New System.Windows.Forms.ContextMenu()
	Friend WithEvents NoneMenuItem As System.Windows.Forms.MenuItem = New System.Windows.Forms.MenuItem()
	Friend WithEvents AllSelectMenuItem As System.Windows.Forms.MenuItem = New System.Windows.Forms.MenuItem()
	Friend WithEvents AllAbandonMenuItem As System.Windows.Forms.MenuItem = New System.Windows.Forms.MenuItem()
    Friend WithEvents NullMenuItem As System.Windows.Forms.MenuItem = New System.Windows.Forms.MenuItem()
    Friend WithEvents MoveMenuItem As System.Windows.Forms.MenuItem = New System.Windows.Forms.MenuItem()

    ''' <summary>
    ''' StartP is set on the left press and EndP on each move and on release; the same rectangle is
    ''' both drawn as the rubber band and used for the intersection test.
    ''' </summary>
    Private SelectRectang As CRectangle = New CRectangle()

    ''' <summary>
    ''' 0 when idle, 1 right after a left press, then raised by one per MouseMove. Press, one move,
    ''' release gives 2, so the rectangle test runs.
    ''' </summary>
    Dim m_Step As Integer = 0
    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp
        Dim I As Integer


        ' Requiring at least 2 means a plain click with no move (m_Step still 1) skips the
        ' rectangle test and keeps only the toggling done in LButtonDown.
        If m_Step >= 2 And keyDown.Button = Windows.Forms.MouseButtons.Left Then
            SelectRectang.EndP = aPos
            For I = 0 To CShared.NormalElements.Count - 1
                ' Already selected elements are skipped, so a drag never deselects anything and
                ' never adds an element twice.
                If (CShared.SelectedElements.Contains(CShared.NormalElements(I))) Then
                    '如果已被选中
                Else
                    '未被选中
                    If CShared.IsIntersection(CShared.NormalElements(I).gpath, SelectRectang.GPath) Then
                        '且在矩形中包含
                        Dim selG As System.Drawing.Graphics = CShared.DrawBoard.CreateGraphics()
                        ' The highlight is drawn at once on a fresh board Graphics, which is
                        ' disposed right after.
                        Call CShared.NormalElements(I).Draw( _
                                selG, CElement.GraphicDrawMode.Selected, _
                                CShared.HScrollBar1.Value, _
                                CShared.VScrollBar1.Value _
                                )
                        selG.Dispose()
                        CShared.SelectedElements.Add(CShared.NormalElements(I))
                    End If
                End If
            Next
            ' Repainting after the loop clears the last rubber-band rectangle left by MouseMove.
            CShared.ReDrawBoard()

        End If
        ' Reset on every release, whatever the button, so later moves draw no rectangle until the
        ' next left press.
        m_Step = 0

    End Sub

    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        Dim I As Integer


        For I = 0 To CShared.NormalElements.Count - 1
            ' Every element hit at this point is toggled, so overlapping elements all flip
            ' together: unselected ones become selected and selected ones are dropped.
            If (CShared.NormalElements(I).Pick(aPos, CShared.NormalElements(I).LineColor, CShared.NormalElements(I)) = True) Then
                If (Not CShared.SelectedElements.Contains(CShared.NormalElements(I))) Then
                    CShared.NormalElements(I).Draw( _
                                g, CElement.GraphicDrawMode.Selected, _
                                CShared.HScrollBar1.Value, _
                                CShared.VScrollBar1.Value _
                                )
                    CShared.SelectedElements.Add(CShared.NormalElements(I))

                Else
                    CShared.NormalElements(I).Draw( _
                                g, CElement.GraphicDrawMode.Normal, _
                                CShared.HScrollBar1.Value, _
                                CShared.VScrollBar1.Value _
                                )
                    CShared.SelectedElements.Remove(CShared.NormalElements(I))
                End If
            End If
        Next
        ' Set after the toggling, so the same press also anchors a possible drag rectangle at this
        ' point.
        m_Step = 1
        SelectRectang.StartP = aPos

    End Sub

    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove


        If m_Step >= 1 Then

            ' The full redraw first erases the rectangle from the previous move, so only the
            ' current one stays visible.
            CShared.ReDrawBoard()

            SelectRectang.EndP = aPos
            Dim rectG As System.Drawing.Graphics = CShared.DrawBoard.CreateGraphics()
            SelectRectang.Draw(rectG, CElement.GraphicDrawMode.Delete, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
            rectG.Dispose()
            m_Step += 1

        End If
    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        Dim Pos As System.Drawing.Point
        ' Subtracting the scroll offsets turns the document position into board client
        ' coordinates. For example, aPos (300,200) with scroll values 100 and 50 shows the menu at
        ' (200,150).
        Pos = New System.Drawing.Point(aPos.X - CShared.HScrollBar1.Value, aPos.Y - CShared.VScrollBar1.Value)
        ContextMenu.Show(CShared.DrawBoard, Pos)
    End Sub

    Public Sub [Click](ByVal aPos As System.Drawing.PointF) Implements ICommand.Click

    End Sub

    ''' <summary>
    ''' Switches to the move command and keeps the current selection.
    ''' </summary>
    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick
        Dim I As Integer

        CShared.CurrentCommand = CShared.Move
        CShared.CurTypeOp = CShared.TypeOp.Move
        CShared.DrawBoard.Cursor = Windows.Forms.Cursors.Hand
        ' Every button is released first, so only button 14 ends up shown as pushed.
        For I = 0 To cGraphics.gToolbar.Buttons.Count - 1
            cGraphics.gToolbar.Buttons(I).Pushed = False
        Next
        cGraphics.gToolbar.Buttons(14).Pushed = True

    End Sub

    Public Sub New()
        MyBase.New()
        ' Null1MenuItem is declared further down, but field initializers run after MyBase.New and
        ' before this line, so it already exists. The array order sets the display order, and the
        ' Index values below match it.
        Me.ContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.NoneMenuItem, Me.Null1MenuItem, Me.AllSelectMenuItem, Me.AllAbandonMenuItem, Me.NullMenuItem, Me.MoveMenuItem})
        'NoneMenuItem
        Me.NoneMenuItem.Index = 0
        Me.NoneMenuItem.Text = "空操作"
        'Null1MenuItem
        Me.Null1MenuItem.Index = 1
        ' A "-" caption makes this item a separator.
        Me.Null1MenuItem.Text = "-"
        'AllSelectMenuItem
        Me.AllSelectMenuItem.Index = 2
        Me.AllSelectMenuItem.Text = "全选择"
        'AllAbandonMenuItem
        Me.AllAbandonMenuItem.Index = 3
        Me.AllAbandonMenuItem.Text = "全不选择"
        'NullMenuItem
        Me.NullMenuItem.Index = 4
        Me.NullMenuItem.Text = "-"
        'MoveMenuItem
        Me.MoveMenuItem.Index = 5
        Me.MoveMenuItem.Text = "移动图元"

    End Sub


    Friend WithEvents Null1MenuItem As System.Windows.Forms.MenuItem = New System.Windows.Forms.MenuItem()
    Private Sub AllSelectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllSelectMenuItem.Click
        Dim I As Integer

        Dim allG As System.Drawing.Graphics = CShared.DrawBoard.CreateGraphics()
        For I = 0 To CShared.NormalElements.Count - 1
            Call CShared.NormalElements(I).Draw( _
                        allG, CElement.GraphicDrawMode.Selected, _
                        CShared.HScrollBar1.Value, _
                        CShared.VScrollBar1.Value _
                        )
            ' All elements are redrawn as selected, but the Contains check keeps already selected
            ' ones from being added again.
            If Not CShared.SelectedElements.Contains(CShared.NormalElements(I)) Then
                CShared.SelectedElements.Add(CShared.NormalElements(I))
            End If
        Next
        allG.Dispose()

        ' After selecting everything, the tool switches to move in the same way as
        ' MoveMenuItem_Click.
        CShared.CurrentCommand = CShared.Move
        CShared.CurTypeOp = CShared.TypeOp.Move
        CShared.DrawBoard.Cursor = Windows.Forms.Cursors.Hand
        For I = 0 To cGraphics.gToolbar.Buttons.Count - 1
            cGraphics.gToolbar.Buttons(I).Pushed = False
        Next
        cGraphics.gToolbar.Buttons(14).Pushed = True

    End Sub


    Private Sub AllAbandonMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllAbandonMenuItem.Click
        ' Clearing the selection is left to CShared, and the current command is not changed.
        CShared.ReduSelectElement()
    End Sub

    Private Sub MoveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveMenuItem.Click
        Dim I As Integer

        CShared.CurrentCommand = CShared.Move
        CShared.CurTypeOp = CShared.TypeOp.Move
        CShared.DrawBoard.Cursor = Windows.Forms.Cursors.Hand
        For I = 0 To cGraphics.gToolbar.Buttons.Count - 1
            cGraphics.gToolbar.Buttons(I).Pushed = False
        Next
        cGraphics.gToolbar.Buttons(14).Pushed = True

    End Sub

    Private Sub NoneMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoneMenuItem.Click
        Dim I As Integer

        ' The selection is cleared before the tool returns to the none command, and button 0
        ' becomes the only pushed toolbar button.
        CShared.ReduSelectElement()

        CShared.CurrentCommand = CShared.None
        CShared.CurTypeOp = CShared.TypeOp.None
        CShared.DrawBoard.Cursor = Windows.Forms.Cursors.Default
        For I = 0 To cGraphics.gToolbar.Buttons.Count - 1
            cGraphics.gToolbar.Buttons(I).Pushed = False
        Next
        cGraphics.gToolbar.Buttons(0).Pushed = True

    End Sub
End Class
End Namespace
