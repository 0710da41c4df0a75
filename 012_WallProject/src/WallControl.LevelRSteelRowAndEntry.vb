' Shows and edits up to three rows of R-level steel on the wall control; each row has a steel
' control, a code box, a summary box, a bound box and a label, and the Tag value 1 to 3 picks the
' row. ShowLevelCtlSteelR fills one row from a cls_SteelType. The three Enter-key handlers write
' the user's edits back into the span data held in clsWallInfor. When CurSelSpanID is zero or less
' an edit reaches the matching level in every span; otherwise it reaches one level of the selected
' span, keyed by the row Tag offset by the vsbarLevelR scroll position.
Imports SteelProject

Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows 窗体设计器生成的代码 "

#End Region

    ''' <summary>
    ''' Fills row iNo (1, 2 or 3) from clsOb; any other iNo matches no Case and changes nothing, and
    ''' the three Case blocks differ only in which row's controls they use.
    ''' </summary>
    Private Sub ShowLevelCtlSteelR(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)
        Select Case iNo
            Case 1
                ' Loads the steel code, hook count, grade and diameter into the row's drawing
                ' control, always with 2 as the second argument, before the nine lengths L1 to L9
                ' are copied over one key at a time.
                Me.ctlSteelLevelR1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                Me.ctlSteelLevelR1.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                ' The summary text is built only when hook count, grade, spacing and diameter are
                ' all positive, so one zero field blanks the whole box; for example hook 2,
                ' diameter 12 and spacing 200 give "2", then the grade string, then "12-200".
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtSteelLevelR1.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & _
                    CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtSteelLevelR1.Text = ""
                End If
                ' A bound of zero or less shows as an empty box rather than "0".
                Me.txtBoundLevelR1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' The code entry box is hidden, so a newly shown row displays its steel drawing
                ' rather than the code editor.
                Me.txtLevelCodeR1.Hide()
                ' show the level
                Me.labLevelR1.Text = "No=" & CStr(clsOb.iNo)
                '   Show data
                Me.ctlSteelLevelR1.Refresh()
            ' Same steps as row 1, applied to the second row's controls.
            Case 2
                Me.ctlSteelLevelR2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                Me.ctlSteelLevelR2.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtSteelLevelR2.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & _
                    CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtSteelLevelR2.Text = ""
                End If
                Me.txtBoundLevelR2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                Me.txtLevelCodeR2.Hide()
                ' show the level
                Me.labLevelR2.Text = "No=" & CStr(clsOb.iNo)
                '   Show data
                Me.ctlSteelLevelR2.Refresh()
            ' Same steps as row 1, applied to the third row's controls.
            Case 3
                Me.ctlSteelLevelR3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                Me.ctlSteelLevelR3.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtSteelLevelR3.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & _
                    CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtSteelLevelR3.Text = ""
                End If
                Me.txtBoundLevelR3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                Me.txtLevelCodeR3.Hide()
                ' show the level
                Me.labLevelR3.Text = "No=" & CStr(clsOb.iNo)
                '   Show data
                Me.ctlSteelLevelR3.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' On Enter in a row's code box, this handler stores the new steel code in the span data,
    ''' redraws the row's steel control, hides the code box and label, and reloads the dialog for
    ''' the current span.
    ''' </summary>
    Private Sub txtLevelCodeR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelCodeR2.KeyDown, txtLevelCodeR3.KeyDown, txtLevelCodeR1.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                ' byeChange is set before any check, so even input that is then rejected leaves it
                ' at 1.
                byeChange = 1

                Dim txt As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
                ' The code is checked through ctlSteelLevelR3 for every row; if the check fails,
                ' nothing is stored and the code box stays visible.
                If ctlSteelLevelR3.blnCheckSteelCode(txt.Text.Trim) <> True Then
                    Exit Sub
                End If
                Dim iSpan As Object
                ' With no span selected, the code is written into the same row of every span from
                ' 1 to iSpanNos; otherwise it goes only to the selected span.
                If CurSelSpanID <= 0 Then
                    For iSpan = 1 To cls_ParentWall.iSpanNos
                        SetLevelSteelR(iSpan, txt.Tag, txt.Text.Trim)
                    Next
                Else
                    SetLevelSteelR(CurSelSpanID, txt.Tag, txt.Text.Trim)
                End If

                Dim iGrade As Integer
                Dim iSteelDiameter As Integer
                Dim sngDiameter As Single
                Dim lngDis As Integer
                ' The row's current summary text supplies the hook count, grade and diameter shown
                ' with the new code, so changing the code keeps the bar size the user already
                ' entered.
                Select Case txt.Tag
                    Case 1
                        ' The value returned into iSteelDiameter fills the slot that
                        ' ShowLevelCtlSteelR fills with iHookNum.
                        If GetSteelGsDjZjDis(Me.txtSteelLevelR1.Text.Trim, iSteelDiameter, iGrade, sngDiameter, lngDis) Then
                            Me.ctlSteelLevelR1.CSteel.SetSteelInfoData(txt.Text.Trim, 2, iSteelDiameter, iGrade, sngDiameter)
                        Else
                            ' If the summary text cannot be parsed, the row is drawn with fixed
                            ' values of 1, 1 and 18 instead.
                            Me.ctlSteelLevelR1.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlSteelLevelR1.Refresh()
                        ' Hiding the code box and label after the redraw, then focusing the steel
                        ' control with GetLEditFocus(1), moves the user on from the code to the
                        ' row's length editing.
                        txt.Hide()
                        Me.labLevelR1.Hide()
                        ctlSteelLevelR1.GetLEditFocus(1)
                    Case 2
                        If GetSteelGsDjZjDis(Me.txtSteelLevelR2.Text.Trim, iSteelDiameter, iGrade, sngDiameter, lngDis) Then
                            Me.ctlSteelLevelR2.CSteel.SetSteelInfoData(txt.Text.Trim, 2, iSteelDiameter, iGrade, sngDiameter)
                        Else
                            Me.ctlSteelLevelR2.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlSteelLevelR2.Refresh()
                        txt.Hide()
                        Me.labLevelR2.Hide()
                        ctlSteelLevelR2.GetLEditFocus(1)
                    Case 3
                        If GetSteelGsDjZjDis(Me.txtSteelLevelR3.Text.Trim, iSteelDiameter, iGrade, sngDiameter, lngDis) Then
                            Me.ctlSteelLevelR3.CSteel.SetSteelInfoData(txt.Text.Trim, 2, iSteelDiameter, iGrade, sngDiameter)
                        Else
                            Me.ctlSteelLevelR3.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlSteelLevelR3.Refresh()
                        txt.Hide()
                        Me.labLevelR3.Hide()
                        ctlSteelLevelR3.GetLEditFocus(1)
                End Select
                ' Reloads the dialog from the span data for CurSelSpanID, so the displayed rows
                ' reflect what was just stored.
                SetSpanDataToDlg(CurSelSpanID)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On Enter in a row's summary box, this handler parses text such as a hook count, grade,
    ''' diameter and spacing, then copies those four values into the matching level or levels; the
    ''' row's drawing control is not redrawn here.
    ''' </summary>
    Private Sub txtSteelLevelR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSteelLevelR2.KeyDown, txtSteelLevelR3.KeyDown, txtSteelLevelR1.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                byeChange = 1

                Dim txt As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
                ' The text is trimmed and upper-cased before both the format check and the parse.
                Dim sTemp As String = txt.Text.Trim.ToUpper
                If blnCheckSteelData(sTemp) = True Then
                    Dim iGrade As Integer
                    Dim iSteelDiameter As Integer
                    Dim sngDiameter As Single
                    Dim lngDis As Integer
                    ' A failed parse exits quietly and leaves the stored data as it was.
                    If GetSteelGsDjZjDis(sTemp, iSteelDiameter, iGrade, sngDiameter, lngDis) <> True Then
                        Exit Sub
                    End If
                    Dim clsOb, clsTemp As cls_SteelType
                    Dim key As Object
                    Dim clsSpan As cls_WallSpan
                    ' With no span selected, the row's level is looked up in the list from
                    ' ArrListGetLevelSteelREqual by the ID currently shown in that row; a Tag
                    ' outside 1 to 3 finds nothing, and no update is made.
                    If CurSelSpanID <= 0 Then
                        Dim arrSteelR As ArrayList = clsWallInfor.ArrListGetLevelSteelREqual()
                        If CInt(txt.Tag) = 1 Then clsOb = FindSteelLevel(arrSteelR, CurShowLevelRID1)
                        If CInt(txt.Tag) = 2 Then clsOb = FindSteelLevel(arrSteelR, CurShowLevelRID2)
                        If CInt(txt.Tag) = 3 Then clsOb = FindSteelLevel(arrSteelR, CurShowLevelRID3)
                        If Not clsOb Is Nothing Then
                            With clsOb
                                ' Every level in every span that blnCompSteelTypeEqual matches and
                                ' that has the same iNo gets the new values, so one edit updates
                                ' all spans sharing that level; both conditions are always
                                ' evaluated because And does not short-circuit.
                                For Each key In clsWallInfor.clsWallSpans.Keys
                                    clsSpan = CType(clsWallInfor.clsWallSpans.Item(key), cls_WallSpan)
                                    For Each key2 As Object In clsSpan.clsLevelSteelR.Keys
                                        clsTemp = CType(clsSpan.clsLevelSteelR.Item(key2), cls_SteelType)
                                        If .blnCompSteelTypeEqual(clsTemp) And clsTemp.iNo = clsOb.iNo Then
                                            clsTemp.iHookNum = iSteelDiameter
                                            clsTemp.iGrade = iGrade
                                            clsTemp.iSteelDis = lngDis
                                            clsTemp.sngDiameter = sngDiameter
                                        End If
                                    Next
                                Next
                            End With
                        End If
                    Else
                        ' The level key is the row Tag plus the scroll value minus 1; for example
                        ' row 2 with the scroll bar at 4 edits key 5, and a key the span lacks is
                        ' skipped.
                        If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLevelSteelR.Contains(CInt(txt.Tag) + Me.vsbarLevelR.Value - 1) Then
                            clsOb = CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLevelSteelR(CInt(txt.Tag) + Me.vsbarLevelR.Value - 1)
                            clsOb.iHookNum = iSteelDiameter
                            clsOb.iGrade = iGrade
                            clsOb.iSteelDis = lngDis
                            clsOb.sngDiameter = sngDiameter
                        End If
                    End If
                    ' After a valid entry, SendKeys sends a Tab to move focus to the next control
                    ' in tab order; invalid text leaves focus in the box.
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On Enter in a row's bound box, this handler stores a whole-number bound in the matching
    ''' level or levels, then hands focus back to the row's steel control.
    ''' </summary>
    Private Sub txtBoundLevelR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoundLevelR3.KeyDown, txtBoundLevelR2.KeyDown, txtBoundLevelR1.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                byeChange = 1

                Dim txt As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
                Dim sTemp As String = txt.Text.Trim.ToUpper
                ' An empty box is treated as "0", which stores a bound of zero and displays as
                ' blank after the next ShowLevelCtlSteelR.
                If sTemp.Length <= 0 Then
                    sTemp = "0"
                End If
                If IsNumeric(sTemp) = True Then
                    Dim sngDiameter As Single
                    If sTemp.Length <= 0 Then
                        sngDiameter = 0
                    Else
                        ' CLng rounds to a whole number, halves going to the even neighbour, so
                        ' "12.5" stores 12 and "13.5" stores 14; a value past the Long range
                        ' raises an exception that the empty Catch swallows, leaving the bound
                        ' unchanged.
                        sngDiameter = CLng(sTemp)
                    End If

                    Dim clsOb, clsTemp As cls_SteelType
                    Dim key As Object
                    Dim clsSpan As cls_WallSpan
                    If CurSelSpanID <= 0 Then
                        ' This branch reads the ArrLevelSteelREqual property, while the summary
                        ' handler calls ArrListGetLevelSteelREqual; the matching by
                        ' blnCompSteelTypeEqual and iNo across all spans is otherwise the same.
                        Dim arrSteelR As ArrayList = clsWallInfor.ArrLevelSteelREqual
                        If CInt(txt.Tag) = 1 Then clsOb = FindSteelLevel(arrSteelR, CurShowLevelRID1)
                        If CInt(txt.Tag) = 2 Then clsOb = FindSteelLevel(arrSteelR, CurShowLevelRID2)
                        If CInt(txt.Tag) = 3 Then clsOb = FindSteelLevel(arrSteelR, CurShowLevelRID3)
                        If Not clsOb Is Nothing Then
                            With clsOb
                                For Each key In clsWallInfor.clsWallSpans.Keys
                                    clsSpan = CType(clsWallInfor.clsWallSpans.Item(key), cls_WallSpan)
                                    For Each key2 As Object In clsSpan.clsLevelSteelR.Keys
                                        clsTemp = CType(clsSpan.clsLevelSteelR.Item(key2), cls_SteelType)
                                        If .blnCompSteelTypeEqual(clsTemp) And clsTemp.iNo = clsOb.iNo Then
                                            clsTemp.lngBound = CLng(sngDiameter)
                                        End If
                                    Next
                                Next
                            End With
                        End If
                    Else
                        ' The selected span's level is addressed by Tag plus scroll value minus 1,
                        ' as in the summary handler.
                        If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLevelSteelR.Contains(CInt(txt.Tag) + Me.vsbarLevelR.Value - 1) Then
                            clsOb = CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLevelSteelR(CInt(txt.Tag) + Me.vsbarLevelR.Value - 1)
                            clsOb.lngBound = CLng(sngDiameter)
                        End If
                    End If
                    ' Focus returns to the row's steel control through GetLEditFocus(1) only when
                    ' the input was numeric.
                    Select Case txt.Tag
                        Case 1
                            Me.ctlSteelLevelR1.GetLEditFocus(1)
                        Case 2
                            Me.ctlSteelLevelR2.GetLEditFocus(1)
                        Case 3
                            Me.ctlSteelLevelR3.GetLEditFocus(1)
                    End Select
                Else
                    ' Non-numeric text raises a critical error box saying the input must be a
                    ' number, and the stored bound is left unchanged.
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
