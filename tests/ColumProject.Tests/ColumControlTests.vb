' One test a job of ColumControl, driven through the control's own menus, boxes and dialogs.
Public Class ColumControlTests
    Implements IDisposable

    Private frm As Form
    Private ctl As ColumControl

    Public Sub New()
        ctl = NewColum(frm)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
    End Sub

    <Fact>
    Public Sub DrawsEveryStoreyWithItsLabels()
        For i As Integer = 1 To 3
            Assert.True(Span(ctl, i).RectSpan.Height > 0)
            Assert.True(Span(ctl, i).RectSpanLenTxt.Width > 0)
        Next
        Assert.True(Span(ctl, 1).RectSpan.Top > Span(ctl, 2).RectSpan.Top)
        ' an inner-anchored roof (type 7) with a stirrup shown: the stirrup crosses the slab
        Dim s As cls_ColumSpan = Span(ctl, 3)
        s.iTopNodeType = 7
        ctl.SetSpanDataToDlg(3)
        KeyIn(ctl, "HK1NumTxt", "3,3009")
        s.blnShowHookSteel = True
        s.sngDrawScale = 0.5
        Dim bmp As New Bitmap(400, 200)
        GetType(cls_ColumSpan).GetMethod("DrawNodeType", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, New Object() {True, 50L, 50L, s.lDrawSpanW, Graphics.FromImage(bmp)})
        Assert.Equal(s.corSteelColor.ToArgb(), bmp.GetPixel(50 + s.lDrawSpanW \ 2, 50 + 2 * s.lDrawSteelDis).ToArgb())
    End Sub

    <Fact>
    Public Sub ZoomsReducesResetsAndSwitchesScale()
        Dim lLen As Long = Span(ctl, 1).lDrawSpanLen
        ctl.Zoom()
        Assert.True(Span(ctl, 1).lDrawSpanLen > lLen)
        ctl.Reduce()
        Assert.Equal(lLen, Span(ctl, 1).lDrawSpanLen)
        Field(ctl, "conMenDefSize").PerformClick()
        Assert.Equal(200L, Span(ctl, 1).lDrawSpanLen)
        Field(ctl, "conMenShowAllData").PerformClick()
        Assert.NotEqual(Span(ctl, 1).blnSelColumSpan, Field(ctl, "conMenShowAllData").Checked = False)
    End Sub

    <Fact>
    Public Sub ReducesToTheSmallestScaleAndStartsAgainAtOne()
        Dim lLen As Long = Span(ctl, 1).lDrawSpanLen
        For i As Integer = 1 To 11
            ctl.Reduce()
        Next
        Assert.Equal(lLen, Span(ctl, 1).lDrawSpanLen)
        ' from 0.3 on, in move mode, the wheel shrinks the picture down to a tenth of its size, not to nothing
        For i As Integer = 1 To 7
            ctl.Reduce()
        Next
        Field(ctl, "ConMenMovePic").PerformClick()
        For i As Integer = 1 To 5
            GetType(Control).GetMethod("OnMouseWheel", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Field(ctl, "PromptLabel"), New Object() {New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120)})
        Next
        Assert.InRange(Span(ctl, 1).lDrawSpanLen, lLen \ 10 - 1, lLen \ 10 + 1)
    End Sub

    <Fact>
    Public Sub PutsTheFootingLabelsOnTheFooting()
        ' storey 1 stands on a 1000 deep footing under a 120 slab: the stirrup count sits at its top
        Dim s As cls_ColumSpan = Span(ctl, 1)
        Assert.InRange(s.RectDownAppHookNum.Y, s.RectSpan.Bottom, s.RectSpan.Bottom + s.lDrawDownBoardH)
    End Sub

    <Fact>
    Public Sub EditsTheGeometryOfThePickedStorey()
        ctl.SetSpanDataToDlg(2)
        KeyIn(ctl, "txtSpanLen", "3900")
        Assert.Equal(3900L, Span(ctl, 2).lSpanLen)
        Assert.Equal(3600L, Span(ctl, 1).lSpanLen)
    End Sub

    <Fact>
    Public Sub EditsADimensionLabelOnThePicture()
        Dim r As Rectangle = Span(ctl, 1).RectSpanLenTxt
        Invoke("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0))
        KeyIn(ctl, "txtEditColum", "3300")
        Assert.Equal(3300L, Span(ctl, 1).lSpanLen)
    End Sub

    <Fact>
    Public Sub GivesAnEditedSlabToTheStoreyAboveAsItsFloor()
        Dim r As Rectangle = Span(ctl, 1).RectTopBoardDeepTxt
        Invoke("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0))
        KeyIn(ctl, "txtEditColum", "150")
        Assert.Equal({150L, 150L, 120L}, {Span(ctl, 1).lTopBoardH, Span(ctl, 2).lDownBoardH, Span(ctl, 2).lTopBoardH})
    End Sub

    <Fact>
    Public Sub TakesBarStringsAndRefusesMalformedOnes()
        ctl.SetSpanDataToDlg(1)
        KeyIn(ctl, "txtCornerSteel", "4C28")
        Assert.Equal("4C28", Span(ctl, 1).sCornerSteel)
        Dim seen = Answering(Sub() KeyIn(ctl, "txtHSteel", "2Q20"), Sub(f) f.Close())
        Assert.NotEmpty(seen)
        Assert.Equal("2B20", Span(ctl, 1).sHSteel)
    End Sub

    <Fact>
    Public Sub SetsParametersOfTheStorey()
        ctl.SetSpanDataToDlg(1)
        ClickOn(ctl, "CBoxHookAllJM")
        Assert.True(Span(ctl, 1).blnHookAllJM)
        ClickOn(ctl, "ShowAllSteel")
        ClickOn(ctl, "HideAllSteel")
        Assert.False(Span(ctl, 1).blnShowCornerSteel)
    End Sub

    <Fact>
    Public Sub AddsAndCountsAStirrup()
        ctl.SetSpanDataToDlg(2)
        KeyIn(ctl, "HK1NumTxt", "3,3009")
        Dim hook As cls_SteelHookType = Span(ctl, 2).clsHook(0)
        Assert.Equal("3009", hook.sSteelCode)
        hook.iDis = 200
        ctl.CountColumSteel()
        ' clear height 3480: dense 600 + 600 at 100 (7 + 7), middle 2280 at 200 (12); 3 a set
        Assert.Equal(3 * 26, FindSteel("箍筋", "3009").iNum)
    End Sub

    <Fact>
    Public Sub BrowsesTheStoreysSectionsFromTheFirstRow()
        For i As Integer = 1 To 3
            ctl.SetSpanDataToDlg(i)
            KeyIn(ctl, "HK1NumTxt", i & ",3009")
        Next
        Dim sShown As String = ""
        Answering(Sub() Invoke("ButBrowse_Click", Field(ctl, "ButBrowse"), EventArgs.Empty), Sub(f)
                                                                                               sShown = Field(f, "Lab").Text & "|" & Field(f, "HK1NumTxt1").Text
                                                                                               f.Close()
                                                                                           End Sub)
        Dim iSpan As Integer = Val(sShown.Substring(sShown.IndexOf("第") + 1))
        Assert.True(iSpan >= 1 And iSpan <= 3, sShown)
        Assert.EndsWith("|" & iSpan, sShown)
    End Sub

    <Fact>
    Public Sub RetypesAStoreysStirrupInTheSectionBrowser()
        ' grade and diameter alone keep both spacings; one "-" spacing sets all of them
        For i As Integer = 1 To 3
            ctl.SetSpanDataToDlg(i)
            KeyIn(ctl, "HK1NumTxt", "3,3009")
            CType(Span(ctl, i).clsHook(0), cls_SteelHookType).iDis = 200
        Next
        Dim sSeen As String = ""
        Answering(Sub() Invoke("ButBrowse_Click", Field(ctl, "ButBrowse"), EventArgs.Empty), Sub(f)
                                                                                               Dim sLab As String = Field(f, "Lab").Text
                                                                                               Dim hook As cls_SteelHookType = Span(ctl, Val(sLab.Substring(sLab.IndexOf("第") + 1))).clsHook(0)
                                                                                               For Each sType As String In {"A10", "A10-150"}
                                                                                                   Field(f, "txtHKType1").Text = sType
                                                                                                   GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Field(f, "txtHKType1"), New Object() {New KeyEventArgs(Keys.Enter)})
                                                                                                   sSeen &= "|" & hook.sngDiameter & "," & hook.iJMDis & "," & hook.iDis
                                                                                               Next
                                                                                               f.Close()
                                                                                           End Sub)
        Assert.Equal("|10,100,200|10,150,0", sSeen)
    End Sub

    <Fact>
    Public Sub ChoosesASectionAndComputesEveryStoreysStirrups()
        ' 截面选择 in the all-storeys view: pick GB > RECT > A in Frm_SelColumSectLib, fill B, H, GJ, then 计算
        Answering(Sub() Invoke("ButSelHookLib_Click"), Sub(f)
                                                           Dim tv As TreeView = Field(f, "tv_SelSectLib")
                                                           tv.SelectedNode = tv.Nodes(0).Nodes(0).Nodes(0)
                                                           CType(Field(f, "butOk"), Button).PerformClick()
                                                       End Sub)
        Dim comp As CompEditControl.ctlCompEdit = Field(ctl, "CtlCompEdit")
        For Each dy As String() In {New String() {"B", "600"}, New String() {"H", "500"}, New String() {"GJ", "A8-100/200"}}
            comp.SetDyTextData(dy(0), dy(1))
            Invoke("ctlCompEdit_clk_clsDyTxtEnter", dy(0), CObj(dy(1)))
        Next
        Invoke("ButCountHook_Click", Field(ctl, "ButCountHook"), EventArgs.Empty)
        Dim hook As cls_SteelHookType = Span(ctl, 3).clsHook(0)
        Assert.Equal("GB_RECT_A", Span(ctl, 3).sHookLibName)
        Assert.Equal({"4002", "8", "100", "200"}, {hook.sSteelCode, CStr(hook.sngDiameter), CStr(hook.iJMDis), CStr(hook.iDis)})
        Assert.NotSame(hook, Span(ctl, 2).clsHook(0))
        ctl.CountColumSteel()
        Assert.True(FindSteel("箍筋", "4002").iNum > 0)
    End Sub

    Private Sub Invoke(ByVal sName As String, ByVal ParamArray args() As Object)
        GetType(ColumControl).GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, Array.ConvertAll(args, Function(a) a.GetType()), Nothing).Invoke(ctl, args)
    End Sub

    <Fact>
    Public Sub CopiesAndDeletesStoreysThroughTheSpanDialog()
        Answering(Sub() Field(ctl, "conMenCopy").PerformClick(), AddressOf Answer12)
        Assert.Equal(5, cls_ParentColum.iSpanNos)
        Assert.Equal("2B20", Span(ctl, 3).sHSteel)
        Assert.Equal(Color.Red, Span(ctl, 3).corSteelColor)
        Answering(Sub() Field(ctl, "conMenDel").PerformClick(), AddressOf Answer12)
        Assert.Equal(3, cls_ParentColum.iSpanNos)
        Assert.Equal(4, Span(ctl, 3).iTopNodeType)
    End Sub

    <Fact>
    Public Sub CopiesTheRoofStoreyAndDeletesPastTheTop()
        ' the roof joint goes up to the copy, which stands on a plain joint and keeps the spacing
        Span(ctl, 3).lHookDis = 200
        Answering(Sub() Field(ctl, "conMenCopy").PerformClick(), Sub(f) AnswerSpans(f, "3", "1"))
        Assert.Equal({1L, 1L, 4L, 200L}, {Span(ctl, 3).iTopNodeType, Span(ctl, 4).iDownNodeType, Span(ctl, 4).iTopNodeType, Span(ctl, 4).lHookDis})
        ' three storeys from storey 4 asked, one there
        Answering(Sub() Field(ctl, "conMenDel").PerformClick(), Sub(f) AnswerSpans(f, "4", "3"))
        Assert.Equal(3, cls_ParentColum.iSpanNos)
        Assert.Equal(3, ctl.clsColumInfor.clsColumSpans.Count)
    End Sub

    <Fact>
    Public Sub RecountsFromTheGlobalParameters()
        ' Max{500,柱长边尺寸,Hn/6}: the 600 wide side beats 500 and (3600-120)/6
        Assert.Equal(600L, Span(ctl, 2).lTopHookJMLen)
        cls_ParentColum.lComDaJieLen = 500
        Try
            Field(ctl, "conMenCountPara").PerformClick()
            Assert.Equal(500L, Span(ctl, 2).lTopDaJieLen)
        Finally
            cls_ParentColum.lComDaJieLen = 150
        End Try
    End Sub

    <Fact>
    Public Sub ExtractsTheBarsAndRaisesCountSteel()
        Dim raised As Boolean
        AddHandler ctl.clk_CountSteel, Sub(s) raised = True
        Field(ctl, "conMenCountSteel").PerformClick()
        Assert.True(raised)
        ' storeys 1 and 2 lap: 3600 - 300 + 300 + 150; the foundation piece 1000 + 300 + 150 + 10*25
        Assert.Equal(3750, CInt(FindSteel("纵筋", "0001", 25).lLs("L1")))
        Assert.Equal(8, FindSteel("纵筋", "0001", 25).iNum)
        Assert.Equal(1700, CInt(FindSteel("基础纵筋", "1003", 25).lLs("L1")))
    End Sub

    Private Sub Answer12(ByVal f As Form)
        CallByName(f, "TextBox1", CallType.Get).Text = "2"
        CallByName(f, "TextBox2", CallType.Get).Text = "2"
        f.DialogResult = DialogResult.OK
    End Sub

    Private Sub AnswerSpans(ByVal f As Form, ByVal sStart As String, ByVal sNum As String)
        CallByName(f, "TextBox1", CallType.Get).Text = sStart
        CallByName(f, "TextBox2", CallType.Get).Text = sNum
        f.DialogResult = DialogResult.OK
    End Sub

    Private Function FindSteel(ByVal sName As String, ByVal sCode As String, Optional ByVal sngDia As Single = 0) As cls_Steel
        For i As Integer = 0 To cls_ParentColum.clsColumSteel.Count() - 1
            Dim s As cls_Steel = cls_ParentColum.clsColumSteel.GetclsSteel(i)
            If s.sSteelName = sName And s.sSteelCode = sCode And (sngDia = 0 Or s.sngDiameter = sngDia) Then Return s
        Next
        Return Nothing
    End Function
End Class
