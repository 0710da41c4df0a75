' Host example for 008's BoardControl: the host program is not in the files, so this form does
' its part only: it holds the control and, on clk_CountSteel, counts the bars and prints them.
Public Class BoardForm
    Inherits Form

    Private WithEvents Board As New BoardControl

    Public Sub New()
        Text = "BoardExample"
        Size = New Size(1100, 760)
        Board.Dock = DockStyle.Fill
        Controls.Add(Board)
    End Sub

    Private Sub Board_clk_CountSteel(ByVal sender As Object) Handles Board.clk_CountSteel
        Board.CountBoardSteel()
        For Each obj As Object In Board.arrGangJins
            If TypeOf obj Is cls_MaDengJin Then
                Dim md As cls_MaDengJin = obj
                Console.WriteLine("马凳筋 {0} grade {1} dia {2} count {3} height {4}", md.GetGangJinStr(), md.iGrade, md.sngDia, md.GetMaDengJinGS(), md.GetMaDengJinHeight())
            Else
                Dim lens As New System.Text.StringBuilder
                For Each st As DrawSteelClass In obj.arrSteels
                    lens.Append(" " & st.GetGangJinLen())
                Next
                Console.WriteLine("{0} {1} grade {2} dia {3} count {4} lengths(mm):{5}", obj.sName, obj.GetGangJinStr(), obj.iGrade, obj.sngDia, obj.arrSteels.Count, lens)
            End If
        Next
    End Sub

    <STAThread()> Public Shared Sub Main()
        Application.Run(New BoardForm)
    End Sub
End Class
