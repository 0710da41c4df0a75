' Handles editing of stirrups for the beam shown in this control, through one extra-count text box
' and two SteelControl panels that each show one hook (CurShowHookID1 and CurShowHookID2). Every
' edit checks CurSelSpanID first: a positive value changes only that span's hooks, and any other
' value changes every span in clsBeamInfor.clsBeamSpans. In that whole-beam case, hooks are
' matched against clsBeamInfor.ArrHookEqual(index) with blnCompSteelEqual. Each editing path sets
' byeChange to 1. Deletion and creation then call SetHookVBar followed by SetHookInFor with
' HookVBar.Value, so the scroll range is reset before the panels are refilled.
Imports SteelProject
Imports ClassGraphics
Imports System.Windows.Forms
Imports System
Imports C1.WIn.C1FlexGrid

Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl
    '=0表明显示的是全梁箍筋

    Private Sub txtHookAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHookAdd.KeyDown
        ' On Enter, applies the typed number to iHookAddNum of the selected span, or of every
        ' span, and then moves focus to HK1NumTxt.
        Dim tmpNumStr As String = Trim(txtHookAdd.Text)
        Dim i As Object
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' A blank box is cleared and treated as 0, so Enter on an empty box sets the count to zero
        ' rather than raising the error box.
        If Trim(txtHookAdd.Text).Length <= 0 Then txtHookAdd.Text = "" : tmpNumStr = "0"
        ' IsNumeric also accepts decimals, and converting such a value to Integer rounds it, so
        ' "2.5" is stored as 2 because Visual Basic rounds halves to even.
        If IsNumeric(tmpNumStr) = True Then
            byeChange = 1
            If CurSelSpanID > 0 Then
                ' Span 1 is skipped while the class-level BeamSpanClass.blnAXBSpan is True, and
                ' the last span is skipped while blnZXBSpan is True. With a single span, only the
                ' span-1 test runs, so blnZXBSpan is never consulted.
                If CurSelSpanID = 1 Then
                    If BeamSpanClass.blnAXBSpan = False Then
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iHookAddNum = CType(tmpNumStr, Integer)
                    End If
                ElseIf CurSelSpanID = clsBeamInfor.iBeamSpans Then
                    If BeamSpanClass.blnZXBSpan = False Then
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iHookAddNum = CType(tmpNumStr, Integer)
                    End If
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iHookAddNum = CType(tmpNumStr, Integer)
                End If
            Else
                ' Whole-beam mode applies the same first-span and last-span exclusions to each
                ' key, comparing the key as an Integer against 1 and against iBeamSpans.
                For Each i In clsBeamInfor.clsBeamSpans.Keys
                    If CType(i, Integer) = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).iHookAddNum = CType(tmpNumStr, Integer)
                        End If
                    ElseIf CType(i, Integer) = clsBeamInfor.iBeamSpans Then
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).iHookAddNum = CType(tmpNumStr, Integer)
                        End If
                    Else
                        CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).iHookAddNum = CType(tmpNumStr, Integer)
                    End If
                Next i
            End If
            HK1NumTxt.Focus()
        Else
            MsgBox("数据输入错误,必须为数字", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            txtHookAdd.SelectAll()
        End If
    End Sub
    Private Sub HkSteelControl1_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles HkSteelControl1.LDataEditStart
        Dim j As Object
        Dim i As Object
        Dim ii As Integer
        ' A negative CurShowHookID1 means panel 1 shows no hook, so there is nothing to write
        ' back.
        If CurShowHookID1 < 0 Then Exit Sub
        byeChange = 1
        If CurSelSpanID > 0 Then
            ' Copies only the length keys that already exist in the stored hook's lLs, so keys
            ' present only in the panel are not added to the model.
            For Each i In HkSteelControl1.CSteel.lLs.Keys
                If CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook(CurShowHookID1), SteelClass).lLs.Contains(CType(i, String)) Then
                    CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook(CurShowHookID1), SteelClass).lLs.Item(CType(i, String)) = HkSteelControl1.CSteel.lLs.Item(CType(i, String))
                End If
            Next
        Else
            For Each j In clsBeamInfor.clsBeamSpans.Keys
                For ii = 0 To CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook.Count - 1
                    ' In whole-beam mode, every hook in every span that compares equal to the
                    ' displayed template is updated, not just the first match per span.
                    If CType(clsBeamInfor.ArrHookEqual(CurShowHookID1), SteelClass).blnCompSteelEqual(CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook(ii)) = True Then
                        For Each i In HkSteelControl1.CSteel.lLs.Keys
                            If CType(CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook(ii), SteelClass).lLs.Contains(CType(i, String)) Then
                                CType(CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook(ii), SteelClass).lLs.Item(CType(i, String)) = HkSteelControl1.CSteel.lLs.Item(CType(i, String))
                            End If
                        Next
                    End If
                Next ii
            Next
        End If
        ' When the panel's iLTxtNo is at or below the box just edited, focus jumps down to the
        ' second panel's count box.
        If HkSteelControl1.CSteel.iLTxtNo <= PreEditL Then HK2NumTxt.Focus()
    End Sub
    Private Sub HkSteelControl1_LDataEditEnd(ByVal Sender As Object) Handles HkSteelControl1.LDataEditEnd
    End Sub
    Private Sub HkSteelControl2_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles HkSteelControl2.LDataEditStart
        Dim j As Object
        Dim i As Object
        Dim ii As Integer
        ' Mirrors panel 1's write-back for the hook in panel 2.
        If CurShowHookID2 < 0 Then Exit Sub
        byeChange = 1
        If CurSelSpanID > 0 Then
            For Each i In HkSteelControl2.CSteel.lLs.Keys
                If CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook(CurShowHookID2), SteelClass).lLs.Contains(CType(i, String)) Then
                    CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook(CurShowHookID2), SteelClass).lLs.Item(CType(i, String)) = HkSteelControl2.CSteel.lLs.Item(CType(i, String))
                End If
            Next
        Else
            For Each j In clsBeamInfor.clsBeamSpans.Keys
                For ii = 0 To CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook.Count - 1
                    If CType(clsBeamInfor.ArrHookEqual(CurShowHookID2), SteelClass).blnCompSteelEqual(CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook(ii)) = True Then
                        For Each i In HkSteelControl2.CSteel.lLs.Keys
                            If CType(CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook(ii), SteelClass).lLs.Contains(CType(i, String)) Then
                                CType(CType(clsBeamInfor.clsBeamSpans(j), BeamSpanClass).clsHook(ii), SteelClass).lLs.Item(CType(i, String)) = HkSteelControl2.CSteel.lLs.Item(CType(i, String))
                            End If
                        Next
                    End If
                Next ii
            Next
        End If
        ' After the last box of panel 2, the list scrolls down one step and focus returns to panel
        ' 1's count box. At HookVBar.Maximum, neither happens.
        If HkSteelControl2.CSteel.iLTxtNo <= PreEditL Then
            If HookVBar.Value < HookVBar.Maximum Then '自动滚动第一排钢筋
                HookVBar.Value = HookVBar.Value + 1
                HK1NumTxt.Focus()
            End If
        End If
    End Sub
    Private Sub HkSteelControl2_LDataEditEnd(ByVal Sender As Object) Handles HkSteelControl2.LDataEditEnd
    End Sub
    Private Sub HkSteelControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HkSteelControl1.KeyDown
        If e.KeyCode <> Keys.Delete Then Exit Sub
    End Sub
    Private Sub HkSteelControl2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HkSteelControl2.KeyDown
        If e.KeyCode <> Keys.Delete Then Exit Sub
    End Sub
    Private Sub HkSteelControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl1.DoubleClick
        Dim CurHook As New SteelClass
        Dim j As Integer
        Dim i As Object
        ' Deletion asks for confirmation and only proceeds when the panel holds a hook with a
        ' non-blank code and a valid index.
        If MsgBox("你确定删除该箍筋", vbYesNo + vbInformation, "提示") <> vbYes Then Exit Sub
        byeChange = 1
        If CurSelSpanID > 0 Then
            If Len(Trim(HkSteelControl1.CSteel.SteelsCode)) > 0 And CurShowHookID1 >= 0 Then
                ' RemoveAt shifts the following hooks down one place, so the scrollbar and panels
                ' are rebuilt right after it.
                CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook.RemoveAt(CurShowHookID1)
                SetHookVBar(CurSelSpanID)
                SetHookInFor(CurSelSpanID, HookVBar.Value)
            End If
        Else
            If Len(Trim(HkSteelControl1.CSteel.SteelsCode)) > 0 And CurShowHookID1 >= 0 Then
                CurHook = clsBeamInfor.ArrHookEqual(CurShowHookID1)
                For Each i In clsBeamInfor.clsBeamSpans.Keys
                    ' The For bound is fixed when the loop starts, so Exit For after RemoveAt
                    ' stops the loop from indexing past the shortened list. As a result, at most
                    ' one matching hook is removed per span.
                    For j = 1 To CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook.Count
                        If CurHook.blnCompSteelEqual(CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook(j - 1)) = True Then
                            CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook.RemoveAt(j - 1)
                            Exit For
                        End If
                    Next j
                Next
                ' The refresh uses CurSelSpanID even in whole-beam mode, so the whole-beam view is
                ' redrawn.
                SetHookVBar(CurSelSpanID)
                SetHookInFor(CurSelSpanID, HookVBar.Value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same deletion logic as panel 1, using CurShowHookID2.
    ''' </summary>
    Private Sub HkSteelControl2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl2.DoubleClick
        Dim CurHook As New SteelClass
        Dim j As Integer
        Dim i As Object
        If MsgBox("你确定删除该箍筋", vbYesNo + vbInformation, "提示") <> vbYes Then Exit Sub
        byeChange = 1
        If CurSelSpanID > 0 Then
            If Len(Trim(HkSteelControl2.CSteel.SteelsCode)) > 0 And CurShowHookID2 >= 0 Then
                CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook.RemoveAt(CurShowHookID2)
                SetHookVBar(CurSelSpanID)
                SetHookInFor(CurSelSpanID, HookVBar.Value)
            End If
        Else
            If Len(Trim(HkSteelControl2.CSteel.SteelsCode)) > 0 And CurShowHookID2 >= 0 Then
                CurHook = clsBeamInfor.ArrHookEqual(CurShowHookID2)
                For Each i In clsBeamInfor.clsBeamSpans.Keys
                    For j = 1 To CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook.Count
                        If CurHook.blnCompSteelEqual(CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook(j - 1)) = True Then
                            CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook.RemoveAt(j - 1)
                            Exit For
                        End If
                    Next j
                Next
                SetHookVBar(CurSelSpanID)
                SetHookInFor(CurSelSpanID, HookVBar.Value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Interprets text typed into a hook panel in one of two ways. A number on a panel that already
    ''' shows a hook renumbers that hook. Any non-blank text on an empty panel is treated as a hook
    ''' code and creates a new hook.
    ''' </summary>
    Private Sub SetHookSteelControl(ByRef SteelControl As SteelControl, ByVal CurSpan As Integer, ByVal CurSteelID As Integer, ByVal SteelNumOrCode As String)
        byeChange = 1
        Dim i As Object
        Dim j As Object
        ' A numeric entry on an empty panel fails this test and falls to the code path below,
        ' where it is looked up as a code.
        If IsNumeric(Trim(SteelNumOrCode)) = True And Len(Trim(SteelControl.CSteel.SteelsCode)) > 0 Then '如果以箍筋号输入则改变箍筋号
            If CurSpan > 0 Then
                ' The count check keeps CurSteelID within the span's hook list, so a stale index
                ' is ignored.
                If CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).clsHook.Count >= CurSteelID + 1 Then
                    CType(CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).clsHook(CurSteelID), SteelClass).iHookNum = CType(Trim(SteelNumOrCode), Integer)
                End If
            Else
                For Each i In clsBeamInfor.clsBeamSpans.Keys
                    For j = 0 To CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook.Count - 1
                        ' Whole-beam renumbering finds, per span, the first hook that
                        ' blnCtlSteelEqual matches against the panel, and renumbers only that one.
                        If CType(CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook(j), SteelClass).blnCtlSteelEqual(SteelControl) = True Then
                            CType(CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).clsHook(j), SteelClass).iHookNum = CType(Trim(SteelNumOrCode), Integer)
                            Exit For
                        End If
                    Next
                Next
            End If
        Else
            If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 And Len(Trim(SteelNumOrCode)) > 0 Then '如果用钢筋编号则以编号作为代码
                ' The code taken from the input must exist in CForebearClass.CSteelLib.CLTInfos.
                ' Otherwise an error box is shown and no hook is created.
                If CForebearClass.CSteelLib.CLTInfos.Contains(GetHookCode(SteelNumOrCode)) = True Then
                    If CurSpan > 0 Then
                        Dim tmpsteels As New SteelClass
                        tmpsteels.iHookNum = GetHookNum(SteelNumOrCode)
                        tmpsteels.sngDiameter = CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).sngHookDiameter
                        tmpsteels.sSteelCode = GetHookCode(SteelNumOrCode)
                        tmpsteels.iGrade = CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).iHookGrade
                        ' iTextNum is taken from the panel's edit-box count for that code, and the
                        ' diameter and grade come from the owning span.
                        tmpsteels.iTextNum = SteelControl.GetEditTxtCount(tmpsteels.sSteelCode)
                        CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).SetHookSteel(tmpsteels)
                    Else
                        For Each i In clsBeamInfor.clsBeamSpans.Keys
                            ' A new SteelClass is built for each span inside the loop, so each
                            ' span is given its own instance with that span's diameter and grade.
                            Dim tmpsteels As New SteelClass
                            tmpsteels.iHookNum = GetHookNum(SteelNumOrCode)
                            tmpsteels.sngDiameter = CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).sngHookDiameter
                            tmpsteels.sSteelCode = GetHookCode(SteelNumOrCode)
                            tmpsteels.iGrade = CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).iHookGrade
                            tmpsteels.iTextNum = SteelControl.GetEditTxtCount(tmpsteels.sSteelCode)
                            CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).SetHookSteel(tmpsteels)
                            tmpsteels = Nothing
                        Next i
                    End If
                Else
                    MsgBox("输入的钢筋编号错误", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                End If
            End If
            ' The refresh runs only in the non-renumbering branch, including after a failed code
            ' lookup. Renumbering leaves the panels as they are.
            SetHookVBar(CurSpan)
            SetHookInFor(CurSpan, HookVBar.Value)
        End If
        ' Focus returns to the panel's first length box after any input.
        SteelControl.Focus()
        SteelControl.GetLEditFocus(1)
    End Sub
    ''' <summary>
    ''' Builds the summary text for a hook box, adding grade and diameter only when blnHookTypeEqual
    ''' is set and spacing only when blnHookDisEqual is set. For example, with only spacing enabled
    ''' and spacings 100 and 200, the text is "-100/200". With neither flag set, the box is cleared.
    ''' </summary>
    Private Sub SetHookDataInfo(ByVal TBoxHookSteel As Object, ByVal iGrade As Integer, ByVal sngDia As Single, ByVal lJMDis As Integer, ByVal lDis As Integer)
        Dim tmpStr1 As String = ""
        If clsBeamInfor.blnHookTypeEqual = True Then
            tmpStr1 = GetGradeString(iGrade)
            tmpStr1 = tmpStr1 & sngDia
        End If
        If clsBeamInfor.blnHookDisEqual = True Then
            If lJMDis > 0 Or lDis > 0 Then
                tmpStr1 = tmpStr1 & "-"
                If lJMDis > 0 And lDis > 0 Then
                    tmpStr1 = tmpStr1 & lJMDis & "/" & lDis
                Else
                    ' When only one spacing is positive, the larger one, which is the positive
                    ' one, is shown alone. For example, lJMDis=0 and lDis=200 gives "200".
                    tmpStr1 = tmpStr1 & IIf(lDis > lJMDis, lDis, lJMDis)
                End If
            End If
        End If
        CType(TBoxHookSteel, TextBox).Text = tmpStr1
    End Sub
    ''' <summary>
    ''' Always shows grade and diameter. Any grade or diameter that is zero or less blanks the box.
    ''' For example, grade 2, diameter 8 and spacings 100 and 200 give "B8-100/200".
    ''' </summary>
    Private Sub SetHookDataInfo(ByRef TBoxHookSteel As Object, ByVal iGrade As Integer, ByVal sngDia As Single, ByVal lJMDis As Integer, ByVal lDis As Integer, ByVal blnHookAllJM As Boolean)
        If iGrade <= 0 Or sngDia <= 0.0 Then CType(TBoxHookSteel, TextBox).Text = "" : Exit Sub
        Dim tmpStr1 As String = ""
        tmpStr1 = GetGradeString(iGrade)
        tmpStr1 = tmpStr1 & sngDia
        If lJMDis > 0 Or lDis > 0 Then
            tmpStr1 = tmpStr1 & "-"
            If lJMDis > 0 And lDis > 0 Then
                ' When blnHookAllJM is set, only the first spacing is shown, so the same values
                ' give "B8-100".
                If blnHookAllJM Then
                    tmpStr1 = tmpStr1 & lJMDis
                Else
                    tmpStr1 = tmpStr1 & lJMDis & "/" & lDis
                End If

            Else
                tmpStr1 = tmpStr1 & IIf(lDis > lJMDis, lDis, lJMDis)
            End If
        End If
        CType(TBoxHookSteel, TextBox).Text = tmpStr1
    End Sub
    ''' <summary>
    ''' Maps grades 1 to 4 onto letters A to D. Any other value, including 0, falls back to "A".
    ''' </summary>
    Private Function GetGradeString(ByVal iGrade As Integer) As String
        Select Case iGrade
            Case 1 : Return "A"
            Case 2 : Return "B"
            Case 3 : Return "C"
            Case 4 : Return "D"
            Case Else : Return "A"
        End Select
    End Function
    ''' <summary>
    ''' Inverse of GetGradeString that accepts either letter case. Any other text, including
    ''' multi-letter strings, maps to 1, so GetGradeString(GetGradeInteger("x")) gives "A".
    ''' </summary>
    Private Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "A", "a" : Return 1
            Case "B", "b" : Return 2
            Case "C", "c" : Return 3
            Case "D", "d" : Return 4
            Case Else : Return 1
        End Select
    End Function
    ''' <summary>
    ''' The Down key moves to the next span and any other key moves to the previous one, wrapping at
    ''' both ends. With 3 spans, Down on span 3 loads span 1, and Up on span 1 loads span 3.
    ''' </summary>
    Private Sub MoveNextEditSpan(ByVal KeyDown As KeyEventArgs, ByVal CurSpanNo As Integer)
        If KeyDown.KeyCode = Keys.Down Then
            If CurSpanNo < clsBeamInfor.iBeamSpans Then SetSpanDataToDlg(CurSpanNo + 1) Else SetSpanDataToDlg(1)
        Else
            If CurSpanNo > 1 Then SetSpanDataToDlg(CurSpanNo - 1) Else SetSpanDataToDlg(clsBeamInfor.iBeamSpans)
        End If
    End Sub
    ''' <summary>
    ''' Loads a stored hook into a panel through late binding, because the parameter is Object. It
    ''' sets the code, number, grade and diameter, then copies every lLs entry, adding keys the
    ''' panel lacks, unlike the edit handlers.
    ''' </summary>
    Private Sub SetHKSteelControlData(ByRef HkControl As Object, ByVal Hook As SteelClass)
        Dim Key As Object
        HkControl.CSteel.SetSteelInfoData(Hook.sSteelCode, 2, Hook.iHookNum, Hook.iGrade, Hook.sngDiameter)
        For Each Key In Hook.lLs.Keys
            HkControl.CSteel.lLs(Key) = Hook.lLs.Item(Key)
        Next
        ' Refresh repaints the panel so the copied lengths are shown.
        HkControl.Refresh()
    End Sub
End Class
