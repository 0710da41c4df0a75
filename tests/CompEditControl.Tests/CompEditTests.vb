Imports ClassGraphics.ClassGraphics
Imports CompEditControl

'The jobs of ctlCompEdit on a form, as 004's debug tab holds it, with a component file saved the way 004 saves one.
Public Class CompEditTests
    Implements IDisposable

    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "ce" & Guid.NewGuid.ToString("N"))
    Private ReadOnly frm As New Form With {.Width = 700, .Height = 560}
    Private ReadOnly ctl As New ctlCompEdit With {.Dock = DockStyle.Fill, .iEditFlag = 1}
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly tmr As New Timer With {.Interval = 100}
    Private lastDialog As Form

    Public Sub New()
        IO.Directory.CreateDirectory(dir)
        SteelProject.CForebearClass.CSteelLib.LoadSteelLib(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SteelLib") & "/")
        frm.Controls.Add(ctl)
        frm.Show()
        AddHandler tmr.Tick, AddressOf AnswerDialog
        tmr.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        frm.Close()
        IO.Directory.Delete(dir, True)
    End Sub

    'Answers the next modal dialog (MsgBox, InputBox, FrmInitData, Frm_SelSectLib) with the queued action.
    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f IsNot lastDialog AndAlso f.Visible AndAlso answers.Count > 0 Then
                lastDialog = f
                answers.Dequeue()(f)
                Exit For
            End If
        Next
    End Sub

    Private Sub Answer(ByVal act As Action(Of Form))
        answers.Enqueue(act)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal sName As String) As T
        Return CType(parent.Controls.Find(sName, True)(0), T)
    End Function

    Private Shared Sub Press(ByVal f As Form, ByVal sText As String)
        For Each b As Button In AllButtons(f)
            If b.Text = sText Then b.PerformClick() : Exit Sub
        Next
    End Sub

    Private Shared Function AllButtons(ByVal c As Control) As List(Of Button)
        Dim l As New List(Of Button)
        For Each ch As Control In c.Controls
            If TypeOf ch Is Button Then l.Add(ch)
            l.AddRange(AllButtons(ch))
        Next
        Return l
    End Function

    Private Function Dy(ByVal sName As String) As CDynamicText
        For Each t As CDynamicText In ctl.GetDynamicArrayList()
            If t.sName = sName Then Return t
        Next
        Return Nothing
    End Function

    'Clicks the dynamic text on the board, types the value and presses Enter.
    Private Sub EnterValue(ByVal sName As String, ByVal sValue As String)
        Dim board As Control = ctl.Controls("CompDrawBoard")
        Dim t As CDynamicText = Dy(sName)
        Dim onMouseUp = GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onMouseUp.Invoke(board, {New MouseEventArgs(MouseButtons.Left, 1, CInt(t.BackRect.X + 12), CInt(t.BackRect.Y + 8), 0)})
        CType(ctl.Controls("txtCompEdit"), TextBox).Text = sValue
        ctl.txtCompEdit_Enter(New KeyEventArgs(Keys.Enter))
    End Sub

    Private Function Load(Optional ByVal sect As CElement = Nothing) As String
        Dim sFile As String = MakeComp(IO.Path.Combine(dir, "comp_0.CLIB"), sect)
        ctl.ShowCompDebug(sFile)
        Return sFile
    End Function

    <Fact> Public Sub ShowCompDebug_DrawsTheComponentWithItsInitialValues()
        Load()
        Assert.Equal(4, CShared.NormalElements.Count)
        Assert.Equal("8C12-150/200+4A6.5", Dy("ZJ").sDebugText)
        Dim bmp As New Bitmap(500, 300)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Black)
            CShared.DrawAll(g)
        End Using
        Assert.NotEqual(Color.Black.ToArgb, bmp.GetPixel(20, 100).ToArgb)
    End Sub

    <Fact> Public Sub ShowCompDebug_ReadsNoFileHoldingAnotherType()
        Dim sFile As String = MakeComp(IO.Path.Combine(dir, "comp_0.CLIB"), New Text.StringBuilder("x"))
        Answer(Sub(f) f.DialogResult = DialogResult.OK)
        ctl.ShowCompDebug(sFile)
        Assert.Empty(CShared.NormalElements)
    End Sub

    <Fact> Public Sub EnterOnDynamicText_StoresTheCheckedValueAndOpensTheNext()
        Load()
        Dim entered As New List(Of String)
        AddHandler ctl.clk_clsDyTxtEnter, Sub(n As String, v As Object) entered.Add(n & "=" & v)
        EnterValue("H", "2*1500+600")
        Assert.Equal("8C12-150/200+4A6.5", CType(ctl.Controls("txtCompEdit"), TextBox).Text)
        EnterValue("ZJ", "8c12-150/200+4a6.5")
        ' A count before grade D is read as digits, not as an exponent.
        EnterValue("ZJ", "8d12-150/200")
        Assert.Equal({"H=2*1500+600", "ZJ=8C12-150/200+4A6.5", "ZJ=8D12-150/200"}, entered.ToArray)
        Dim sSpec As String = "8d12-200"
        Assert.True(New SectEditType().blnCheckSteelData(sSpec))
        Assert.Equal("8D12-200", sSpec)
    End Sub

    <Fact> Public Sub EnterOnDynamicText_RefusesBadValuesWithAMessage()
        Load()
        For Each sBad As String In {"H:5-5", "ZJ:8C13-150", "ZJ:8C12-200/150"}
            Answer(Sub(f) f.DialogResult = DialogResult.OK)
            EnterValue(sBad.Split(":")(0), sBad.Split(":")(1))
            Assert.Equal(0, answers.Count)
        Next
        Assert.Equal("3000", Dy("H").sDebugText)
        Assert.Equal("8C12-150/200+4A6.5", Dy("ZJ").sDebugText)
    End Sub

    'An empty bar spec, alone or after a "+", gets its message and is refused; a blank one is refused and kept as typed.
    <Fact> Public Sub SteelSpecChecks_RefuseEmptySpecs()
        For i As Integer = 1 To 3
            Answer(Sub(f) f.DialogResult = DialogResult.OK)
        Next
        Assert.False(ctl.blnSteelDataFormat(""))
        Assert.False(New SectEditType().blnSteelDataFormat(" "))
        Assert.False(ctl.SectEditTypeB.blnCheckSteelData("A10-100/200+"))
        Assert.Equal(0, answers.Count)
        Dim sBlank As String = " "
        Assert.False(ctl.SectEditTypeB.blnCheckSteelData(sBlank))
        Assert.Equal(" ", sBlank)
    End Sub

    <Fact> Public Sub DataGroups_SaveGetAndDeleteAreKeptInTheFile()
        Dim sFile As String = Load()
        Dim menu As Menu.MenuItemCollection = ctl.ContextMenu.MenuItems
        EnterValue("H", "4000")
        Answer(Sub(f)
                   f.Controls.OfType(Of TextBox)().First.Text = "G1"
                   Press(f, "OK")
               End Sub)
        menu(5).PerformClick()                                  '保存数据组为...
        EnterValue("H", "5000")
        Answer(Sub(f) f.DialogResult = DialogResult.OK)
        menu(4).PerformClick()                                  '保存数据组为初始值
        Answer(Sub(f)
                   Find(Of ListBox)(f, "LBoxInitData").SelectedIndex = 0
                   Press(f, "确定")
               End Sub)
        menu(0).PerformClick()                                  '获取数据组
        Assert.Equal("4000", Dy("H").sDebugText)

        ctl.ShowCompDebug(sFile)
        Assert.Equal("5000", Dy("H").sDebugText)
        Assert.True(Dy("H").arrInitData.Contains("G1"))
        Answer(Sub(f)
                   Find(Of ListBox)(f, "LBoxInitData").SelectedIndex = 0
                   Press(f, "删除")
                   Press(f, "确定")
               End Sub)
        menu(7).PerformClick()                                  '删除数据组
        ctl.ShowCompDebug(sFile)
        Assert.False(Dy("H").arrInitData.Contains("G1"))
    End Sub

    <Fact> Public Sub CountSteelData_GivesOneEntryPerBarSpecWithLengthsAndWeights()
        Load()
        ctl.SetSYSBaoHuCeng(25)
        ctl.SetSYSHuNiTu(30)
        ctl.SetSYSFloorH(2800)
        CType(ctl.arrSteelExp(0), clsSteelExp).sL4Exp = "SYSFLOORH-100"
        ctl.CountSteelData()
        Assert.Equal(2, ctl.arrSteelExpData.Count)
        Dim r1 As clsSteelData = CType(ctl.arrSteelExpData(0), clsSteelExpData).arrSteelData(0)
        Dim r2 As clsSteelData = CType(ctl.arrSteelExpData(1), clsSteelExpData).arrSteelData(0)
        Assert.Equal({8, 3, 2950, 120, 492, 2700, 3070}, {r1.iSteelNum, r1.iSteelGrade, r1.lngL1, r1.lngL2, r1.lngL3, r1.lngL4, r1.lGeoLeng})
        Assert.Equal(150, CType(ctl.arrSteelExpData(0), clsSteelExpData).iSteelJ)
        Assert.Equal(6.5F, r2.sngSteelDia)
        Assert.InRange(r1.sngGeoWeight, 2.72F, 2.73F)
        Assert.Equal(3200, ctl.clsParaValue.lngWallDeep)
    End Sub

    <Fact> Public Sub CountSteelData_TakesTheBarOfEachSpecInsideSqrt()
        Load()
        CType(ctl.arrSteelExp(0), clsSteelExp).sL2Exp = "SQRT(ZJ.D*ZJ.D)*10"
        ctl.CountSteelData()
        Assert.Equal({120L, 65L}, ctl.arrSteelExpData.Cast(Of clsSteelExpData).Select(Function(d) CType(d.arrSteelData(0), clsSteelData).lngL2).ToArray)
    End Sub

    <Fact> Public Sub CountSteelData_SplitsGroupsWithTheirLengthSteps()
        MakeComp(IO.Path.Combine(dir, "x.CLIB"))
        Dim d As New clsSteelExpData With {.sSteelCode = "1001", .iSteelTotal = 5, .iSteelGroup = 2, .iSteelGrade = 2, .sngSteelDia = 10, .lngL1Leng = 1000, .lngL1dx = 100}
        d.CountSteelData(New SteelProject.SteelControl)
        Assert.Equal({2, 2, 1}, d.arrSteelData.Cast(Of clsSteelData).Select(Function(r) r.iSteelNum).ToArray)
        Assert.Equal({1000L, 1100L, 1200L}, d.arrSteelData.Cast(Of clsSteelData).Select(Function(r) r.lGeoLeng).ToArray)
    End Sub

    <Theory, InlineData("A"), InlineData("B")>
    Public Sub SectionType_ChosenSectionStirrupsReachArrSteelExpData(ByVal sType As String)
        Dim sLib As String = IO.Path.Combine(dir, "CompLib") & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(sLib)
        MakeComp(sLib & "KZ_RECT_A1_7.CLIB", Nothing, "4A10-100/200", "3001")
        If sType = "A" Then Load(New CSectRectangleA(New PointF(150, 150), New PointF(600, 370))) Else Load(New CSectRectangleB(New PointF(150, 150), New PointF(600, 370)))
        ctl.sLibDir = sLib
        Dim sect As Control = IIf(sType = "A", ctl.SectEditTypeA, ctl.SectEditTypeB)
        Assert.True(sect.Visible)
        Answer(Sub(f)
                   Dim tv As TreeView = Find(Of TreeView)(f, "tv_SelSectLib")
                   tv.SelectedNode = tv.Nodes(0).Nodes(0)
                   Press(f, "确定")
               End Sub)
        Find(Of Button)(sect, "ButSelHookLib").PerformClick()
        Find(Of Button)(sect, "ButCountHook").PerformClick()
        Assert.Equal("A10-100/200", Find(Of TextBox)(sect, IIf(sType = "A", "TBoxHookSteel", "TBoxHookSteel1")).Text)
        ctl.CountSteelData()
        Dim hook As clsSteelExpData = ctl.arrSteelExpData(2)
        '4 stirrups a section: 6 + 6 in the two 500 dense ranges, 11 in the 2000 range, 1 appended
        Assert.Equal({"3001", "96", "10"}, {hook.sSteelCode, CStr(CType(hook.arrSteelData(0), clsSteelData).iSteelNum), CStr(hook.sngSteelDia)})
    End Sub

    <Fact> Public Sub SectionTypeA_CommonSpecWithTwoPartsTakesTheFirst()
        Dim sLib As String = IO.Path.Combine(dir, "CompLib") & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(sLib)
        MakeComp(sLib & "KZ_RECT_A1_7.CLIB", Nothing, "4A10-100/200", "3001")
        Load(New CSectRectangleA(New PointF(150, 150), New PointF(600, 370)))
        ctl.sLibDir = sLib
        Answer(Sub(f)
                   Dim tv As TreeView = Find(Of TreeView)(f, "tv_SelSectLib")
                   tv.SelectedNode = tv.Nodes(0).Nodes(0)
                   Press(f, "确定")
               End Sub)
        Find(Of Button)(ctl.SectEditTypeA, "ButSelHookLib").PerformClick()
        Find(Of Button)(ctl.SectEditTypeA, "ButCountHook").PerformClick()
        Dim tb As TextBox = Find(Of TextBox)(ctl.SectEditTypeA, "TBoxHookSteel")
        tb.Text = "A8-100/200+A10-150"
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, {New KeyEventArgs(Keys.Enter)})
        ctl.CountSteelData()
        Dim hook As clsSteelExpData = ctl.arrSteelExpData(2)
        Assert.Equal({"96", "8"}, {CStr(CType(hook.arrSteelData(0), clsSteelData).iSteelNum), CStr(hook.sngSteelDia)})
    End Sub
End Class
