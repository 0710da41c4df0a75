' Implements the control's reset, redraw and mouse handling over the spans held in clsBeamInfor.
' When blnMove is set, the wheel zooms by changing sngDrawScale and a left-button drag pans by
' shifting sngX and sngY. Otherwise the wheel scrolls HScrollBar1, and a mouse press hit-tests
' each span's rectangles to choose an edit target. That target is stored in CurEditSpanID and
' CurEditType before MoveTxtEditJH is called. Most handlers end with DrawBeamPic, so the picture
' reflects the state they just changed.
Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Empties the span, steel and appended-steel collections, then calls FullSteelInit on the
    ''' emptied data; it does not redraw.
    ''' </summary>
    Public Sub Clear()
        clsBeamInfor.clsBeamSpans.Clear()
        clsBeamInfor.clsBeamSteel.Clear()
        clsBeamInfor.clsAppendSteel.Clear()
        clsBeamInfor.FullSteelInit()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        DrawBeamPic()
    End Sub

    ''' <summary>
    ''' Both scroll bars redraw with DrawBeamPic(False), unlike the paint, wheel and mouse handlers,
    ''' which call it with no argument.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        DrawBeamPic(False)
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        DrawBeamPic(False)
    End Sub

    Private Sub PromptLabel_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PromptLabel.MouseWheel
        Dim lngValue As Long
        ' With blnMove set, the wheel changes zoom; otherwise it scrolls HScrollBar1. Either way
        ' the picture is redrawn and the cursor is reset to match the mode.
        If blnMove Then
            If e.Delta > 0 Then
                clsBeamInfor.sngDrawScale += 0.1
            ElseIf clsBeamInfor.sngDrawScale - 0.1 >= 0.1 Then
                clsBeamInfor.sngDrawScale -= 0.1
            End If
            DrawBeamPic()
            Me.Cursor = System.Windows.Forms.Cursors.Hand
        Else
            If e.Delta < 0 Then
                ' Scrolling moves 15 units and clamps to the bar's range. With Maximum 100, a
                ' value of 95 becomes 100 instead of 110. The sum is held in a Long before CInt.
                lngValue = Me.HScrollBar1.Value + 15
                If lngValue <= HScrollBar1.Maximum Then
                    Me.HScrollBar1.Value = CInt(lngValue)
                Else
                    Me.HScrollBar1.Value = Me.HScrollBar1.Maximum
                End If
            Else
                lngValue = Me.HScrollBar1.Value - 15
                If lngValue >= HScrollBar1.Minimum Then
                    Me.HScrollBar1.Value = CInt(lngValue)
                Else
                    Me.HScrollBar1.Value = Me.HScrollBar1.Minimum
                End If
            End If
            DrawBeamPic()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Clicki As Object
        ' The general prompt is set first and is replaced below only if the pointer is inside a
        ' span's RectSpan.
        PromptTxt = "X=" & e.X & " Y=" & e.Y & " 双击集中编辑"
        If blnMove And e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The pan offset is measured from the last recorded point before that point is
            ' updated. If sngMoveX was 100 and e.X is 130, sngX grows by 30, and the next move
            ' measures from 130.
            sngX = e.X - sngMoveX + sngX
            sngY = e.Y - sngMoveY + sngY
            sngMoveX = e.X
            sngMoveY = e.Y
            DrawBeamPic()
            Me.Cursor = System.Windows.Forms.Cursors.Hand
        End If

        ' The first span whose RectSpan contains the pointer sets the span prompt. DrawPromptTxt
        ' runs on every move, whether or not anything was hit.
        For Each Clicki In Me.clsBeamInfor.clsBeamSpans.Keys
            If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).RectSpan.Contains(e.X, e.Y) Then
                PromptTxt = "X=" & e.X & " Y=" & e.Y & " 双击该跨原位编辑"
                Exit For
            End If
        Next

        DrawPromptTxt()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only a left-button release redraws the picture.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            DrawBeamPic()
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Clicki As Object
        Dim CurrCab As Rectangle
        ' The press is saved in ClickE in both modes, before any branch is taken.
        ClickE = e

        ' In move mode, the press records the drag anchor that OnMouseMove measures from. It also
        ' clears the edit selection by setting both IDs to 0.
        If blnMove Then
            sngMoveX = e.X
            sngMoveY = e.Y
            Me.Focus()
            Me.CurEditSpanID = 0
            Me.CurEditType = 0
            Cursor = Cursors.Hand
        Else
            Cursor = Cursors.Default
            ' Spans are checked in key order, and within a span the rectangles are checked in the
            ' fixed order below. The first rectangle containing the point wins, and Exit Sub skips
            ' hiding TxtEditJH.
            For Each Clicki In Me.clsBeamInfor.clsBeamSpans.Keys
                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).SpanLengthRect.Contains(e.X, e.Y) Then
                    '点击跨长
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.SpanLen
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).LLWidthRect.Contains(e.X, e.Y) Then
                    '点击左翅缘宽
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.LLW
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).LRWidthRect.Contains(e.X, e.Y) Then
                    '点击左截面右宽
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.LRW
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).RLWidthRect.Contains(e.X, e.Y) Then
                    '点击右截面左宽
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.RLW
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).RRWidthRect.Contains(e.X, e.Y) Then
                    '点击右翅缘宽
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.RRW
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).LDFuJinDuanDianRect.Contains(e.X, e.Y) Then
                    '点击左中上段
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.LD
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).LBFuJinDuanDianRect.Contains(e.X, e.Y) Then
                    '点击左中下段
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.LB
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).RDFuJinDuanDianRect.Contains(e.X, e.Y) Then
                    '点击右中上段
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.RD
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).RBFuJinDuanDianRect.Contains(e.X, e.Y) Then
                    '点击右中下段
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.RB
                    MoveTxtEditJH()
                    Exit Sub
                End If

                If CType(clsBeamInfor.clsBeamSpans.Item(Clicki), BeamSpanClass).HookJMRect.Contains(e.X, e.Y) Then
                    '点击弯钩锚入长
                    CurEditSpanID = CType(Clicki, Integer)
                    CurEditType = CurSelEditType.HOOK
                    MoveTxtEditJH()
                    Exit Sub
                End If
            Next
            ' TxtEditJH is hidden only when no rectangle was hit; CurEditSpanID and CurEditType
            ' keep their previous values.
            Me.TxtEditJH.Visible = False
        End If
    End Sub

End Class
