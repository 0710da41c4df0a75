' Host example for 002's BeamControl: the host program is not in the files, so this form does
' its part only: it holds the control with three spans and, on clk_CountSteel, counts the bars
' and prints them. It loads the shape library from SteelLib beside the program (006's CSteelLib).
Public Class BeamForm
    Inherits Form

    Private WithEvents Beam As New BeamControl

    Public Sub New()
        Text = "BeamExample"
        Size = New Size(1100, 760)
        CForebearClass.CSteelLib.LoadSteelLib(IO.Path.Combine(Application.StartupPath, "SteelLib") & "/")
        For i As Integer = 1 To 3
            Dim span As New BeamSpanClass
            span.iSpanID = i
            span.InitSpanData()
            Beam.clsBeamInfor.clsBeamSpans.Add(i, span)
        Next
        Beam.clsBeamInfor.iBeamSpans = 3
        Beam.clsBeamInfor.sngDrawScale = 1
        Beam.Dock = DockStyle.Fill
        Controls.Add(Beam)
        Beam.Refurbish()
    End Sub

    Private Sub Beam_clk_CountSteel(ByVal sender As Object) Handles Beam.clk_CountSteel
        Beam.CountBeamSteel()
        Dim steels As cls_BeamSteel = Beam.clsBeamInfor.clsBeamSteel
        ' The beam's bars, then those added on the 附加筋 tab.
        Dim all As New List(Of SteelClass)
        For i As Integer = 0 To steels.Count() - 1
            all.Add(steels.GetclsSteel(i))
        Next
        all.AddRange(Beam.clsBeamInfor.clsAppendSteel.Cast(Of SteelClass)())
        For Each st As SteelClass In all
            Dim lens As New System.Text.StringBuilder
            For l As Integer = 1 To 9
                lens.Append(" " & st.lLs("L" & l))
            Next
            Console.WriteLine("{0} {1} grade {2} dia {3} count {4} L1-L9(mm):{5}", st.sSteelCode, st.sSteelName, st.iGrade, st.sngDiameter, st.iNum, lens)
        Next
    End Sub

    <STAThread()> Public Shared Sub Main()
        Application.Run(New BeamForm)
    End Sub
End Class
