' Host example for 003's ColumControl: the host program is not in the files, so this form does
' its part only: it loads the shape library, builds a column of three storeys, holds the control
' and, on clk_CountSteel, prints the bar list that the control has counted.
Public Class ColumForm
    Inherits Form

    Private WithEvents Colum As New ColumControl

    Public Sub New()
        Text = "ColumExample"
        Size = New Size(1100, 760)
        SteelProject.CForebearClass.CSteelLib.LoadRouW()
        SteelProject.CForebearClass.CSteelLib.LoadSteelLib(IO.Path.Combine(Application.StartupPath, "SteelLib") & "/")
        Dim iNo As Integer
        For iNo = 1 To 3
            Colum.clsColumInfor.clsColumSpans.Add(iNo, NewStorey(iNo))
        Next
        cls_ParentColum.iSpanNos = 3
        Colum.clsColumInfor.blnDrawDefault = False
        Colum.clsColumInfor.sngDrawScale = 0.05
        Colum.Dock = DockStyle.Fill
        Controls.Add(Colum)
        Colum.PicDef()
        Colum.SetSpanDataToDlg(0)
    End Sub

    ' Storey 1 stands on a foundation (bottom type 5), storey 3 is the roof (top type 4).
    Private Function NewStorey(ByVal iNo As Integer) As cls_ColumSpan
        Dim span As New cls_ColumSpan
        span.iSpanNo = iNo
        span.iDownNodeType = IIf(iNo = 1, 5, 1)
        span.iTopNodeType = IIf(iNo = 3, 4, 1)
        span.lSpanW = 600
        span.lSpanH = 500
        span.lSpanLen = 3600
        span.lTopBoardH = 120
        span.lDownBoardH = IIf(iNo = 1, 1000, 120)
        span.iHookGrade = 1
        span.sngHookDiameter = 8
        span.lHookJMDis = 100
        span.lHookDis = 200
        span.sCornerSteel = "4B25"
        span.sBSteel = "2B20"
        span.sHSteel = "2B20"
        Return span
    End Function

    Private Sub Colum_clk_CountSteel(ByVal sender As Object) Handles Colum.clk_CountSteel
        Dim i As Integer, j As Integer, steel As cls_Steel, lens As String
        For i = 0 To cls_ParentColum.clsColumSteel.Count() - 1
            steel = cls_ParentColum.clsColumSteel.GetclsSteel(i)
            lens = ""
            For j = 1 To 9
                lens &= " " & steel.lLs("L" & j)
            Next
            Console.WriteLine("{0} {1} grade {2} dia {3} count {4} L1..L9:{5}", steel.sSteelName, steel.sSteelCode, steel.iGrade, steel.sngDiameter, steel.iNum, lens)
        Next
    End Sub

    <STAThread()> Public Shared Sub Main()
        Application.Run(New ColumForm)
    End Sub
End Class
