Imports C1.Win.C1FlexGrid
Imports ClassGraphics.ClassGraphics

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The component editor's jobs, each through frmMain's own handlers, on a copy of the shipped
''' component library (GB_RECT_A_7.CLIB, GB_WALL_A_8.CLIB) given as the program's command line.
''' </summary>
Public Class ComponentEditorTests
    Implements IDisposable

    Private frm As CAD_Draw.frmMain
    Private sDir As String

    Public Sub New()
        sDir = UI.StartFolder()
        For Each sFile As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "CompLib"))
            File.Copy(sFile, Path.Combine(sDir, Path.GetFileName(sFile)))
        Next
        File.WriteAllText(Path.Combine(sDir, "L_1_0.CLIB"), "")
        CShared.blnChange = False
        frm = New CAD_Draw.frmMain
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CShared.blnChange = False
        UI.Set(frm, "blnChange", False)
        UI.Release(frm)
    End Sub

    Private Function Tree() As TreeView
        Return UI.Get(frm, "TVCompEdit")
    End Function

    Private Function Group(ByVal iTag As Integer) As TreeNode
        Return Tree().Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = iTag)
    End Function

    Private Sub SelectComp(ByVal iTag As Integer, ByVal sName As String)
        Tree().SelectedNode = Group(iTag).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = sName)
    End Sub

    Private Function Grid(ByVal sName As String) As C1FlexGrid
        Return UI.Get(frm, sName)
    End Function

    ''' <summary>Types a value into a grid cell of column 2 and raises the grid's AfterEdit.</summary>
    Private Sub EditCell(ByVal sGrid As String, ByVal iRow As Integer, ByVal sValue As String)
        Dim g As C1FlexGrid = Grid(sGrid)
        g.Row = iRow : g.Col = 2
        g.SetData(iRow, 2, sValue)
        UI.Call(frm, sGrid & "_AfterEdit", g, New RowColEventArgs(iRow, 2))
    End Sub

    Private Function Steels() As ListBox
        Return UI.Get(frm, "LBoxSteelCode")
    End Function

    Private Function LoadFile(ByVal sName As String) As ArrayList
        Using fs As FileStream = File.OpenRead(Path.Combine(sDir, sName))
            Return New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs)
        End Using
    End Function

    <Fact>
    Public Sub Start_ListsTheNineGroupsWithTheFolderComponents()
        Assert.Equal(9, Tree().Nodes(0).Nodes.Count)
        Assert.Equal("GB_RECT_A", Group(7).Nodes(0).Text)
        Assert.Equal("GB_WALL_A", Group(8).Nodes(0).Text)
        Assert.Equal("L_1", Group(0).Nodes(0).Text)
        Assert.Equal(0, Group(1).Nodes.Count)
    End Sub

    <Fact>
    Public Sub Open_ListsTheFolderChosenInFrmFileSearch()
        Dim sOther As String = UI.NewFolder()
        File.Copy(Path.Combine(sDir, "GB_WALL_A_8.CLIB"), Path.Combine(sOther, "W2_8.CLIB"))
        Using New Dialogs(sOther)
            UI.Call(frm, "MenOpen_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal("W2", Group(8).Nodes(0).Text)
        Assert.Equal(0, Group(7).Nodes.Count)
    End Sub

    <Fact>
    Public Sub NewComponent_IsCheckedAndItsFileMade()
        SelectComp(8, "GB_WALL_A")
        Tree().SelectedNode = Group(1)
        Using d As New Dialogs("gb_rect_a", "普通梁", "abc")
            UI.Tool(frm, "New")
            Assert.Contains("名称重复", d.Seen(1))
            Assert.Contains("系统保留名称", d.Seen(2))
        End Using
        Assert.Equal("ABC", Group(1).Nodes(0).Text)
        Assert.True(File.Exists(Path.Combine(sDir, "ABC_1.CLIB")))
        Assert.True(CType(UI.Get(frm, "Cad1"), Control).Enabled)
        ' The wall section opened before leaves neither its parameters nor its text indices.
        Assert.Equal("", LoadFile("ABC_1.CLIB").OfType(Of CompEditControl.clsWallCoutPara).Single().sWallDeepExp)
        Assert.Equal("", LoadFile("ABC_1.CLIB").OfType(Of CompEditControl.clsSectCoutPara).Single().sSectHookJMFanWeiExp)
        Assert.Equal(0, CShared.CurrentIndex)
    End Sub

    <Fact>
    Public Sub Select_ReadsNoFileHoldingAnotherType()
        Dim sOther As String = UI.NewFolder()
        Using fs As FileStream = File.Create(Path.Combine(sOther, "X_7.CLIB"))
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(fs, New ArrayList From {"Var=1.0", New Text.StringBuilder("x")})
        End Using
        Using d As New Dialogs(sOther, "OK")
            UI.Call(frm, "MenOpen_Click", frm, EventArgs.Empty)
            SelectComp(7, "X")
            Assert.Contains("StringBuilder", String.Join(" ", d.Seen))
        End Using
    End Sub

    <Fact>
    Public Sub Select_LoadsTheComponentAndAsksToSaveAChange()
        SelectComp(7, "GB_RECT_A")
        Assert.False(CShared.blnDrawState)
        Assert.Equal({"4002", "新钢筋"}, Steels().Items.Cast(Of String).ToArray())
        Assert.Equal({"", "B", "H", "GJ"}, CType(UI.Get(frm, "CBoxDyTxt"), ComboBox).Items.Cast(Of String).ToArray())
        Assert.Equal("500;500", Grid("cfg_HookPara").GetData(1, 2))
        Assert.Equal(3, CType(UI.Get(frm, "Cad1"), ClassGraphics.CAD).GetAllDynamicText().Length)
        EditCell("cfg_HookPara", 2, "H-800")
        Using d As New Dialogs("No")
            SelectComp(8, "GB_WALL_A")
            Assert.Contains("保存", d.Seen.Single())
        End Using
        Assert.Equal("HD", Grid("cfg_SectPara").GetData(1, 2))
    End Sub

    <Fact>
    Public Sub DynamicText_FollowsTheComboTheBoardAndTheGrid()
        SelectComp(7, "GB_RECT_A")
        Dim cbo As ComboBox = UI.Get(frm, "CBoxDyTxt")
        cbo.Text = "H"
        Assert.Equal("H", Grid("cfg_DyTxtEdit").GetData(1, 2))
        Dim txtB As CDynamicText = CType(UI.Get(frm, "Cad1"), ClassGraphics.CAD).GetAllDynamicText().First(Function(t) t.sName = "B")
        UI.Call(frm, "Cad1_cadDyTxt", txtB)
        Assert.Equal("B", cbo.Text)
        EditCell("cfg_DyTxtEdit", 1, "bw")
        Assert.Equal("BW", txtB.sName)
        Assert.Contains("BW", cbo.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SteelExpression_IsAddedCheckedPreviewedAndDeleted()
        SelectComp(7, "GB_RECT_A")
        Steels().SelectedIndex = 1
        Using d As New Dialogs("OK")
            EditCell("cfg_SteelExp", 1, "9999")
            Assert.Single(d.Seen)
        End Using
        EditCell("cfg_SteelExp", 1, "0001")
        Assert.Equal("0001", CType(UI.Get(frm, "ctlSteel"), SteelProject.SteelControl).CSteel.SteelsCode)
        EditCell("cfg_SteelExp", 10, "B-50")
        Assert.Equal({"4002", "0001", "新钢筋"}, Steels().Items.Cast(Of String).ToArray())
        Steels().SelectedIndex = 0
        Steels().SelectedIndex = 1
        Assert.Equal("B-50", Grid("cfg_SteelExp").GetData(10, 2))
        Using New Dialogs("Yes")
            UI.Call(frm, "conMenDelSteel_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal({"4002", "新钢筋"}, Steels().Items.Cast(Of String).ToArray())
    End Sub

    <Fact>
    Public Sub Parameters_OfWallAndHookSectionsAreSaved()
        SelectComp(8, "GB_WALL_A")
        EditCell("cfg_SectPara", 2, "WALLL-100")
        UI.Tool(frm, "Save")
        SelectComp(7, "GB_RECT_A")
        EditCell("cfg_HookPara", 5, "2")
        UI.Call(frm, "MenSave_Click", frm, EventArgs.Empty)
        Assert.Equal("WALLL-100", LoadFile("GB_WALL_A_8.CLIB").OfType(Of CompEditControl.clsWallCoutPara).Single().sTongLenExp)
        Assert.Equal("2", LoadFile("GB_RECT_A_7.CLIB").OfType(Of CompEditControl.clsSectCoutPara).Single().sAppendHookNum)
    End Sub

    <Fact>
    Public Sub Save_DrawingLoadsBackTheSame()
        SelectComp(7, "GB_RECT_A")
        Dim cad As ClassGraphics.CAD = UI.Get(frm, "Cad1")
        cad.GetAllElements().Add(New CLine(New PointF(10, 10), New PointF(200, 10)))
        UI.Tool(frm, "Save")
        SelectComp(8, "GB_WALL_A")
        SelectComp(7, "GB_RECT_A")
        Assert.Single(cad.GetAllLine())
        Assert.Equal(3, cad.GetAllDynamicText().Length)
        ' Saved again without the line, the shorter file keeps no bytes of the longer one.
        cad.GetAllElements().Remove(cad.GetAllElements().OfType(Of CLine).Single())
        UI.Tool(frm, "Save")
        Using fs As FileStream = File.OpenRead(Path.Combine(sDir, "GB_RECT_A_7.CLIB"))
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs)
            Assert.Equal(fs.Length, fs.Position)
        End Using
    End Sub

    <Fact>
    Public Sub FileCommands_SaveAsCopyPasteAndDeleteFollowInTheFolder()
        SelectComp(7, "GB_RECT_A")
        Using New Dialogs("RECT2")
            UI.Call(frm, "conMenAsSaveComp_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal(File.ReadAllBytes(Path.Combine(sDir, "GB_RECT_A_7.CLIB")), File.ReadAllBytes(Path.Combine(sDir, "RECT2_7.CLIB")))
        UI.Call(frm, "conMenCopy_Click", frm, EventArgs.Empty)
        Tree().SelectedNode = Group(2)
        Using New Dialogs("COL1")
            UI.Call(frm, "conMenPlast_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal("COL1", Group(2).Nodes(0).Text)
        Assert.Equal({"4002", "新钢筋"}, Steels().Items.Cast(Of String).ToArray())
        Using New Dialogs("Yes")
            UI.Tool(frm, "Del")
        End Using
        Assert.False(File.Exists(Path.Combine(sDir, "COL1_2.CLIB")))
        Assert.Equal(0, Group(2).Nodes.Count)
    End Sub

    <Fact>
    Public Sub Count_ListsTheBarsOnTheResultsTab()
        SelectComp(7, "GB_RECT_A")
        Dim tabs As TabControl = UI.Get(frm, "TabControl3")
        tabs.SelectedIndex = 1
        Dim ctl As CompEditControl.ctlCompEdit = UI.Get(frm, "CtlCompEdit")
        ctl.SetDyTextData("B", "400") : ctl.SetDyTextData("H", "600") : ctl.SetDyTextData("GJ", "A8-100/200")
        UI.Call(ctl, "conMenCountSteel_Click", ctl, EventArgs.Empty)
        tabs.SelectedIndex = 2
        Dim grid As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid = UI.Get(frm, "MGridSteel")
        Assert.Equal("4002", grid.get_TextMatrix(2, 3))
        Assert.Equal("1610", grid.get_TextMatrix(2, 20))
        Assert.True(CType(UI.Get(frm, "SteelControl2"), Control).Visible)
        grid.TopRow = 3
        Assert.False(CType(UI.Get(frm, "SteelControl2"), Control).Visible)
        tabs.SelectedIndex = 1
        ctl.SetDyTextData("B", "300") : ctl.SetDyTextData("H", "600") : ctl.SetDyTextData("GJ", "A8-100/200")
        UI.Tool(frm, "Count")
        tabs.SelectedIndex = 2
        Assert.Equal("1510", grid.get_TextMatrix(2, 20))
    End Sub

    <Fact>
    Public Sub View_HidesPanesSetsGridLinesAndExitAsksToSave()
        SelectComp(7, "GB_RECT_A")
        UI.Call(frm, "MenuCompHide_Click", frm, EventArgs.Empty)
        UI.Call(frm, "MenExpHide_Click", frm, EventArgs.Empty)
        Assert.False(CType(UI.Get(frm, "TabControl1"), Control).Visible)
        Assert.False(CType(UI.Get(frm, "CtlTabPareExp"), Control).Visible)
        Using d As New Dialogs("Cancel")
            UI.Call(frm, "MenSetGird_Click", frm, EventArgs.Empty)
            Assert.Single(d.Seen)
        End Using
        EditCell("cfg_HookPara", 5, "3")
        Using d As New Dialogs("Yes")
            UI.Detach()
            UI.Call(frm, "MenAsSave_Click", frm, EventArgs.Empty)
            Assert.Contains("入库", d.Seen.Single())
        End Using
        Assert.Equal("3", LoadFile("GB_RECT_A_7.CLIB").OfType(Of CompEditControl.clsSectCoutPara).Single().sAppendHookNum)
    End Sub
End Class
