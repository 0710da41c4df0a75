' Copies values from the embedded section editor's parameter object (CtlCompEdit.clsParaValue)
' into the wall span objects in clsWallInfor.clsWallSpans. A positive CurSelSpanID targets that
' one span; otherwise every span is updated. SetSectSteelData runs the process: it asks for
' confirmation when steel lists already hold data, calls the setters in a fixed order, recounts
' steel types and refreshes the dialog through SetSpanDataToDlg. Editor events write dynamic-text
' values into each span's arrDyData, clear section and steel data, or open a browse form, and
' byeChange is set to 1 when they do. Small helpers map node-type codes to labels and back, and
' normalise lap-length text.
Option Strict Off
Option Explicit On
Imports FPDTCLib
Imports AxFPDTCLib
Imports ClassGraphics
Imports CompEditControl
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel.Design
Partial Public Class WallControl
	Inherits System.Windows.Forms.UserControl
#Region "私有成员"
#End Region
#Region "Sub"
	Private Sub SetSectSteelData()
		Dim bRet As Boolean = False
        Dim key As Object
        ' A positive CurSelSpanID means one selected span; zero or a negative value means the
        ' whole wall. Every setter below follows the same rule.
        If CurSelSpanID > 0 Then
            If clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteel.Count >= 1 Or clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteelL.Count >= 1 Or clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteelR.Count >= 1 Or clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Count >= 1 Or clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteelD.Count >= 1 Or clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteelT.Count >= 1 Then
                If MsgBox("你确定从新计算，并且覆盖当前数据？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        Else
            ' bRet makes sure the prompt appears at most once. After the first Yes, later spans
            ' that hold steel are not asked about again. A No at any prompt leaves every span
            ' untouched, because no setter has run yet. If no span holds steel, no prompt appears.
            For Each key In clsWallInfor.clsWallSpans.Keys
                If (clsWallInfor.clsWallSpans(key).clsLevelSteel.Count >= 1 Or clsWallInfor.clsWallSpans(key).clsLevelSteelL.Count >= 1 Or clsWallInfor.clsWallSpans(key).clsLevelSteelR.Count >= 1 Or clsWallInfor.clsWallSpans(key).clsLengwaysSteel.Count >= 1 Or clsWallInfor.clsWallSpans(key).clsLengwaysSteelD.Count >= 1 Or clsWallInfor.clsWallSpans(key).clsLengwaysSteelT.Count >= 1) And bRet = False Then
                    If MsgBox("你确定从新计算，并且覆盖当前数据？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        bRet = True
                    End If
                End If
            Next
        End If
		' The setters below are independent field copies. CountSteelType runs after the steel
		' strings have been assigned, so the counts reflect the new values. SetSpanDataToDlg runs
		' last so the dialog shows the final state.
		SetHollowData()
		SetShuZhiJinData()
		SetShuiPingJinData()
		SetWallDeepData()
        SetLengthwaySteelBound()
        SetHideColumWidthData()
        SetHideBeamHeigthData()
        SetLaSteelData()
        SetHideBeamYData()
        SetShuiPingFanWeiData()
        SetShuZhiFanWeiData()
        CountSteelType()
        SetSpanDataToDlg(CurSelSpanID)
	End Sub
    ''' <summary>
    ''' Delegates to each targeted span's CountWallSpanSteelType and passes the editor's shared
    ''' arrSteelExpData table.
    ''' </summary>
    Private Sub CountSteelType()
        If CurSelSpanID > 0 Then
            clsWallInfor.clsWallSpans(CurSelSpanID).CountWallSpanSteelType(CtlCompEdit.arrSteelExpData)
        Else
            Dim key As Object
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).CountWallSpanSteelType(CtlCompEdit.arrSteelExpData)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Copies the sLaJin steel string into sLaSteel. It maps lngLaJinShuiP to iLevelDis and
    ''' lngLaJinShuiZ to iLengthwayDis.
    ''' </summary>
    Private Sub SetLaSteelData()
        Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
        Dim strTempData As String
        If CurSelSpanID > 0 Then
            clsWallInfor.clsWallSpans(CurSelSpanID).sLaSteel = clsTempPara.sLaJin
            clsWallInfor.clsWallSpans(CurSelSpanID).iLevelDis = clsTempPara.lngLaJinShuiP
            clsWallInfor.clsWallSpans(CurSelSpanID).iLengthwayDis = clsTempPara.lngLaJinShuiZ
        Else
            Dim key As Object
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).sLaSteel = clsTempPara.sLaJin
                clsWallInfor.clsWallSpans(key).iLevelDis = clsTempPara.lngLaJinShuiP
                clsWallInfor.clsWallSpans(key).iLengthwayDis = clsTempPara.lngLaJinShuiZ
            Next
        End If
        ' Clears only the local reference. The editor's clsParaValue object stays in place for the
        ' next setter.
        clsTempPara = Nothing
    End Sub
    ''' <summary>
    ''' Copies the editor's lngHideColum value into iHideColumW without any zero check, so a 0 is
    ''' written as well.
    ''' </summary>
    Private Sub SetHideColumWidthData()
        Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
        Dim strTempData As String
        If CurSelSpanID > 0 Then
            clsWallInfor.clsWallSpans(CurSelSpanID).iHideColumW = clsTempPara.lngHideColum
        Else
            Dim key As Object
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).iHideColumW = clsTempPara.lngHideColum
            Next
        End If
        clsTempPara = Nothing
    End Sub
    ''' <summary>
    ''' Copies lngHideBeam into iHideBeamH without any zero check.
    ''' </summary>
    Private Sub SetHideBeamHeigthData()
        Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
        Dim strTempData As String
        If CurSelSpanID > 0 Then
            clsWallInfor.clsWallSpans(CurSelSpanID).iHideBeamH = clsTempPara.lngHideBeam
        Else
            Dim key As Object
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).iHideBeamH = clsTempPara.lngHideBeam
            Next
        End If
        clsTempPara = Nothing
    End Sub
	''' <summary>
	''' A lngTongLen of 0 is treated as unset, and the existing lSpanW values are kept. For example,
	''' 3000 in whole-wall mode sets every span's lSpanW to 3000.
	''' </summary>
	Private Sub SetLengthwaySteelBound()
		Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
		Dim strTempData As String
		If clsTempPara.lngTongLen = 0 Then
			Exit Sub
		End If
		If CurSelSpanID > 0 Then
			clsWallInfor.clsWallSpans(CurSelSpanID).lSpanW = clsTempPara.lngTongLen
		Else
			Dim key As Object
			For Each key In clsWallInfor.clsWallSpans.Keys
				clsWallInfor.clsWallSpans(key).lSpanW = clsTempPara.lngTongLen
			Next
		End If
		clsTempPara = Nothing
	End Sub
	''' <summary>
	''' Uses the same zero guard as SetLengthwaySteelBound: a lngWallDeep of 0 leaves lSpanH
	''' unchanged. Any other value overwrites it.
	''' </summary>
	Private Sub SetWallDeepData()
		Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
		Dim strTempData As String
		If clsTempPara.lngWallDeep = 0 Then
			Exit Sub
		End If
		If CurSelSpanID > 0 Then
			clsWallInfor.clsWallSpans(CurSelSpanID).lSpanH = clsTempPara.lngWallDeep
		Else
			Dim key As Object
			For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).lSpanH = clsTempPara.lngWallDeep
			Next
		End If
		clsTempPara = Nothing
	End Sub
	''' <summary>
	''' Copies the sShuZhiJin string into sLengthwaysSteel. Unlike the length setters there is no
	''' guard, so an empty value is copied as well.
	''' </summary>
	Private Sub SetShuZhiJinData()
		Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
		Dim strTempData As String
		If CurSelSpanID > 0 Then
			clsWallInfor.clsWallSpans(CurSelSpanID).sLengthwaysSteel = clsTempPara.sShuZhiJin
		Else
			Dim key As Object
			For Each key In clsWallInfor.clsWallSpans.Keys
				clsWallInfor.clsWallSpans(key).sLengthwaysSteel = clsTempPara.sShuZhiJin
			Next
		End If
		clsTempPara = Nothing
	End Sub
    ''' <summary>
    ''' Copies lngHideBeamY into lHideBeamY with no guard.
    ''' </summary>
    Private Sub SetHideBeamYData()
        Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
        If CurSelSpanID > 0 Then
            clsWallInfor.clsWallSpans(CurSelSpanID).lHideBeamY = clsTempPara.lngHideBeamY
        Else
            Dim key As Object
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).lHideBeamY = clsTempPara.lngHideBeamY
            Next
        End If
        clsTempPara = Nothing
    End Sub
    ''' <summary>
    ''' Joins arrShuiPingBound into one semicolon-separated string. For example, {100, 250, 400}
    ''' becomes "100;250;400". An empty array produces "", and that value is still written, which
    ''' clears the span's sShuiPingFanWei.
    ''' </summary>
    Private Sub SetShuiPingFanWeiData()
        Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
        Dim sValue As Long, sTempData As String = ""
        For Each sValue In clsTempPara.arrShuiPingBound
            ' The length check stops a separator from being placed before the first value.
            If sTempData.Length <= 0 Then
                sTempData = sValue.ToString
            Else
                sTempData = sTempData & ";" & sValue.ToString
            End If
        Next
        If CurSelSpanID > 0 Then
            clsWallInfor.clsWallSpans(CurSelSpanID).sShuiPingFanWei = sTempData
        Else
            Dim key As Object
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).sShuiPingFanWei = sTempData
            Next
        End If
        clsTempPara = Nothing
    End Sub
    ''' <summary>
    ''' Works like SetShuiPingFanWeiData, but uses arrShuZhiBound and stores the result in
    ''' sShuZhiFanWei.
    ''' </summary>
    Private Sub SetShuZhiFanWeiData()
        Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
        Dim sValue As Long, sTempData As String = ""
        For Each sValue In clsTempPara.arrShuZhiBound
            If sTempData.Length <= 0 Then
                sTempData = sValue.ToString
            Else
                sTempData = sTempData & ";" & sValue.ToString
            End If
        Next
        If CurSelSpanID > 0 Then
            clsWallInfor.clsWallSpans(CurSelSpanID).sShuZhiFanWei = sTempData
        Else
            Dim key As Object
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).sShuZhiFanWei = sTempData
            Next
        End If
        clsTempPara = Nothing
    End Sub
	''' <summary>
	''' Copies the sShuiPingJin string into sLevelSteel with no guard.
	''' </summary>
	Private Sub SetShuiPingJinData()
		Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
		Dim strTempData As String
		If CurSelSpanID > 0 Then
			clsWallInfor.clsWallSpans(CurSelSpanID).sLevelSteel = clsTempPara.sShuiPingJin
		Else
			Dim key As Object
			For Each key In clsWallInfor.clsWallSpans.Keys
				clsWallInfor.clsWallSpans(key).sLevelSteel = clsTempPara.sShuiPingJin
			Next
		End If
		clsTempPara = Nothing
	End Sub
	''' <summary>
	''' Only the hollow stored under key 1 is touched. If it is missing, AddWallHollow creates it
	''' first, so the CType casts below always find an item. Its height, width, X and Y are then
	''' overwritten. Any other hollows in clsHollow are left as they are.
	''' </summary>
	Private Sub SetHollowData()
		Dim clsTempPara As clsWallParaData = CtlCompEdit.clsParaValue
		If CurSelSpanID > 0 Then
			If clsWallInfor.clsWallSpans(CurSelSpanID).clsHollow.Contains(1) = False Then
				AddWallHollow(CurSelSpanID, 1)
			End If
			CType(clsWallInfor.clsWallSpans(CurSelSpanID).clsHollow.Item(1), cls_Hollow).lngHeigth = clsTempPara.lngHollowHeight
			CType(clsWallInfor.clsWallSpans(CurSelSpanID).clsHollow.Item(1), cls_Hollow).lngWidth = clsTempPara.lngHollowWidth
			CType(clsWallInfor.clsWallSpans(CurSelSpanID).clsHollow.Item(1), cls_Hollow).lngX = clsTempPara.lngHollowX
			CType(clsWallInfor.clsWallSpans(CurSelSpanID).clsHollow.Item(1), cls_Hollow).lngY = clsTempPara.lngHollowY
		Else
			Dim key As Object
			For Each key In clsWallInfor.clsWallSpans.Keys
                If clsWallInfor.clsWallSpans(key).clsHollow.Contains(1) = False Then
                    AddWallHollow(key, 1)
                End If
                CType(clsWallInfor.clsWallSpans(key).clsHollow.Item(1), cls_Hollow).lngHeigth = clsTempPara.lngHollowHeight
                CType(clsWallInfor.clsWallSpans(key).clsHollow.Item(1), cls_Hollow).lngWidth = clsTempPara.lngHollowWidth
                CType(clsWallInfor.clsWallSpans(key).clsHollow.Item(1), cls_Hollow).lngX = clsTempPara.lngHollowX
                CType(clsWallInfor.clsWallSpans(key).clsHollow.Item(1), cls_Hollow).lngY = clsTempPara.lngHollowY
            Next
        End If
		clsTempPara = Nothing
	End Sub
	''' <summary>
	''' Fires when one dynamic text is confirmed in the editor. It stores that single value with the
	''' current span scope.
	''' </summary>
	Private Sub ctlCompEdit_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles CtlCompEdit.clk_clsDyTxtEnter
        SetDytxtData(clsDyName, clsDyData, CurSelSpanID)
	End Sub
	''' <summary>
	''' The first prompt confirms clearing the section: sSectLibName and arrDyData. Answering No
	''' cancels everything. The second prompt decides separately whether all six steel collections
	''' are cleared as well. Answering No there keeps the steel but still clears the section. Either
	''' way, byeChange is set and SetSectLibInfor refreshes the display.
	''' </summary>
	Private Sub ctlCompEdit_DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlCompEdit.DouClk_DrawBoard
		Dim key As Object
        If CurSelSpanID > 0 Then
            If MsgBox("你真的要删除该跨墙截面类型?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then
                Exit Sub
            End If
            clsWallInfor.clsWallSpans(CurSelSpanID).sSectLibName = ""
            clsWallInfor.clsWallSpans(CurSelSpanID).arrDyData.Clear()
            If MsgBox("你是否需要删除该跨所有的钢筋数据?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Clear()
                clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteelD.Clear()
                clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteelT.Clear()
                clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteel.Clear()
                clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteelL.Clear()
                clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteelR.Clear()
            End If
        Else
            If MsgBox("你真的要删除全墙段截面类型?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then
                Exit Sub
            End If
            For Each key In clsWallInfor.clsWallSpans.Keys
                clsWallInfor.clsWallSpans(key).sSectLibName = ""
                clsWallInfor.clsWallSpans(key).arrDyData.Clear()
            Next
            If MsgBox("你是否需要删除全柱段所有的钢筋数据?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                For Each key In clsWallInfor.clsWallSpans.Keys
                    clsWallInfor.clsWallSpans(key).clsLengwaysSteel.Clear()
                    clsWallInfor.clsWallSpans(key).clsLengwaysSteelD.Clear()
                    clsWallInfor.clsWallSpans(key).clsLengwaysSteelT.Clear()
                    clsWallInfor.clsWallSpans(key).clsLevelSteel.Clear()
                    clsWallInfor.clsWallSpans(key).clsLevelSteelL.Clear()
                    clsWallInfor.clsWallSpans(key).clsLevelSteelR.Clear()
                Next
            End If
        End If
        byeChange = 1
        SetSectLibInfor(CurSelSpanID)
	End Sub
	''' <summary>
	''' The browse form receives the shared clsWallInfor object and reports edits through beChange =
	''' 1, which is passed on to byeChange. Refurbish runs after the form is disposed, whether or
	''' not anything changed.
	''' </summary>
	Private Sub butBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBrowse.Click
		Dim dlgBrowse As New Frm_BrowseSect
		dlgBrowse.clsWallInfor = clsWallInfor
		dlgBrowse.sCurExeDir = sCurExeDir
		dlgBrowse.ShowDialog()
		If dlgBrowse.beChange = 1 Then
			byeChange = 1
		End If
		dlgBrowse.Dispose()
		Refurbish()
	End Sub
	''' <summary>
	''' Runs only when the editor's blnChang flag is True. It pushes every dynamic text's sName and
	''' sDebugText through SetDytxtData, using the current span scope.
	''' </summary>
	Private Sub SetAllDytxtData()
        Dim arrDyTxt As ArrayList, clsTempTxt As ClassGraphics.ClassGraphics.CDynamicText, i As Integer, sDyName As String, key As Object
		If CtlCompEdit.blnChang = True Then
			arrDyTxt = CtlCompEdit.GetDynamicArrayList
			For i = 0 To arrDyTxt.Count - 1
				clsTempTxt = arrDyTxt(i)
				sDyName = clsTempTxt.sName
				SetDytxtData(sDyName, clsTempTxt.sDebugText, CurSelSpanID)
			Next
		End If

	End Sub
	''' <summary>
	''' Inserts or updates a name/value pair in arrDyData: an existing name has its value replaced,
	''' and a new name is added. In whole-wall mode it addresses spans by the integer keys 1 through
	''' Count. byeChange is set even when the stored value is the same as before.
	''' </summary>
	Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String, ByVal CurSpan As Integer)
        Dim key As Object
		If CurSpan <= 0 Then
			For key = 1 To clsWallInfor.clsWallSpans.Count
				If clsWallInfor.clsWallSpans(key).arrDyData.Contains(sDyName) = True Then
					clsWallInfor.clsWallSpans(key).arrDyData(sDyName) = sDyData
				Else
					clsWallInfor.clsWallSpans(key).arrDyData.Add(sDyName, sDyData)
				End If
			Next
		Else
			If clsWallInfor.clsWallSpans(CurSpan).arrDyData.Contains(sDyName) = True Then
				clsWallInfor.clsWallSpans(CurSpan).arrDyData(sDyName) = sDyData
			Else
				clsWallInfor.clsWallSpans(CurSpan).arrDyData.Add(sDyName, sDyData)
			End If
		End If
		byeChange = 1
	End Sub
	''' <summary>
	''' Recalculates lap, anchor and insert values for every span in the order shown. It ignores
	''' CurSelSpanID, then refreshes the dialog for the current selection.
	''' </summary>
	Public Sub ReCountPara()
		Dim key As Object
		For Each key In clsWallInfor.clsWallSpans.Keys
			clsWallInfor.clsWallSpans(key).ReCountDaJieJianDis()
			clsWallInfor.clsWallSpans(key).ReCountDownAnchorLen()
			clsWallInfor.clsWallSpans(key).ReCountTopAnchorLen()
			clsWallInfor.clsWallSpans(key).ReCountDownInsertLen()
			clsWallInfor.clsWallSpans(key).ReCountTopInsertWanGouLen()
			clsWallInfor.clsWallSpans(key).ReCountDaJieLen()
			clsWallInfor.clsWallSpans(key).ReCountDaJieDis()
		Next
		SetSpanDataToDlg(CurSelSpanID)
		byeChange = 1
	End Sub
#End Region
#Region "Function"
    ''' <summary>
    ''' Uppercases and trims the text, then turns the tokens back into mixed case. "LAE" is replaced
    ''' before "LA" so it becomes "Lae" and not "LaE". For example, " 1.2lae " becomes "1.2LAE" and
    ''' then "1.2Lae"; the second Replace is case-sensitive and leaves "Lae" alone. "34la" becomes
    ''' "34La".
    ''' </summary>
    Public Function GetDaJieFormat(ByVal sDaJie As String) As String
        sDaJie = sDaJie.ToUpper.Trim
        sDaJie = sDaJie.Replace("LAE", "Lae")
        sDaJie = sDaJie.Replace("LA", "La")
        Return sDaJie
    End Function
	''' <summary>
	''' Edit-target codes start at 1, so 0 is never a valid member.
	''' </summary>
	Public Enum CurSelEditType
		SpanLen = 1
		TopBoardDeep = 2
		DownBoardDeep = 3
		TopDaJieDis = 4
		TopDaJieLen = 5
		DownDaJieDis = 6
		DownDaJieLen = 7
		DownAnchorLen = 8
		TopAnchorLen = 9
	End Enum
	Public Delegate Sub clk_CountSteelEventHandler(ByVal sender As Object)
	''' <summary>
	''' Lets the user trigger the full recalculation from the context menu.
	''' </summary>
	Private Sub conMenCountPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenCountPara.Click
		ReCountPara()
	End Sub
	''' <summary>
	''' One handler serves all six steel scroll bars. Any scroll redraws the steel information for
	''' the current span through SetWallSteelInFor.
	''' </summary>
	Private Sub vsbarLevel_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbarLevel.Scroll, vsbarLevelL.Scroll, vsbarLevelR.Scroll, vsbarLengthways.Scroll, vsbarLengthwaysD.Scroll, vsbarLengthwaysT.Scroll
		SetWallSteelInFor(CurSelSpanID)
	End Sub
	''' <summary>
	''' Maps codes 1 to 6 to their node-type labels. Any other code, including 0, falls back to the
	''' label for code 1. Passing the result through GetNodeTypeInteger therefore returns the same
	''' code for 1 to 6, while 7 comes back as 1.
	''' </summary>
	Private Function GetNodeTypeString(ByVal i As Integer) As String
		Select Case i
			Case 1
				Return "中墙标准类型"
			Case 2
				Return "中墙变截类型A"
			Case 3
				Return "中墙变截类型B"
			Case 4
				Return "顶部中墙类型"
			Case 5
				Return "底墙基础类型"
			Case 6
				Return "顶部边墙类型"
			Case Else
				Return "中墙标准类型"
		End Select
	End Function
	''' <summary>
	''' Reverses GetNodeTypeString by exact string match. Unknown or empty text returns 1, the same
	''' default used in the forward mapping.
	''' </summary>
	Private Function GetNodeTypeInteger(ByVal sNodeType As String) As Integer
		Select Case sNodeType
			Case "中墙标准类型"
				Return 1
			Case "中墙变截类型A"
				Return 2
			Case "中墙变截类型B"
				Return 3
			Case "顶部中墙类型"
				Return 4
			Case "底墙基础类型"
				Return 5
			Case "顶部边墙类型"
				Return 6
			Case Else
				Return 1
		End Select
	End Function
#End Region
End Class
