Imports System.Runtime.Serialization.Formatters.Binary
Imports ClassGraphics.ClassGraphics

Public Class BoardTests
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub Board_starts_with_toolbar_colour_and_line_boards()
        Assert.Equal(20, cGraphics.gToolbar.Buttons.Count)
        Assert.Equal(20, cGraphics.gToolbar.ImageList.Images.Count)
        Assert.Same(Board1, CShared.DrawBoard.Parent)
        Assert.Same(Board1, CShared.ColorBoard.Parent)
        Assert.Same(Board1, CShared.LineBoard.Parent)
        Assert.Equal(12, CShared.LineBoard.LineBoxs.Count)
    End Sub

    <Fact>
    Public Sub Line_takes_two_clicks_snapped_to_the_grid()
        Press("直线")
        Click(151, 149)
        Press("选择")
        Press("直线")
        Click(31, 29)
        Click(89, 61)
        Dim lines() As CLine = Board1.GetAllLine()
        Assert.Single(lines)
        Assert.Equal(New PointF(30, 30), lines(0).StartP)
        Assert.Equal(New PointF(90, 60), lines(0).EndP)
    End Sub

    <Fact>
    Public Sub Arc_takes_centre_start_and_end_direction()
        Press("圆弧")
        Click(150, 150)
        Click(180, 150)
        Click(150, 105)
        Dim arc As cArc = Board1.GetAllArc()(0)
        Assert.Equal(30, arc.Radius, 1)
        Assert.Equal(150, arc.EndP.X, 0)
        Assert.Equal(120, arc.EndP.Y, 0)
    End Sub

    <Fact>
    Public Sub Select_by_click_and_by_rectangle_then_no_tool_clears()
        Press("直线") : Click(30, 30) : Click(90, 60)
        Press("选择")
        Click(60, 45)
        Assert.Single(CShared.SelectedElements)
        Click(60, 45)
        Assert.Empty(CShared.SelectedElements)
        Mouse("OnMouseDown", 10, 10)
        Mouse("OnMouseMove", 50, 50)
        Mouse("OnMouseMove", 120, 120)
        Mouse("OnMouseUp", 120, 120)
        Assert.Single(CShared.SelectedElements)
        Press("无操作")
        Assert.Empty(CShared.SelectedElements)
        Assert.Same(CShared.None, CShared.CurrentCommand)
    End Sub

    <Fact>
    Public Sub Move_drags_the_selection_and_the_wheel_zooms_it()
        Press("直线") : Click(30, 30) : Click(90, 60)
        Press("选择") : Click(60, 45)
        Press("平移")
        Mouse("OnMouseDown", 60, 45)
        Mouse("OnMouseMove", 70, 55)
        Dim line As CLine = Board1.GetAllLine()(0)
        Assert.Equal(New PointF(40, 40), line.StartP)
        Mouse("OnMouseWheel", 70, 55, MouseButtons.None, 120)
        Assert.Equal(48, line.StartP.X, 3)
        ' Double-click in the select tool also enters Move, where the wheel zooms.
        Press("选择")
        CShared.CurrentCommand.DoubleClick(New PointF(0, 0))
        Assert.Equal(CShared.TypeOp.Move, CShared.CurTypeOp)
    End Sub

    <Fact>
    Public Sub Delete_and_undo()
        Press("直线") : Click(30, 30) : Click(90, 60)
        Press("选择") : Click(60, 45)
        Press("删除")
        Assert.Empty(Board1.GetAllElements())
        Press("撤消删除")
        Assert.Single(Board1.GetAllElements())
    End Sub

    <Fact>
    Public Sub Pen_colour_and_width_come_from_the_boards()
        Dim green As clsColorBox = CShared.ColorBoard.ColorBoxs(2)
        Dim box As Rectangle = green.rectRectangle
        Raise(CShared.ColorBoard, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, box.X + 2, box.Y + 2, 0))
        Dim size5 As clsLineBox = CShared.LineBoard.LineBoxs(4)
        box = size5.rectRectangle
        Raise(CShared.LineBoard, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, box.X + 2, box.Y + 2, 0))
        Press("直线") : Click(30, 30) : Click(90, 60)
        Dim line As CLine = Board1.GetAllLine()(0)
        Assert.Equal(green.clrColor, line.LineColor)
        Assert.Equal(5, line.LineWidth)
    End Sub

    <Fact>
    Public Sub A_selected_line_is_drawn_in_the_inverse_of_its_colour()
        Press("直线") : Click(30, 30) : Click(90, 30)
        Board1.GetAllLine()(0).LineColor = Color.FromArgb(0, 255, 0)
        Press("选择") : Click(60, 30)
        Dim bmp As New Bitmap(100, 60)
        Dim g As Graphics = Graphics.FromImage(bmp)
        CShared.DrawSel(g)
        g.Dispose()
        Assert.Equal(Color.FromArgb(255, 0, 255).ToArgb, bmp.GetPixel(60, 30).ToArgb)
    End Sub

    <Fact>
    Public Sub A_recoloured_swatch_stays_when_the_window_is_resized()
        Dim box As clsColorBox = CShared.ColorBoard.ColorBoxs(5)
        Dim old As Color = box.clrColor
        Dim f As Form = Board1.FindForm()
        Try
            box.clrColor = Color.Orange
            f.Width += 40
            Assert.Same(box, CShared.ColorBoard.ColorBoxs(5))
            Assert.Equal(Color.Orange, box.clrColor)
        Finally
            box.clrColor = old
            f.Width -= 40
        End Try
    End Sub

    <Fact>
    Public Sub Scrolling_shifts_the_view_and_picks_still_hit()
        Press("动态文本") : Click(200, 300) : Type(CCreateDynamicText.sText, "l1")
        Press("直线") : Click(30, 30) : Click(90, 60)
        For Each v As Integer In New Integer() {10, 20}
            Raise(CShared.HScrollBar1, "OnScroll", New ScrollEventArgs(ScrollEventType.SmallIncrement, v))
            CShared.HScrollBar1.Value = v
        Next
        Render()
        Dim line As CLine = Board1.GetAllLine()(0)
        Assert.Equal(New PointF(30, 30), line.StartP)
        Assert.Equal(10, line.GPath.GetBounds.X, 1)
        Press("选择")
        Click(40, 45)
        Assert.Single(CShared.SelectedElements)
        ' The text at (200,300) is seen 20 px up and left after the scroll, and is picked there.
        CShared.VScrollBar1.Value = 20
        Press("动态文本")
        Click(188, 290)
        Assert.Same(Board1.GetAllDynamicText()(0), Focused(Focused.Count - 1))
    End Sub

    <Fact>
    Public Sub Host_calls_list_and_clear_the_elements()
        Board1.GetAllElements.Add(New CLine(New PointF(0, 0), New PointF(10, 10)))
        Board1.GetAllElements.Add(New CCircle(New PointF(50, 50), New PointF(60, 50)))
        Board1.GetAllElements.Add(New CDynamicText("L1", New PointF(5, 5)))
        Assert.Single(Board1.GetAllLine())
        Assert.Single(Board1.GetAllCircle())
        Assert.Single(Board1.GetAllDynamicText())
        Assert.Null(Board1.GetAllArc())
        Assert.Equal(800, Board1.BoardWidth)
        Board1.Clear()
        Assert.Empty(Board1.GetAllElements())
    End Sub

    <Fact>
    Public Sub Grid_dialog_saves_the_ini_beside_the_dll_and_cancel_keeps_it()
        Dim ini As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CShared).Assembly.Location), "GIRDLINE.INI")
        Try
            AnswerGridDialog("20", "butOk")
            Board1.SetGirdLine()
            Assert.Equal(20, CCreateGirdLine.m_iGirdWidth)
            Assert.Equal("20", IO.File.ReadAllLines(ini)(5))
            AnswerGridDialog("25", "butCancel")
            Board1.SetGirdLine()
            Assert.Equal(20, CCreateGirdLine.m_iGirdWidth)
            CCreateGirdLine.m_iGirdWidth = 15
            CShared.CCreateGirdLine.LoadGirdLine()
            Assert.Equal(20, CCreateGirdLine.m_iGirdWidth)
        Finally
            IO.File.Delete(ini)
            CCreateGirdLine.m_iGirdWidth = 15
            CShared.CCreateGirdLine.InitGirdLine()
        End Try
    End Sub

    Private Sub AnswerGridDialog(ByVal width As String, ByVal button As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If TypeOf f Is Global.ClassGraphics.Frm_SetGirdLine Then
                                       t.Stop()
                                       f.Controls.Find("cmboxLineGirdW", True)(0).Text = width
                                       CType(f.Controls.Find(button, True)(0), Button).PerformClick()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub Dynamic_text_gets_a_unique_name_keeps_it_and_its_font_through_an_edit_and_raises_cadDyTxt()
        Press("动态文本")
        Click(200, 300)
        Assert.Null(Focused(0))
        Type(CCreateDynamicText.sText, "l1")
        Click(200, 360)
        Type(CCreateDynamicText.sText, "l1")
        Dim texts() As CDynamicText = Board1.GetAllDynamicText()
        Assert.Equal("L1", texts(0).sName)
        Assert.Equal("L11", texts(1).sName)
        Assert.Equal("L11", texts(1).sDebugText)
        texts(0).iType = 1 : texts(0).ContentHelp = "span" : texts(0).sDebugText = "3"
        texts(0).Size = 20 : texts(0).Style = FontStyle.Bold
        Focused.Clear()
        Click(205, 308)
        Assert.Same(texts(0), Focused(0))
        Type(CCreateDynamicText.eText, "l2")
        Dim edited As CDynamicText = Board1.GetAllDynamicText()(1)
        Assert.Equal("L2", edited.Content)
        Assert.Equal("L1", edited.sName)
        Assert.Equal(1, edited.iType)
        Assert.Equal("span", edited.ContentHelp)
        Assert.Equal("3", edited.sDebugText)
        Assert.Equal(20.0F, edited.Size)
        Assert.Equal(FontStyle.Bold, edited.Style)
        ' Drawn, its path (picks and BackRect) keeps the bold glyphs that the constructor laid out.
        Assert.Equal(New CDynamicText(edited).GPath.GetBounds, edited.GPath.GetBounds)
        Assert.Same(texts(0).FontName, edited.FontName)
        ' Enter walks on to the next text.
        Assert.Same(texts(1), Focused(Focused.Count - 1))
    End Sub

    <Fact>
    Public Sub Debug_view_draws_the_debug_text()
        Dim t As New CDynamicText("L1", New PointF(20, 20))
        t.sDebugText = "250"
        Board1.GetAllElements.Add(t)
        Try
            CShared.blnDrawState = True
            Dim debugView As Bitmap = Render()
            Board1.Clear()
            CShared.blnDrawState = False
            Board1.GetAllElements.Add(New CDynamicText("250", New PointF(20, 20)))
            Assert.True(SamePicture(Render(), debugView))
        Finally
            CShared.blnDrawState = False
        End Try
    End Sub

    <Fact>
    Public Sub Elements_of_every_kind_save_load_and_draw_the_same()
        Dim p() As PointF = {New PointF(300, 20), New PointF(360, 40), New PointF(340, 90), New PointF(300, 20)}
        Dim all As ArrayList = Board1.GetAllElements
        all.Add(New CLine(New PointF(10, 10), New PointF(100, 50)))
        all.Add(New CCircle(New PointF(60, 120), New PointF(90, 120)))
        all.Add(New cArc(New PointF(160, 120), New PointF(190, 120), New PointF(160, 80)))
        all.Add(New CEllipse(New PointF(220, 100), New PointF(280, 140)))
        all.Add(New CRectangle(New PointF(10, 160), New PointF(80, 200)))
        all.Add(New CRoundRect(New PointF(100, 160), New PointF(180, 210)))
        all.Add(New CPolygon(p))
        all.Add(New CCurve(New PointF() {New PointF(380, 20), New PointF(420, 60), New PointF(460, 20), New PointF(480, 80)}))
        all.Add(New CSolidCir(New PointF(220, 180)))
        all.Add(New CSolidRect(New PointF(260, 180)))
        all.Add(New CStaticText("TXT", New PointF(300, 150)))
        all.Add(New CDynamicText("L1", New PointF(380, 150)))
        all.Add(New CSectRectangleA(New PointF(10, 230), New PointF(200, 330)))
        Dim before As Bitmap = Render()

        Dim file As New IO.MemoryStream
        Dim bf As New BinaryFormatter
        bf.Serialize(file, all)
        file.Position = 0
        Dim loaded As ArrayList = bf.Deserialize(file)
        Board1.Clear()
        For Each e As Object In loaded
            e.CreateGrapPath()
            all.Add(e)
        Next
        Assert.Equal(13, all.Count)
        Assert.True(all(0).Pick(New PointF(55, 30), Color.Red, all(0)))
        Assert.True(SamePicture(Render(), before))
    End Sub

    <Fact>
    Public Sub Touching_collinear_segments_intersect()
        Assert.True(CShared.SegmentIntersect(New PointF(0, 0), New PointF(10, 0), New PointF(5, 0), New PointF(20, 0)))
        Assert.False(CShared.SegmentIntersect(New PointF(0, 0), New PointF(10, 0), New PointF(11, 0), New PointF(20, 0)))
    End Sub
End Class
