' Host example for 012's WallControl: the host program is not in the files, so this form does
' its part only: it loads the shape library, builds a wall of three storeys, holds the control
' and, on clk_CountSteel, prints the bar list that the control has counted.
Public Class WallForm
    Inherits Form

    Private WithEvents Wall As New WallControl

    Public Sub New()
        Text = "WallExample"
        Size = New Size(1100, 760)
        CForebearClass.CSteelLib.LoadRouW()
        CForebearClass.CSteelLib.LoadSteelLib(IO.Path.Combine(Application.StartupPath, "SteelLib") & "/")
        Wall.clsWallInfor = New cls_Wall
        Dim iNo As Integer
        For iNo = 1 To 3
            Wall.clsWallInfor.clsWallSpans.Add(iNo, NewStorey(iNo))
        Next
        cls_ParentWall.iSpanNos = 3
        Wall.clsWallInfor.CountWallSteelType()
        Wall.Dock = DockStyle.Fill
        Controls.Add(Wall)
        Wall.PicDef()
        Wall.SetSpanDataToDlg(0)
    End Sub

    ' Storey 1 stands on a foundation (Basement), storey 3 is the roof (HeChi).
    Private Function NewStorey(ByVal iNo As Integer) As cls_WallSpan
        Dim span As New cls_WallSpan
        span.InitSpanData()
        span.iSpanNo = iNo
        span.iDownNodeType = IIf(iNo = 1, e_NodeType.Basement, e_NodeType.Still)
        span.iTopNodeType = IIf(iNo = 3, e_NodeType.HeChi, e_NodeType.Still)
        span.sLaSteel = "A8"
        span.iLevelDis = 400
        span.iLengthwayDis = 400
        span.sShuZhiFanWei = "4000"
        Return span
    End Function

    Private Sub Wall_clk_CountSteel(ByVal sender As Object) Handles Wall.clk_CountSteel
        Dim i As Integer, j As Integer, steel As cls_Steel, lens As String
        For i = 0 To cls_ParentWall.clsWallSteel.Count() - 1
            steel = cls_ParentWall.clsWallSteel.GetclsSteel(i)
            lens = ""
            For j = 1 To 9
                lens &= " " & steel.lLs("L" & j)
            Next
            Console.WriteLine("{0} {1} grade {2} dia {3} count {4} L1..L9:{5}", steel.sSteelName, steel.sSteelCode, steel.iGrade, steel.sngDiameter, steel.iNum, lens)
        Next
    End Sub

    <STAThread()> Public Shared Sub Main()
        Application.Run(New WallForm)
    End Sub
End Class
