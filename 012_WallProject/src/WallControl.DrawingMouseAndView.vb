' Draws a wall's elevation directly onto the control and its plan onto picWallPlan, and turns
' mouse, wheel, scrollbar and menu input into panning, zooming, scrolling and in-place editing of
' a span's labelled values. Every view change ends in DrawWallPic, which paints both pictures,
' places the elevation at sngX/sngY minus the scrollbar values, and can resize the scrollbars from
' the drawn extent. Dragging needs OnMouseDown to store the anchor in sngMoveX/sngMoveY before
' OnMouseMove reads it. blnMove switches the mouse and wheel handlers between panning/zooming and
' selecting/scrolling.
Option Strict Off
Option Explicit On
Imports SteelProject.FrmSteelPlan
Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl
    '构件的几何信息类
    '图纸放缩处理后的X坐标
    '图纸放缩处理后的Y坐标
    '鼠标签选中的数据段编号
    '该数据是否发现过改变 0, 1, 2
    '0 表示初始化的默认值， 1表示载入了数据文件， 2表示发现过改变。准备存储的标志

    Public Sub SetMoveHookL(ByVal blnMove As Boolean)
        ' Stores blnMove in the shared SteelProject.SteelControl.blnMoveL field; the value left
        ' there is the argument passed in.
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
    End Sub

    Public Sub Clear()
        ' Empties both the span collection and the parent wall's steel collection; nothing is
        ' redrawn here, so a caller that needs the cleared picture must repaint or call Refurbish.
        clsWallInfor.clsWallSpans.Clear()
        cls_ParentWall.clsWallSteel.Clear()
    End Sub

    Public Sub ReCountDaJieJianDis()
        Dim va As Object
        ' Each span recomputes its own values; every item is cast to cls_WallSpan, so an item of
        ' another type would throw here.
        For Each va In clsWallInfor.clsWallSpans.Keys
            CType(clsWallInfor.clsWallSpans.Item(va), cls_WallSpan).ReCountDaJieJianDis()
        Next va
        ' The dialog is refreshed for the selected span only after all spans are recomputed, so it
        ' shows the new values; byeChange is then set to 1.
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDownAnchorLen()
        Dim va As Object
        ' Same pattern as ReCountDaJieJianDis, for the down anchor length: recompute every span,
        ' then refresh the dialog and set byeChange.
        For Each va In clsWallInfor.clsWallSpans.Keys
            CType(clsWallInfor.clsWallSpans.Item(va), cls_WallSpan).ReCountDownAnchorLen()
        Next va
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountTopAnchorLen()
        Dim va As Object
        ' Same pattern, for the top anchor length of every span.
        For Each va In clsWallInfor.clsWallSpans.Keys
            CType(clsWallInfor.clsWallSpans.Item(va), cls_WallSpan).ReCountTopAnchorLen()
        Next va
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDaJieDis()
        Dim va As Object
        ' Same pattern, for the lap distance of every span.
        For Each va In clsWallInfor.clsWallSpans.Keys
            CType(clsWallInfor.clsWallSpans.Item(va), cls_WallSpan).ReCountDaJieDis()
        Next va
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDownInsertLen()
        Dim va As Object
        ' Same pattern, for the down insert length of every span.
        For Each va In clsWallInfor.clsWallSpans.Keys
            CType(clsWallInfor.clsWallSpans.Item(va), cls_WallSpan).ReCountDownInsertLen()
        Next va
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountTopInsertWanGouLen()
        Dim va As Object
        ' Same pattern, for the top insert hook length of every span.
        For Each va In clsWallInfor.clsWallSpans.Keys
            CType(clsWallInfor.clsWallSpans.Item(va), cls_WallSpan).ReCountTopInsertWanGouLen()
        Next va
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDaJieLen()
        Dim va As Object
        ' Same pattern, for the lap length of every span.
        For Each va In clsWallInfor.clsWallSpans.Keys
            CType(clsWallInfor.clsWallSpans.Item(va), cls_WallSpan).ReCountDaJieLen()
        Next va
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Every paint redraws with blnSetBar True, so each paint also recomputes the scrollbar
        ' maxima; base OnPaint is not called, so Paint handlers attached to the control are not
        ' raised.
        DrawWallPic()
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Shows the general prompt first; if the pointer lies inside a span's rectangle, the loop
        ' below replaces it with the per-span prompt.
        DrawPromptTxt("X=" & e.X & " Y=" & e.Y & " 双击集中编辑")
        ' Panning adds the distance moved since the last event to the offset. Example: sngX 110,
        ' anchor 200, pointer at 230 gives sngX 140, and the anchor becomes 230 so the next event
        ' adds only new motion.
        If blnMove = True And e.Button = System.Windows.Forms.MouseButtons.Left Then
            sngX = e.X - sngMoveX + sngX
            sngY = e.Y - sngMoveY + sngY
            sngMoveX = e.X
            sngMoveY = e.Y
            DrawWallPic()
        End If
        Dim o As Object
        ' Stops at the first span whose RectSpan contains the pointer, so where rectangles overlap
        ' the earlier key wins.
        For Each o In clsWallInfor.clsWallSpans.Keys
            With CType(clsWallInfor.clsWallSpans.Item(o), cls_WallSpan)
                If .RectSpan.Contains(e.X, e.Y) = True Then
                    DrawPromptTxt("X=" & e.X & " Y=" & e.Y & " 双击该层柱原位编辑")
                    Exit For
                End If
            End With
        Next o
    End Sub

    Private Sub WallControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ' Focus goes to PromptLabel because the wheel handler is attached to
        ' PromptLabel.MouseWheel, and wheel messages go to the focused control.
        PromptLabel.Focus()
    End Sub

    Private Sub PromptLabel_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PromptLabel.MouseWheel
        ' In move mode, each wheel event zooms by a fixed 0.1 whatever the size of Delta;
        ' otherwise the wheel scrolls vertically.
        If blnMove = True Then
            If e.Delta > 0 Then
                clsWallInfor.sngDrawScale = CSng(clsWallInfor.sngDrawScale + 0.1)
            Else
                clsWallInfor.sngDrawScale = CSng(clsWallInfor.sngDrawScale - 0.1)
            End If
            DrawWallPic()
            Me.Cursor = Cursors.Hand
        Else
            If e.Delta < 0 Then
                Dim lValue As Long
                ' Wheel down moves the vertical bar 15 further, clamped to Maximum: Value 90 with
                ' Maximum 100 gives 105, so 100 is used. The Long holds the sum before the clamp.
                lValue = VScrollBar1.Value + 15
                If lValue <= VScrollBar1.Maximum Then
                    VScrollBar1.Value = CInt(lValue)
                Else
                    VScrollBar1.Value = VScrollBar1.Maximum
                End If
            Else
                Dim lValue As Long
                ' Wheel up moves the bar back 15, clamped to Minimum.
                lValue = VScrollBar1.Value - 15
                If lValue >= VScrollBar1.Minimum Then
                    VScrollBar1.Value = CInt(lValue)
                Else
                    VScrollBar1.Value = VScrollBar1.Minimum
                End If
            End If
            ' When Value changes, VScrollBar1_ValueChanged has already redrawn without touching
            ' the bars; this call redraws again and recomputes the bar maxima.
            DrawWallPic()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub HScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        ' Scrolling redraws with blnSetBar False, so the maxima are not recomputed while the thumb
        ' is being moved.
        DrawWallPic(False)
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        DrawWallPic(False)
    End Sub

    Private Sub DrawWallPic()
        ' The parameterless form always recomputes the scrollbar ranges.
        DrawWallPic(True)
    End Sub

    Private Sub DrawWallPic(ByVal blnSetBar As Boolean)
        Dim dPos As cls_DrawPos = New cls_DrawPos
        Dim lngTabX As Long = 100
        Dim lngTabY As Long = 10

        Try
            ' The plan is drawn at the origin across picWallPlan's full size, so it ignores the
            ' pan offset and the scroll positions.
            Using gPlan As System.Drawing.Graphics = Me.picWallPlan.CreateGraphics
                clsWallInfor.DrawWallPlan(0, 0, Me.picWallPlan.Width, Me.picWallPlan.Height, gPlan)
            End Using
            Using gWall As System.Drawing.Graphics = Me.CreateGraphics
                ' The elevation is drawn at the pan offset minus the scroll positions; the X and Y
                ' of the returned cls_DrawPos set the scrollbar ranges below.
                dPos = clsWallInfor.DrawWallPic(CLng(Me.sngX - Me.HScrollBar1.Value), CLng(Me.sngY - Me.VScrollBar1.Value), gWall)
            End Using
            If blnSetBar = True Then
                ' Example: dPos.X 500 gives Maximum 510 and dPos.Y 400 gives 500; a non-positive
                ' value gives Maximum 1.
                Me.HScrollBar1.Maximum = CInt(IIf(dPos.X > 0, dPos.X + 10, 1))
                Me.VScrollBar1.Maximum = CInt(IIf(dPos.Y > 0, dPos.Y + 100, 1))
            End If
            ' The tab control moves only for a selected span number within the collection count,
            ' to 100 right and 10 below the span's rectangle; RectSpan.X 50 gives Left 150. A
            ' CurSelSpanID of 0 leaves it in place.
            If CurSelSpanID > 0 And clsWallInfor.clsWallSpans.Count >= CurSelSpanID Then
                Me.ctlTabWall.Left = CInt(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).RectSpan.X + lngTabX)
                Me.ctlTabWall.Top = CInt(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).RectSpan.Y + lngTabY)
            End If
        Catch ex As Exception
            ' Any exception while drawing ends the redraw without being reported, so the bars and
            ' the tab can keep their earlier values.
            Exit Sub
        End Try
    End Sub

    Private Sub RefurbishInit()
        Try
            ' Resets zoom to 1, both bars to 0..100, and the pan origin to (110, 40), then does
            ' one full redraw.
            clsWallInfor.sngDrawScale = 1
            Me.HScrollBar1.Maximum = 100
            Me.VScrollBar1.Maximum = 100
            Me.HScrollBar1.Minimum = 0
            Me.VScrollBar1.Minimum = 0
            ' A change of Value can raise the ValueChanged handlers, which redraw before the
            ' origin below is reset; the final DrawWallPic draws with the new origin.
            Me.HScrollBar1.Value = 1
            Me.VScrollBar1.Value = 1
            Me.sngX = 110
            Me.sngY = 40
            DrawWallPic()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub DrawPromptTxt(ByVal sPrompt As String)
        Try
            Me.PromptLabel.BackColor = Color.Black
            Me.PromptLabel.ForeColor = Color.Red

            ' CurSelSpanID 0 means the combined view; any other value is shown as the span number
            ' in the prompt.
            If CurSelSpanID = 0 Then
                Me.PromptLabel.Text = "当前墙数据集中标注显示 [ 提示:" & sPrompt & " ]"
            Else
                Me.PromptLabel.Text = "当前标注显示墙第 " & CurSelSpanID & " 层数据 [ 提示:" & sPrompt & " ]"
            End If
            ' Refresh repaints the label at once, so the text keeps up during mouse moves.
            Me.PromptLabel.Refresh()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' In move mode only the drag anchor is stored; OnMouseMove then measures motion from it.
        If blnMove = True Then
            sngMoveX = e.X
            sngMoveY = e.Y
            Me.Focus()
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
            Dim o As Object
            For Each o In clsWallInfor.clsWallSpans.Keys
                With CType(clsWallInfor.clsWallSpans.Item(o), cls_WallSpan)
                    ' Only spans flagged as selected are hit-tested, and their label rectangles
                    ' are checked in a fixed order, so where two overlap the earlier check wins.
                    If .blnSelWallSpan = True Then
                        '确定编辑点类型
                        If .RectSpanLenTxt.Contains(e.X, e.Y) = True Then
                            ' The key of the hit span is stored; MovetxtEditWall looks the span up
                            ' again through it.
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.SpanLen
                            MovetxtEditWall()
                            ' Exit Sub skips the ClickE assignment at the end, so ClickE keeps its
                            ' earlier value after a label hit.
                            Exit Sub
                        End If
                        If .RectTopAnchorLenTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.TopAnchorLen
                            MovetxtEditWall()
                            Exit Sub
                        End If
                        If .RectTopBoardDeepTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.TopBoardDeep
                            MovetxtEditWall()
                            Exit Sub
                        End If
                        If .RectTopDaJieDisTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.TopDaJieDis
                            MovetxtEditWall()
                            Exit Sub
                        End If
                        If .RectTopDaJieLenDisTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.TopDaJieLen
                            MovetxtEditWall()
                            Exit Sub
                        End If
                        If .RectDownDaJieLenDisTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.DownDaJieLen
                            MovetxtEditWall()
                            Exit Sub
                        End If
                        If .RectDownDaJieDisTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.DownDaJieDis
                            MovetxtEditWall()
                            Exit Sub
                        End If
                        If .RectDownBoardDeepTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.DownBoardDeep
                            MovetxtEditWall()
                            Exit Sub
                        End If
                        If .RectDownAnchorLenTxt.Contains(e.X, e.Y) = True Then
                            CurEditSpanID = o
                            CurEditType = CurSelEditType.DownAnchorLen
                            MovetxtEditWall()
                            Exit Sub
                        End If
                    End If
                End With
            Next o
            ' A click that hits no label hides the editor.
            Me.txtEditWall.Visible = False
        End If
        ' Reached in move mode and after a click that hits no label.
        ClickE = e

    End Sub

    Private Sub MovetxtEditWall()
        ' Places the editor over the clicked label's rectangle and fills it with that field's
        ' current value. Numeric fields go through CStr, the top lap length goes through
        ' GetDaJieFormat, and the other fields are shown as stored strings.
        Select Case CurEditType
            Case CurSelEditType.SpanLen
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectSpanLenTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectSpanLenTxt.Y
                Me.txtEditWall.Text = CStr(CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).lSpanLen)
                Me.txtEditWall.Visible = True
            Case CurSelEditType.TopAnchorLen
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopAnchorLenTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopAnchorLenTxt.Y
                Me.txtEditWall.Text = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sTopNodeAnchorLen
                Me.txtEditWall.Visible = True
            Case CurSelEditType.TopBoardDeep
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopBoardDeepTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopBoardDeepTxt.Y
                Me.txtEditWall.Text = CStr(CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).lTopBoardH)
                Me.txtEditWall.Visible = True
            Case CurSelEditType.TopDaJieDis
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopDaJieDisTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopDaJieDisTxt.Y
                Me.txtEditWall.Text = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sTopDaJieDis
                Me.txtEditWall.Visible = True
            Case CurSelEditType.TopDaJieLen
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopDaJieLenDisTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectTopDaJieLenDisTxt.Y
                Me.txtEditWall.Text = GetDaJieFormat(CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sTopDaJieLen)
                Me.txtEditWall.Visible = True
            Case CurSelEditType.DownDaJieLen
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownDaJieLenDisTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownDaJieLenDisTxt.Y
                Me.txtEditWall.Text = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sDownDaJieLen
                Me.txtEditWall.Visible = True
            Case CurSelEditType.DownDaJieDis
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownDaJieDisTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownDaJieDisTxt.Y
                Me.txtEditWall.Text = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sDownDaJieDis
                Me.txtEditWall.Visible = True
            Case CurSelEditType.DownBoardDeep
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownBoardDeepTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownBoardDeepTxt.Y
                Me.txtEditWall.Text = CStr(CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).lDownBoardH)
                Me.txtEditWall.Visible = True
            Case CurSelEditType.DownAnchorLen
                Me.txtEditWall.Left = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownAnchorLenTxt.X
                Me.txtEditWall.Top = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).RectDownAnchorLenTxt.Y
                Me.txtEditWall.Text = CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sDownBaseAnchorLen
                Me.txtEditWall.Visible = True
        End Select
        ' Focus and SelectAll let typing replace the value at once; these also run when
        ' CurEditType matches no case, and the editor then stays where it was.
        Me.txtEditWall.Focus()
        Me.txtEditWall.SelectAll()
    End Sub

    Private Sub MoveNextEditSpan(ByVal KeyDown As System.Windows.Forms.KeyEventArgs, ByVal CurSpanNo As Integer)
        ' Up steps to the next higher span and wraps: with iSpanNos 3, Up at span 3 goes to 1. Any
        ' other key steps down and wraps from 1 to 3.
        If KeyDown.KeyCode = Keys.Up Then
            If CurSpanNo < cls_ParentWall.iSpanNos Then
                SetSpanDataToDlg(CurSpanNo + 1)
            Else
                SetSpanDataToDlg(1)
            End If
        Else
            If CurSpanNo > 1 Then
                SetSpanDataToDlg(CurSpanNo - 1)
            Else
                SetSpanDataToDlg(cls_ParentWall.iSpanNos)
            End If
        End If
    End Sub

    Private Sub ConMenMovePic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConMenMovePic.Click
        ' blnMove is taken from the menu's check state, so the item and the mode match after every
        ' click.
        Me.ConMenMovePic.Checked = Not Me.ConMenMovePic.Checked
        blnMove = Me.ConMenMovePic.Checked
        If blnMove Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub conMenZoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenZoom.Click
        '放大图形
        Zoom()
    End Sub

    Private Sub conMenReduce_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenReduce.Click
        '缩小图形
        Reduce()
    End Sub

    Private Sub conMeninit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMeninit.Click
        '将图形初始化
        PicDef()
    End Sub

    Public Sub Reduce()
        '缩小图形
        If clsWallInfor.sngDrawScale = 0 Then
            ' A scale of exactly 0 becomes 1 instead of being reduced; any other value drops by
            ' 0.1.
            clsWallInfor.sngDrawScale = 1
        Else
            clsWallInfor.sngDrawScale = clsWallInfor.sngDrawScale - 0.1
        End If
        ' Refurbish refreshes the dialog and then redraws at the new scale.
        Me.Refurbish()
    End Sub

    Public Sub PicDef()
        '将图形初始化
        RefurbishInit()
    End Sub

    Public Sub Zoom()
        '放大图形
        clsWallInfor.sngDrawScale = clsWallInfor.sngDrawScale + 0.1
        ' Each call adds 0.1 to the scale before the refresh and redraw.
        Me.Refurbish()
    End Sub

    Public Sub Refurbish()
        ' The dialog is synced to the selected span before the picture is redrawn.
        SetSpanDataToDlg(CurSelSpanID)
        DrawWallPic()
    End Sub

    Private Sub conMenDefSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDefSize.Click
        ' Keeps the two size options exclusive, sets blnDrawDefault True, and resets the view to
        ' scale 1 and the start position.
        Me.conMenDefSize.Checked = True
        conMenCiCunSize.Checked = False
        clsWallInfor.blnDrawDefault = True
        RefurbishInit()
    End Sub

    Private Sub conMenCiCunSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenCiCunSize.Click
        ' Counterpart of conMenDefSize_Click: sets blnDrawDefault False and resets the view the
        ' same way.
        Me.conMenDefSize.Checked = False
        conMenCiCunSize.Checked = True
        clsWallInfor.blnDrawDefault = False
        RefurbishInit()
    End Sub
End Class
