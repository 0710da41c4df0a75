' Builds the drawing screen and turns toolbar clicks into editing state. Show places the black
' drawing board with its scroll bars, the color and line boards, and a toolbar of twenty buttons
' onto the main control. The shared click handler picks an action from the clicked button's
' tooltip text. It either sets CurrentCommand and CurTypeOp for later mouse work on the board, or
' runs zoom, delete or undo-delete at once. DeleteElement and RestoreElement move batches of
' elements between NormalElements, SelectedElements and the slot array DeleteElements, which works
' as a bounded stack of deleted batches, and then redraw the board.
Imports System.Drawing.Drawing2D

Namespace ClassGraphics
Public Class cGraphics

    ''' <summary>
    ''' Shared and declared WithEvents so the shared handler below receives its clicks; each call to
    ''' Show appends another set of buttons to this one toolbar.
    ''' </summary>
    Public Shared WithEvents gToolbar As ToolBar = New ToolBar()

    ''' <summary>
    ''' These pen and fill properties read the current choice from the color and line boards on
    ''' every read, so nothing is cached here.
    ''' </summary>
    Public Shared ReadOnly Property PenColor() As Color
        Get
            Return ColorBoard.ShowSelBox.clrColor
        End Get
    End Property

    Public Shared ReadOnly Property PenStyle() As DashStyle
        Get
            Return LineBoard.ShowSelLine.LineStyle
        End Get
    End Property

    Public Shared ReadOnly Property PenSize() As Integer
        Get
            Return LineBoard.ShowSelLine.LineSize
        End Get
    End Property

    Public Shared ReadOnly Property FillMode() As clsFillBox.FillType
        Get
            Return ColorBoard.ShowSelFillBox.FilType
        End Get
    End Property

    Public Shared ReadOnly Property FillStyle() As HatchStyle
        Get
            Return ColorBoard.ShowSelFillBox.FillStyle
        End Get
    End Property

    Public Shared ReadOnly Property FillColor() As Color
        Get
            Return ColorBoard.ShowSelFillBox.backColor
        End Get
    End Property

    ''' <summary>
    ''' 显示工具栏，画板
    ''' </summary>
    ''' <param name="frmMain"></param>
    ''' <remarks></remarks>
    Public Sub Show(ByVal frmMain As Control, ByVal img As ImageList)
        '-----------显示已指定好的画板
        DrawBoard.Location = New System.Drawing.Point(20, 50)
        ' Location and size are set first, but the Dock = Fill below lets layout size the board to
        ' its parent's client area.
        DrawBoard.Size = New System.Drawing.Size(frmMain.Size.Width - 50, frmMain.Size.Height - 110)

        '--------------------------------------------------------------------------------------

        DrawBoard.BackColor = Color.Black
        DrawBoard.BorderStyle = BorderStyle.Fixed3D
        DrawBoard.Dock = DockStyle.Fill
        DrawBoard.CausesValidation = True
        DrawBoard.Parent = frmMain

        '---------------画板分纵向滚动条---------------

        VScrollBar1.Location = New Point(DrawBoard.Location.X + DrawBoard.Size.Width * 2.35, DrawBoard.Location.Y)
        VScrollBar1.Name = "VScrollBar1"
        ' Docked to the board's right edge, the bar keeps its 15-pixel width while layout decides
        ' its position and height.
        VScrollBar1.Dock = DockStyle.Right
        VScrollBar1.Size = New Size(15, DrawBoard.Size.Height * 2.35)
        VScrollBar1.Parent = DrawBoard
        VScrollBar1.Minimum = 0
        ' Both scroll bars run from 0 to 100 and start at 0.
        VScrollBar1.Maximum = 100
        VScrollBar1.Value = 0
        VScrollBar1.Cursor = Cursors.Default


        '---------------画板分横向滚动条---------------

        HScrollBar1.Location = New Point(DrawBoard.Location.X + DrawBoard.Size.Width * 2.35, DrawBoard.Location.Y)
        HScrollBar1.Name = "HScrollBar1"
        HScrollBar1.Dock = DockStyle.Bottom
        HScrollBar1.Size = New Size(DrawBoard.Size.Width * 2.35, 15)
        HScrollBar1.Parent = DrawBoard
        HScrollBar1.Minimum = 0
        HScrollBar1.Maximum = 100
        HScrollBar1.Value = 0
        HScrollBar1.Cursor = Cursors.Default


        '-----------------颜色条---------------



        ColorBoard.Dock = DockStyle.Bottom
        ColorBoard.Parent = frmMain

        '----------------线条粗梓提示---------------


        LineBoard.Dock = DockStyle.Left
        LineBoard.Parent = frmMain

        '----------------工具按钮的制作---------------

        gToolbar.ImageList = img
        gToolbar.TextAlign = ToolBarTextAlign.Right

        ' Buttons are added in a fixed order with image indices 0 to 19, so each button shows the
        ' image at the same position in img; disabled buttons still take their index.
        Dim SelectButton As New ToolBarButton()
        SelectButton.ToolTipText = "无操作"
        SelectButton.ImageIndex = 0
        gToolbar.Buttons.Add(SelectButton)

        SelectButton = New ToolBarButton()
        SelectButton.ToolTipText = "选择"
        SelectButton.ImageIndex = 1
        gToolbar.Buttons.Add(SelectButton)

        '----------------画板（框架）-----------
        Dim line As New ToolBarButton()

        line.ImageIndex = 2
        line.ToolTipText = "直线"
        gToolbar.Buttons.Add(line)

        Dim Circle As New ToolBarButton()

        Circle.ImageIndex = 3
        Circle.ToolTipText = "圆"
        Circle.Enabled = False
        gToolbar.Buttons.Add(Circle)

        Dim Arc As New ToolBarButton()

        Arc.ImageIndex = 4
        Arc.ToolTipText = "圆弧"
        gToolbar.Buttons.Add(Arc)

        Dim Ellipse As New ToolBarButton()

        Ellipse.ImageIndex = 5
        Ellipse.ToolTipText = "椭圆"
        Ellipse.Enabled = False
        gToolbar.Buttons.Add(Ellipse)

        Dim Rectangle As New ToolBarButton()

        Rectangle.ImageIndex = 6
        Rectangle.ToolTipText = "矩形"
        Rectangle.Enabled = False
        gToolbar.Buttons.Add(Rectangle)

        Dim RoundRect As New ToolBarButton()

        RoundRect.ImageIndex = 7
        RoundRect.ToolTipText = "圆角矩形"
        RoundRect.Enabled = False
        gToolbar.Buttons.Add(RoundRect)

        Dim Polygon As New ToolBarButton()

        Polygon.ImageIndex = 8
        Polygon.ToolTipText = "多边形"
        Polygon.Enabled = False
        gToolbar.Buttons.Add(Polygon)

        Dim cCurve As New ToolBarButton()

        cCurve.ImageIndex = 9
        cCurve.ToolTipText = "曲线"
        cCurve.Enabled = False
        gToolbar.Buttons.Add(cCurve)
        '----
        Dim StaticText As New ToolBarButton()

        StaticText.ImageIndex = 10
        StaticText.ToolTipText = "静态文本"
        StaticText.Enabled = False
        gToolbar.Buttons.Add(StaticText)

        Dim DynamicText As New ToolBarButton()

        DynamicText.ImageIndex = 11
        DynamicText.ToolTipText = "动态文本"
        gToolbar.Buttons.Add(DynamicText)

        '-------
        Dim SolidCir As New ToolBarButton()

        SolidCir.ImageIndex = 12
        SolidCir.ToolTipText = "实心小圆"
        SolidCir.Enabled = False
        gToolbar.Buttons.Add(SolidCir)

        Dim lcSolidRect As New ToolBarButton()

        lcSolidRect.ImageIndex = 13
        lcSolidRect.ToolTipText = "实心小矩形"
        lcSolidRect.Enabled = False
        gToolbar.Buttons.Add(lcSolidRect)

        '--------------------------------------

        Dim Move As New ToolBarButton()
        Move.ImageIndex = 14
        Move.ToolTipText = "平移"
        gToolbar.Buttons.Add(Move)

        Dim Rotate As New ToolBarButton()

        Rotate.ImageIndex = 15
        Rotate.ToolTipText = "旋转"
        Rotate.Enabled = False
        gToolbar.Buttons.Add(Rotate)

        Dim Zoom1 As New ToolBarButton()

        Zoom1.ImageIndex = 16
        Zoom1.ToolTipText = "比例放大"
        Zoom1.Enabled = False
        gToolbar.Buttons.Add(Zoom1)

        Dim Zoom2 As New ToolBarButton()

        Zoom2.ImageIndex = 17
        Zoom2.ToolTipText = "比例缩小"
        Zoom2.Enabled = False
        gToolbar.Buttons.Add(Zoom2)

        Dim DeleteButton As New ToolBarButton

        DeleteButton.ImageIndex = 18
        DeleteButton.ToolTipText = "删除"
        gToolbar.Buttons.Add(DeleteButton)

        Dim RedoButton As New ToolBarButton()
        RedoButton.ToolTipText = "撤消删除"
        RedoButton.ImageIndex = 19
        gToolbar.Buttons.Add(RedoButton)

        gToolbar.Parent = frmMain

        '-------字体讲择窗口

        LabFont.Location = New Point(500, 6)
        LabFont.Name = "LabFont"
        LabFont.Size = New System.Drawing.Size(35, 16)
        LabFont.Text = "字体:"
        LabFont.Parent = gToolbar

        CBoxFont.Location = New Point(534, 3)
        CBoxFont.Name = "CBoxFont"
        CBoxFont.Size = New System.Drawing.Size(150, 20)
        ' The caption joins the current font name, the style name from GetFontStyleName and the
        ' size with spaces, e.g. a name, a style name and 12 separated by single spaces; the box
        ' is disabled and only displays this.
        CBoxFont.Text = pFontName.Name & " " & _
            GetFontStyleName(pStyle.ToString) & " " & pSize.ToString

        CBoxFont.Parent = gToolbar
        CBoxFont.Enabled = False

    End Sub

    ''' <summary>
    ''' 工具栏的各个按钮单击事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Shared Sub gtoolbar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles gToolbar.ButtonClick

        Dim i As Integer = 0

        ' These four buttons act at once, so they leave the pushed state alone and the current
        ' tool stays shown as pressed. Any other button is a mode: it becomes the only pushed
        ' button, and an open dynamic-text box is disposed.
        If e.Button.ToolTipText <> "删除" AndAlso e.Button.ToolTipText <> "撤消删除" AndAlso e.Button.ToolTipText <> "比例放大" AndAlso _
            e.Button.ToolTipText <> "比例缩小" Then

            For i = 0 To gToolbar.Buttons.Count - 1
                gToolbar.Buttons(i).Pushed = False
            Next

            e.Button.Pushed = True
            If Not CCreateDynamicText.sText Is Nothing Then CCreateDynamicText.sText.Dispose()
        End If

        ' Dispatch is by tooltip text, so a button's text in Show and its Case label here must
        ' change together or that button stops working.
        Select Case e.Button.ToolTipText
            Case "无操作"
                ReduSelectElement()
                CurrentCommand = None
                DrawBoard.Cursor = Cursors.Default
                CurTypeOp = TypeOp.None

            Case "选择"
                CurrentCommand = Selected
                CurTypeOp = TypeOp.Selected
                DrawBoard.Cursor = Cursors.Cross

            Case "直线"
                ' A line begun before another tool was picked is dropped, as a right click drops it.
                Line.RButtonDown(Nothing, Nothing)
                CurrentCommand = Line
                CurTypeOp = TypeOp.Line
                DrawBoard.Cursor = Cursors.Cross

            Case "圆"
                CurrentCommand = Circle
                CurTypeOp = TypeOp.Circle
                DrawBoard.Cursor = Cursors.Cross

            Case "圆弧"
                CurrentCommand = Arc
                CurTypeOp = TypeOp.Arc
                DrawBoard.Cursor = Cursors.Cross

            Case "矩形"
                CurrentCommand = CShared.Rectangle
                CurTypeOp = TypeOp.Rectangle
                DrawBoard.Cursor = Cursors.Cross

            Case "椭圆"
                CurrentCommand = Ellipse
                CurTypeOp = TypeOp.Ellipse
                DrawBoard.Cursor = Cursors.Cross

            Case "圆角矩形"
                CurrentCommand = RoundRect
                CurTypeOp = TypeOp.RoundRect
                DrawBoard.Cursor = Cursors.Cross

            Case "多边形"
                CurrentCommand = Polygon
                CurTypeOp = TypeOp.Polygon
                DrawBoard.Cursor = Cursors.Cross

            Case "曲线"
                CurrentCommand = Curve
                CurTypeOp = TypeOp.Curve
                DrawBoard.Cursor = Cursors.Cross

            Case "动态文本"
                CurrentCommand = DynamicText
                CurTypeOp = TypeOp.DynamicText
                DrawBoard.Cursor = Cursors.Cross

            Case "静态文本"
                CurrentCommand = StaticText
                CurTypeOp = TypeOp.StaticText
                DrawBoard.Cursor = Cursors.Cross

            Case "实心小圆"
                CurrentCommand = SolidCir
                CurTypeOp = TypeOp.SolidCir
                DrawBoard.Cursor = Cursors.Cross

            Case "实心小矩形"
                CurrentCommand = SolidRect
                CurTypeOp = TypeOp.SolidRect
                DrawBoard.Cursor = Cursors.Cross

                '下面的是变换操作不用MOUSE单击鼠标时画图
            Case "平移"
                CurrentCommand = Move
                CurTypeOp = TypeOp.Move
                DrawBoard.Cursor = Cursors.Hand

            ' Unlike the other modes, the cursor is left as it was, so the board keeps whatever
            ' cursor the previous tool set.
            Case "旋转"
                CurrentCommand = Rotate
                CurTypeOp = TypeOp.Rotate

            Case "比例放大"
                ' Zoom scales at once and leaves CurrentCommand unchanged, so the active tool
                ' stays in effect. Factors multiply: zooming in then out gives 1.2 × 0.8 = 0.96,
                ' not the original size.
                Dim gZoomIn As Graphics = DrawBoard.CreateGraphics
                ScaleZoom(gZoomIn, 1.2, 1.2)
                CurTypeOp = TypeOp.ScaleZoom

            Case "比例缩小"
                Dim gZoomOut As Graphics = DrawBoard.CreateGraphics
                ScaleZoom(gZoomOut, 0.8, 0.8)
                CurTypeOp = TypeOp.ScaleZoom

            Case "删除"
                DeleteElement()
                CurTypeOp = TypeOp.Delete

            Case "撤消删除"
                RestoreElement()
                CurTypeOp = TypeOp.Restore


        End Select
    End Sub

    ''' <summary>
    ''' 删除元素操作,就是将所有在SelectedElements中的元素(CElements类型)从NnormalElements中移除，
    ''' 并将在SelectedElements中的元素(CElements类型)添加到DeleteElements中
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DeleteElement()
        Dim i As Integer
        Dim j As Integer
        '首先将DeleteElements中的各项初始化成ArrayList，增加删除还原的次数
        For i = 0 To DeleteElements.GetUpperBound(0) - 1
            If DeleteElements(i) Is Nothing Then
                DeleteElements(i) = New ArrayList()
            End If
        Next

        ' Scanning from the top, the batch goes into the highest empty slot, so batches fill
        ' downward and the newest sits at the lowest filled index, where RestoreElement looks
        ' first. For example, with usable slots 0 to 2, three deletes fill slots 2, 1 and 0.
        For i = DeleteElements.GetUpperBound(0) - 1 To 0 Step -1
            If DeleteElements(i).Count = 0 Then
                For j = 0 To SelectedElements.Count - 1
                    NormalElements.Remove(SelectedElements.Item(j))
                    DeleteElements(i).Add(SelectedElements.Item(j))
                    ' blnChange is set only when at least one selected element actually moves into
                    ' the slot.
                    blnChange = True
                Next
                SelectedElements.RemoveRange(0, SelectedElements.Count)
                Exit For
            End If
            ' When every slot is full, each batch moves up one slot, the batch in the top slot
            ' (the oldest) is overwritten and lost, and slot 0 receives the new batch. Continuing
            ' the example, a fourth delete drops the first batch and lands in slot 0.
            If i = 0 Then
                For j = DeleteElements.GetUpperBound(0) - 1 To 1 Step -1
                    DeleteElements(j) = DeleteElements(j - 1)
                    DeleteElements(j - 1) = New ArrayList()
                Next
                ' With nothing selected the slot stays empty, but when every slot was full the
                ' shift above has still run and dropped the oldest batch.
                For j = 0 To SelectedElements.Count - 1
                    NormalElements.Remove(SelectedElements.Item(j))
                    DeleteElements(i).Add(SelectedElements.Item(j))
                    blnChange = True
                Next
                SelectedElements.RemoveRange(0, SelectedElements.Count)
                Exit For
            End If

        Next
        ' Redraws so the removed elements disappear from the board right away.
        ReDrawBoard()

    End Sub

    ''' <summary>
    ''' 撤消删除操作，也就是将DeleteElements中的元素添加到NormalElements中去
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub RestoreElement()
        Dim i As Integer = 0
        Dim j As Integer
        Try
            ' Scanning from slot 0 upward finds the most recent batch first, so restores undo
            ' deletes in reverse order, one batch per call.
            For i = 0 To DeleteElements.GetUpperBound(0) - 1
                If Not DeleteElements(i).Count = 0 Then
                    For j = 0 To DeleteElements(i).Count - 1
                        ' Restored elements are appended at the end of NormalElements rather than
                        ' returned to their former positions in it.
                        NormalElements.Add(DeleteElements(i).Item(j))
                    Next
                    ' Emptying the lowest filled slot keeps the filled slots together at the top,
                    ' which matches DeleteElement's top-down search for an empty slot.
                    DeleteElements(i) = New ArrayList()
                    blnChange = True
                    Exit For
                End If
            Next
            ' If a slot is still Nothing because DeleteElement has never run, the Count test
            ' throws, and the Catch ends the call with no redraw.
            ReDrawBoard()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Constructing an instance resets the shared CurrentCommand to None, so creating another
    ''' instance also clears the active tool.
    ''' </summary>
    Public Sub New()
        CurrentCommand = None
    End Sub

End Class

End Namespace
