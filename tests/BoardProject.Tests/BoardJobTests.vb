Imports BoardProject

Public Class BoardJobTests
    Private Shared Function Count(Of T)(ByVal list As IEnumerable) As Integer
        Return list.OfType(Of T)().Count()
    End Function

    ' A 12000 x 8700 mm rectangle at 1:30, split by a line into two slabs of 6000 x 8700.
    Private Shared Function TwoSlabs() As BoardControl
        Dim b As BoardControl = NewBoard()
        Command(b, "矩形")
        Press(b, 200, 150) : Press(b, 600, 440) : Press(b, 600, 440, MouseButtons.Right)
        Command(b, "直线")
        Press(b, 400, 150) : Press(b, 400, 440) : Press(b, 400, 440, MouseButtons.Right)
        Return b
    End Function

    ' Slab bars in the left slab, supports on the middle line with support bars, a chair in the right slab.
    Private Shared Function WithBars() As BoardControl
        Dim b As BoardControl = TwoSlabs()
        Command(b, "布板筋")
        Press(b, 300, 300)
        Command(b, "板支座")
        Press(b, 398, 300) : Press(b, 402, 300)
        Command(b, "支座筋")
        Press(b, 400, 300)
        Command(b, "马凳筋")
        Press(b, 500, 300)
        Return b
    End Function

    <Fact>
    Public Sub Axes_RectangleSplitByLine_GivesTwoSlabs()
        Dim b As BoardControl = TwoSlabs()
        Assert.Equal(1, Count(Of cls_Rectangle)(b.arrTuYuans))
        Assert.Equal(1, Count(Of cls_Line)(b.arrTuYuans))
        Assert.Equal(2, b.arrHomes.Count)
        ' Each slab's centre, where its thickness label and its chair go, is the middle of its half.
        For Each h As POLYEHOME In b.arrHomes
            Dim c As PointF = b.GraphicsToClient(h.GetHomesCenter())
            Assert.Equal(If(c.X < 400, 300, 500), c.X, 0)
            Assert.Equal(295, c.Y, 0)
        Next
    End Sub

    <Fact>
    Public Sub Axes_GridsShapesAndDelete()
        Dim b As BoardControl = NewBoard()
        Dim typed As Object = Nothing
        ' A bay typed key by key into the first bay cell (a drop-down that takes text) keeps every key.
        WithDialog(Sub() Command(b, "直线轴网"), Sub(f)
                                                 Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid = f.Controls.Find("cfg_XiaKJ", True)(0)
                                                 cfg.Row = 1 : cfg.Col = 1 : cfg.Focus()
                                                 For Each key As Char In "4500"
                                                     TypeKey(f, key)
                                                 Next
                                                 Raise(cfg.Controls.OfType(Of ComboBox)().First(), "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                                 typed = cfg.GetData(1, 1)
                                                 CType(Find(f, "确定"), Button).PerformClick()
                                             End Sub)
        Assert.Equal("4500", typed & "")
        Press(b, 300, 300)
        Assert.Equal(4, Count(Of cls_Line)(b.arrTuYuans))
        Assert.Equal(1, b.arrHomes.Count)
        WithDialog(Sub() Command(b, "极坐标轴网"), Sub(f) CType(Find(f, "确定"), Button).PerformClick())
        Press(b, 600, 300)
        Assert.Equal(4, Count(Of cls_Arc)(b.arrTuYuans))
        Command(b, "圆")
        Press(b, 700, 100) : Press(b, 730, 100)
        Command(b, "封闭线组")
        Press(b, 100, 50) : Press(b, 150, 50) : Press(b, 150, 100) : Press(b, 100, 50)
        Command(b, "三点弧线")
        Press(b, 100, 500) : Press(b, 150, 470) : Press(b, 200, 500)
        Command(b, "弧线")
        Press(b, 300, 500) : Press(b, 340, 500) : Press(b, 300, 540)
        Assert.Equal(1, Count(Of cls_Circle)(b.arrTuYuans))
        Assert.Equal(1, Count(Of cls_Arc3P)(b.arrTuYuans))
        Assert.Equal(5, Count(Of cls_Arc)(b.arrTuYuans))
        Assert.Equal(1, Count(Of cls_Polygon)(b.arrTuYuans))
        Command(b, "删除轴网")
        Press(b, 90, 40) : Press(b, 160, 110)
        Assert.Equal(0, b.arrTuYuans.OfType(Of cls_Polygon)().Sum(Function(p) p.arrLines.Count))
    End Sub

    <Fact>
    Public Sub Layout_SlabSupportHollow_AreSetAndDeleted()
        Dim b As BoardControl = TwoSlabs()
        Command(b, "板")
        Press(b, 300, 300)
        Assert.Equal(1, b.arrHomes.Cast(Of POLYEHOME)().Count(Function(h) h.iBanDeep = 200))
        Command(b, "板支座")
        Press(b, 203, 300)
        Dim left As LINESEG = CType(b.arrTuYuans(0), cls_Rectangle).arrLines.Cast(Of LINESEG)().Single(Function(l) l.iZhiZhuoDeep > 0)
        Assert.Equal(300, left.iZhiZhuoDeep)
        Command(b, "矩形洞口")
        Press(b, 200, 150)
        Assert.Equal(1, Count(Of cls_RectHollow)(b.arrHollows))
        Command(b, "删除布置")
        Press(b, 150, 100) : Press(b, 260, 200)
        Assert.Equal(0, b.arrHollows.Count)
    End Sub

    <Fact>
    Public Sub Bars_SlabSupportChairAndDelete()
        Dim b As BoardControl = WithBars()
        Assert.Equal(1, Count(Of cls_BuBanJin)(b.arrGangJins))
        Assert.Equal(1, Count(Of cls_ZhiZuoJin)(b.arrGangJins))
        Assert.Equal(1, Count(Of cls_MaDengJin)(b.arrGangJins))
        Command(b, "删除")
        Press(b, 480, 280) : Press(b, 560, 330)
        Assert.Equal(0, Count(Of cls_MaDengJin)(b.arrGangJins))
    End Sub

    <Fact>
    Public Sub Count_RaisesEventAndListsEveryBar()
        Dim b As BoardControl = WithBars()
        ' A second set in the left slab: vertical A10-250, over 6000 - 2 x 250, an exact multiple.
        Command(b, "布板筋")
        Dim f As Form = Application.OpenForms.OfType(Of Frm_BuBanJin)().Single()
        CType(f.Controls.Find("rbt1", True)(0), RadioButton).Checked = True
        f.Controls.Find("cmbGJ", True)(0).Text = "A10-250"
        Press(b, 300, 300)
        CType(f.Controls.Find("rbt0", True)(0), RadioButton).Checked = True
        f.Controls.Find("cmbGJ", True)(0).Text = "A10-200"
        Dim raised As Boolean = False
        Dim h As BoardControl.clk_CountSteelEventHandler = Sub(s)
                                                               raised = True
                                                               CType(s, BoardControl).CountBoardSteel()
                                                           End Sub
        AddHandler b.clk_CountSteel, h
        ToolButton(b, "countgj")
        RemoveHandler b.clk_CountSteel, h
        Assert.True(raised)
        ' 43 support bars along the 8700 edge, then 8 distribution bars.
        Dim zz As cls_ZhiZuoJin = b.arrGangJins.OfType(Of cls_ZhiZuoJin)().Single()
        Assert.Equal(51, zz.arrSteels.Count)
        Assert.Equal(2400, CType(zz.arrSteels(0), DrawSteelClass).GetGangJinLen())
        Dim bb As cls_BuBanJin = b.arrGangJins.OfType(Of cls_BuBanJin)().First()
        Assert.Equal(42, bb.arrSteels.Count)
        Assert.Equal(6000, CType(bb.arrSteels(0), DrawSteelClass).GetGangJinLen())
        ' 5500 / 250 + 1 rows: the last one on the limit is laid once.
        Assert.Equal(23, b.arrGangJins.OfType(Of cls_BuBanJin)().Last().arrSteels.Count)
        Dim md As cls_MaDengJin = b.arrGangJins.OfType(Of cls_MaDengJin)().Single()
        Assert.Equal(52, md.GetMaDengJinGS())
        Assert.Equal(150, md.GetMaDengJinHeight())
    End Sub

    <Fact>
    Public Sub AnchorageLength_FollowsTheGrade()
        Dim calc As New cls_Base
        Assert.NotEqual(calc.CountAnchorLengLa(1, 20, 30), calc.CountAnchorLengLa(2, 20, 30))
    End Sub

    <Fact>
    Public Sub Toolbar_ZoomMoveAreasFlagsScaleParameters()
        Dim b As BoardControl = TwoSlabs()
        ToolButton(b, "tbarFangDa")
        Assert.Equal(1.1F, b.sgScale)
        Raise(b.Controls("picDrawBoard"), "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 300, 300, 120))
        Assert.Equal(1.2F, b.sgScale, 3)
        ToolButton(b, "tbarFill")
        Assert.Equal(1.0F, b.sgScale)
        Dim x0 As Single = b.sgOrgX
        ToolButton(b, "tbarMove")
        Press(b, 100, 100)
        Raise(b.Controls("picDrawBoard"), "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 150, 100, 0))
        Assert.Equal(x0 + 50, b.sgOrgX)
        b.arrHomes.Clear()
        WithDialog(Sub() ToolButton(b, "tbarcounthome"), Sub(f) f.Close())
        Assert.Equal(2, b.arrHomes.Count)
        Dim show As Boolean = cls_Base.bShowBuBanJin
        ToolButton(b, "tbarshowbubanjin")
        Assert.Equal(Not show, cls_Base.bShowBuBanJin)
        Dim r As cls_Rectangle = b.arrTuYuans(0)
        Dim e0 As PointF = r.mRectEndP
        CType(b.Controls("cmboxBiLiChi"), ComboBox).SelectedItem = "1:50"
        Assert.Equal(e0.X * 30 / 50, r.mRectEndP.X, 3)
        Dim lab As Boolean = cls_Base.bShowGangJinLab
        WithDialog(Sub() ToolButton(b, "tbarcanshuset"), Sub(f)
                                                             Raise(Find(f, "显示钢筋数据信息"), "OnClick", EventArgs.Empty)
                                                             f.Close()
                                                         End Sub)
        Assert.Equal(Not lab, cls_Base.bShowGangJinLab)
        ' A slab-bar set's left adjustment length (row 8), set there or in the slab-bar form, is
        ' read back there after a restart; each read puts back the empty length.
        Dim read As Object = Nothing
        Dim setLeftAdjust As Action(Of Form, String) = Sub(f, v)
                                                            Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid = f.Controls.Find("cfg_BuBanJin", True)(0)
                                                            read = cfg.GetData(8, 1)
                                                            cfg.SetData(8, 1, v)
                                                            Raise(cfg, "OnAfterEdit", New C1.Win.C1FlexGrid.RowColEventArgs(8, 1))
                                                            f.Close()
                                                        End Sub
        Dim sets As Hashtable = GetType(BoardControl).Assembly.GetType("BoardProject.Mdu_Data").GetField("arrBuBanJinPara").GetValue(Nothing)
        WithDialog(Sub() ToolButton(b, "tbarcanshuset"), Sub(f) setLeftAdjust(f, "300"))
        sets.Clear()
        WithDialog(Sub() ToolButton(b, "tbarcanshuset"), Sub(f) setLeftAdjust(f, ""))
        Assert.Equal("300", read & "")
        Command(b, "布板筋")
        setLeftAdjust(Application.OpenForms.OfType(Of Frm_BuBanJin)().Single(), "500")
        sets.Clear()
        WithDialog(Sub() ToolButton(b, "tbarcanshuset"), Sub(f) setLeftAdjust(f, ""))
        Assert.Equal("500", read & "")
    End Sub

    <Fact>
    Public Sub ExportImport_GivesTheSameDrawingAndBarsAndReadsNoOtherType()
        Dim b As BoardControl = WithBars()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "BoardJobTests.BLib")
        If IO.File.Exists(path) Then IO.File.Delete(path)
        WithDialog(Sub() ToolButton(b, "tbarout"), FileAnswer(path))
        Dim tuyuans As Integer = b.arrTuYuans.Count
        b.ClearTuYuans()
        WithDialog(Sub() ToolButton(b, "tbarinput"), FileAnswer(path))
        Assert.Equal(tuyuans, b.arrTuYuans.Count)
        Assert.Equal(2, b.arrHomes.Count)
        Assert.Equal(3, b.arrGangJins.Count)
        Assert.Equal("A10-200", b.arrGangJins.OfType(Of cls_BuBanJin)().Single().GetGangJinStr())
        ' The same file holding a type the program never writes is refused with a message.
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim arr As ArrayList
        Using fs As IO.FileStream = IO.File.OpenRead(path)
            arr = bf.Deserialize(fs)
        End Using
        arr.Add(New Text.StringBuilder("x"))
        Using fs As IO.FileStream = IO.File.Create(path)
            bf.Serialize(fs, arr)
        End Using
        b.ClearTuYuans()
        Dim closeMessage As New Timer With {.Interval = 300}
        AddHandler closeMessage.Tick, Sub()
                                          Dim m As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                          If m.Modal Then closeMessage.Stop() : m.Close()
                                      End Sub
        WithDialog(Sub() ToolButton(b, "tbarinput"), Sub(f)
                                                         FileAnswer(path)(f)
                                                         closeMessage.Start()
                                                     End Sub)
        Assert.Empty(b.arrTuYuans)
        Assert.False(closeMessage.Enabled)
    End Sub

    <Fact>
    Public Sub Axes_TypedLengthAngleAndTwoPointArc()
        Dim b As BoardControl = NewBoard()
        Command(b, "直线")
        Press(b, 300, 300)
        Cursor.Position = b.Controls("picDrawBoard").PointToScreen(New Point(400, 250))
        Dim jd As Control = b.Controls.Find("txtJD", True)(0)
        b.Controls.Find("txtLen", True)(0).Text = "6000"
        jd.Text = "30"
        Raise(jd, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Press(b, 300, 300, MouseButtons.Right)
        Dim l As LINESEG = b.arrTuYuans.OfType(Of cls_Line)().Single().arrLines(0)
        Dim e As PointF = b.GraphicsToClient(l.e)
        Assert.Equal(300 + 200 * Math.Cos(Math.PI / 6), e.X, 0)
        Assert.Equal(200, e.Y, 0)
        ' A closed line group's first vertex typed at 2500.4 along that line keeps the fraction.
        Command(b, "封闭线组")
        Raise(b.Controls("picDrawBoard"), "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 387, 250, 0))
        Dim pos As Control = b.Controls.Find("txtPos", True)(0)
        pos.Text = "2500.4"
        Raise(pos, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Press(b, 420, 300) : Press(b, 330, 330) : Press(b, 372, 258)
        Dim v As PointF = CType(b.arrTuYuans.OfType(Of cls_Polygon)().Single().arrLines(0), LINESEG).s
        Assert.Equal(2500.4, cls_Base.DistPtoP(l.s, v) / b.sgBiLiChi, 1)
        ' So does a line's or a rectangle's first point, typed at 1200.4 on the piece before it.
        For Each tool As String In {"直线", "矩形"}
            Command(b, tool)
            Raise(b.Controls("picDrawBoard"), "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 320, 288, 0))
            pos.Text = "1200.4"
            Raise(pos, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Press(b, 450, 450) : Press(b, 450, 450, MouseButtons.Right)
        Next
        Assert.Equal(1200.4, cls_Base.DistPtoP(l.s, CType(b.arrTuYuans.OfType(Of cls_Line)().Last().arrLines(0), LINESEG).s) / b.sgBiLiChi, 1)
        Assert.Equal(1200.4, cls_Base.DistPtoP(l.s, b.arrTuYuans.OfType(Of cls_Rectangle)().Single().mRectStartP) / b.sgBiLiChi, 1)
        Command(b, "两点夹角弧")
        WithDialog(Sub()
                       Press(b, 500, 400)
                       Press(b, 700, 400)
                   End Sub, Sub(f)
                                f.Controls.OfType(Of TextBox)().First().Text = "90"
                                CType(f.AcceptButton, Button).PerformClick()
                            End Sub)
        Assert.Equal(90, b.arrTuYuans.OfType(Of cls_Arc2P)().Single().mJD)
    End Sub

    <Fact>
    Public Sub Layout_CircleHollowAtACorner_AndItsShowData()
        Dim b As BoardControl = TwoSlabs()
        Command(b, "圆形洞口")
        Dim dlg As Form = Application.OpenForms.OfType(Of Frm_CircleHollow)().Single()
        dlg.Controls.Find("txtHollowR", True)(0).Text = "500.5"
        dlg.Controls.Find("txtDx", True)(0).Text = "1000"
        dlg.Controls.Find("txtDy", True)(0).Text = "1000"
        Press(b, 200, 440)
        Dim h As cls_CirlceHollow = b.arrHollows.OfType(Of cls_CirlceHollow)().Single()
        Assert.Equal(500.5F, h.HolloWr)
        ToolButton(b, "tbarshowlab")
        WithDialog(Sub() Press(b, 233, 407), Sub(f) CType(Find(f, "确定"), Button).PerformClick())
        ToolButton(b, "tbarshowlab")
        Assert.Equal(1000, h.Dx)
        Assert.True(b.FindForm().Enabled)
    End Sub

    <Fact>
    Public Sub ShowData_EditsASupportBarAndFreesTheBoard()
        Dim b As BoardControl = WithBars()
        Dim zz As cls_ZhiZuoJin = b.arrGangJins.OfType(Of cls_ZhiZuoJin)().Single()
        ' The last bar tool (chairs) shows only its own kind; a hidden bar can't be picked.
        ToolButton(b, "tbarshowzhizhuojin")
        ToolButton(b, "tbarshowlab")
        WithDialog(Sub() Press(b, 420, 300), Sub(f)
                                                 f.Controls.Find("txtLeftLen", True)(0).Text = "1500"
                                                 CType(Find(f, "确定"), Button).PerformClick()
                                             End Sub)
        ToolButton(b, "tbarshowlab")
        Assert.Equal(1500, zz.iLeftLenght)
        Assert.True(b.FindForm().Enabled)
    End Sub

    <Fact>
    Public Sub BarCheck_ClickOnABar_ShowsAllItsBars()
        Dim b As BoardControl = WithBars()
        Dim bb As cls_BuBanJin = b.arrGangJins.OfType(Of cls_BuBanJin)().Single()
        ToolButton(b, "tbarshowbubanjin")
        ToolButton(b, "tbargangjinxiaohe")
        Press(b, 300, 300)
        Dim shown As Boolean = bb.bShowAllGJ
        ToolButton(b, "tbargangjinxiaohe")
        Assert.True(shown)
        Assert.Equal(42, bb.arrSteels.Count)
    End Sub

    <Fact>
    Public Sub Axes_PolarGridTurnedWithTwoAngleGroups()
        Dim b As BoardControl = NewBoard()
        Dim lines As New List(Of cls_Line)
        WithDialog(Sub() Command(b, "极坐标轴网"), Sub(f)
                                                   Dim jd As Control = f.Controls.Find("cmbJiaoDu", True)(0)
                                                   Dim cfg As C1.Win.C1FlexGrid.C1FlexGrid = f.Controls.Find("cfg_JiaoDu", True)(0)
                                                   Dim menu As Menu = f.Controls.Find("TabCtlKaiJian", True)(0).ContextMenu
                                                   ' A bay group of 1 x 30 inserted before the 2 x 30 one, and a quarter turn.
                                                   cfg.Row = 1 : menu.MenuItems(0).PerformClick()
                                                   ' A count typed into the empty row adds one more 30-degree bay (a refusal shows a message).
                                                   WithDialog(Sub()
                                                                  cfg.Row = 3 : cfg.Col = 2 : cfg.Focus()
                                                                  TypeKey(f, "1"c)
                                                                  Raise(cfg.Controls.OfType(Of ComboBox)().First(), "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                                              End Sub, Sub(m) If m IsNot f Then m.Close())
                                                   jd.Text = "90"
                                                   CType(Find(f, "确定"), Button).PerformClick()
                                                   lines.AddRange(CType(f, Frm_ArcZhouWang).arrArcZhouWangTY.OfType(Of cls_Line)())
                                                   jd.Text = "0" : cfg.Row = 3 : menu.MenuItems(2).PerformClick()
                                                   cfg.Row = 1 : menu.MenuItems(2).PerformClick()
                                               End Sub)
        ' One start radius and one radius per bay; turned counter-clockwise as in the preview.
        Assert.Equal(5, lines.Count)
        Assert.Equal(0, lines(0).mEndP.X, 3)
        Assert.True(lines(0).mEndP.Y > 0)
    End Sub

    <Fact>
    Public Sub ArcCrossings_OppositeTheStartRay_SortMidArc()
        ' Crossings on a circle of radius 100 about the origin, at 270, 180 and 90 degrees.
        Dim arr As New ArrayList
        For Each p As PointF In {New PointF(0, -100), New PointF(-100, 0), New PointF(0, 100)}
            arr.Add(New cls_GangJinInterP With {.pInter = p, .ir = 100})
        Next
        arr.Sort(New clsSortArcPointF)
        Assert.Equal(New PointF(-100, 0), CType(arr(1), cls_GangJinInterP).pInter)
        Assert.Equal(180.0F, New cls_Base().angle(PointF.Empty, New PointF(100, 0), New PointF(-100, 0)))
    End Sub

    <Fact>
    Public Sub Bars_SpecWithoutSpacing_KeepsTheSpacing()
        Dim b As BoardControl = TwoSlabs()
        ' Each bar is placed with the spec "A10" typed in its form, then the form's spec is put back.
        Dim placeA10 As Action(Of Form, Integer) = Sub(f, x)
                                                       Dim gj As Control = f.Controls.Find("cmbGJ", True)(0)
                                                       Dim spec As String = gj.Text
                                                       gj.Text = "A10"
                                                       Press(b, x, 300)
                                                       gj.Text = spec
                                                   End Sub
        Command(b, "布板筋")
        placeA10(Application.OpenForms.OfType(Of Frm_BuBanJin)().Single(), 300)
        Command(b, "板支座")
        Press(b, 398, 300) : Press(b, 402, 300)
        Command(b, "支座筋")
        placeA10(Application.OpenForms.OfType(Of Frm_ZhiZuoJin)().Single(), 400)
        Command(b, "马凳筋")
        placeA10(Application.OpenForms.OfType(Of Frm_MaDengJin)().Single(), 500)
        Assert.Equal(100, b.arrGangJins.OfType(Of cls_BuBanJin)().Single().iJMDis)
        Assert.Equal(100, b.arrGangJins.OfType(Of cls_ZhiZuoJin)().Single().iJMDis)
        Assert.Equal(1000, b.arrGangJins.OfType(Of cls_MaDengJin)().Single().iJMDis)
        ' A distribution bar spec without a spacing lays the support bars and no distribution bars.
        Dim zzj As cls_ZhiZuoJin = b.arrGangJins.OfType(Of cls_ZhiZuoJin)().Single()
        zzj.clsZhiZhuoJinPara.sFenBuJin = "A8"
        zzj.CountGangJin() : zzj.CountFenBuJin()
        Assert.NotEmpty(zzj.arrSteels)
        Assert.Equal(0, zzj.arrSteels.Cast(Of DrawSteelClass)().Count(Function(s) s.iTDtype = 2))
        Assert.Equal(8.0F, zzj.clsZhiZhuoJinPara.sngFenBuJinDia())
    End Sub
End Class
