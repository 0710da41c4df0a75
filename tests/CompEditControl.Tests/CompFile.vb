Imports ClassGraphics.ClassGraphics
Imports CompEditControl

'Writes a component file the way 004 saves one (frmMain.FileCommands.vb SaveCompLibData), and the shapes the steel expressions use.
Public Module CompFile
    Public Function DyText(ByVal sName As String, ByVal iType As Integer, ByVal sInit As String, ByVal x As Single, ByVal y As Single, ByVal iIndex As Integer) As CDynamicText
        Dim t As New CDynamicText(sName, New PointF(x, y))
        t.sName = sName : t.iType = iType : t.Index = iIndex : t.ContentHelp = sName & " help"
        t.arrInitData.Add("InitName", New CInitData With {.sName = "InitName", .sData = sInit, .tDate = Now.Date})
        Return t
    End Function

    Public Function MakeComp(ByVal sPath As String, Optional ByVal sect As Object = Nothing, Optional ByVal sZJ As String = "8C12-150/200+4A6.5", Optional ByVal sCode As String = "1001") As String
        Dim arr As New ArrayList, exp As New clsSteelExp, sectPara As New clsSectCoutPara
        arr.Add("Var=1.0")
        arr.Add(New CRectangle(New PointF(20, 20), New PointF(400, 200)))
        arr.Add(New CStaticText("ZJ=", New PointF(30, 60)))
        arr.Add(DyText("ZJ", 2, sZJ, 80, 60, 0))
        arr.Add(DyText("H", 1, "3000", 80, 120, 1))
        If sect IsNot Nothing Then arr.Add(sect)
        exp.sSteelCode = sCode : exp.sSteelName = "纵筋"
        exp.sSteelGrade = "ZJ.G" : exp.sSteelDia = "ZJ.D" : exp.sSteelTotalExp = "ZJ.N"
        exp.sSteelJ = "ZJ.J" : exp.sL1Exp = "H-2*SYSBHC" : exp.sL2Exp = "ZJ.D*10" : exp.sL3Exp = "ZJ.M[SYSHNT]"
        arr.Add(exp)
        arr.Add(New CScrollBarValue With {.MaxIndex = 2})
        arr.Add(New clsWallCoutPara With {.sWallDeepExp = "H+200"})
        sectPara.sSectHookJMFanWeiExp = "500;500" : sectPara.sSectHookFanWeiExp = "H-1000" : sectPara.sAppendHookNum = "1"
        arr.Add(sectPara)
        Using fs As IO.FileStream = IO.File.Create(sPath)
            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Serialize(fs, arr)
        End Using
        AddShape("1001", "L1+L2")
        AddShape("3001", "2*L1+2*L2")
        Return sPath
    End Function

    Private Sub AddShape(ByVal sCode As String, ByVal sFormula As String)
        Dim lti As New SteelProject.CLineTxtInfo With {.sCode = sCode, .sGeoFormula = sFormula, .sActFormula = sFormula, .iTextNo = 2}
        SteelProject.CForebearClass.CSteelLib.CLTInfos(sCode) = lti
    End Sub
End Module
