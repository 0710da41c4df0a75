' Hosts an interactive drawing of a column's layers (spans) and lets the user edit dimension
' labels in place. Paint and mouse-move events redraw through DrawColumPic, which offsets the
' drawing origin (sngX, sngY) by the scrollbar values, resizes the scrollbars to the reported
' drawing extent, and places the floating tab control beside the selected span. When move mode is
' on (blnMove, toggled from the context menu), a left-button drag pans the picture by updating
' sngX/sngY from the anchor that OnMouseDown records. Otherwise a mouse-down on a label rectangle
' of a selected span sets CurEditSpanID and CurEditType, and MovetxtEditColum then opens
' txtEditColum over that label with its current value.
Option Strict Off
Option Explicit On
Imports SteelProject.clsPublic

Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Empties the span collection and the parent column's steel collection; it does not redraw, so
    ''' the picture keeps its old content until the next paint.
    ''' </summary>
    Public Sub Clear()
        '清空一切
        clsColumInfor.clsColumSpans.Clear()
        cls_ParentColum.clsColumSteel.Clear() '清除当前柱子所选的钢筋集合
    End Sub

    ''' <summary>
    ''' 绘制柱图
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        '改变大小时,重新绘制
        DrawColumPic()
    End Sub

    ''' <summary>
    ''' Panning needs both move mode and the left button held; the anchor sngMoveX/sngMoveY must
    ''' already have been set by OnMouseDown.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim obj As Object
        ' The generic hint is written first and is overwritten below only if the pointer is over a
        ' span.
        DrawPromptTxt("X=" & e.X & " Y=" & e.Y & " 双击集中编辑")
        If blnMove = True And e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The origin moves by the pointer's travel since the last event, e.g. sngMoveX=100,
            ' e.X=110, sngX=150 gives sngX=160.
            sngX = e.X - sngMoveX + sngX
            sngY = e.Y - sngMoveY + sngY
            ' Re-anchoring to the current point makes each later event add only its own increment,
            ' so the total pan equals the total pointer travel.
            sngMoveX = e.X
            sngMoveY = e.Y
            DrawColumPic()
        End If
        ' Hit-tests each span's whole rectangle; the first span containing the pointer switches
        ' the hint to the per-layer edit text, and Exit For keeps later spans from overwriting it.
        For Each obj In clsColumInfor.clsColumSpans.Keys
            If CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectSpan.Contains(e.X, e.Y) Then
                DrawPromptTxt("X=" & e.X & " Y=" & e.Y & " 双击该层柱原位编辑")
                Exit For
            End If
        Next

    End Sub

    '绘制图形
    Private Sub DrawColumPic()
        ' lW and lH are the pixel offsets used to place the tab control to the right of and below
        ' the selected span's rectangle.
        Dim lW As Long
        Dim lH As Long
        Dim DrawPos As New cls_DrawPos
        lW = 200
        lH = 10
        '计算跨个数与柱腿长度,进行图像大小的计算
        Try
            ' Draws onto a Graphics created from the control, not onto the PaintEventArgs surface,
            ' and disposes it once the drawing call returns.
            Using g As System.Drawing.Graphics = CreateGraphics()
                ' Subtracting the scroll values shifts the picture left and up as the bars
                ' advance, e.g. sngX=150 with HScrollBar1.Value=30 draws from x=120.
                DrawPos = clsColumInfor.DrawColumPic((sngX - HScrollBar1.Value), (sngY - VScrollBar1.Value), g)
            End Using
            ' The scroll ranges follow the drawing extent returned by the drawing call, with
            ' margins of 10 and 100; e.g. DrawPos.X=500 gives Maximum 510, and an extent of zero
            ' or less falls back to 1.
            HScrollBar1.Maximum = IIf(DrawPos.X > 0, DrawPos.X + 10, 1)
            VScrollBar1.Maximum = IIf(DrawPos.Y > 0, DrawPos.Y + 100, 1)
            '显示选中编框
            If CurSelSpanID > 0 And clsColumInfor.clsColumSpans.Count >= CurSelSpanID Then
                ' Example: a selected span rectangle at (50, 30) puts the tab control at Left=250,
                ' Top=40.
                ctlTabColum.Left = CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).RectSpan.X + lW
                ctlTabColum.Top = CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).RectSpan.Y + lH
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same drawing as the parameterless overload, but it lets a caller redraw without changing the
    ''' scrollbar ranges by passing False.
    ''' </summary>
    Private Sub DrawColumPic(ByVal blnSetBar As Boolean)
        Dim lW As Long
        Dim lH As Long
        Dim DrawPos As New cls_DrawPos
        lW = 200
        lH = 10
        '计算跨个数与柱腿长度,进行图像大小的计算
        Try
            Using g As System.Drawing.Graphics = CreateGraphics()
                DrawPos = clsColumInfor.DrawColumPic((sngX - HScrollBar1.Value), (sngY - VScrollBar1.Value), g)
            End Using
            ' With blnSetBar False, the scrollbar Maximum values keep their current settings even
            ' when the drawing extent has changed.
            If blnSetBar Then
                HScrollBar1.Maximum = IIf(DrawPos.X > 0, DrawPos.X + 10, 1)
                VScrollBar1.Maximum = IIf(DrawPos.Y > 0, DrawPos.Y + 100, 1)
            End If
            '显示选中编框
            If CurSelSpanID > 0 And clsColumInfor.clsColumSpans.Count >= CurSelSpanID Then
                ctlTabColum.Left = CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).RectSpan.X + lW
                ctlTabColum.Top = CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).RectSpan.Y + lH
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the view: scale 1, both scrollbars on a 0..100 range at value 1, and origin (150,
    ''' 40).
    ''' </summary>
    Private Sub RefurbishInit()
        '初始化滚动条
        Try
            clsColumInfor.sngDrawScale = 1                                              '缩放比
            HScrollBar1.Maximum = 100
            VScrollBar1.Maximum = 100
            HScrollBar1.Minimum = 0
            VScrollBar1.Minimum = 0
            ' The scroll values must be set before the draw, because DrawColumPic subtracts them
            ' from the origin; the first draw starts at (149, 39).
            HScrollBar1.Value = 1
            VScrollBar1.Value = 1
            sngX = 150
            sngY = 40
            ' This draw then replaces the temporary Maximum of 100 with one derived from the
            ' actual drawing extent.
            DrawColumPic()                                                          '绘制图像
        Catch ex As Exception
        End Try
    End Sub
    '基本提示
    Private Sub DrawPromptTxt(ByVal sPrompt As String)

        ' Any failure in updating the label is swallowed, so a bad prompt never interrupts mouse
        ' handling.
        Try
            PromptLabel.BackColor = System.Drawing.Color.Black
            PromptLabel.ForeColor = System.Drawing.Color.Red
            ' The prefix depends on the selection: CurSelSpanID=0 announces the whole-column
            ' annotation, while e.g. CurSelSpanID=2 with prompt "abc" yields "当前标注显示柱第 2 层数据 [
            ' 提示:abc ]".
            PromptLabel.Text = IIf(CurSelSpanID = 0, "当前柱数据集中标注显示 [ 提示:", "当前标注显示柱第 " & CurSelSpanID & " 层数据 [ 提示:") & sPrompt & " ]"
            ' Refresh repaints the label immediately, which is needed because this runs on every
            ' mouse move.
            PromptLabel.Refresh()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' In move mode a press only records the drag anchor; otherwise it looks for a label to edit.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim obj As Object
        If blnMove = True Then
            ' These become the reference point that OnMouseMove subtracts from, so a drag starts
            ' without a jump.
            sngMoveX = e.X
            sngMoveY = e.Y
            Me.Focus()
            Me.Cursor = System.Windows.Forms.Cursors.Hand
        Else
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Only spans flagged as selected are searched, and within a span the label rectangles
            ' are tried in a fixed order, so where rectangles overlap the earlier test wins.
            For Each obj In clsColumInfor.clsColumSpans.Keys
                If CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).blnSelColumSpan Then
                    '查找选中行的
                    If CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectSpanLenTxt.Contains(e.X, e.Y) Then  '跨
                        ' The collection key, not a position, is stored here, and MovetxtEditColum
                        ' uses it to look the span up again.
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.SpanLen
                        MovetxtEditColum()
                        ' Leaving at once keeps later rectangles from overriding the hit and skips
                        ' the ClickE assignment below.
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopAnchorLenTxt.Contains(e.X, e.Y) Then  '暗柱长
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopAnchorLen
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopBoardDeepTxt.Contains(e.X, e.Y) Then  '板厚
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopBoardDeep
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopDaJieDisTxt.Contains(e.X, e.Y) Then  '大于该距离，加一根
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopDaJieDis
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopDaJieLenDisTxt.Contains(e.X, e.Y) Then  '大于该距离，加一根
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopDaJieLen
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopJMLenTxt.Contains(e.X, e.Y) Then      '上锚
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopJMLen
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownJMLenTxt.Contains(e.X, e.Y) Then    '下锚
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownJMLen
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownDaJieLenDisTxt.Contains(e.X, e.Y) Then   '大于该距离，加一根
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownDaJieLen
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownDaJieDisTxt.Contains(e.X, e.Y) Then  '大于该距离，加一根
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownDaJieDis
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownBoardDeepTxt.Contains(e.X, e.Y) Then   '板厚
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownBoardDeep
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownAnchorLenTxt.Contains(e.X, e.Y) Then     '暗柱
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownAnchorLen
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownAppHookNum.Contains(e.X, e.Y) Then    '13段插筋的个数
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownAppHookNum
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownWallLaeText.Contains(e.X, e.Y) Then   '墙钢筋插入长度
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownWallLae
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectDownBaseDisTxt.Contains(e.X, e.Y) Then   '基本距离
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.DownBaseSteelDis
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopAnchorAppLenTxtB.Contains(e.X, e.Y) Then
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopAncthorAppLenB
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopAnchorLenTxtB.Contains(e.X, e.Y) Then   '暗柱
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopAncthorLenB
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopShuiPinWGTxtB.Contains(e.X, e.Y) Then   '水平弯钩
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopShuiPingWGLenB
                        MovetxtEditColum()
                        Exit Sub
                    ElseIf CType(clsColumInfor.clsColumSpans.Item(obj), cls_ColumSpan).RectTopShuZhiWGTxtB.Contains(e.X, e.Y) Then   '数值弯钩
                        CurEditSpanID = obj
                        CurEditType = CurSelEditType.TopShuZhiWGLenB
                        MovetxtEditColum()
                        Exit Sub
                    End If
                End If

            Next
            ' Reached only when no label of any selected span was hit, so clicking elsewhere
            ' closes an open editor.
            txtEditColum.Visible = False

        End If
        ' The last press that did not open an editor is kept in ClickE for use elsewhere in the
        ' class.
        ClickE = e

    End Sub

    ''' <summary>
    ''' Relies on CurEditSpanID and CurEditType having been set together by OnMouseDown; each case
    ''' pairs a label rectangle with the span field that label shows.
    ''' </summary>
    Private Sub MovetxtEditColum()

        '移动文本数据编辑控件到指定位置
        Select Case CurEditType
            ' The editor's top-left is placed at the label rectangle's top-left, so it covers the
            ' text being changed.
            Case CurSelEditType.SpanLen
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectSpanLenTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectSpanLenTxt.Y
                ' With Option Strict Off, numeric fields such as lSpanLen are converted to text
                ' implicitly when loaded into the editor.
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lSpanLen
                txtEditColum.Visible = True
            Case CurSelEditType.TopAnchorLen
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopNodeAnchorLen
                txtEditColum.Visible = True
            Case CurSelEditType.TopBoardDeep
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopBoardDeepTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopBoardDeepTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lTopBoardH
                txtEditColum.Visible = True
            Case CurSelEditType.TopDaJieDis
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieDisTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieDisTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopDaJieDis
                txtEditColum.Visible = True
            Case CurSelEditType.TopDaJieLen
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieLenDisTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieLenDisTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lTopDaJieLen
                txtEditColum.Visible = True
            Case CurSelEditType.TopJMLen
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopJMLenTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopJMLenTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lTopHookJMLen
                txtEditColum.Visible = True
            Case CurSelEditType.DownJMLen
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownJMLenTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownJMLenTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lDownHookJMLen
                txtEditColum.Visible = True
            Case CurSelEditType.DownDaJieLen
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieLenDisTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieLenDisTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lDownDaJieLen
                txtEditColum.Visible = True
            Case CurSelEditType.DownDaJieDis
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieDisTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieDisTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sDownDaJieDis
                txtEditColum.Visible = True
            Case CurSelEditType.DownBoardDeep
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBoardDeepTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBoardDeepTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lDownBoardH
                txtEditColum.Visible = True
            Case CurSelEditType.DownAnchorLen
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAnchorLenTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAnchorLenTxt.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sDownBaseAnchorLen
                txtEditColum.Visible = True
            Case CurSelEditType.DownAppHookNum
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAppHookNum.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAppHookNum.Y
                ' iAppHookNum is a count rather than a length; it is loaded the same way as the
                ' dimension fields.
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).iAppHookNum
                txtEditColum.Visible = True
            Case CurSelEditType.DownWallLae
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownWallLaeText.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownWallLaeText.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sDownWallLaeLen
                txtEditColum.Visible = True
            Case CurSelEditType.DownBaseSteelDis
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBaseDisTxt.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBaseDisTxt.Y
                ' iDownBaseSteelDis is likewise an integer field that becomes the editor's text
                ' through implicit conversion.
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).iDownBaseSteelDis
                txtEditColum.Visible = True
            Case CurSelEditType.TopAncthorAppLenB
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorAppLenTxtB.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorAppLenTxtB.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopAncthorAppLenB
                txtEditColum.Visible = True
            Case CurSelEditType.TopAncthorLenB
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxtB.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxtB.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopAncthorLenB
                txtEditColum.Visible = True
            Case CurSelEditType.TopShuiPingWGLenB
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuiPinWGTxtB.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuiPinWGTxtB.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopShuiPingWGLenB
                txtEditColum.Visible = True
            Case CurSelEditType.TopShuZhiWGLenB
                txtEditColum.Left = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuZhiWGTxtB.X
                txtEditColum.Top = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuZhiWGTxtB.Y
                txtEditColum.Text = CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopShuZhiWGLenB
                txtEditColum.Visible = True
        End Select
        ' There is no Case Else, so an unmatched CurEditType leaves the editor's position, text
        ' and visibility unchanged, yet it still receives focus here.
        txtEditColum.Focus()
        ' Selecting all the text lets the first keystroke replace the old value.
        txtEditColum.SelectAll()

    End Sub
    ''' <summary>
    ''' The menu check mark is the single source of move mode: blnMove copies it, and the cursor is
    ''' set to match.
    ''' </summary>
    Private Sub ConMenMovePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConMenMovePic.Click
        '移动当前图形
        ConMenMovePic.Checked = Not ConMenMovePic.Checked
        blnMove = ConMenMovePic.Checked
        If blnMove = True Then
            ' The hand cursor signals that dragging pans the picture rather than picking labels.
            Me.Cursor = System.Windows.Forms.Cursors.Hand
        Else
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Each of these menu handlers delegates to a public method, so the same actions can also be
    ''' called from outside the control.
    ''' </summary>
    Private Sub conMenZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenZoom.Click
        Zoom()

    End Sub
    Private Sub conMenReduce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenReduce.Click
        Reduce()
    End Sub
    Private Sub conMeninit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMeninit.Click
        PicDef()
    End Sub
    ''' <summary>
    ''' Each call raises the drawing scale by 0.1 (1 → 1.1 → 1.2), and Refurbish is called
    ''' afterwards so the view reflects the new scale.
    ''' </summary>
    Public Sub Zoom()
        clsColumInfor.sngDrawScale = clsColumInfor.sngDrawScale + 0.1
        Refurbish()
    End Sub

End Class
