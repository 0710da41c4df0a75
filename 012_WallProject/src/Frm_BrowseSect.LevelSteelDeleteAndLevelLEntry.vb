' Handles editing of level steel entries for the wall span picked in the cfgSectLib grid.
' Double-clicking one of nine ctlLevel controls deletes a bar from the span's clsLevelSteel table
' and renumbers the remaining bars. Three sets of nine Enter-key handlers (code, steel text,
' anchorage) create or update entries in the span's clsLevelSteelL table. Each handler reads the
' span number from the current grid row's UserData, sets beChange to 1, and finds its slot (1 to
' 9) from the sender's Tag. A code box creates the entry through SetLevelLSteel. The steel and
' anchorage boxes only change an entry already stored under the slot's Tag, and Enter moves focus
' from steel box to anchorage box to the slot's control.
Imports C1.Win.C1FlexGrid.C1FlexGridBase
Imports SteelProject
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared double-click handler for the nine ctlLevel controls; the clicked control's Tag gives
    ''' the number of the bar to delete. Any exception, including one from the grid or span lookup,
    ''' is swallowed without a message.
    ''' </summary>
    Private Sub ctlSteelLevel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlLevel3.DoubleClick, ctlLevel2.DoubleClick, ctlLevel1.DoubleClick, ctlLevel6.DoubleClick, ctlLevel5.DoubleClick, ctlLevel4.DoubleClick, ctlLevel9.DoubleClick, ctlLevel8.DoubleClick, ctlLevel7.DoubleClick
        Dim ctlSteelLevel As SteelControl = sender
        Dim iSpanNo As Integer
        Try
            ' Val reads the leading digits of the row's UserData and yields 0 when there are none,
            ' so a row without a number selects span 0.
            iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            ' Answering No returns before anything changes, so the table and beChange stay as they
            ' were.
            If MsgBox("你确定需要删除该水平通长筋", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub
            DelLevelSteel(iSpanNo, ctlSteelLevel.Tag)
            beChange = 1
            ' Re-runs the grid row logic so the controls are rebuilt from the renumbered table.
            cfgSectLibClick()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Removes bar iNo from the span's clsLevelSteel table and closes the gap so the numbers stay
    ''' consecutive; it relies on each entry's key equalling its iNo. Example: keys 1,2,3,4 with iNo
    ''' 2 means bars 3 and 4 get iNo 2 and 3, keys 2,3,4 are removed, then the two moved bars are
    ''' re-added under 2 and 3, leaving keys 1,2,3.
    ''' </summary>
    Private Sub DelLevelSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        Dim clsTempSteel As cls_SteelType
        Dim vKey As Object
        Dim iID As Integer
        Dim aryIDNo As ArrayList
        Dim aryTempSteel As New ArrayList
        ' The first pass only changes the bars' iNo fields. Keys are collected here and removed
        ' later, so the table is not altered while its Keys are being enumerated.
        For Each vKey In clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Keys
            clsTempSteel = clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel(vKey)
            If clsTempSteel.iNo > iNo Then
                clsTempSteel.iNo -= 1
                aryTempSteel.Add(clsTempSteel)
            End If
        Next
        aryIDNo = New ArrayList
        ' Keys at or above iNo cover the deleted bar and every moved bar's old key, so all of them
        ' are cleared before re-adding.
        For Each vKey In clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Keys
            If CInt(vKey) >= iNo Then aryIDNo.Add(vKey)
        Next
        For Each iID In aryIDNo
            ' The Contains test skips a key that is no longer present.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Contains(iID) = True Then clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Remove(iID)
        Next

        For Each clsTempSteel In aryTempSteel
            ' Contains guards Add, which would fail on a key that is still in the table.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Contains(clsTempSteel.iNo) = False Then
                clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Add(clsTempSteel.iNo, clsTempSteel)
            End If
        Next
        aryTempSteel = Nothing
        aryIDNo = Nothing
    End Sub

    ''' <summary>
    ''' Builds a fresh cls_SteelType from the iNo-th steel and anchorage textboxes and stores it in
    ''' the span's clsLevelSteelL table. An iNo outside 1 to 9 matches no case, so the parsed values
    ''' stay 0 and the defaults below apply. Failures are rethrown to the caller, which shows them.
    ''' </summary>
    Private Sub SetLevelLSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Dim iHookNum As Integer, iGrade As Integer, iSteelDis As Integer, sngDiameter As Single
        Dim lngBound As Long = 0
        Dim clsWallSteelL As cls_SteelType

        Try
            clsWallSteelL = New cls_SteelType
            Select Case iNo
                Case 1
                    ' GetSteelGsDjZjDis is relied on to fill the four variables passed to it. Its
                    ' result is ignored here, and values left at 0 or below are replaced by the
                    ' defaults further down.
                    GetSteelGsDjZjDis(txtLevelLSteel1.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    ' Empty anchorage text means 0. Non-numeric text makes CLng throw, and that
                    ' exception reaches the rethrow.
                    If txtLevelLBound1.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound1.Text.Trim)
                Case 2
                    GetSteelGsDjZjDis(txtLevelLSteel2.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound2.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound2.Text.Trim)
                Case 3
                    GetSteelGsDjZjDis(txtLevelLSteel3.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound3.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound3.Text.Trim)
                Case 4
                    GetSteelGsDjZjDis(txtLevelLSteel4.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound4.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound4.Text.Trim)
                Case 5
                    GetSteelGsDjZjDis(txtLevelLSteel5.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound5.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound5.Text.Trim)
                Case 6
                    GetSteelGsDjZjDis(txtLevelLSteel6.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound6.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound6.Text.Trim)
                Case 7
                    GetSteelGsDjZjDis(txtLevelLSteel7.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound7.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound7.Text.Trim)
                Case 8
                    GetSteelGsDjZjDis(txtLevelLSteel8.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound8.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound8.Text.Trim)
                Case 9
                    GetSteelGsDjZjDis(txtLevelLSteel9.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelLBound9.Text.Trim.Length <= 0 Then lngBound = 0 Else lngBound = CLng(txtLevelLBound9.Text.Trim)
            End Select

            ''给钢筋对象赋值
            clsWallSteelL.iNo = GetSteelNewNo(clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL)
            clsWallSteelL.sSteelCode = sCode
            ' Zero or negative parsed values fall back to hook count 1, grade 1 and diameter 18;
            ' for example, text that parses to diameter 0 is stored as 18. The code box handler
            ' uses the same 1, 1, 18 for the display when parsing fails.
            clsWallSteelL.iHookNum = IIf(iHookNum <= 0, 1, iHookNum)
            clsWallSteelL.iGrade = IIf(iGrade <= 0, 1, iGrade)
            clsWallSteelL.sngDiameter = IIf(sngDiameter <= 0, 18, sngDiameter)
            clsWallSteelL.iSteelDis = iSteelDis
            ' Every entry created here gets bound type 4, whatever the text boxes hold.
            clsWallSteelL.iBoundType = 4
            clsWallSteelL.lngBound = lngBound

            ' The entry is keyed by the number from GetSteelNewNo, not by the slot iNo. Any entry
            ' already under that key is removed first, so Add cannot fail on a duplicate key.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL.Contains(clsWallSteelL.iNo) = True Then clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL.Remove(clsWallSteelL.iNo)
            clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL.Add(clsWallSteelL.iNo, clsWallSteelL)
            clsWallSteelL = Nothing
        Catch ex As Exception
            ' Throw without an argument passes the original exception and stack trace to the
            ' caller's catch.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Enter in a code box validates the code, creates the entry through SetLevelLSteel, and pushes
    ''' the parsed steel data into the matching ctlLevelL control. It then hides the box and hands
    ''' focus to that control. Other keys do nothing.
    ''' </summary>
    Private Sub txtLevelLCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelLCode9.KeyDown, txtLevelLCode8.KeyDown, txtLevelLCode7.KeyDown, txtLevelLCode6.KeyDown, txtLevelLCode5.KeyDown, txtLevelLCode4.KeyDown, txtLevelLCode3.KeyDown, txtLevelLCode2.KeyDown, txtLevelLCode1.KeyDown
        Dim txtThis As TextBox
        Dim iSpanNo As Integer
        Dim iHookNum As Integer, iGrade As Integer, iSteelDis As Integer, sngDiameter As Single
        Try
            If e.KeyCode = Keys.Enter Then
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                ' beChange is set before validation, so it is 1 even when the code is rejected at
                ' the next check.
                beChange = 1
                txtThis = sender
                ' Each slot's code is checked through ctlLevelL9. An invalid code exits without
                ' creating an entry or hiding the box.
                If ctlLevelL9.blnCheckSteelCode(txtThis.Text.Trim) = False Then Exit Sub
                SetLevelLSteel(iSpanNo, txtThis.Tag, txtThis.Text.Trim)
                Select Case txtThis.Tag
                    Case 1
                        ' The steel text is parsed again for the display. On success the parsed
                        ' values go to the control unchanged, and only a failed parse uses the 1,
                        ' 1, 18 defaults.
                        If GetSteelGsDjZjDis(txtLevelLSteel1.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL1.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL1.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL1.Refresh()
                        ' Hiding the box before handing focus to the control means the next
                        ' keystrokes go to the control, not to the code text.
                        txtThis.Hide()
                        ctlLevelL1.GetLEditFocus(1)

                    Case 2
                        If GetSteelGsDjZjDis(txtLevelLSteel2.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL2.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL2.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL2.Refresh()
                        txtThis.Hide()
                        ctlLevelL2.GetLEditFocus(1)

                    Case 3
                        If GetSteelGsDjZjDis(txtLevelLSteel3.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL3.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL3.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL3.Refresh()
                        txtThis.Hide()
                        ctlLevelL3.GetLEditFocus(1)

                    Case 4
                        If GetSteelGsDjZjDis(txtLevelLSteel4.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL4.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL4.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL4.Refresh()
                        txtThis.Hide()
                        ctlLevelL4.GetLEditFocus(1)

                    Case 5
                        If GetSteelGsDjZjDis(txtLevelLSteel5.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL5.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL5.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL5.Refresh()
                        txtThis.Hide()
                        ctlLevelL5.GetLEditFocus(1)

                    Case 6
                        If GetSteelGsDjZjDis(txtLevelLSteel6.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL6.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL6.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL6.Refresh()
                        txtThis.Hide()
                        ctlLevelL6.GetLEditFocus(1)

                    Case 7
                        If GetSteelGsDjZjDis(txtLevelLSteel7.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL7.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL7.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL7.Refresh()
                        txtThis.Hide()
                        ctlLevelL7.GetLEditFocus(1)

                    Case 8
                        If GetSteelGsDjZjDis(txtLevelLSteel8.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL8.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL8.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL8.Refresh()
                        txtThis.Hide()
                        ctlLevelL8.GetLEditFocus(1)

                    Case 9
                        If GetSteelGsDjZjDis(txtLevelLSteel9.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) = True Then
                            ctlLevelL9.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelL9.CSteel.SetSteelInfoData(txtThis.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevelL9.Refresh()
                        txtThis.Hide()
                        ctlLevelL9.GetLEditFocus(1)
                End Select
                ' Refreshes the grid-driven display after the slot's control has been updated.
                cfgSectLibClick()
            End If
        Catch ex As Exception
            ' Errors here, including those rethrown by SetLevelLSteel, are shown in a message box
            ' instead of being swallowed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' Enter in a steel text box uppercases and checks the text, then copies hook count, grade,
    ''' spacing and diameter into the entry already stored under the box's Tag. No entry is created
    ''' here, and errors are swallowed silently.
    ''' </summary>
    Private Sub txtSteelLevelL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelLSteel7.KeyDown, txtLevelLSteel9.KeyDown, txtLevelLSteel8.KeyDown, txtLevelLSteel4.KeyDown, txtLevelLSteel6.KeyDown, txtLevelLSteel5.KeyDown, txtLevelLSteel1.KeyDown, txtLevelLSteel3.KeyDown, txtLevelLSteel2.KeyDown
        Dim iSpanNo As Integer
        Dim clsWallSteelL As cls_SteelType
        Dim txtThis As TextBox
        Dim iHookNum As Integer, iSteelDis As Integer, iGrade As Integer, sngDiameter As Single
        Dim strSteel As String
        Try
            If e.KeyCode = Keys.Enter Then
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                beChange = 1
                txtThis = sender
                strSteel = txtThis.Text.Trim.ToUpper
                ' When blnCheckSteelData rejects the text, nothing is updated, but focus still
                ' moves on to the anchorage box below.
                If blnCheckSteelData(strSteel) = True Then
                    ' A failed parse exits before the focus move, so the cursor stays in this box.
                    If GetSteelGsDjZjDis(strSteel, iHookNum, iGrade, sngDiameter, iSteelDis) = False Then Exit Sub
                    ' The lookup uses the slot Tag as key. If no entry sits under that key, the
                    ' parsed values are dropped.
                    If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL.Contains(CInt(txtThis.Tag)) = True Then
                        clsWallSteelL = clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL(CInt(txtThis.Tag))
                        clsWallSteelL.iHookNum = iHookNum
                        clsWallSteelL.iGrade = iGrade
                        clsWallSteelL.iSteelDis = iSteelDis
                        clsWallSteelL.sngDiameter = sngDiameter
                    End If
                End If
                ' Focus moves to the anchorage box of the same slot, so Enter walks from steel
                ' text to anchorage.
                Select Case txtThis.Tag
                    Case 1
                        txtLevelLBound1.Focus()
                    Case 2
                        txtLevelLBound2.Focus()
                    Case 3
                        txtLevelLBound3.Focus()
                    Case 4
                        txtLevelLBound4.Focus()
                    Case 5
                        txtLevelLBound5.Focus()
                    Case 6
                        txtLevelLBound6.Focus()
                    Case 7
                        txtLevelLBound7.Focus()
                    Case 8
                        txtLevelLBound8.Focus()
                    Case 9
                        txtLevelLBound9.Focus()
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter in an anchorage box treats blank as 0 and stores numeric text on the entry under the
    ''' box's Tag. It then returns focus to the slot's control. Non-numeric text shows an error and
    ''' leaves focus here.
    ''' </summary>
    Private Sub txtBoundLevelL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelLBound7.KeyDown, txtLevelLBound8.KeyDown, txtLevelLBound9.KeyDown, txtLevelLBound4.KeyDown, txtLevelLBound5.KeyDown, txtLevelLBound6.KeyDown, txtLevelLBound1.KeyDown, txtLevelLBound2.KeyDown, txtLevelLBound3.KeyDown
        Dim iSpanNo As Integer
        Dim clsWallSteelL As cls_SteelType
        Dim txtThis As TextBox
        Dim lngBound As Single
        Dim strBound As String
        Try
            If e.KeyCode = Keys.Enter Then
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                beChange = 1
                txtThis = sender
                strBound = txtThis.Text.Trim.ToUpper
                ' Blank text becomes "0" so IsNumeric accepts it and the anchorage is cleared to
                ' 0.
                If strBound.Trim.Length <= 0 Then strBound = "0"
                ' IsNumeric also accepts text such as "1E3", which CLng then turns into 1000.
                If IsNumeric(strBound) = True Then
                    ' lngBound is a Single but is given a CLng result, so the anchorage is rounded
                    ' to a whole number, with halves going to even: "1250.5" gives 1250 and
                    ' "1251.5" gives 1252. Text outside the Long range throws and is shown by
                    ' the catch.
                    If strBound.Length <= 0 Then lngBound = 0 Else lngBound = CLng(strBound)
                    If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL.Contains(CInt(txtThis.Tag)) = True Then
                        clsWallSteelL = clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelL(CInt(txtThis.Tag))
                        ' Only an existing entry is updated; when there is none, focus still moves
                        ' to the control.
                        clsWallSteelL.lngBound = lngBound
                    End If
                    Select Case txtThis.Tag
                        Case 1
                            ctlLevelL1.GetLEditFocus(1)
                        Case 2
                            ctlLevelL2.GetLEditFocus(1)
                        Case 3
                            ctlLevelL3.GetLEditFocus(1)
                        Case 4
                            ctlLevelL4.GetLEditFocus(1)
                        Case 5
                            ctlLevelL5.GetLEditFocus(1)
                        Case 6
                            ctlLevelL6.GetLEditFocus(1)
                        Case 7
                            ctlLevelL7.GetLEditFocus(1)
                        Case 8
                            ctlLevelL8.GetLEditFocus(1)
                        Case 9
                            ctlLevelL9.GetLEditFocus(1)
                    End Select
                Else
                    ' Non-numeric text leaves the entry unchanged and the cursor in this box.
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

End Class
