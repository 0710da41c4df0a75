Imports SteelProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The rebar-shape editor's jobs, each through frmMain's own handlers, on folders of .SLIB files.
''' </summary>
Public Class ShapeEditorTests
    Implements IDisposable

    Private frm As CAD_Draw.frmMain
    Private sDir As String

    ''' <summary>Writes a shape with one line and its L1 label, as the editor's library holds it.</summary>
    Private Shared Sub WriteShape(ByVal sFolder As String, ByVal sCode As String, ByVal sGeo As String)
        Dim clsLib As New CSteelLib
        Dim clsInfo As New CLineTxtInfo With {.sCode = sCode, .sGeoFormula = sGeo, .sActFormula = sGeo & "+Z3", .iLineNo = 1, .iTextNo = 1}
        clsInfo.CLines.Add(New CLine With {.iFlag = 1, .lX1 = -500, .lY1 = 0, .lX2 = 500, .lY2 = 0})
        clsInfo.CTexts.Add(New CText With {.sText = "L1", .lX = 0, .lY = -100})
        clsLib.CLTInfos.Add(sCode, clsInfo)
        clsLib.WriteSteelLib(sFolder)
    End Sub

    ''' <summary>Starts the editor as its command line does, on a folder holding 2001 and 1001.</summary>
    Public Sub New()
        sDir = UI.StartFolder()
        WriteShape(sDir, "2001", "L1")
        WriteShape(sDir, "1001", "L1+100")
        ClassGraphics.ClassGraphics.CShared.blnChange = False
        frm = New CAD_Draw.frmMain
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClassGraphics.ClassGraphics.CShared.blnChange = False
        UI.Release(frm)
    End Sub

    Private Function Group(ByVal iBends As Integer) As TreeNode
        Return CType(UI.Get(frm, "TVSteelCode"), TreeView).Nodes(0).Nodes(iBends)
    End Function

    Private Sub SelectCode(ByVal sCode As String)
        Dim node As TreeNode = Group(CInt(sCode.Substring(0, 1))).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = sCode)
        CType(UI.Get(frm, "TVSteelCode"), TreeView).SelectedNode = node
    End Sub

    Private Function Formula(ByVal iRow As Integer) As String
        Return CType(UI.Get(frm, "cfg_SteelPara"), C1.Win.C1FlexGrid.C1FlexGrid).Rows(iRow)(1) & ""
    End Function

    Private Sub EditFormula(ByVal iRow As Integer, ByVal sText As String)
        CType(UI.Get(frm, "cfg_SteelPara"), C1.Win.C1FlexGrid.C1FlexGrid).Rows(iRow)(1) = sText
        UI.Call(frm, "cfg_SteelPara_AfterEdit", frm, New C1.Win.C1FlexGrid.RowColEventArgs(iRow, 1))
    End Sub

    Private Function Board() As ClassGraphics.CAD
        Return UI.Get(frm, "Cad1")
    End Function

    <Fact>
    Public Sub Start_ListsTheFolderCodesByBends()
        Assert.Equal(10, CType(UI.Get(frm, "TVSteelCode"), TreeView).Nodes(0).Nodes.Count)
        Assert.Equal("2001", Group(2).Nodes(0).Text)
        Assert.Equal("1001", Group(1).Nodes(0).Text)
        Assert.Equal(0, Group(3).Nodes.Count)
    End Sub

    <Fact>
    Public Sub Open_LoadsTheFolderChosenInFrmFileSearch()
        Dim sOther As String = UI.NewFolder()
        WriteShape(sOther, "3001", "L1*3")
        Using New Dialogs(sOther)
            UI.Call(frm, "MenOpen_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal("3001", Group(3).Nodes(0).Text)
        Assert.Equal(0, Group(2).Nodes.Count)
    End Sub

    <Fact>
    Public Sub Select_DrawsTheShapeAndKeepsTheEditsOfThePrevious()
        SelectCode("2001")
        Assert.Single(Board().GetAllLine())
        Assert.Equal("L1", Board().GetAllDynamicText()(0).Content)
        Assert.Equal("L1", Formula(0))
        Assert.Equal("L1+Z3", Formula(1))
        EditFormula(0, "l1*2")
        SelectCode("1001")
        Assert.Equal("L1+100", Formula(0))
        SelectCode("2001")
        Assert.Equal("L1*2", Formula(0))
    End Sub

    <Fact>
    Public Sub EmptyFormula_IsRefused()
        SelectCode("2001")
        Using d As New Dialogs("OK")
            EditFormula(1, "")
            Assert.Contains("钢筋公式不能为空", d.Seen.Single())
        End Using
        Assert.False(ClassGraphics.ClassGraphics.CShared.blnChange)
    End Sub

    <Fact>
    Public Sub NewCode_IsCheckedAndAddedToItsGroup()
        Using d As New Dialogs("A001", "OK", "20011", "OK", "2001", "OK", "3002")
            UI.Tool(frm, "New")
            Assert.Contains("必须以数字", d.Seen(1))
            Assert.Contains("长度必须为4位", d.Seen(3))
            Assert.Contains("已经存在", d.Seen(5))
        End Using
        Assert.Equal("3002", Group(3).Nodes(0).Text)
        Assert.True(CForebearClass.CSteelLib.CLTInfos.Contains("3002"))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheCodeAndItsFile()
        SelectCode("1001")
        Using New Dialogs("Yes")
            UI.Tool(frm, "Del")
        End Using
        Assert.Equal(0, Group(1).Nodes.Count)
        Assert.False(File.Exists(Path.Combine(sDir, "1001.SLIB")))
    End Sub

    <Fact>
    Public Sub Save_WritesEveryCodeThatReadsBackIn006AndInANewStart()
        SelectCode("2001")
        Board().GetAllElements().Add(New ClassGraphics.ClassGraphics.CLine With {.StartP = New PointF(10, 10), .EndP = New PointF(10, 90), .LineWidth = 1})
        EditFormula(0, "L1+L2")
        UI.Tool(frm, "Save")
        Dim clsLib As New CSteelLib
        clsLib.LoadSteelLib(sDir & Path.DirectorySeparatorChar)
        Dim clsInfo As CLineTxtInfo = clsLib.CLTInfos("2001")
        Assert.Equal(2, clsInfo.CLines.Count)
        Assert.Equal(11, CType(clsInfo.CLines(1), CLine).iFlag)
        Assert.Equal("L1+L2", clsInfo.sGeoFormula)
        UI.Release(frm)
        frm = New CAD_Draw.frmMain
        SelectCode("2001")
        Assert.Equal(2, Board().GetAllLine().Length)
    End Sub

    <Fact>
    Public Sub NoLibrary_SaveWritesNothingAndNewAddsNothing()
        ' As after a start with no argument: the program's library as made, no folder opened.
        CForebearClass.CSteelLib = New CSteelLib
        UI.Set(frm, "sCurSteelLibDir", "")
        UI.Set(frm, "m_strCurrSteelCode", "")
        Using d As New Dialogs("3002")
            UI.Tool(frm, "Save")
            UI.Tool(frm, "New")
            Assert.Empty(d.Seen)
        End Using
        Assert.Empty(Directory.GetFiles(Environment.CurrentDirectory, "*.SLIB"))
    End Sub

    <Fact>
    Public Sub ViewAndSave_KeepTheShippedArcs()
        Dim sShipped As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SteelLib")
        Dim sLib As String = UI.NewFolder()
        For Each sFile As String In Directory.GetFiles(sShipped)
            File.Copy(sFile, Path.Combine(sLib, Path.GetFileName(sFile)))
        Next
        Using New Dialogs(sLib)
            UI.Call(frm, "MenOpen_Click", frm, EventArgs.Empty)
        End Using
        SelectCode("0004")
        SelectCode("2001")
        UI.Tool(frm, "Save")
        Dim arcs As Func(Of String, String) = Function(sDir)
                                                  Dim clsLib As New CSteelLib
                                                  clsLib.LoadSteelLib(sDir)
                                                  Return String.Join(" ", CType(clsLib.CLTInfos("0004"), CLineTxtInfo).CLines.Cast(Of CLine).Where(Function(l) l.iFlag = 2).Select(Function(l) l.lX1 & "," & l.lY1 & "," & l.lX2 & "," & l.lY2).OrderBy(Function(a) a))
                                              End Function
        Assert.Equal(arcs(sShipped), arcs(sLib))
    End Sub

    <Fact>
    Public Sub Open_ReadsNoShapeFileHoldingAnotherType()
        Dim sLib As String = UI.NewFolder()
        Using fs As FileStream = File.Create(Path.Combine(sLib, "9001.SLIB"))
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(fs, New ArrayList From {"Var=1.0", New CLineTxtInfo With {.sCode = "9001"}, New Text.StringBuilder("x")})
        End Using
        Using d As New Dialogs(sLib, "OK")
            UI.Call(frm, "MenOpen_Click", frm, EventArgs.Empty)
            Assert.Contains("StringBuilder", String.Join(" ", d.Seen))
        End Using
        Assert.False(CForebearClass.CSteelLib.CLTInfos.Contains("9001"))
    End Sub

    <Fact>
    Public Sub GridLines_OpenTheBoardGridDialog()
        Using d As New Dialogs("Cancel")
            UI.Call(frm, "MenSetGirdLine_Click", frm, EventArgs.Empty)
            Assert.Single(d.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub Exit_AsksToSaveTheChanges()
        SelectCode("2001")
        EditFormula(0, "L1*5")
        Using d As New Dialogs("Yes")
            UI.Detach()
            UI.Tool(frm, "Exit")
            Assert.Contains("入库", d.Seen.Single())
        End Using
        Dim clsLib As New CSteelLib
        clsLib.LoadSteelLib(sDir & Path.DirectorySeparatorChar)
        Assert.Equal("L1*5", CType(clsLib.CLTInfos("2001"), CLineTxtInfo).sGeoFormula)
    End Sub
End Class
