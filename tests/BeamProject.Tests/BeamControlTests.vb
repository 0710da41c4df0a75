Imports System.Reflection
Imports SteelProject

' The jobs of 002's BeamControl, run the way a host runs them: a shown form holding the control
' with three default spans (6000 long, 500*400, supports 200+200), handlers reached by name.
Public Class BeamControlTests
    Implements IDisposable

    Private ReadOnly Frm As New Form With {.Size = New Size(1100, 760)}
    Private ReadOnly Beam As New BeamControl With {.Dock = DockStyle.Fill}
    Private WithEvents Answer As New Timer With {.Interval = 100}
    Private AnswerWith As DialogResult = DialogResult.OK
    Private Answered As Integer

    Public Sub New()
        BeamSpanClass.blnAXBSpan = False : BeamSpanClass.blnZXBSpan = False
        CForebearClass.CSteelLib.LoadSteelLib(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SteelLib") & "/")
        For i As Integer = 1 To 3
            Dim span As New BeamSpanClass
            span.iSpanID = i
            span.InitSpanData()
            Beam.clsBeamInfor.clsBeamSpans.Add(i, span)
        Next
        Beam.clsBeamInfor.iBeamSpans = 3
        Beam.clsBeamInfor.sngDrawScale = 1
        Frm.Controls.Add(Beam)
        Frm.Show()
        Beam.Refurbish()
        Answer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Stop()
        Frm.Close()
    End Sub

    ' Answers the message boxes the jobs raise, as a user would.
    Private Sub Answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answer.Tick
        For Each f As Form In Application.OpenForms
            If f IsNot Frm AndAlso f.Modal Then f.DialogResult = AnswerWith : Answered += 1 : Exit For
        Next
    End Sub

    Private Function Member(ByVal sName As String) As Object
        Dim t As Type = GetType(BeamControl)
        Dim p As PropertyInfo = t.GetProperty(sName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If p IsNot Nothing Then Return p.GetValue(Beam)
        Return t.GetField(sName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Beam)
    End Function

    Private Sub Run(ByVal sName As String, ByVal ParamArray args() As Object)
        Dim types As Type() = Array.ConvertAll(args, Function(a) a.GetType())
        GetType(BeamControl).GetMethod(sName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, types, Nothing).Invoke(Beam, args)
    End Sub

    Private Sub Key(ByVal sBox As String, ByVal sHandler As String, ByVal sText As String, Optional ByVal k As Keys = Keys.Enter)
        CType(Member(sBox), TextBox).Text = sText
        Run(sHandler, Member(sBox), New KeyEventArgs(k))
    End Sub

    Private Function Span(ByVal i As Integer) As BeamSpanClass
        Return CType(Beam.clsBeamInfor.clsBeamSpans(i), BeamSpanClass)
    End Function

    ' Counts the beam and returns the first listed bar of this name, shape code and diameter.
    Private Function Counted(ByVal sName As String, ByVal sCode As String, ByVal sngDia As Single) As SteelClass
        Beam.CountBeamSteel()
        Dim steels As cls_BeamSteel = Beam.clsBeamInfor.clsBeamSteel
        For i As Integer = 0 To steels.Count() - 1
            With steels.GetclsSteel(i)
                If .sSteelName = sName And .sSteelCode = sCode And .sngDiameter = sngDia Then Return steels.GetclsSteel(i)
            End With
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub DrawsTheSpansWithTheirHitRectangles()
        Dim bmp As New Bitmap(1100, 700)
        Using g As Graphics = Graphics.FromImage(bmp)
            Beam.clsBeamInfor.DrawBeamPic(10, 400, g)
        End Using
        Dim lit As Integer = 0
        For x As Integer = 0 To bmp.Width - 1 Step 2
            For y As Integer = 0 To bmp.Height - 1 Step 2
                If bmp.GetPixel(x, y).A <> 0 Then lit += 1
            Next
        Next
        Assert.True(lit > 1000)
        Assert.True(Span(1).RectSpan.Right <= Span(2).RectSpan.Left And Span(2).RectSpan.Width > 0)
    End Sub

    <Fact>
    Public Sub ZoomReduceAndResetChangeTheScale()
        Beam.Zoom()
        Assert.Equal(1.1F, Beam.clsBeamInfor.sngDrawScale, 3)
        Beam.reduce() : Beam.reduce()
        Assert.Equal(0.9F, Beam.clsBeamInfor.sngDrawScale, 3)
        Beam.PicDef()
        Assert.Equal(1.0F, Beam.clsBeamInfor.sngDrawScale, 3)
    End Sub

    <Fact>
    Public Sub DoubleClickedSpanTakesTheGeometryAndDownMovesOn()
        Dim r As Rectangle = Span(2).RectSpan
        Run("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0))
        Run("OnDoubleClick", EventArgs.Empty)
        Assert.Equal(2, Member("CurSelSpanID"))
        Key("SpanLen", "SpanLen_KeyDown", "6500", Keys.Down)
        Assert.Equal(6500L, Span(2).lSpanLength)
        Assert.Equal(6000L, Span(1).lSpanLength)
        Assert.Equal(3, Member("CurSelSpanID"))
    End Sub

    <Fact>
    Public Sub SteelTabStoresABarStringAndRefusesAMalformedOne()
        Beam.SetSpanDataToDlg(0)
        Key("TTFullSteel", "TTFullSteel_KeyDown", "4B22")
        Assert.Equal("4B22", Span(3).sTTFullSteel)
        Key("TTFullSteel", "TTFullSteel_KeyDown", "2X20")
        Assert.Equal("4B22", Span(3).sTTFullSteel)
        Assert.True(Answered > 0)
    End Sub

    <Fact>
    Public Sub ClickOnADimensionEditsItInPlace()
        Dim r As Rectangle = Span(1).SpanLengthRect
        Run("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0))
        Assert.True(CType(Member("TxtEditJH"), TextBox).Visible)
        Key("TxtEditJH", "TxtEditJH_KeyDown", "7200")
        Assert.Equal(7200L, Span(1).lSpanLength)
        ' A double-click after a press on a dimension takes that press's place, not a stale one.
        Run("OnDoubleClick", EventArgs.Empty)
        Assert.Equal(0, Member("CurSelSpanID"))
    End Sub

    <Fact>
    Public Sub SpanLabelPanelEditsTheShownSpan()
        Beam.blnShowSpanLab = True
        Dim r As Rectangle = Span(3).RectSpan
        Run("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
        Run("BeamControl_Click", Beam, EventArgs.Empty)
        Assert.Equal("500*400", CType(Member("txtSectHW"), TextBox).Text)
        Key("txtSectHW", "SectHW_KeyDown", "600*300")
        Assert.Equal(600, Span(3).iSectHeight)
        Assert.Equal(300, Span(3).iSectWidth)
    End Sub

    <Fact>
    Public Sub AdditionalBarIsAddedCountedAndDeleted()
        Beam.Refurbish()
        Run("ctlSteelSelAppend1_DoubleClick", Member("ctlSteelSelAppend1"), EventArgs.Empty)
        Assert.Equal(1, Beam.clsBeamInfor.clsAppendSteel.Count)
        Dim bar As AppendSteelClass = Beam.clsBeamInfor.clsAppendSteel(0)
        Assert.True(bar.lLs("L1") > 0)
        AnswerWith = DialogResult.Yes
        Run("ctlSteelAppend1_DoubleClick", Member("ctlSteelAppend1"), EventArgs.Empty)
        Assert.Equal(0, Beam.clsBeamInfor.clsAppendSteel.Count)
    End Sub

    <Fact>
    Public Sub DisplayOptionHidesTheTopBars()
        CType(Member("CBoxShowTTFullSteel"), CheckBox).Checked = True
        CType(Member("CBoxShowTTFullSteel"), CheckBox).Checked = False
        Assert.False(Beam.clsBeamInfor.blnShowTTFullSteel)
    End Sub

    <Fact>
    Public Sub SpansAreAddedCopiedAndDeleted()
        Beam.clsBeamInfor.AddLeftXBSpan()
        Assert.Equal(4, Beam.clsBeamInfor.iBeamSpans)
        Assert.True(BeamSpanClass.blnAXBSpan)
        Beam.clsBeamInfor.AddSpans(2, 2)
        Assert.Equal(6, Beam.clsBeamInfor.iBeamSpans)
        Beam.clsBeamInfor.DeleSpans(3, 2)
        Assert.Equal(4, Beam.clsBeamInfor.iBeamSpans)
        Dim dlg As New FrmEditSpan("prompt", "count")
        Assert.False(dlg.TextBox2.Visible)
    End Sub

    <Fact>
    Public Sub RecountTakesTheNewCutOffRule()
        Dim sOld As String = ParentBeamClass.sComTDuanDian
        ParentBeamClass.sComTDuanDian = "1/4"
        Beam.ReCountPara()
        ParentBeamClass.sComTDuanDian = sOld
        Assert.Equal(1500L, Span(2).lLTDuanDianLenght)
        Assert.Equal(750L, Span(2).lSpanHookJMLen)
    End Sub

    <Fact>
    Public Sub TakeOffListsTheBarsOfTheBeam()
        Dim counted As Boolean
        AddHandler Beam.clk_CountSteel, Sub(o) counted = True
        Run("MenCountSteel_Click", Member("MenCountSteel"), EventArgs.Empty)
        Assert.True(counted)
        Beam.CountBeamSteel()
        Dim steels As cls_BeamSteel = Beam.clsBeamInfor.clsBeamSteel
        Dim middle As SteelClass = Nothing
        For i As Integer = 0 To steels.Count() - 1
            If steels.GetclsSteel(i).sSteelCode = "0001" And steels.GetclsSteel(i).sSteelName = "梁底筋" Then middle = steels.GetclsSteel(i)
        Next
        ' The middle span's bottom bars: 6000 plus la = 0.14*300*20/1.43 = 587 at each end.
        Assert.Equal(7174, CInt(middle.lLs("L1")))
        Assert.Equal(2, middle.iGrade)
        Assert.Equal(20.0F, middle.sngDiameter)
        ' Stirrups typed with a dense spacing of 0 can't be counted: the take-off says so.
        Key("TBoxHookSteel", "TBoxHookSteel_KeyDown", "A10-0/200")
        Dim iShown As Integer = Answered
        Beam.CountBeamSteel()
        Assert.True(Answered > iShown)
    End Sub

    <Fact>
    Public Sub SectionTypeGivesEverySpanItsOwnStirrups()
        ' All spans take the library's RECT section, as after 截面选择, then its inputs and 计算.
        Beam.SetSpanDataToDlg(0)
        For i As Integer = 1 To 3 : Span(i).sHookLibName = "GB_RECT_A" : Next
        Run("SetHookInFor", 0, 1)
        Dim comp As CompEditControl.ctlCompEdit = Member("CtlCompEdit")
        For Each dy As String() In {New String() {"B", "400"}, New String() {"H", "500"}, New String() {"GJ", "A8-100/200"}}
            comp.SetDyTextData(dy(0), dy(1))
            Run("ctlCompEdit_clk_clsDyTxtEnter", dy(0), CObj(dy(1)))
        Next
        Run("ButCountHook_Click", Member("ButCountHook"), EventArgs.Empty)
        Dim hook As SteelClass = Span(1).clsHook(0)
        Assert.Equal("4002", hook.sSteelCode)
        Assert.Equal(8.0F, hook.sngDiameter)
        Assert.Equal(350, CInt(hook.lLs("L1")))
        Assert.Equal(450, CInt(hook.lLs("L2")))
        Assert.NotSame(hook, Span(2).clsHook(0))
        Assert.Equal("400", Span(3).arrDyData("B"))
    End Sub

    <Fact>
    Public Sub BrowseListsTheSectionOfEverySpan()
        Dim frmBrowse As New Frm_BrowseSect With {.clsBeamInfor = Beam.clsBeamInfor}
        frmBrowse.Show()
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = GetType(Frm_BrowseSect).GetProperty("cfgSectLib", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmBrowse)
        Assert.Equal(6, grid.Rows.Count)
        Assert.Equal("第 3 跨截面类型", CStr(grid.GetData(5, 0)))
        frmBrowse.Close()
    End Sub

    <Fact>
    Public Sub AllSpansViewShowsEachMiddleBarRowByItsOwnAgreement()
        Span(2).sMTFullSteel = "2B22"
        Beam.SetSpanDataToDlg(0)
        Assert.Equal("", CType(Member("MTFullSteel"), TextBox).Text)
        Assert.Equal("2B18", CType(Member("MBFullSteel"), TextBox).Text)
    End Sub

    <Fact>
    Public Sub SteelStringHelpersParseGroupsAndSpacings()
        Dim p As New ParentBeamClass
        Dim gs, dj As Integer, zj As Single, iDis As Integer
        Assert.True(p.GetSteelGsDjZj("4C25", gs, dj, zj))
        Assert.Equal({4, 3}, {gs, dj}) : Assert.Equal(25.0F, zj)
        Assert.False(p.GetSteelGsDjZj("2B", gs, dj, zj))
        Assert.Equal("A10", p.GetYaoLaSteelDis("A10-150", iDis)) : Assert.Equal(150, iDis)
        Assert.Equal(0.25F, p.GetFractionValue("1/4"))
        Assert.Equal(12.0F, p.GetZj("2B12+2B14"))
    End Sub

    <Fact>
    Public Sub AdditionalBarOverAllSpansEndsInTheLastSupport()
        Beam.Refurbish()
        CType(Member("VbarSelAppend"), VScrollBar).Value = 2
        Run("ctlSteelSelAppend2_DoubleClick", Member("ctlSteelSelAppend2"), EventArgs.Empty)
        Dim bar As AppendSteelClass = Beam.clsBeamInfor.clsAppendSteel(0)
        ' 1003 over spans 1-3, both ends reached: 19600 of spans and supports less a cover at each end.
        Assert.Equal("1003", bar.sSteelCode)
        Assert.Equal(19550, CInt(bar.lLs("L1")))
        Assert.Equal(1, CType(Member("VbarAppend"), VScrollBar).Minimum)
    End Sub

    <Fact>
    Public Sub DeletingPastTheLastSpanRemovesOnlyTheSpansThere()
        Beam.clsBeamInfor.DeleSpans(3, 2)
        Assert.Equal(2, Beam.clsBeamInfor.iBeamSpans)
        Assert.Equal(2, Span(2).iSpanIDs)
    End Sub

    <Fact>
    Public Sub EveryBarGroupOfASupportRunsAsFarAsTheFirst()
        ' Span 1's left top bars go on through span 1 (跨两端负筋拉通) to span 2's left cut-off.
        Span(1).blnTtoRConnect = True
        Span(1).sLTopSteel = "2B20+2B22"
        Assert.Equal(Counted("梁负筋", "1003.2", 20).lLs("L1"), Counted("梁负筋", "1003.2", 22).lLs("L1"))
        ' A left cantilever's top bars, from its right support on into the spans beyond.
        Beam.clsBeamInfor.AddLeftXBSpan()
        Span(1).sRTopSteel = "2B20+2B22"
        Assert.Equal(Counted("梁负筋", "1003.2", 20).lLs("L1"), Counted("梁负筋", "1003.2", 22).lLs("L1"))
    End Sub

    <Fact>
    Public Sub SideBarsEndingBeforeAnEndSpanAnchorOnceAtEachEnd()
        ' Span 3 without middle bottom bars: 12400 between the outer faces of the supports of span 1
        ' and span 3, la = 0.14*300*16/1.43 = 470 into span 3's support, 375 - 25 into span 1's.
        Span(1).sMBFullSteel = "2B16" : Span(2).sMBFullSteel = "2B16" : Span(3).sMBFullSteel = ""
        Assert.Equal(13220, CInt(Counted("梁腰筋", "0001", 16).lLs("L1")))
        ' Span 1 without them is the mirror.
        Span(1).sMBFullSteel = "" : Span(3).sMBFullSteel = "2B16"
        Assert.Equal(13220, CInt(Counted("梁腰筋", "0001", 16).lLs("L1")))
    End Sub

    <Fact>
    Public Sub TransferBeamSideBarsReachIntoTheSupportAtTheirOnlySupportedEnd()
        ' 框支梁 with a left cantilever: 25200 from the cantilever's free end to the inner face of
        ' the last support, plus that support's 400 less a cover, less two covers.
        Beam.clsBeamInfor.AddLeftXBSpan()
        For i As Integer = 1 To 4 : Span(i).sMTFullSteel = "2B16" : Next
        Dim sOld As String = ParentBeamClass.sClass
        ParentBeamClass.sClass = "框支梁"
        Dim bar As SteelClass = Counted("梁腰筋", "2001", 16)
        ParentBeamClass.sClass = sOld
        Assert.Equal(25525, CInt(bar.lLs("L1")))
    End Sub

    <Fact>
    Public Sub TopSecondRowBarRunsIntoACantileverAsFarAsItsDrawnCutOff()
        ' A left cantilever whose drawn second-row cut-off is set to 2000: 19600 from its support
        ' to the outer face of the last support, less a cover, plus that 2000.
        Beam.clsBeamInfor.AddLeftXBSpan()
        Span(1).lRBDuanDianLenght = 2000
        Assert.Equal(21575, CInt(Counted("梁顶筋", "1003.3", 20).lLs("L1")))
        ' A right cantilever as well: its own cut-off, 3/4 of 6000, is added at that end.
        Beam.clsBeamInfor.AddRightXBSpan()
        Assert.Equal(26100, CInt(Counted("梁顶筋", "0001", 20).lLs("L1")))
    End Sub

    <Fact>
    Public Sub ANewCantileverKeepsNoBarsOfTheSupportItLacks()
        ' The span label panel of each new cantilever: no support bars at its free end and no
        ' erection bars.
        Beam.clsBeamInfor.AddLeftXBSpan()
        Beam.clsBeamInfor.AddRightXBSpan()
        Beam.blnShowSpanLab = True
        Dim shown = Function() {CType(Member("txtTFuJin"), TextBox).Text, CType(Member("txtBFuJin"), TextBox).Text, CType(Member("txtJiaLi"), TextBox).Text}
        Run("SetSpanDataToGBox", 1)
        Assert.Equal({"/2B18", "/2B18", ""}, shown())
        Run("SetSpanDataToGBox", 5)
        Assert.Equal({"2B18", "2B18", ""}, shown())
    End Sub
End Class
