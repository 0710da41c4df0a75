Imports BoardProject

' The part keeps its model in module statics, so the test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Bar counts on curved supports and over a group of slabs, and the anchorage table the bar
''' lengths rest on.
''' </summary>
Public Class BarCountingTests
    ' Supports on both sides of the arc, at (inX, inY) and (outX, outY), then a support bar picked
    ' on the arc between them, and the count.
    Private Shared Function CountedSupportBar(ByVal b As BoardControl, ByVal inX As Integer, ByVal inY As Integer, ByVal outX As Integer, ByVal outY As Integer) As cls_ZhiZuoJin
        Command(b, "板支座")
        Press(b, inX, inY) : Press(b, outX, outY)
        Command(b, "支座筋")
        Press(b, (inX + outX) \ 2, (inY + outY) \ 2)
        b.CountBoardSteel()
        Return b.arrGangJins.OfType(Of cls_ZhiZuoJin)().Single()
    End Function

    <Fact>
    Public Sub SupportBar_OnAnArc_LaysTheLastBarAtItsEnd()
        ' The 30 to 60 degree piece of the 9000 ring: 23 bars at steps of A10-200, one last bar at
        ' the trimmed end, then 8 distribution bars.
        Dim b As BoardControl = NewBoard()
        WithDialog(Sub() Command(b, "极坐标轴网"), Sub(f) CType(Find(f, "确定"), Button).PerformClick())
        Press(b, 500, 300)
        Dim zzj As cls_ZhiZuoJin = CountedSupportBar(b, 710, 90, 714, 86)
        Assert.Equal(32, zzj.arrSteels.Count)
        ' Distribution bars as long as the support bars' run: trimmed alike at both ends, so each
        ' is centred on 45 degrees.
        zzj.clsZhiZhuoJinPara.sFenBuJinJSLen = "按负筋布置长度计算"
        zzj.CountGangJin() : zzj.CountFenBuJin()
        Dim fenBu As List(Of DrawSteelClass) = zzj.arrSteels.Cast(Of DrawSteelClass)().Where(Function(x) x.iTDtype = 2).ToList()
        Assert.Equal(8, fenBu.Count)
        For Each st As DrawSteelClass In fenBu
            Dim a As ARCSEG = st.ArcGJ
            Dim mid As Double = (Math.Atan2(a.s.Y - a.pCenter.Y, a.s.X - a.pCenter.X) + Math.Atan2(a.e.Y - a.pCenter.Y, a.e.X - a.pCenter.X)) * 90 / Math.PI
            Assert.Equal(45, Math.Abs(mid), 1)
        Next
    End Sub

    <Fact>
    Public Sub SupportBar_AlongTwoArcsOfOneCircle_CoversBoth()
        ' Two quarter arcs of one 6000 circle that meet only each other form one support: 94 bars
        ' along both, then 8 distribution bars.
        Dim b As BoardControl = NewBoard()
        Command(b, "弧线")
        Press(b, 500, 300) : Press(b, 700, 300) : Press(b, 500, 100)
        Press(b, 500, 300) : Press(b, 500, 100) : Press(b, 300, 300)
        Command(b, "板支座")
        Press(b, 361, 159)
        Assert.Equal(102, CountedSupportBar(b, 639, 159, 643, 157).arrSteels.Count)
    End Sub

    <Fact>
    Public Sub SupportBar_OnAnArcSmallerThanItsLength_LaysTheDistributionBarsInside()
        ' A quarter arc of radius 900, less than the 1200 the support bar reaches inward: 7 bars
        ' along it, then distribution bars every 250 on each side, inward only the 2 short of the
        ' centre.
        Dim b As BoardControl = NewBoard()
        Command(b, "弧线")
        Press(b, 500, 300) : Press(b, 530, 300) : Press(b, 500, 270)
        Command(b, "板支座")
        Press(b, 519, 281) : Press(b, 523, 277)
        Command(b, "支座筋")
        Press(b, 521, 279)
        Dim zzj As cls_ZhiZuoJin = b.arrGangJins.OfType(Of cls_ZhiZuoJin)().Single()
        zzj.CountGangJin() : zzj.CountFenBuJin()
        Assert.Equal(7, zzj.arrSteels.Cast(Of DrawSteelClass)().Count(Function(s) s.iTDtype = 0))
        Assert.Equal(2, zzj.arrSteels.Cast(Of DrawSteelClass)().Count(Function(s) s.iTDtype = 2 AndAlso s.ArcGJ.r < 30))
    End Sub

    <Fact>
    Public Sub SupportBar_RunFromALineToAnArc_IsPlacedAndCountsTheSameAgain()
        ' 支座拉通 from a straight support to a half circle, then the same mirrored (the half circle
        ' on the left): 44 bars across, distribution bars beyond both supports (4 of them along the
        ' 9000 straight one), and no more at a second count.
        For Each m As Integer In {1, -1}
            Dim x As Func(Of Integer, Integer) = Function(v) If(m = 1, v, 1150 - v)
            Dim b As BoardControl = NewBoard()
            Command(b, "直线")
            Press(b, x(300), 150) : Press(b, x(300), 450) : Press(b, x(300), 450, MouseButtons.Right)
            Command(b, "弧线")
            Press(b, x(700), 300) : Press(b, x(700), 300 + 150 * m) : Press(b, x(700), 300 - 150 * m)
            Command(b, "板支座")
            Press(b, x(300) - 2, 300) : Press(b, x(300) + 2, 300) : Press(b, x(849) - 2, 300) : Press(b, x(849) + 2, 300)
            Command(b, "支座筋")
            Dim f As Form = Application.OpenForms.OfType(Of Frm_ZhiZuoJin)().Single()
            CType(f.Controls.Find("rbLT", True)(0), RadioButton).Checked = True
            Press(b, x(300), 300) : Press(b, x(849), 300)
            CType(f.Controls.Find("rbZZ", True)(0), RadioButton).Checked = True
            Dim zzj As cls_ZhiZuoJin = b.arrGangJins.OfType(Of cls_ZhiZuoJin)().Single()
            zzj.CountGangJin() : zzj.CountFenBuJin()
            Dim first As Integer = zzj.arrSteels.Count
            zzj.CountGangJin() : zzj.CountFenBuJin()
            Assert.Equal(44, zzj.arrSteels.Cast(Of DrawSteelClass)().Count(Function(s) s.iTDtype = 0))
            Assert.Equal(4, zzj.arrSteels.Cast(Of DrawSteelClass)().Count(Function(s) s.iTDtype = 2 AndAlso s.GetGangJinLen() = 9000))
            Assert.Equal(first, zzj.arrSteels.Count)
        Next
    End Sub

    <Fact>
    Public Sub SlabBars_ParallelToAnEdgeOfTwoSlabs_SpanBoth()
        Dim b As BoardControl = NewBoard()
        Command(b, "矩形")
        Press(b, 200, 150) : Press(b, 600, 440) : Press(b, 600, 440, MouseButtons.Right)
        Command(b, "直线")
        Press(b, 400, 150) : Press(b, 400, 440) : Press(b, 400, 440, MouseButtons.Right)
        Command(b, "布板筋")
        Dim f As Form = Application.OpenForms.OfType(Of Frm_BuBanJin)().Single()
        CType(f.Controls.Find("rbtFW1", True)(0), RadioButton).Checked = True
        CType(f.Controls.Find("rbt2", True)(0), RadioButton).Checked = True
        ' Both slabs are picked, a right click in one ends the pick, and a right click on the top
        ' edge lays the bars parallel to it.
        Press(b, 300, 300) : Press(b, 500, 300)
        Press(b, 300, 300, MouseButtons.Right) : Press(b, 300, 150, MouseButtons.Right)
        CType(f.Controls.Find("rbtFW0", True)(0), RadioButton).Checked = True
        CType(f.Controls.Find("rbt0", True)(0), RadioButton).Checked = True
        b.CountBoardSteel()
        Dim bb As cls_BuBanJin = b.arrGangJins.OfType(Of cls_BuBanJin)().Single()
        Assert.Equal(42, bb.arrSteels.Count)
        Assert.Equal(12000, CType(bb.arrSteels(0), DrawSteelClass).GetGangJinLen())
    End Sub

    <Fact>
    Public Sub Anchorage_DoesNotGrowWithStrongerConcrete_AndHasCoatedGrade1()
        ' Coated grade 3 and 4 bars up to 25 mm at seismic grade 1: C25 needs less than C20.
        For Each grade As Integer In {3, 4}
            Assert.True(cls_Base.clsMaoGu.Get03G101Lae(grade, 20, 25, 1, 0) < cls_Base.clsMaoGu.Get03G101Lae(grade, 20, 20, 1, 0))
        Next
        ' Grade 1 has one row for coated and plain bars, as the seismic table reads it: 31d at C20.
        Assert.Equal(31, cls_Base.clsMaoGu.Get03G101La(1, 20, 20, 0))
    End Sub
End Class
