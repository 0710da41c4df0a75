' Commits values typed into the column editor's bar, anchor-length and stirrup fields to the span
' objects in clsColumInfor.clsColumSpans. Each handler first trims the text and validates it.
' Steel strings are checked with blnCheckSteelData, and anchor lengths must be numeric or contain
' "*". The value is then written to the span CurSelSpanID, or across the spans when CurSelSpanID
' is zero or less, and byeChange is set to 1. The bar and anchor handlers then move focus on and
' redraw through DrawColumPic. The stirrup handlers edit the hooks indexed by CurShowHookID1 and
' CurShowHookID2, and finishing a length edit steps HookVBar, whose ValueChanged handler passes
' the new position to SetHookInFor.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports SteelProject

Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Stores the steel string from txtMaoGuYanChangBMaoGu into sTMaoGuAppendBMaoGuSteel. The four
    ''' handlers after it repeat this exact flow for other span fields, so a change to the flow has
    ''' to be made in each of them.
    ''' </summary>
    Private Sub txtTMaoGuAppendBMaoGuSteel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaoGuYanChangBMaoGu.KeyDown
        Dim i, tempStr
        ' The text is trimmed once, so validation, the write-back to the box and the stored value
        ' all use the same trimmed string.
        tempStr = txtMaoGuYanChangBMaoGu.Text.Trim
        Try
            ' Text made only of spaces is cleared in the box as well, so the field shows empty
            ' rather than blanks.
            If Len(Trim(txtMaoGuYanChangBMaoGu.Text)) = 0 Then
                txtMaoGuYanChangBMaoGu.Text = ""
                tempStr = ""
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(tempStr)) > 0 Then
                ' On rejection nothing is stored and no message is shown; the text is selected so
                ' the user can retype it.
                If blnCheckSteelData(tempStr) Then
                    txtMaoGuYanChangBMaoGu.Text = tempStr
                    byeChange = 1
                    ' Zero or negative CurSelSpanID is all-spans mode. Spans are keyed 1 through
                    ' cls_ParentColum.iSpanNos, so with 3 spans the keys 1, 2 and 3 all receive
                    ' the same string.
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentColum.iSpanNos Step 1
                            CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).sTMaoGuAppendBMaoGuSteel = tempStr
                        Next i
                    Else
                        CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTMaoGuAppendBMaoGuSteel = tempStr
                    End If
                    ' Up hands navigation to MoveNextEditSpan with the current span, while Enter
                    ' and Down send a Tab keystroke so focus moves to the next control in tab
                    ' order.
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    ' The redraw runs only after a value was accepted and stored, so the picture
                    ' always reflects the model.
                    DrawColumPic()
                Else
                    txtMaoGuYanChangBMaoGu.SelectAll()
                End If
            End If
        Catch ee As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the handler above, taking txtXiangXiaBMaoGuWZ into sTWanGouBMaoGuSteel.
    ''' </summary>
    Private Sub txtTWanGouBMaoGuSteel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtXiangXiaBMaoGuWZ.KeyDown
        Dim i, tempStr
        tempStr = txtXiangXiaBMaoGuWZ.Text.Trim
        Try
            If Len(Trim(txtXiangXiaBMaoGuWZ.Text)) = 0 Then
                txtXiangXiaBMaoGuWZ.Text = ""
                tempStr = ""
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(tempStr)) > 0 Then
                If blnCheckSteelData(tempStr) Then
                    txtXiangXiaBMaoGuWZ.Text = tempStr
                    byeChange = 1
                    ' All-spans mode writes every span from 1 to iSpanNos; otherwise only the
                    ' selected span changes.
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentColum.iSpanNos Step 1
                            CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).sTWanGouBMaoGuSteel = tempStr
                        Next i
                    Else
                        CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTWanGouBMaoGuSteel = tempStr
                    End If
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    DrawColumPic()
                Else
                    txtXiangXiaBMaoGuWZ.SelectAll()
                End If
            End If
        Catch ee As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same flow, taking txtTDuanSteel into sTDuanSteel.
    ''' </summary>
    Private Sub txtTDuanSteel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTDuanSteel.KeyDown
        Dim i, tempStr
        tempStr = txtTDuanSteel.Text.Trim
        Try
            If Len(Trim(txtTDuanSteel.Text)) = 0 Then
                txtTDuanSteel.Text = ""
                tempStr = ""
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(tempStr)) > 0 Then
                If blnCheckSteelData(tempStr) Then
                    txtTDuanSteel.Text = tempStr
                    byeChange = 1
                    ' Like the other bar fields, a span id of 0 or less broadcasts the value to
                    ' every span.
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentColum.iSpanNos Step 1
                            CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).sTDuanSteel = tempStr
                        Next i
                    Else
                        CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTDuanSteel = tempStr
                    End If
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    DrawColumPic()
                Else
                    txtTDuanSteel.SelectAll()
                End If
            End If
        Catch ee As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same flow, taking txtBDuanSteel into sBDuanSteel.
    ''' </summary>
    Private Sub txtBDuanSteel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBDuanSteel.KeyDown
        Dim i, tempStr
        tempStr = txtBDuanSteel.Text.Trim
        Try
            If Len(Trim(txtBDuanSteel.Text)) = 0 Then
                txtBDuanSteel.Text = ""
                tempStr = ""
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(tempStr)) > 0 Then
                ' Rejected strings leave the model untouched and only select the text.
                If blnCheckSteelData(tempStr) Then
                    txtBDuanSteel.Text = tempStr
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentColum.iSpanNos Step 1
                            CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).sBDuanSteel = tempStr
                        Next i
                    Else
                        CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sBDuanSteel = tempStr
                    End If
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    DrawColumPic()
                Else
                    txtBDuanSteel.SelectAll()
                End If
            End If
        Catch ee As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same flow, taking txtADuanSteel into sADuanSteel.
    ''' </summary>
    Private Sub txtADuanSteel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADuanSteel.KeyDown
        Dim i, tempStr
        tempStr = txtADuanSteel.Text.Trim
        Try
            If Len(Trim(txtADuanSteel.Text)) = 0 Then
                txtADuanSteel.Text = ""
                tempStr = ""
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(tempStr)) > 0 Then
                If blnCheckSteelData(tempStr) Then
                    txtADuanSteel.Text = tempStr
                    byeChange = 1
                    ' The broadcast loop depends on spans being keyed consecutively from 1.
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentColum.iSpanNos Step 1
                            CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).sADuanSteel = tempStr
                        Next i
                    Else
                        CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sADuanSteel = tempStr
                    End If
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    DrawColumPic()
                Else
                    txtADuanSteel.SelectAll()
                End If
            End If
        Catch ee As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the bottom anchor length. Validation differs from the steel fields, and the value is
    ''' applied to a single span even in all-spans mode.
    ''' </summary>
    Private Sub txtBaseAnchorLen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBaseAnchorLen.KeyDown
        Dim b As Object = txtBaseAnchorLen.Text.Trim
        Try
            If Len(Trim(txtBaseAnchorLen.Text)) = 0 Then
                txtBaseAnchorLen.Text = ""
                ' Clearing the box stores "0", which passes the numeric test, so an empty box
                ' means zero length rather than an error.
                b = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(b)) > 0 Then
                ' Text is accepted when it is numeric or contains "*" anywhere. InStr returns the
                ' position, and any nonzero position counts as true. For example, "35*d" passes
                ' because of the "*" at position 3, while "35d" shows the warning.
                If IsNumeric(b) Or InStr(b, "*", CompareMethod.Text) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        ' In all-spans mode only span 1 is written, and only when its
                        ' iDownNodeType is 5. Otherwise nothing is stored, although byeChange is
                        ' already 1 and the redraw still runs.
                        If CType(clsColumInfor.clsColumSpans(1), cls_ColumSpan).iDownNodeType = 5 Then CType(clsColumInfor.clsColumSpans(1), cls_ColumSpan).sDownBaseAnchorLen = b
                    Else
                        ' With a span selected, the length is written whatever that span's node
                        ' type is.
                        CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sDownBaseAnchorLen = b
                    End If
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    DrawColumPic()
                Else
                    ' Unlike the steel handlers, rejected input raises a modal warning box and
                    ' leaves the text as typed.
                    MsgBox("数据输入错误", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ebpr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the bottom anchor handler, storing into sTopNodeAnchorLen.
    ''' </summary>
    Private Sub txtTopAnchorLen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopAnchorLen.KeyDown
        Dim b As Object = txtTopAnchorLen.Text.Trim
        Try
            If Len(Trim(txtTopAnchorLen.Text)) = 0 Then
                txtTopAnchorLen.Text = ""
                b = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(b)) > 0 Then
                If IsNumeric(b) Or InStr(b, "*", CompareMethod.Text) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        ' In all-spans mode only the last span, keyed iSpanNos, is written, and
                        ' only when its iTopNodeType is 4.
                        If CType(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).iTopNodeType = 4 Then CType(clsColumInfor.clsColumSpans(cls_ParentColum.iSpanNos), cls_ColumSpan).sTopNodeAnchorLen = b
                    Else
                        CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTopNodeAnchorLen = b
                    End If
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    DrawColumPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ebpr As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, passes the first stirrup count to SetHookSteelControl together with the control,
    ''' span, hook index and hook type. No validation happens here; any checking is left to
    ''' SetHookSteelControl.
    ''' </summary>
    Private Sub HK1NumTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            byeChange = 1
            ' The text is selected before the call so it is ready to be overwritten.
            HK1NumTxt.SelectAll()
            SetHookSteelControl(HkSteelControl1, CurSelSpanID, CurShowHookID1, Trim(HK1NumTxt.Text), CurShowHookType1)
        End If
    End Sub
    ''' <summary>
    ''' Same as the first count box, using the second stirrup's control, index and type.
    ''' </summary>
    Private Sub HK2NumTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK2NumTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            byeChange = 1
            HK2NumTxt.SelectAll()
            SetHookSteelControl(HkSteelControl2, CurSelSpanID, CurShowHookID2, Trim(HK2NumTxt.Text), CurShowHookType2)
        End If
    End Sub

    Private Sub HookVBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HookVBar.ValueChanged
        ' Mono raises this while the designer sets Minimum, before there is any storey.
        If clsColumInfor.clsColumSpans.Count = 0 Then Exit Sub
        ' Positions of 0 or below are passed as 1, so SetHookInFor always receives a position of
        ' at least 1.
        If HookVBar.Value > 0 Then
            SetHookInFor(CurSelSpanID, HookVBar.Value)
        Else
            SetHookInFor(CurSelSpanID, 1)
        End If
    End Sub
    ''' <summary>
    ''' On Enter, parses a stirrup steel string and updates the first shown hook's grade, diameter
    ''' and two spacings.
    ''' </summary>
    Private Sub TBoxHookSteel1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxHookSteel1.KeyDown
        Dim i, j As Object, tempSteelType As cls_SteelHookType
        If e.KeyCode = Keys.Enter Then
            Dim tmpStr As String = Trim(TBoxHookSteel1.Text)
            ' An empty string is refused with a critical message before blnCheckSteelData is
            ' called.
            If tmpStr.Length <= 0 Then MsgBox("箍筋数据类型信息不能为空!", MsgBoxStyle.Critical, "错误") : Exit Sub
            If blnCheckSteelData(tmpStr) Then
                TBoxHookSteel1.Text = tmpStr
                byeChange = 1
                If CurSelSpanID > 0 Then
                    ' CurShowHookID1 is a zero-based index into clsHook and must be below Count;
                    ' an id out of range is skipped without a message.
                    If CurShowHookID1 >= 0 And CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook.Count > CurShowHookID1 Then
                        tempSteelType = CType(CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook(CurShowHookID1), cls_SteelHookType)
                        ' Each part is overwritten only when its getter returns a usable value.
                        ' Grade and diameter must be positive, and the two spacings must be zero
                        ' or more. For example, if GetHookDiameter returns 0, sngDiameter keeps
                        ' its old value.
                        If GetHookGrade(tmpStr) > 0 Then tempSteelType.iGrade = GetHookGrade(tmpStr)
                        If GetHookDiameter(tmpStr) > 0.0F Then tempSteelType.sngDiameter = GetHookDiameter(tmpStr)
                        If GetHookJMDis(tmpStr) >= 0 Then tempSteelType.iJMDis = GetHookJMDis(tmpStr)
                        If GetHookDis(tmpStr) >= 0 Then tempSteelType.iDis = GetHookDis(tmpStr)
                    End If
                Else
                    ' All-spans mode matches hooks by type equality with CurShowHookType1 instead
                    ' of by index, and does nothing when no type is shown.
                    If Not CurShowHookType1 Is Nothing Then
                        For Each j In clsColumInfor.clsColumSpans.Keys
                            For Each i In CType(clsColumInfor.clsColumSpans(j), cls_ColumSpan).clsHook
                                tempSteelType = CType(i, cls_SteelHookType)
                                If CBool(tempSteelType.blnCompSteelTypeEqual(CurShowHookType1)) Then
                                    If GetHookGrade(tmpStr) > 0 Then tempSteelType.iGrade = GetHookGrade(tmpStr)
                                    If GetHookDiameter(tmpStr) > 0.0F Then tempSteelType.sngDiameter = GetHookDiameter(tmpStr)
                                    If GetHookJMDis(tmpStr) >= 0 Then tempSteelType.iJMDis = GetHookJMDis(tmpStr)
                                    If GetHookDis(tmpStr) >= 0 Then tempSteelType.iDis = GetHookDis(tmpStr)
                                    ' Exit For leaves only the inner loop, so at most one matching
                                    ' hook per span is changed before the next span is searched.
                                    Exit For
                                End If
                            Next i
                        Next j
                    End If
                End If
                ' Focus moves to the count box, so the count is entered after the steel type.
                HK1NumTxt.Focus()
            Else
                TBoxHookSteel1.SelectAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same logic as the first stirrup box, using CurShowHookID2 and CurShowHookType2, with focus
    ''' then going to HK2NumTxt.
    ''' </summary>
    Private Sub TBoxHookSteel2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxHookSteel2.KeyDown
        Dim i, j As Object, tempSteelType As cls_SteelHookType
        If e.KeyCode = Keys.Enter Then
            Dim tmpStr As String = Trim(TBoxHookSteel2.Text)
            If tmpStr.Length <= 0 Then MsgBox("箍筋数据类型信息不能为空!", MsgBoxStyle.Critical, "错误") : Exit Sub
            If blnCheckSteelData(tmpStr) Then
                TBoxHookSteel2.Text = tmpStr
                byeChange = 1
                If CurSelSpanID > 0 Then
                    ' This index check guards the same way against an empty or shorter hook list
                    ' in the selected span.
                    If CurShowHookID2 >= 0 And CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook.Count > CurShowHookID2 Then
                        tempSteelType = CType(CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook(CurShowHookID2), cls_SteelHookType)
                        If GetHookGrade(tmpStr) > 0 Then tempSteelType.iGrade = GetHookGrade(tmpStr)
                        If GetHookDiameter(tmpStr) > 0.0F Then tempSteelType.sngDiameter = GetHookDiameter(tmpStr)
                        If GetHookJMDis(tmpStr) >= 0 Then tempSteelType.iJMDis = GetHookJMDis(tmpStr)
                        If GetHookDis(tmpStr) >= 0 Then tempSteelType.iDis = GetHookDis(tmpStr)
                    End If
                Else
                    If Not CurShowHookType2 Is Nothing Then
                        For Each j In clsColumInfor.clsColumSpans.Keys
                            For Each i In CType(clsColumInfor.clsColumSpans(j), cls_ColumSpan).clsHook
                                tempSteelType = CType(i, cls_SteelHookType)
                                If CBool(tempSteelType.blnCompSteelTypeEqual(CurShowHookType2)) Then
                                    If GetHookGrade(tmpStr) > 0 Then tempSteelType.iGrade = GetHookGrade(tmpStr)
                                    If GetHookDiameter(tmpStr) > 0.0F Then tempSteelType.sngDiameter = GetHookDiameter(tmpStr)
                                    If GetHookJMDis(tmpStr) >= 0 Then tempSteelType.iJMDis = GetHookJMDis(tmpStr)
                                    If GetHookDis(tmpStr) >= 0 Then tempSteelType.iDis = GetHookDis(tmpStr)
                                    Exit For
                                End If
                            Next i
                        Next j
                    End If
                End If
                HK2NumTxt.Focus()
            Else
                TBoxHookSteel2.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when length editing in the second stirrup control ends, and copies the control's lLs
    ''' entries back into the model hooks.
    ''' </summary>
    Private Sub HkSteelControl2_LDataEditEnd(ByVal sender As System.Object) Handles HkSteelControl2.LDataEditEnd
        Dim i As Integer, j
        ' A negative CurShowHookID2 means no second hook is shown, so nothing changes and
        ' byeChange is left as it was.
        If CurShowHookID2 >= 0 Then
            byeChange = 1
            If CurSelSpanID > 0 Then
                For Each j In CType(HkSteelControl2.CSteel, CSteelParentClass).lLs.Keys
                    ' Only keys already present in the hook's lLs are overwritten; keys that exist
                    ' only in the control are never added.
                    If CType(CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook(CurShowHookID2), cls_SteelHookType).lLs.Contains(CStr(j)) Then CType(CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook(CurShowHookID2), cls_SteelHookType).lLs(CStr(j)) = CType(HkSteelControl2.CSteel, CSteelParentClass).lLs(CStr(j))
                Next j
            Else
                ' In all-spans mode the reference is clsColumInfor.ArrHookEqual at CurShowHookID2,
                ' compared with blnCompSteelEqual. Unlike the type edits, there is no early exit,
                ' so every matching hook in every span is updated.
                For Each j In clsColumInfor.clsColumSpans.Keys
                    For i = 0 To CType(clsColumInfor.clsColumSpans(j), cls_ColumSpan).clsHook.Count - 1
                        If CType(clsColumInfor.ArrHookEqual(CurShowHookID2), cls_SteelHookType).blnCompSteelEqual(CType(clsColumInfor.clsColumSpans(j), cls_ColumSpan).clsHook(i)) Then
                            For Each iK In CType(HkSteelControl2.CSteel, CSteelParentClass).lLs.Keys
                                If CType(CType(clsColumInfor.clsColumSpans(j), cls_ColumSpan).clsHook(i), cls_SteelHookType).lLs.Contains(CStr(iK)) Then CType(CType(clsColumInfor.clsColumSpans(j), cls_ColumSpan).clsHook(i), cls_SteelHookType).lLs(CStr(iK)) = CType(HkSteelControl2.CSteel, CSteelParentClass).lLs(CStr(iK))
                            Next iK
                        End If
                    Next i
                Next j
            End If
            ' Advancing HookVBar raises its ValueChanged handler, which calls SetHookInFor with
            ' the next position, and focus then returns to HK1NumTxt. When the bar is already at
            ' Maximum, neither the bar nor the focus changes.
            If HookVBar.Value < HookVBar.Maximum Then
                HookVBar.Value = HookVBar.Value + 1
                HK1NumTxt.Focus()
            End If
        End If
    End Sub


End Class
