Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum

    ''' <summary>
    ''' A new storey takes the shared sCom* defaults, the colours and line widths of its sister
    ''' classes (cls_WallSpan, BeamSpanClass), empty bar strings and empty hook lists.
    ''' </summary>
    Public Sub New()
        clsHook = New ArrayList
        arrDyData = New Hashtable
        ArrNoDaJieSteel = New ArrayList
        arr10MaGuNoDJSteel = New ArrayList
        arr10MaGuYCNoDJSteel = New ArrayList
        arr10WanGouNoDJSteel = New ArrayList
        arr10ShuiPingNoDJSteel = New ArrayList
        sHookLibName = "" : sDownWallLaeLen = ""
        sCornerSteel = "" : sHSteel = "" : sBSteel = "" : sOtherSteel = ""
        sTDuanSteel = "" : sBDuanSteel = "" : sADuanSteel = ""
        sTMaoGuSteel = "" : sTMaoGuAppendSteel = "" : sTWanGouSteel = "" : sTQiTaSteel = ""
        sTMaoGuBMaoGuSteel = "" : sTMaoGuAppendBMaoGuSteel = "" : sTWanGouBMaoGuSteel = "" : sTQiTaBMaoGuSteel = ""
        sTopAncthorLenB = "" : sTopAncthorAppLenB = "" : sTopShuiPingWGLenB = "" : sTopShuZhiWGLenB = ""
        DownDaJieDis = sComDaJieDis : TopDaJieDis = sComDaJieDis
        DownDaJieLen = lComDaJieLen : TopDaJieLen = lComDaJieLen
        DownBaseAnchorLen = sComDownAnchorLen : TopNodeAnchorLen = sComTopAnchorLen
        sDownInsertLen = sComInsertLen : sTopInsertWanGouLen = sComInsertWanGouLen
        iAppHookNum = iComInsertHookNum
        iDaJieNum = 1
        SetDaJieJianDis()
        blnShowHSteel = True : blnShowBSteel = True : blnShowCornerSteel = True
        blnShowHookSteel = True : blnShowOtherSteel = True
        blnSelColumSpan = True
        blnDrawDefault = True
        corSteelColor = Color.Red
        corColumLineColor = Color.CadetBlue
        corLineColor = Color.AntiqueWhite
        corTxtColor = Color.SpringGreen
        FontSize = 10
        iLineW = 1 : iColumLineW = 1 : iSteelLineW = 2
    End Sub

    'Lae,La 是钢筋规格表中的第0个自定义梁
    Private Function GetDaJieLen(ByVal sDaJie As String, ByVal Grade As Integer, ByVal Dia As Single) As Integer
        ' Evaluates a lap, anchor or insert expression: a number, LAE, LA, D, or a factor
        ' followed by *D, *LAE or *LA. Unrecognised text gives 0. Example with Dia 20: "15*D"
        ' gives 300.
        Dim temp, ii, jj As Integer
        Try
            sDaJie = sDaJie.Trim.ToUpper
            If IsNumeric(sDaJie.Trim) Then
                temp = Val(sDaJie)
            ElseIf sDaJie = "LAE" Then
                temp = CountAnchorLengLae(Grade, Dia, byeComHunNiTuNo)
            ElseIf sDaJie = "LA" Then
                temp = CountAnchorLengLa(Grade, Dia, byeComHunNiTuNo)
            ElseIf sDaJie = "D" Then
                temp = Dia
            Else
                ii = InStr(sDaJie, "*D", CompareMethod.Text)
                If ii > 0 Then
                    If IsNumeric(Mid(sDaJie, 1, ii - 1)) Then
                        temp = Val(sDaJie) * Dia
                    Else
                        temp = 0
                    End If
                Else
                    jj = InStr(sDaJie, "*LAE", CompareMethod.Text)
                    If jj > 0 Then
                        If IsNumeric(Mid(sDaJie, 1, jj - 1)) Then
                            temp = Val(sDaJie) * CountAnchorLengLae(Grade, Dia, byeComHunNiTuNo)
                        Else
                            temp = 0
                        End If
                    Else
                        jj = InStr(sDaJie, "*LA", CompareMethod.Text)
                        If jj > 0 And IsNumeric(Mid(sDaJie, 1, jj - 1)) Then
                            temp = Val(sDaJie) * CountAnchorLengLa(Grade, Dia, byeComHunNiTuNo)
                        Else
                            temp = 0
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            temp = 0
        End Try
        Return temp
    End Function

    ''' <summary>
    ''' The share of iGs bars that falls to one of iGroups staggered lap groups, rounded up, so
    ''' every group of a split holds the same count (4 bars in 2 groups: 2 and 2).
    ''' </summary>
    Public Function CountGJNum(ByVal iGs As Integer, ByVal iGroups As Integer) As Integer
        If iGroups <= 1 Then Return iGs
        Return Math.Ceiling(iGs / iGroups)
    End Function

    ''' <summary>
    ''' The foundation bend of a bar: sComBaseAppLen, such as "Max{10*D,200mm}", for diameter Dia.
    ''' </summary>
    Public Function GetBaseAppLen(ByVal Dia As Single) As Integer
        Dim sApp As String = sComBaseAppLen.ToUpper.Replace("MM", "").Replace(" ", "")
        Dim sItem As String, iLen As Integer = 0
        If sApp.StartsWith("MAX{") Then
            For Each sItem In sApp.Substring(4).TrimEnd("}"c).Split(","c, "，"c)
                iLen = Math.Max(iLen, GetDaJieLen(sItem, 2, Dia))
            Next
            Return iLen
        End If
        Return GetDaJieLen(sApp, 2, Dia)
    End Function

    ''' <summary>
    ''' Fills ArrNoDaJieSteel from the cut-bar strings. Each entry is one bar size, its
    ''' iSteelType telling the string it came from: 1 = sADuanSteel, 2 = sTDuanSteel,
    ''' 3 = sBDuanSteel (the kind that iGetNoDaJieSteelNum asks for).
    ''' </summary>
    Public Sub ArrGetNoDaJieSteel()
        ArrNoDaJieSteel.Clear()
        AddNoDaJieSteel(ArrNoDaJieSteel, sADuanSteel, 1)
        AddNoDaJieSteel(ArrNoDaJieSteel, sTDuanSteel, 2)
        AddNoDaJieSteel(ArrNoDaJieSteel, sBDuanSteel, 3)
    End Sub

    ''' <summary>
    ''' Top type 10: fills the four pools from the "B" strings of the tab's MaoGu fields.
    ''' </summary>
    Public Sub ArrGet10NoDaJieSteel()
        arr10MaGuNoDJSteel.Clear()
        arr10MaGuYCNoDJSteel.Clear()
        arr10WanGouNoDJSteel.Clear()
        arr10ShuiPingNoDJSteel.Clear()
        AddNoDaJieSteel(arr10MaGuNoDJSteel, sTMaoGuBMaoGuSteel, 3)
        AddNoDaJieSteel(arr10MaGuYCNoDJSteel, sTMaoGuAppendBMaoGuSteel, 3)
        AddNoDaJieSteel(arr10WanGouNoDJSteel, sTWanGouBMaoGuSteel, 3)
        AddNoDaJieSteel(arr10ShuiPingNoDJSteel, sTQiTaBMaoGuSteel, 3)
    End Sub

    Private Sub AddNoDaJieSteel(ByVal arrSteel As ArrayList, ByVal sSteel As String, ByVal iKind As Integer)
        Dim arrStr As New ArrayList, str1 As Object
        Dim iGs As Integer, iDj As Integer, sngZj As Single
        If GetSteelTypeNum(sSteel, arrStr) = False Then Exit Sub
        For Each str1 In arrStr
            If GetSteelGsDjZj(str1, iGs, iDj, sngZj) Then
                Dim clsSteel As New cls_Steel
                clsSteel.iNum = iGs
                clsSteel.iGrade = iDj
                clsSteel.sngDiameter = sngZj
                clsSteel.iSteelType = iKind
                arrSteel.Add(clsSteel)
            End If
        Next
    End Sub

    ''' <summary>
    ''' How many of the GS bars of grade DJ and diameter ZJ are cut bars of the given kind; they
    ''' are taken out of the pool, so a later bar string of the same size finds only the rest.
    ''' </summary>
    Public Function iGetNoDaJieSteelNum(ByVal iKind As Integer, ByVal GS As Integer, ByVal DJ As Integer, ByVal ZJ As Single) As Integer
        Return iGetNoDaJieSteelNum(ArrNoDaJieSteel, iKind, GS, DJ, ZJ)
    End Function

    Public Function iGetNoDaJieSteelNum(ByVal arrSteel As ArrayList, ByVal iKind As Integer, ByVal GS As Integer, ByVal DJ As Integer, ByVal ZJ As Single) As Integer
        Dim clsSteel As cls_Steel, iNum As Integer, iTake As Integer = 0
        For Each clsSteel In arrSteel
            If clsSteel.iSteelType = iKind And clsSteel.iGrade = DJ And clsSteel.sngDiameter = ZJ Then
                iNum = Math.Min(clsSteel.iNum, GS - iTake)
                clsSteel.iNum -= iNum
                iTake += iNum
            End If
        Next
        Return iTake
    End Function

    ''' <summary>
    ''' Adds the storey's stirrups to clsColumSteel, as the beam counts its span's: the dense
    ''' zones at the top and bottom of the clear height at iJMDis, the middle at iDis (all of it
    ''' at iJMDis when blnHookAllJM or no iDis), the stirrups in the top slab when
    ''' blnCountBoardHook, and iAppHookNum more in a foundation (storey 1, bottom type 5, 8 or 9).
    ''' Each count is multiplied by the hook's iHookNum.
    ''' </summary>
    Public Sub CountHookSteel()
        Dim clsHookType As cls_SteelHookType, clsSteel As cls_Steel
        Dim lHeight As Long = lSpanLen - lTopBoardH
        Dim iNum As Integer
        For Each clsHookType In clsHook
            If clsHookType.iJMDis <= 0 Then Continue For
            If blnHookAllJM Or clsHookType.iDis <= 0 Then
                iNum = CountHookGs(lHeight, clsHookType.iJMDis)
            Else
                iNum = CountHookGs(lTopHookJMLen, clsHookType.iJMDis) + CountHookGs(lDownHookJMLen, clsHookType.iJMDis)
                iNum += CountHookGs(lHeight - lTopHookJMLen - lDownHookJMLen, clsHookType.iDis)
            End If
            If blnCountBoardHook Then iNum += CountHookGs(lTopBoardH, clsHookType.iJMDis)
            If iSpanNo = 1 And (iDownNodeType = 5 Or iDownNodeType = 8 Or iDownNodeType = 9) Then iNum += iAppHookNum
            clsSteel = New cls_Steel
            clsHookType.CopySteelData(clsSteel)
            clsSteel.iNum = clsHookType.iHookNum * iNum
            clsSteel.sSteelName = "箍筋"
            clsSteel.iSteelType = 0
            clsColumSteel.Add(clsSteel)
        Next
    End Sub

    ''' <summary>
    ''' Stirrups over a length at a spacing, rounded as iCountGsFs says: 0 to nearest, 1 up,
    ''' 2 down, 3 up and one more on an exact fit (the sister CountGJNum of 002/012).
    ''' </summary>
    Private Function CountHookGs(ByVal lLen As Long, ByVal iDis As Integer) As Integer
        If lLen <= 0 Then Return 0
        If iCountGsFs = 0 Then
            Return CInt(lLen / iDis)
        ElseIf iCountGsFs = 1 Then
            Return Math.Ceiling(lLen / iDis)
        ElseIf iCountGsFs = 2 Then
            Return Math.Floor(lLen / iDis)
        End If
        Return Math.Ceiling(lLen / iDis) + IIf(lLen Mod iDis = 0, 1, 0)
    End Function
End Class
