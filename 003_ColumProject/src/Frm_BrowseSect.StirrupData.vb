' Builds a column's hook (stirrup) entries and shows them on this section-browsing form.
' SetHookData turns each bar in CtlCompEdit.arrSteelExpData into a cls_SteelHookType and stores it
' in one span, or in every span, of clsColumInfor.clsColumSpans. Wherever the bar leaves grade,
' diameter or iJMDis at zero or below, the span's own value is used instead. SetSectLibSteel reads
' a span's stored entries back into sixteen numbered display slots; each slot has a drawing
' control, a count box, a label and a type text box. Each slot is first blanked by
' InitHKSteelContorl, and each filled slot goes through SetHKSteelControlData and
' SetHookTypeDataInfo.
Option Strict Off
Option Explicit On

Imports SteelProject.CompEditControl
Imports SteelProject.Steel.PubCls
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region "全跨新箍筋"
    ''' <summary>
    ''' CurSelSpanID above zero rebuilds only that span key, and zero or below rebuilds every span.
    ''' Existing entries are cleared only after the user agrees. Each bar of each expanded group
    ''' then becomes one new entry, which is handed to the span's SetHookSteel.
    ''' </summary>
    Private Sub SetHookData(ByVal CurSelSpanID As Integer)

        Dim expsteel As CompEditControl.clsSteelExpData
        Dim Steel As CompEditControl.clsSteelData
        Dim StlFind As cls_SteelHookType
        Dim m As Integer, n As Integer
        Dim RetKey As Object
        Dim blnExit As Boolean

        ' CurSelSpanID is used directly as the key into clsColumSpans for every fallback lookup
        ' below.
        If CurSelSpanID > 0 Then
            '设置某一跨
            If clsColumInfor.clsColumSpans.Item(CurSelSpanID).clsHook.Count >= 1 Then
                ' Answering No leaves the span's existing stirrups untouched.
                If MsgBox("你确定从新计算，并且覆盖当前跨箍筋数据？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then
                    Exit Sub
                End If
                ' Clearing after a Yes makes the new entries replace the old ones instead of
                ' adding to them. A span with no entries is rebuilt without asking.
                clsColumInfor.clsColumSpans.Item(CurSelSpanID).clsHook.Clear()
            End If

            ' Walks every group and every bar inside it. For example, two groups holding 3 and 2
            ' bars give five calls to SetHookSteel for this span.
            For m = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                expsteel = CtlCompEdit.arrSteelExpData.Item(m)
                For n = 0 To expsteel.arrSteelData.Count - 1
                    Steel = expsteel.arrSteelData.Item(n)
                    StlFind = New cls_SteelHookType
                    StlFind.iHookNum = Steel.iSteelNum
                    StlFind.sSteelCode = Steel.sSteelCode
                    ' The editable text count always comes from the sixteenth display control,
                    ' whichever slot the entry later appears in.
                    StlFind.iTextNum = SteelControl16.GetEditTxtCount(StlFind.sSteelCode)
                    ' A value of zero or below on the bar means the span default is used. For
                    ' example, a bar with grade 0 and diameter 10 on a span whose iHookGrade is 2
                    ' gets grade 2 and diameter 10.
                    If Steel.iSteelGrade > 0 Then
                        StlFind.iGrade = Steel.iSteelGrade
                    Else
                        StlFind.iGrade = clsColumInfor.clsColumSpans.Item(CurSelSpanID).iHookGrade
                    End If

                    If Steel.sngSteelDia > 0 Then
                        StlFind.sngDiameter = Steel.sngSteelDia
                    Else
                        StlFind.sngDiameter = clsColumInfor.clsColumSpans.Item(CurSelSpanID).sngHookDiameter
                    End If

                    If Steel.iSteelJ > 0 Then
                        StlFind.iJMDis = Steel.iSteelJ
                    Else
                        StlFind.iJMDis = clsColumInfor.clsColumSpans.Item(CurSelSpanID).lHookJMDis
                    End If

                    ' iDis has no span fallback: a value of zero or below is stored as 0, and
                    ' SetHookTypeDataInfo then leaves it out of the text.
                    If Steel.iSteelJ1 > 0 Then
                        StlFind.iDis = Steel.iSteelJ1
                    Else
                        StlFind.iDis = 0
                    End If

                    ' The nine lengths are copied unchanged. SetHKSteelControlData later copies
                    ' every key of lLs onto the drawing control.
                    StlFind.lLs.Item("L1") = Steel.lngL1
                    StlFind.lLs.Item("L2") = Steel.lngL2
                    StlFind.lLs.Item("L3") = Steel.lngL3
                    StlFind.lLs.Item("L4") = Steel.lngL4
                    StlFind.lLs.Item("L5") = Steel.lngL5
                    StlFind.lLs.Item("L6") = Steel.lngL6
                    StlFind.lLs.Item("L7") = Steel.lngL7
                    StlFind.lLs.Item("L8") = Steel.lngL8
                    StlFind.lLs.Item("L9") = Steel.lngL9
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).SetHookSteel(StlFind)
                    ' A new object is created for each bar, so the entry just handed to the span
                    ' is not reused for the next bar.
                    StlFind = Nothing
                Next
            Next
        Else
            '全跨
            blnExit = False
            ' The user is asked at most once. blnExit becomes True after the first Yes, so later
            ' spans that hold entries are cleared without another prompt. If no span holds
            ' entries, no prompt appears at all.
            For Each RetKey In clsColumInfor.clsColumSpans.Keys
                If clsColumInfor.clsColumSpans.Item(RetKey).clsHook.Count >= 1 And Not blnExit Then
                    If MsgBox("你确定从新计算，并且覆盖当前全跨箍筋数据？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        blnExit = True
                    End If
                End If
                ' Every span is cleared here, whether or not it held entries, so the fan-out below
                ' starts from empty lists.
                clsColumInfor.clsColumSpans.Item(RetKey).clsHook.Clear()
            Next
            ' Same bar walk as the single-span branch, but each bar is spread over all spans.
            For m = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                expsteel = CtlCompEdit.arrSteelExpData.Item(m)
                For n = 0 To expsteel.arrSteelData.Count - 1
                    Steel = expsteel.arrSteelData.Item(n)
                    StlFind = New cls_SteelHookType
                    StlFind.iHookNum = Steel.iSteelNum
                    StlFind.sSteelCode = Steel.sSteelCode
                    StlFind.iTextNum = SteelControl16.GetEditTxtCount(StlFind.sSteelCode)
                    StlFind.lLs.Item("L1") = Steel.lngL1
                    StlFind.lLs.Item("L2") = Steel.lngL2
                    StlFind.lLs.Item("L3") = Steel.lngL3
                    StlFind.lLs.Item("L4") = Steel.lngL4
                    StlFind.lLs.Item("L5") = Steel.lngL5
                    StlFind.lLs.Item("L6") = Steel.lngL6
                    StlFind.lLs.Item("L7") = Steel.lngL7
                    StlFind.lLs.Item("L8") = Steel.lngL8
                    StlFind.lLs.Item("L9") = Steel.lngL9
                    ' The lengths above do not depend on the span and are set once per bar. Each
                    ' span gets its own copy, with grade, diameter and both spacings from that
                    ' span's fallbacks.
                    For Each RetKey In clsColumInfor.clsColumSpans.Keys
                        If Steel.iSteelGrade > 0 Then
                            StlFind.iGrade = Steel.iSteelGrade
                        Else
                            StlFind.iGrade = clsColumInfor.clsColumSpans.Item(RetKey).iHookGrade
                        End If

                        If Steel.sngSteelDia > 0 Then
                            StlFind.sngDiameter = Steel.sngSteelDia
                        Else
                            StlFind.sngDiameter = clsColumInfor.clsColumSpans.Item(RetKey).sngHookDiameter
                        End If

                        If Steel.iSteelJ > 0 Then
                            StlFind.iJMDis = Steel.iSteelJ
                        Else
                            StlFind.iJMDis = clsColumInfor.clsColumSpans.Item(RetKey).lHookJMDis
                        End If

                        If Steel.iSteelJ1 > 0 Then
                            StlFind.iDis = Steel.iSteelJ1
                        Else
                            StlFind.iDis = 0
                        End If

                        ' StlFind is reused for every span in this inner loop, so only the copy is
                        ' given to the span.
                        Dim StlSpan As New cls_SteelHookType
                        StlFind.CopySteelHookType(StlSpan)
                        clsColumInfor.clsColumSpans.Item(RetKey).SetHookSteel(StlSpan)
                    Next
                    StlFind = Nothing
                Next
            Next
        End If
    End Sub

    ''选择截面时候，后面显示截面的配筋属性
    Private Sub SetSectLibSteel(ByVal iSpanNo As Integer)
        ' Shows span iSpanNo in the sixteen slots and writes the span number into Lab.
        Dim StlFind As cls_SteelHookType
        Dim i As Integer
        Lab.Text = "当前选择第 " + CStr(iSpanNo) + " 跨截面类型"
        ' All sixteen slots are blanked first, so slots beyond this span's entry count do not keep
        ' an earlier span's drawing or text.
        For i = 1 To 16
            InitHKSteelContorl(i)
        Next
        i = 1
        ' i is the slot for the next entry, taken in the collection's enumeration order. For
        ' example, a span with three entries fills slots 1 to 3 and leaves 4 to 16 as blanked
        ' above. A seventeenth or later entry matches no Case and is not shown.
        If clsColumInfor.clsColumSpans.Item(iSpanNo).clsHook.Count >= 1 Then
            For Each StlFind In clsColumInfor.clsColumSpans.Item(iSpanNo).clsHook
                    Select Case i
                    Case 1
                        HK1NumTxt1.Text = CStr(StlFind.iHookNum)
                        ' Only filled slots switch their label from the blank-slot text set by
                        ' InitHKSteelContorl to the count text.
                        GenShu1Lab1.Text = "根数="
                        SetHKSteelControlData(txtHKType1, SteelControl1, StlFind, iSpanNo)
                    Case 2
                        HK1NumTxt2.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab2.Text = "根数="
                        SetHKSteelControlData(txtHKType2, SteelControl2, StlFind, iSpanNo)
                    Case 3
                        HK1NumTxt3.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab3.Text = "根数="
                        SetHKSteelControlData(txtHKType3, SteelControl3, StlFind, iSpanNo)
                    Case 4
                        HK1NumTxt4.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab4.Text = "根数="
                        SetHKSteelControlData(txtHKType4, SteelControl4, StlFind, iSpanNo)
                    Case 5
                        HK1NumTxt5.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab5.Text = "根数="
                        SetHKSteelControlData(txtHKType5, SteelControl5, StlFind, iSpanNo)
                    Case 6
                        HK1NumTxt6.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab6.Text = "根数="
                        SetHKSteelControlData(txtHKType6, SteelControl6, StlFind, iSpanNo)
                    Case 7
                        HK1NumTxt7.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab7.Text = "根数="
                        SetHKSteelControlData(txtHKType7, SteelControl7, StlFind, iSpanNo)
                    Case 8
                        HK1NumTxt8.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab8.Text = "根数="
                        SetHKSteelControlData(txtHKType8, SteelControl8, StlFind, iSpanNo)
                    Case 9
                        HK1NumTxt9.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab9.Text = "根数="
                        SetHKSteelControlData(txtHKType9, SteelControl9, StlFind, iSpanNo)
                    Case 10
                        HK1NumTxt10.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab10.Text = "根数="
                        SetHKSteelControlData(txtHKType10, SteelControl10, StlFind, iSpanNo)
                    Case 11
                        HK1NumTxt11.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab11.Text = "根数="
                        SetHKSteelControlData(txtHKType11, SteelControl11, StlFind, iSpanNo)
                    Case 12
                        HK1NumTxt12.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab12.Text = "根数="
                        SetHKSteelControlData(txtHKType12, SteelControl12, StlFind, iSpanNo)
                    Case 13
                        HK1NumTxt13.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab13.Text = "根数="
                        SetHKSteelControlData(txtHKType13, SteelControl13, StlFind, iSpanNo)
                    Case 14
                        HK1NumTxt14.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab14.Text = "根数="
                        SetHKSteelControlData(txtHKType14, SteelControl14, StlFind, iSpanNo)
                    Case 15
                        HK1NumTxt15.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab15.Text = "根数="
                        SetHKSteelControlData(txtHKType15, SteelControl15, StlFind, iSpanNo)
                    Case 16
                        HK1NumTxt16.Text = CStr(StlFind.iHookNum)
                        GenShu1Lab16.Text = "根数="
                        SetHKSteelControlData(txtHKType16, SteelControl16, StlFind, iSpanNo)
                    End Select
                    i = i + 1
                Next
        End If
    End Sub

    ''' <summary>
    ''' HkControl is late bound under Option Strict Off, so any SteelControl slot can be passed. It
    ''' must expose CSteel, with SetSteelInfoData and lLs, and Refresh.
    ''' </summary>
    Private Sub SetHKSteelControlData(ByRef txtBox As TextBox, ByRef HkControl As Object, ByVal Hook As cls_SteelHookType, ByVal iSpanNo As Integer)
        Dim LKey As Object

        ' The steel code, count, grade and diameter go to the control's drawing model. The
        ' constant 2 is passed through unchanged.
        HkControl.CSteel.SetSteelInfoData(Hook.sSteelCode, 2, Hook.iHookNum, Hook.iGrade, Hook.sngDiameter)

        ' Each length key of the entry overwrites the control's matching length. Keys the entry
        ' does not have are left as they were.
        For Each LKey In Hook.lLs.Keys
            HkControl.CSteel.lLs(LKey) = Hook.lLs.Item(LKey)
        Next

        ' blnHookAllJM is read from the span, not from the entry, so it applies in the same way to
        ' every entry of that span.
        SetHookTypeDataInfo(txtBox, Hook.iGrade, Hook.sngDiameter, Hook.iJMDis, Hook.iDis, clsColumInfor.clsColumSpans.Item(iSpanNo).blnHookAllJM)

        ' Repaints only after both the model and the lengths are set, so the drawing shows the
        ' complete new data.
        HkControl.Refresh()
    End Sub

    ''' <summary>
    ''' Builds the type text as grade string, then diameter, then "-" and the spacing values.
    ''' Writing GetGradeString(g) as G: diameter 8 with iJMDis 100 and iDis 200 gives G8-100/200, or
    ''' G8-100 when blnHookAllJM is True. Values 0 and 150 give G8-150, and 0 and 0 give G8.
    ''' </summary>
    Private Sub SetHookTypeDataInfo(ByRef TBoxHookSteel As TextBox, ByVal iGrade As Integer, ByVal sngDia As Single, ByVal lJMDis As Integer, ByVal lDis As Integer, ByVal blnHookAllJM As Boolean)
        ' A grade or diameter of zero or below blanks the box instead of showing a partial string.
        If iGrade <= 0 Or sngDia <= 0 Then
            TBoxHookSteel.Text = ""
            Exit Sub
        End If
        Dim strValue As String
        strValue = clsColumInfor.GetGradeString(iGrade)
        strValue = strValue + CStr(sngDia)

        ' The dash is added only when at least one of the two values is positive.
        If lJMDis > 0 Or lDis > 0 Then
            strValue = strValue & "" & "-"
            ' Both values are positive here. blnHookAllJM drops the iDis part and keeps only
            ' lJMDis.
            If lJMDis > 0 And lDis > 0 Then
                If blnHookAllJM Then
                    strValue = strValue & CStr(lJMDis)
                Else
                    strValue = strValue & CStr(lJMDis) & "/" & CStr(lDis)
                End If
            Else
                ' Exactly one value is positive here, so taking the larger picks it. For example,
                ' lJMDis 0 and lDis 150 gives 150. IIf returns an Object, which CStr converts.
                strValue = strValue & CStr(IIf(lDis > lJMDis, lDis, lJMDis))
            End If
        End If
        TBoxHookSteel.Text = strValue
    End Sub

    ''' <summary>
    ''' Resets slot i to empty by clearing the control's steel code, lines and texts, repainting it,
    ''' restoring the blank label and emptying the count and type boxes. Only 1 to 16 match a Case;
    ''' any other i changes nothing.
    ''' </summary>
    Private Sub InitHKSteelContorl(ByVal i As Integer)
        Select Case i
            Case 1
                SteelControl1.CSteel.SteelsCode = ""
                SteelControl1.CSteel.CLines.Clear()
                SteelControl1.CSteel.CTexts.Clear()
                SteelControl1.Refresh()
                GenShu1Lab1.Text = "新箍筋="
                HK1NumTxt1.Text = ""
                txtHKType1.Text = ""
            Case 2
                SteelControl2.CSteel.SteelsCode = ""
                SteelControl2.CSteel.CLines.Clear()
                SteelControl2.CSteel.CTexts.Clear()
                SteelControl2.Refresh()
                GenShu1Lab2.Text = "新箍筋="
                HK1NumTxt2.Text = ""
                txtHKType2.Text = ""
            Case 3
                SteelControl3.CSteel.SteelsCode = ""
                SteelControl3.CSteel.CLines.Clear()
                SteelControl3.CSteel.CTexts.Clear()
                SteelControl3.Refresh()
                GenShu1Lab3.Text = "新箍筋="
                HK1NumTxt3.Text = ""
                txtHKType3.Text = ""
            Case 4
                SteelControl4.CSteel.SteelsCode = ""
                SteelControl4.CSteel.CLines.Clear()
                SteelControl4.CSteel.CTexts.Clear()
                SteelControl4.Refresh()
                GenShu1Lab4.Text = "新箍筋="
                HK1NumTxt4.Text = ""
                txtHKType4.Text = ""
            Case 5
                SteelControl5.CSteel.SteelsCode = ""
                SteelControl5.CSteel.CLines.Clear()
                SteelControl5.CSteel.CTexts.Clear()
                SteelControl5.Refresh()
                GenShu1Lab5.Text = "新箍筋="
                HK1NumTxt5.Text = ""
                txtHKType5.Text = ""
            Case 6
                SteelControl6.CSteel.SteelsCode = ""
                SteelControl6.CSteel.CLines.Clear()
                SteelControl6.CSteel.CTexts.Clear()
                SteelControl6.Refresh()
                GenShu1Lab6.Text = "新箍筋="
                HK1NumTxt6.Text = ""
                txtHKType6.Text = ""
            Case 7
                SteelControl7.CSteel.SteelsCode = ""
                SteelControl7.CSteel.CLines.Clear()
                SteelControl7.CSteel.CTexts.Clear()
                SteelControl7.Refresh()
                GenShu1Lab7.Text = "新箍筋="
                HK1NumTxt7.Text = ""
                txtHKType7.Text = ""
            Case 8
                SteelControl8.CSteel.SteelsCode = ""
                SteelControl8.CSteel.CLines.Clear()
                SteelControl8.CSteel.CTexts.Clear()
                SteelControl8.Refresh()
                GenShu1Lab8.Text = "新箍筋="
                HK1NumTxt8.Text = ""
                txtHKType8.Text = ""
            Case 9
                SteelControl9.CSteel.SteelsCode = ""
                SteelControl9.CSteel.CLines.Clear()
                SteelControl9.CSteel.CTexts.Clear()
                SteelControl9.Refresh()
                GenShu1Lab9.Text = "新箍筋="
                HK1NumTxt9.Text = ""
                txtHKType9.Text = ""
            Case 10
                SteelControl10.CSteel.SteelsCode = ""
                SteelControl10.CSteel.CLines.Clear()
                SteelControl10.CSteel.CTexts.Clear()
                SteelControl10.Refresh()
                GenShu1Lab10.Text = "新箍筋="
                HK1NumTxt10.Text = ""
                txtHKType10.Text = ""
            Case 11
                SteelControl11.CSteel.SteelsCode = ""
                SteelControl11.CSteel.CLines.Clear()
                SteelControl11.CSteel.CTexts.Clear()
                SteelControl11.Refresh()
                GenShu1Lab11.Text = "新箍筋="
                HK1NumTxt11.Text = ""
                txtHKType11.Text = ""
            Case 12
                SteelControl12.CSteel.SteelsCode = ""
                SteelControl12.CSteel.CLines.Clear()
                SteelControl12.CSteel.CTexts.Clear()
                SteelControl12.Refresh()
                GenShu1Lab12.Text = "新箍筋="
                HK1NumTxt12.Text = ""
                txtHKType12.Text = ""
            Case 13
                SteelControl13.CSteel.SteelsCode = ""
                SteelControl13.CSteel.CLines.Clear()
                SteelControl13.CSteel.CTexts.Clear()
                SteelControl13.Refresh()
                GenShu1Lab13.Text = "新箍筋="
                HK1NumTxt13.Text = ""
                txtHKType13.Text = ""
            Case 14
                SteelControl14.CSteel.SteelsCode = ""
                SteelControl14.CSteel.CLines.Clear()
                SteelControl14.CSteel.CTexts.Clear()
                SteelControl14.Refresh()
                GenShu1Lab14.Text = "新箍筋="
                HK1NumTxt14.Text = ""
                txtHKType14.Text = ""
            Case 15
                SteelControl15.CSteel.SteelsCode = ""
                SteelControl15.CSteel.CLines.Clear()
                SteelControl15.CSteel.CTexts.Clear()
                SteelControl15.Refresh()
                GenShu1Lab15.Text = "新箍筋="
                HK1NumTxt15.Text = ""
                txtHKType15.Text = ""
            Case 16
                SteelControl16.CSteel.SteelsCode = ""
                SteelControl16.CSteel.CLines.Clear()
                SteelControl16.CSteel.CTexts.Clear()
                SteelControl16.Refresh()
                GenShu1Lab16.Text = "新箍筋="
                HK1NumTxt16.Text = ""
                txtHKType16.Text = ""
        End Select
    End Sub
#End Region
End Class
