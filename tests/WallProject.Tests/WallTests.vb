Imports System.Reflection

'The jobs of WallControl on a form, with a wall of three storeys as the host example builds it.
Public Class WallTests
    Implements IDisposable

    Private ReadOnly frm As New Form With {.Width = 1100, .Height = 760}
    Private ReadOnly wall As New WallControl With {.Dock = DockStyle.Fill}
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly tmr As New Timer With {.Interval = 100}
    Private lastDialog As Form
    Private messages As New List(Of String)

    Public Sub New()
        CForebearClass.CSteelLib.LoadRouW()
        CForebearClass.CSteelLib.LoadSteelLib(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SteelLib") & "/")
        wall.clsWallInfor = New cls_Wall
        For iNo As Integer = 1 To 3
            Dim span As New cls_WallSpan
            span.InitSpanData()
            span.iSpanNo = iNo
            span.iDownNodeType = IIf(iNo = 1, 5, 1)
            span.iTopNodeType = IIf(iNo = 3, 4, 1)
            span.sLaSteel = "A8"
            wall.clsWallInfor.clsWallSpans.Add(iNo, span)
        Next
        cls_ParentWall.iSpanNos = 3
        frm.Controls.Add(wall)
        frm.Show()
        wall.PicDef()
        wall.SetSpanDataToDlg(0)
        AddHandler tmr.Tick, AddressOf AnswerDialog
        tmr.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        frm.Close()
    End Sub

    'Answers the next modal dialog (MsgBox, Frm_EditSpan, Frm_BrowseSect) with the queued action,
    'a MsgBox with its first button after noting its text.
    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f IsNot lastDialog AndAlso f.Visible Then
                lastDialog = f
                If answers.Count > 0 Then
                    answers.Dequeue()(f)
                Else
                    messages.Add(AllText(f))
                    f.DialogResult = DialogResult.Yes
                End If
                Exit For
            End If
        Next
    End Sub

    Private Shared Function AllText(ByVal c As Control) As String
        Dim s As String = c.Text
        For Each ch As Control In c.Controls
            s &= " " & AllText(ch)
        Next
        Return s
    End Function

    Private Function Ctl(Of T)(ByVal sName As String) As T
        Return CType(GetType(WallControl).GetField("_" & sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(wall), T)
    End Function

    'Types the text into the box and presses Enter, as the user does.
    Private Sub Enter(ByVal sBox As String, ByVal sText As String)
        Dim txt As TextBox = Ctl(Of TextBox)(sBox)
        txt.Text = sText
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {New KeyEventArgs(Keys.Enter)})
    End Sub

    'Clicks a button that may stand on a tab page not shown.
    Private Shared Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Function Span(ByVal i As Integer) As cls_WallSpan
        Return wall.clsWallInfor.clsWallSpans(i)
    End Function

    <Fact> Public Sub ViewMenusZoomResetAndScale()
        Ctl(Of MenuItem)("conMenZoom").PerformClick()
        Assert.Equal(1.1!, wall.clsWallInfor.sngDrawScale, 3)
        Ctl(Of MenuItem)("conMenReduce").PerformClick()
        Ctl(Of MenuItem)("conMenReduce").PerformClick()
        Assert.Equal(0.9!, wall.clsWallInfor.sngDrawScale, 3)
        Ctl(Of MenuItem)("conMenCiCunSize").PerformClick()
        Assert.False(wall.clsWallInfor.blnDrawDefault)
        Span(2).blnSelWallSpan = True
        Ctl(Of MenuItem)("conMenShowAllData").PerformClick()
        Assert.False(Span(2).blnSelWallSpan)
        Ctl(Of MenuItem)("ConMenMovePic").PerformClick()
        Assert.True(wall.blnMove)
    End Sub

    <Fact> Public Sub GeometryEditGoesToTheSelectedStoreyOrToAll()
        wall.SetSpanDataToDlg(2)
        Enter("txtSpanLen", "3300")
        Assert.Equal(3300, Span(2).lSpanLen)
        Assert.Equal(3000, Span(1).lSpanLen)
        wall.SetSpanDataToDlg(0)
        Enter("txtSpanLen", "2800")
        Assert.Equal(2800, Span(1).lSpanLen)
        Assert.Equal(2800, Span(3).lSpanLen)
    End Sub

    <Fact> Public Sub DimensionLabelEditedInPlaceEnterMovesToTheNext()
        wall.SetSpanDataToDlg(2)
        Span(2).blnSelWallSpan = True
        wall.Refresh()
        Application.DoEvents()
        Dim r As Rectangle = Span(2).RectSpanLenTxt
        GetType(WallControl).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wall, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)})
        Assert.Equal("3000", Ctl(Of TextBox)("txtEditWall").Text)
        Enter("txtEditWall", "3300")
        Assert.Equal(3300, Span(2).lSpanLen)
        Assert.Equal(Span(2).sDownDaJieLen, Ctl(Of TextBox)("txtEditWall").Text)
        Assert.Equal(Span(2).RectDownDaJieLenDisTxt.Location, Ctl(Of TextBox)("txtEditWall").Location)
    End Sub

    <Fact> Public Sub MalformedBarSpecIsRefused()
        Enter("txtLengthwaysSteel", "2X20-100")
        Application.DoEvents()
        Assert.Equal("2B20-100", Span(1).sLengthwaysSteel)
        Assert.NotEmpty(messages)
    End Sub

    'The bars of a code entered on the control and on the browse dialog count at their spec's spacing.
    <Fact> Public Sub BarsAddedByCodeCountAtTheirSpacing()
        wall.SetSpanDataToDlg(1)
        Ctl(Of TextBox)("txtSteelLevel1").Text = "2B12-200"
        Ctl(Of TextBox)("txtBoundLevel1").Text = "3000"
        Enter("txtLevelCode1", "2001")
        answers.Enqueue(Sub(f) AddBarOnDialog(f, 2, "LevelL", "2B10-250", "2000", "2002"))
        Click(Ctl(Of Button)("butBrowse"))
        Ctl(Of MenuItem)("conMenCountSteel").PerformClick()
        Dim iNum1, iNum2 As Integer
        For i As Integer = 0 To cls_ParentWall.clsWallSteel.Count() - 1
            Dim st As cls_Steel = cls_ParentWall.clsWallSteel.GetclsSteel(i)
            If st.sSteelCode = "2001" Then iNum1 += st.iNum
            If st.sSteelCode = "2002" Then iNum2 += st.iNum
        Next
        Assert.Equal(2 * Span(1).CountGJNum(3000, 200), iNum1)
        Assert.Equal(2 * Span(2).CountGJNum(2000, 250), iNum2)
    End Sub

    <Fact> Public Sub TopBoardDepthEditedInPlaceIsTheBottomBoardOfTheStoreyAbove()
        Span(1).blnSelWallSpan = True
        wall.Refresh()
        Application.DoEvents()
        Dim r As Rectangle = Span(1).RectTopBoardDeepTxt
        GetType(WallControl).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wall, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)})
        Dim iTop2 As Long = Span(2).lTopBoardH
        Enter("txtEditWall", "180")
        Assert.Equal(180, Span(1).lTopBoardH)
        Assert.Equal(180, Span(2).lDownBoardH)
        Assert.Equal(iTop2, Span(2).lTopBoardH)
    End Sub

    <Fact> Public Sub MalformedAnchorIsRefused()
        Enter("txtBaseAnchorLen", "15*X")
        Application.DoEvents()
        Assert.NotEqual("15*X", Span(1).sDownBaseAnchorLen)
        Assert.NotEmpty(messages)
    End Sub

    <Fact> Public Sub AddBarByCodeInRowOne()
        wall.SetSpanDataToDlg(1)
        Ctl(Of TextBox)("txtSteelLevel1").Text = "2B12-200"
        Ctl(Of TextBox)("txtBoundLevel1").Text = "3000"
        Enter("txtLevelCode1", "2001")
        Assert.Equal(1, Span(1).clsLevelSteel.Count)
        Dim st As cls_SteelType = Span(1).clsLevelSteel(1)
        Assert.Equal("2001", st.sSteelCode)
        Assert.Equal(12, st.sngDiameter)
        Assert.Equal(3000, st.lngBound)
        Assert.Equal(0, Span(2).clsLevelSteel.Count)
    End Sub

    'For all storeys, a spec typed in an empty row changes none of the bars shown in the other rows.
    <Fact> Public Sub SpecInAnEmptyRowForAllStoreysChangesNoBar()
        For i As Integer = 1 To 3
            Span(i).clsLevelSteel.Add(1, New cls_SteelType With {.iNo = 1, .sSteelCode = "2001", .iHookNum = 2, .iGrade = 2, .sngDiameter = 12, .iSteelDis = 200})
        Next
        wall.SetSpanDataToDlg(0)
        Enter("txtSteelLevel2", "2B10-150")
        For i As Integer = 1 To 3
            Assert.Equal(12, Span(i).clsLevelSteel(1).sngDiameter)
            Assert.Equal(200, Span(i).clsLevelSteel(1).iSteelDis)
        Next
    End Sub

    'Scrolled one bar down, row 1 shows bar 2: its L values and its deletion go to bar 2.
    <Fact> Public Sub BarRowsFollowTheScrollBar()
        For i As Integer = 1 To 3
            Span(2).clsLevelSteel.Add(i, New cls_SteelType With {.iNo = i, .sSteelCode = "200" & i})
        Next
        wall.SetSpanDataToDlg(2)
        Dim bar As VScrollBar = Ctl(Of VScrollBar)("vsbarLevel")
        bar.Value = 2
        GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New ScrollEventArgs(ScrollEventType.SmallIncrement, 2)})
        Assert.Equal("No=2", Ctl(Of Label)("labLevel1").Text)
        Dim row As SteelControl = Ctl(Of SteelControl)("ctlSteelLevel1")
        row.CSteel.lLs("L1") = 2400
        GetType(WallControl).GetMethod("ctlSteelLevel_LDataEditEnd", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wall, {row})
        Assert.Equal(2400, CInt(Span(2).clsLevelSteel(2).lLs("L1")))
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(row, {EventArgs.Empty})
        Assert.Equal(2, Span(2).clsLevelSteel.Count)
        Assert.Equal("2001", Span(2).clsLevelSteel(1).sSteelCode)
        Assert.Equal("2003", Span(2).clsLevelSteel(2).sSteelCode)
    End Sub

    'For all storeys, lengths edited in a vertical-bar row whose bar differs between storeys change
    'no bar, and the entry goes on to the row's spec box.
    <Fact> Public Sub LengthsInARowNotCommonToAllStoreysChangeNoBar()
        For i As Integer = 1 To 2
            For Each bars As Hashtable In {Span(i).clsLengwaysSteel, Span(i).clsLengwaysSteelD}
                Dim st As New cls_SteelType With {.iNo = 1, .sSteelCode = "1003"}
                st.lLs("L1") = 400 + 100 * i
                bars.Add(1, st)
            Next
        Next
        wall.SetSpanDataToDlg(0)
        Ctl(Of TabControl)("ctlTabWall").SelectedTab = Ctl(Of TabPage)("TabPageSteel")
        Ctl(Of TabControl)("TabControl1").SelectedTab = Ctl(Of TabPage)("TabPage1")
        For Each sKind As String In {"", "D"}
            Dim row As SteelControl = Ctl(Of SteelControl)("ctlSteelLengthways" & sKind & "1")
            row.Focus()
            row.CSteel.lLs("L1") = 700
            GetType(WallControl).GetMethod("ctlSteelLengthways" & sKind & "_LDataEditEnd", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wall, {row})
            Assert.True(Ctl(Of TextBox)("txtSteellengthways" & sKind & "1").Focused)
        Next
        For i As Integer = 1 To 2
            Assert.Equal(400 + 100 * i, CInt(Span(i).clsLengwaysSteel(1).lLs("L1")))
            Assert.Equal(400 + 100 * i, CInt(Span(i).clsLengwaysSteelD(1).lLs("L1")))
        Next
    End Sub

    <Fact> Public Sub OpeningTakesItsHeightFromTheHeightBox()
        Ctl(Of TextBox)("txtHollow1W").Text = "900"
        Ctl(Of TextBox)("txtHollow1H").Text = "2100"
        wall.AddWallHollow(2, 1)
        Dim h As cls_Hollow = Span(2).clsHollow(1)
        Assert.Equal(900, h.lngWidth)
        Assert.Equal(2100, h.lngHeigth)
        'A height typed for opening 2, which the storey lacks, makes opening 2 from its own boxes.
        wall.SetSpanDataToDlg(2)
        Ctl(Of TextBox)("txtHollow2W").Text = "600"
        Enter("txtHollow2H", "1500")
        h = Span(2).clsHollow(2)
        Assert.Equal(600, h.lngWidth)
        Assert.Equal(1500, h.lngHeigth)
    End Sub

    'A vertical spec of two bar types gives both types below an opening and in the footing.
    <Fact> Public Sub TwoVerticalBarTypesCountBelowTheOpeningAndInTheFooting()
        Span(1).sLengthwaysSteel = "2B20-200+2B18-200"
        Span(1).clsHollow.Add(1, New cls_Hollow With {.iNo = 1, .lngWidth = 1000, .lngHeigth = 1200, .lngX = 500, .lngY = 900})
        Span(1).blnCountHollowDSteel = True
        Span(1).blnCountBaseSteel = True
        wall.clsWallInfor.CountWallSteelType()
        Assert.Equal({20.0!, 18.0!}, {Span(1).clsLengwaysSteelD(1).sngDiameter, Span(1).clsLengwaysSteelD(2).sngDiameter})
        Ctl(Of MenuItem)("conMenCountSteel").PerformClick()
        Dim iBase As Integer
        For i As Integer = 0 To cls_ParentWall.clsWallSteel.Count() - 1
            If cls_ParentWall.clsWallSteel.GetclsSteel(i).sSteelName = "基础竖直筋" Then iBase += 1
        Next
        Assert.Equal(2, iBase)
    End Sub

    'A copied storey keeps its source's hidden beam and bar ranges, and its own openings and bars:
    'editing them in the copy leaves the source and the other copy as they were.
    <Fact> Public Sub CopyAndDeleteStoreys()
        Span(2).clsHollow.Add(2, New cls_Hollow With {.iNo = 2, .lngWidth = 600, .lngHeigth = 1200})
        Span(2).clsLevelSteel.Add(1, New cls_SteelType With {.iNo = 1, .sSteelCode = "2001", .iHookNum = 2, .iGrade = 2, .sngDiameter = 12, .iSteelDis = 200})
        Span(2).iHideBeamH = 400
        Span(2).sShuZhiFanWei = "4000"
        answers.Enqueue(Sub(f) EditSpan(f, "2", "2"))
        Ctl(Of MenuItem)("conMenCopy").PerformClick()
        Assert.Equal(5, cls_ParentWall.iSpanNos)
        Assert.Equal(5, wall.clsWallInfor.clsWallSpans.Count)
        Assert.Equal(400, Span(3).iHideBeamH)
        Assert.Equal("4000", Span(4).sShuZhiFanWei)
        wall.SetSpanDataToDlg(3)
        Enter("txtHollow2H", "1500")
        Enter("txtSteelLevel1", "2B10-150")
        Dim row As SteelControl = Ctl(Of SteelControl)("ctlSteelLevel1")
        row.CSteel.lLs("L1") = 2400
        GetType(WallControl).GetMethod("ctlSteelLevel_LDataEditEnd", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wall, {row})
        Assert.Equal({1500, 10, 2400}, {CInt(Span(3).clsHollow(2).lngHeigth), CInt(Span(3).clsLevelSteel(1).sngDiameter), CInt(Span(3).clsLevelSteel(1).lLs("L1"))})
        For Each i As Integer In {2, 4}
            Assert.Equal({1200, 12, 0}, {CInt(Span(i).clsHollow(2).lngHeigth), CInt(Span(i).clsLevelSteel(1).sngDiameter), CInt(Span(i).clsLevelSteel(1).lLs("L1"))})
        Next
        answers.Enqueue(Sub(f) EditSpan(f, "4", "3"))
        Ctl(Of MenuItem)("conMenDel").PerformClick()
        Assert.Equal(3, wall.clsWallInfor.clsWallSpans.Count)
        Assert.Equal(3, cls_ParentWall.iSpanNos)
    End Sub

    Private Shared Sub EditSpan(ByVal f As Form, ByVal s1 As String, ByVal s2 As String)
        Dim dlg As Object = f
        dlg.TextBox1.Text = s1
        dlg.TextBox2.Text = s2
        f.DialogResult = DialogResult.OK
    End Sub

    <Fact> Public Sub BrowseDialogListsEveryStorey()
        Dim rows As Integer = -1
        answers.Enqueue(Sub(f)
                            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = f.Controls.Find("cfgSectLib", True)(0)
                            rows = grid.Rows.Count
                            CType(f.Controls.Find("butOk", True)(0), Button).PerformClick()
                        End Sub)
        Click(Ctl(Of Button)("butBrowse"))
        Assert.Equal(6, rows)
    End Sub

    'On the browse dialog: picks the storey's row, fills row 1 of a bar kind ("Level", "LevelL"),
    'enters its code and presses OK. Returns the code box.
    Private Shared Function AddBarOnDialog(ByVal f As Form, ByVal iStorey As Integer, ByVal sKind As String, ByVal sSteel As String, ByVal sBound As String, ByVal sCode As String) As Control
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = f.Controls.Find("cfgSectLib", True)(0)
        For r As Integer = 0 To grid.Rows.Count - 1
            If Val(grid.Rows(r).UserData) = iStorey Then grid.Row = r
        Next
        f.Controls.Find("txt" & sKind & "Steel1", True)(0).Text = sSteel
        f.Controls.Find("txt" & sKind & "Bound1", True)(0).Text = sBound
        Dim code As Control = f.Controls.Find("txt" & sKind & "Code1", True)(0)
        code.Text = sCode
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(code, {New KeyEventArgs(Keys.Enter)})
        CType(f.Controls.Find("butOk", True)(0), Button).PerformClick()
        Return code
    End Function

    'A bar added to storey 2 on the dialog's first tab is the storey's own once OK is pressed.
    <Fact> Public Sub BrowseDialogEditsAStoreysBars()
        Dim page As String = ""
        answers.Enqueue(Sub(f) page = AddBarOnDialog(f, 2, "Level", "2B10-200", "2000", "2001").Parent.Parent.Text)
        Click(Ctl(Of Button)("butBrowse"))
        Assert.Equal("水平通长筋", page)
        Assert.Equal("2001", Span(2).clsLevelSteel(1).sSteelCode)
        Assert.Equal(2000, Span(2).clsLevelSteel(1).lngBound)
        Assert.Equal(0, Span(1).clsLevelSteel.Count)
    End Sub

    <Fact> Public Sub ChooseSectionAndComputeFillsTheStoreys()
        answers.Enqueue(Sub(f)
                            Dim tv As TreeView = f.Controls.Find("tv_SelSectLib", True)(0)
                            tv.SelectedNode = tv.Nodes(0).Nodes(0).Nodes(0)
                            CType(f.Controls.Find("butOk", True)(0), Button).PerformClick()
                        End Sub)
        Click(Ctl(Of Button)("butSelSect"))
        Assert.Equal("GB_WALL_A", Span(3).sSectLibName)
        Dim ce As CompEditControl.ctlCompEdit = Ctl(Of CompEditControl.ctlCompEdit)("CtlCompEdit")
        SectInput(ce, "HD", "200")
        SectInput(ce, "SZ", "2B12-200")
        SectInput(ce, "SP", "2B10-200")
        Click(Ctl(Of Button)("butCountData"))
        Assert.Equal("2B12-200", Span(2).sLengthwaysSteel)
        Assert.Equal("2B10-200", Span(2).sLevelSteel)
        Assert.Equal(200, Span(2).lSpanH)
        Assert.True(Span(2).clsLevelSteel.Count > 0 And Span(2).clsLengwaysSteel.Count > 0)
        Span(2).lSpanH = 300
        Ctl(Of MenuItem)("ConMenCountType").PerformClick()
        Assert.Equal(200, Span(2).lSpanH)
        'The take-off: the section's own tie spec (LJ) gives a 拉筋 line; each horizontal bar position holds two bars, one a face.
        Ctl(Of MenuItem)("conMenCountSteel").PerformClick()
        Dim ties As cls_Steel = Nothing, iLevel As Integer
        For i As Integer = 0 To cls_ParentWall.clsWallSteel.Count() - 1
            Dim st As cls_Steel = cls_ParentWall.clsWallSteel.GetclsSteel(i)
            If st.sSteelName = "拉筋" Then ties = st
            If st.sSteelName = "水平筋" Then iLevel += st.iNum
        Next
        Assert.NotNull(ties)
        Assert.Equal(6, ties.sngDiameter)
        Dim bar As cls_SteelType = Span(2).clsLevelSteel(1)
        Assert.Equal(3 * 2 * Span(2).CountGJNum(bar.lngBound, bar.iSteelDis), iLevel)
    End Sub

    <Fact> Public Sub ClearSectionAndItsBars()
        wall.SetSpanDataToDlg(2)
        Span(2).sSectLibName = "GB_WALL_A"
        Span(2).clsLengwaysSteel.Add(1, New cls_SteelType)
        Dim board As Control = GetType(CompEditControl.ctlCompEdit).GetField("_CompDrawBoard", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Ctl(Of CompEditControl.ctlCompEdit)("CtlCompEdit"))
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(board, {EventArgs.Empty})
        Assert.Equal("", Span(2).sSectLibName)
        Assert.Equal(0, Span(2).clsLengwaysSteel.Count)
    End Sub

    <Fact> Public Sub RecomputeParameters()
        Span(2).sTopDaJieLen = "40*D"
        Ctl(Of MenuItem)("conMenCountPara").PerformClick()
        Assert.Equal(cls_ParentWall.sComDaJieLen, Span(2).sTopDaJieLen)
    End Sub

    'Enters a section input as the editor does: its text, then the control's clk_clsDyTxtEnter handler.
    Private Sub SectInput(ByVal ce As CompEditControl.ctlCompEdit, ByVal sName As String, ByVal sValue As String)
        ce.SetDyTextData(sName, sValue)
        GetType(WallControl).GetMethod("ctlCompEdit_clk_clsDyTxtEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wall, {sName, sValue})
    End Sub

    <Fact> Public Sub ExtractBars()
        For i As Integer = 1 To 3
            Span(i).sShuZhiFanWei = "4000"
            Span(i).iLevelDis = 400
            Span(i).iLengthwayDis = 400
        Next
        wall.clsWallInfor.CountWallSteelType()
        Dim raised As Integer
        AddHandler wall.clk_CountSteel, Sub(s) raised += 1
        Ctl(Of MenuItem)("conMenCountSteel").PerformClick()
        Assert.Equal(1, raised)
        Dim ties As cls_Steel = Nothing
        For i As Integer = 0 To cls_ParentWall.clsWallSteel.Count() - 1
            If cls_ParentWall.clsWallSteel.GetclsSteel(i).sSteelName = "拉筋" Then ties = cls_ParentWall.clsWallSteel.GetclsSteel(i)
        Next
        Assert.Equal("0003", ties.sSteelCode)
        Assert.Equal(8, ties.sngDiameter)
        Assert.Equal(500 - 2 * cls_ParentWall.iBaoHuCengDeep, ties.lLs("L1"))
        Assert.True(cls_ParentWall.clsWallSteel.Count() >= 3)
    End Sub
End Class
