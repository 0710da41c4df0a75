' Shows and edits up to three visible rows (T1 to T3) of lengthways steel entries on the wall
' control and writes the edits back into the span data held in clsWallInfor.
' ShowLengthwaysctlSteelT copies one cls_SteelType into a row's drawing control and its text
' boxes, and the three KeyDown handlers react to Enter in the code, spec and bound boxes of a row.
' Each box's Tag (1 to 3) picks its row. When CurSelSpanID is 0 or less, an edit goes to every
' span; otherwise it goes to the selected span, where the row's key is offset by vsbarLengthwaysT.
' Every handler sets byeChange to 1 and discards any exception it raises.
Option Strict Off
Option Explicit On
Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

    ''''''''''''显示梁纵筋穿筋类型信息''''''''''''
    Private Sub ShowLengthwaysctlSteelT(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)
        ' iNo picks the visible row to fill; any value other than 1, 2 or 3 matches no case and
        ' changes nothing. The three cases differ only in which row's controls they write to.
        Select Case iNo
            Case 1
                ' The row's drawing control gets the code, hook count, grade and diameter, with
                ' the same fixed second argument 2 that every SetSteelInfoData call in this file
                ' passes.
                Me.ctlSteelLengthwaysT1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '''''传入类成员L1至L9
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L1") = clsOb.lLs("L1")
                ' L1 to L9 are copied one key at a time, so the drawing control ends up with
                ' exactly the nine segment lengths held by the source entry.
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlSteelLengthwaysT1.CSteel.lLs("L9") = clsOb.lLs("L9")
                '''''输入梁钢筋排放间距
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    ' The spec text is built only when hook count, grade, spacing and diameter are
                    ' all positive. For example, hook 2, grade 3, diameter 18 and spacing 150 give
                    ' "2" + GetGradeString(3) + "18-150". This is the box whose text
                    ' GetSteelGsDjZjDis later parses back into the four values.
                    Me.txtSteellengthwaysT1.Text = CStr(clsOb.iHookNum) + Me.clsWallInfor.GetGradeString(clsOb.iGrade) + CStr(clsOb.sngDiameter) + "-" + CStr(clsOb.iSteelDis)
                Else
                    ' If any of the four values is zero or negative, the box is left blank rather
                    ' than showing a partial spec.
                    Me.txtSteellengthwaysT1.Text = ""
                End If
                '添加长度值文本框
                Me.txtBoundLengthwaysT1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                '''''显示隐藏编辑框
                Me.txtLengthwaysCodeT1.Hide()
                ''''''显示号码
                Me.labLengthwaysT1.Text = "No=" & CStr(clsOb.iNo)
                ' The repaint makes the drawing show the data just copied in.
                ctlSteelLengthwaysT1.Refresh()
            ' Same steps as row 1, applied to the second row's controls.
            Case 2
                Me.ctlSteelLengthwaysT2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '''''传入类成员L1至L9
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlSteelLengthwaysT2.CSteel.lLs("L9") = clsOb.lLs("L9")
                '''''输入梁钢筋排放间距
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtSteellengthwaysT2.Text = CStr(clsOb.iHookNum) + Me.clsWallInfor.GetGradeString(clsOb.iGrade) + CStr(clsOb.sngDiameter) + "-" + CStr(clsOb.iSteelDis)
                Else
                    Me.txtSteellengthwaysT2.Text = ""
                End If
                '添加长度值文本框
                Me.txtBoundLengthwaysT2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                '''''显示隐藏编辑框
                Me.txtLengthwaysCodeT2.Hide()
                ''''''显示号码
                Me.labLengthwaysT2.Text = "No=" & CStr(clsOb.iNo)
                ctlSteelLengthwaysT2.Refresh()
            ' Same steps as row 1, applied to the third row's controls.
            Case 3
                Me.ctlSteelLengthwaysT3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '''''传入类成员L1至L9
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlSteelLengthwaysT3.CSteel.lLs("L9") = clsOb.lLs("L9")
                '''''输入梁钢筋排放间距
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtSteellengthwaysT3.Text = CStr(clsOb.iHookNum) + Me.clsWallInfor.GetGradeString(clsOb.iGrade) + CStr(clsOb.sngDiameter) + "-" + CStr(clsOb.iSteelDis)
                Else
                    Me.txtSteellengthwaysT3.Text = ""
                End If
                ''添加长度值文本框
                Me.txtBoundLengthwaysT3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)

                '''''显示隐藏编辑框
                Me.txtLengthwaysCodeT3.Hide()
                ''''''显示号码
                Me.labLengthwaysT3.Text = "No=" & CStr(clsOb.iNo)
                ctlSteelLengthwaysT3.Refresh()
        End Select
    End Sub
    '梁纵筋的筋编号,筋排放类别(1-上部,2-中部,3-下部),筋间距
    Private Sub txtLengthwaysCodeT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysCodeT1.KeyDown, txtLengthwaysCodeT2.KeyDown, txtLengthwaysCodeT3.KeyDown
        ' Does nothing for any key other than Enter, and ignores any exception, so a failed step
        ' simply leaves the row as it was.
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim txtBox As TextBox
                Dim iHookNum As Integer, iGrade As Integer, iDis As Integer, i As Object
                Dim fDia As Single
                ' The change flag is set before the code is validated, so it is set even when the
                ' check below rejects the code and returns.
                Me.byeChange = 1
                txtBox = sender
                ' Every row's code is checked with the third row's control, whichever row the box
                ' belongs to.
                If Me.ctlSteelLengthwaysT3.blnCheckSteelCode(txtBox.Text.Trim) = False Then Return

                ' With no span selected, the code is written to every span from 1 to iSpanNos;
                ' otherwise only the selected span gets it.
                If Me.CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentWall.iSpanNos
                        SetLengthwaysSteelT(i, txtBox.Tag, txtBox.Text.Trim)
                    Next
                Else
                    SetLengthwaysSteelT(CurSelSpanID, txtBox.Tag, txtBox.Text.Trim)
                End If

                ' Tag ties the box to its row. Option Strict Off lets the Object tag be compared
                ' with the integer cases.
                Select Case txtBox.Tag
                    Case 1
                        ' The row's spec box supplies hook count, grade and diameter when its text
                        ' parses; otherwise the drawing falls back to 1, 1 and 18.
                        If GetSteelGsDjZjDis(Me.txtSteellengthwaysT1.Text.Trim, iHookNum, iGrade, fDia, iDis) Then
                            Me.ctlSteelLengthwaysT1.CSteel.SetSteelInfoData(txtBox.Text.Trim, 2, iHookNum, iGrade, fDia)
                        Else
                            Me.ctlSteelLengthwaysT1.CSteel.SetSteelInfoData(txtBox.Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlSteelLengthwaysT1.Refresh()
                        ' Hiding the code box and number label, then focusing the row's first
                        ' length edit, moves the user from entering the code to entering lengths.
                        txtBox.Hide()
                        labLengthwaysT1.Hide()
                        Me.ctlSteelLengthwaysT1.GetLEditFocus(1)
                    Case 2
                        If GetSteelGsDjZjDis(Me.txtSteellengthwaysT2.Text.Trim, iHookNum, iGrade, fDia, iDis) Then
                            Me.ctlSteelLengthwaysT2.CSteel.SetSteelInfoData(txtBox.Text.Trim, 2, iHookNum, iGrade, fDia)
                        Else
                            Me.ctlSteelLengthwaysT2.CSteel.SetSteelInfoData(txtBox.Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlSteelLengthwaysT2.Refresh()
                        txtBox.Hide()
                        labLengthwaysT2.Hide()
                        Me.ctlSteelLengthwaysT2.GetLEditFocus(1)
                    Case 3
                        If GetSteelGsDjZjDis(Me.txtSteellengthwaysT3.Text.Trim, iHookNum, iGrade, fDia, iDis) Then
                            Me.ctlSteelLengthwaysT3.CSteel.SetSteelInfoData(txtBox.Text.Trim, 2, iHookNum, iGrade, fDia)
                        Else
                            Me.ctlSteelLengthwaysT3.CSteel.SetSteelInfoData(txtBox.Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlSteelLengthwaysT3.Refresh()
                        txtBox.Hide()
                        labLengthwaysT3.Hide()
                        Me.ctlSteelLengthwaysT3.GetLEditFocus(1)
                End Select
                ' Reloads the dialog from the span data that SetLengthwaysSteelT has just changed.
                Call SetSpanDataToDlg(CurSelSpanID)
            End If
        Catch ex As Exception

        End Try
    End Sub
    '梁纵筋每一根筋直径规格输入控制
    Private Sub txtSteelLengthwaysT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSteellengthwaysT1.KeyDown, txtSteellengthwaysT2.KeyDown, txtSteellengthwaysT3.KeyDown
        ' Handles Enter in a spec box. A spec that fails blnCheckSteelData changes no data and
        ' leaves the focus where it is.
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Me.byeChange = 1
                Dim txtBox As TextBox = sender
                ' Trimmed and upper-cased before it is validated and parsed.
                Dim strSubSteel As String = txtBox.Text.Trim.ToUpper
                If blnCheckSteelData(strSubSteel) Then
                    Dim iHookNum As Integer, iGrade As Integer, iDis As Integer
                    Dim fDia As Single
                    ' Leaves silently when the parser cannot split the text into its four values.
                    If GetSteelGsDjZjDis(strSubSteel, iHookNum, iGrade, fDia, iDis) = False Then Exit Sub
                    If Me.CurSelSpanID <= 0 Then
                        ''''    操作全部跨
                        '''''修改全跨(均相等)的所有钢筋,如果跨号为0
                        Dim arrList As ArrayList = Me.clsWallInfor.ArrListGetLengthwaysSteelTEqual()
                        Dim clsOb As cls_SteelType
                        ' If Tag is not 1, 2 or 3, clsOb stays Nothing and no span is touched.
                        If CInt(txtBox.Tag) = 1 Then clsOb = Me.FindSteelLevel(arrList, Me.CurShowLengthwaysTID1)
                        If CInt(txtBox.Tag) = 2 Then clsOb = Me.FindSteelLevel(arrList, Me.CurShowLengthwaysTID2)
                        If CInt(txtBox.Tag) = 3 Then clsOb = Me.FindSteelLevel(arrList, Me.CurShowLengthwaysTID3)
                        If clsOb IsNot Nothing Then
                            Dim clsTempOb As cls_SteelType
                            Dim clsSpan As cls_WallSpan
                            For Each i As Object In Me.clsWallInfor.clsWallSpans.Keys
                                clsSpan = Me.clsWallInfor.clsWallSpans(i)
                                For Each j As Object In clsSpan.clsLengwaysSteelT.Keys
                                    clsTempOb = clsSpan.clsLengwaysSteelT(j)
                                    ' Plain And evaluates both sides, so blnCompSteelTypeEqual
                                    ' runs even when iNo differs.
                                    If clsOb.blnCompSteelTypeEqual(clsTempOb) And clsTempOb.iNo = clsOb.iNo Then
                                        clsTempOb.iHookNum = iHookNum
                                        clsTempOb.iGrade = iGrade
                                        clsTempOb.iSteelDis = iDis
                                        clsTempOb.sngDiameter = fDia
                                    End If
                                Next
                            Next
                        End If
                    Else
                        ' The collection key is Tag plus the scroll value minus 1. For example,
                        ' Tag 2 with the scrollbar at 3 gives key 4. The Contains check skips rows
                        ' that have no entry in this span.
                        If CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLengwaysSteelT.Contains(CInt(txtBox.Tag) + Me.vsbarLengthwaysT.Value - 1) Then
                            Dim clsOb As cls_SteelType
                            clsOb = CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLengwaysSteelT(CInt(txtBox.Tag) + Me.vsbarLengthwaysT.Value - 1)
                            clsOb.iHookNum = iHookNum
                            clsOb.iGrade = iGrade
                            clsOb.iSteelDis = iDis
                            clsOb.sngDiameter = fDia
                        End If

                    End If
                    ' After a valid entry, a Tab keystroke moves the focus on to the next control.
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    '''''在梁数据中传值输入长度值(控制钢筋是否锚入)
    Private Sub txtBoundLengthwaysT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoundLengthwaysT1.KeyDown, txtBoundLengthwaysT2.KeyDown, txtBoundLengthwaysT3.KeyDown
        ' Handles Enter in a bound (anchor length) box and stores the value in lngBound.
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Me.byeChange = 1
                Dim txtBox As TextBox = sender
                Dim strBound As String = txtBox.Text.Trim.ToUpper
                ' An empty box counts as 0. ShowLengthwaysctlSteelT shows any value of 0 or less
                ' as blank, so clearing the box round-trips.
                If Len(strBound) <= 0 Then strBound = "0"
                ' Non-numeric text changes nothing and instead brings up the error box below.
                If IsNumeric(strBound) Then
                    Dim fBound As Single
                    ' Because of the substitution above, strBound is never empty here, so this
                    ' branch cannot be taken.
                    If Len(strBound) <= 0 Then
                        fBound = 0
                    Else
                        ' CLng rounds to the nearest whole number, with halves going to the even
                        ' neighbour: "12.5" becomes 12 and "13.5" becomes 14. A number too large
                        ' for Long throws and is swallowed by the Catch.
                        fBound = CLng(strBound)
                    End If
                    ' Same span selection and entry matching as in the spec handler, but only
                    ' lngBound is written.
                    If Me.CurSelSpanID <= 0 Then
                        ''''    操作全部跨
                        '''''修改全跨(均相等)的所有钢筋,如果跨号为0
                        Dim arrList As ArrayList = Me.clsWallInfor.ArrListGetLengthwaysSteelTEqual()
                        Dim clsOb As cls_SteelType
                        If CInt(txtBox.Tag) = 1 Then clsOb = Me.FindSteelLevel(arrList, Me.CurShowLengthwaysTID1)
                        If CInt(txtBox.Tag) = 2 Then clsOb = Me.FindSteelLevel(arrList, Me.CurShowLengthwaysTID2)
                        If CInt(txtBox.Tag) = 3 Then clsOb = Me.FindSteelLevel(arrList, Me.CurShowLengthwaysTID3)
                        If clsOb IsNot Nothing Then
                            Dim clsTempOb As cls_SteelType
                            Dim clsSpan As cls_WallSpan
                            For Each i As Object In Me.clsWallInfor.clsWallSpans.Keys
                                clsSpan = Me.clsWallInfor.clsWallSpans(i)
                                For Each j As Object In clsSpan.clsLengwaysSteelT.Keys
                                    clsTempOb = clsSpan.clsLengwaysSteelT(j)
                                    If clsOb.blnCompSteelTypeEqual(clsTempOb) And clsTempOb.iNo = clsOb.iNo Then
                                        clsTempOb.lngBound = fBound
                                    End If
                                Next
                            Next
                        End If
                    Else
                        ' The same Tag plus scroll value minus 1 key as in the spec handler finds
                        ' the entry in the selected span.
                        If CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLengwaysSteelT.Contains(CInt(txtBox.Tag) + Me.vsbarLengthwaysT.Value - 1) Then
                            Dim clsOb As cls_SteelType
                            clsOb = CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLengwaysSteelT(CInt(txtBox.Tag) + Me.vsbarLengthwaysT.Value - 1)
                            clsOb.lngBound = fBound
                        End If
                    End If
                    ' Focus moves to the row's first length edit, as it does after a code is
                    ' entered.
                    Select Case txtBox.Tag
                        Case 1 : Me.ctlSteelLengthwaysT1.GetLEditFocus(1)
                        Case 2 : Me.ctlSteelLengthwaysT2.GetLEditFocus(1)
                        Case 3 : Me.ctlSteelLengthwaysT3.GetLEditFocus(1)
                    End Select
                Else
                    ' The rejected text stays in the box so the user can correct it.
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
