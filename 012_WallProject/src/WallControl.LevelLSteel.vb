' Handles editing of the left-end horizontal bars ("L" level steel) of wall spans through three
' rows of text boxes and drawing controls. Each row is identified by its Tag value 1–3, and the
' vsbarLevelL scroll value offsets it into the bar numbers. Entering a code adds a bar, entering a
' spec, a bound or finishing the length edit updates bars, and double-clicking deletes a bar and
' renumbers the rest. When CurSelSpanID is 0 or less, changes go to every span (bars matched by
' blnCompSteelTypeEqual and iNo); otherwise they go only to the selected span. Focus passes from
' code box to drawing control, then spec box, and from bound box back to the drawing control; the
' handlers set byeChange to 1 and discard exceptions silently.
Imports SteelProject
Imports ClassGraphics

Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

    '用于不同控件的数据更改

#Region "连梁操作"
    ''' <summary>
    ''' Enter in a code box adds a new bar per span through SetLevelSteelL. It then loads the row's
    ''' drawing control with the code and the spec parsed from that row's spec box, and hands focus
    ''' to the control's length editing so that LDataEditEnd follows.
    ''' </summary>
    Private Sub txtLevelCodeL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelCodeL3.KeyDown, txtLevelCodeL2.KeyDown, txtLevelCodeL1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                byeChange = 1
                Dim myTexBox As TextBox = CType(sender, TextBox)
                ' The check always goes through the third row's control, whichever row sent the
                ' key; an invalid code exits with no bar added, though byeChange is already 1.
                If Not ctlSteelLevelL3.blnCheckSteelCode(myTexBox.Text.Trim) Then
                    Exit Sub
                End If
                ' With no span selected, span numbers 1 to iSpanNos are each given their own new
                ' bar.
                If CurSelSpanID <= 0 Then
                    For i As Object = 1 To cls_ParentWall.iSpanNos
                        ' Tag is the row 1–3; SetLevelSteelL uses it only to pick which spec and
                        ' bound boxes to read, not as the bar number.
                        SetLevelSteelL(CType(i, Integer), CType(myTexBox.Tag, Integer), myTexBox.Text.Trim)
                    Next i
                Else
                    SetLevelSteelL(CurSelSpanID, CType(myTexBox.Tag, Integer), myTexBox.Text.Trim)
                End If

                Select Case myTexBox.Tag
                    Case 1
                        Dim iHookNum As Integer, iGrade As Integer, iSteelDis As Integer
                        Dim sngDia As Single
                        ' If the spec box cannot be parsed, the control falls back to hook count
                        ' 1, grade 1 and diameter 18, the same defaults SetLevelSteelL applies to
                        ' the stored bar.
                        If GetSteelGsDjZjDis(txtSteelLevelL1.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis) Then
                            ctlSteelLevelL1.CSteel.SetSteelInfoData(myTexBox.Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            ctlSteelLevelL1.CSteel.SetSteelInfoData(myTexBox.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlSteelLevelL1.Refresh()
                        myTexBox.Hide()
                        labLevelL1.Hide()
                        ctlSteelLevelL1.GetLEditFocus(1)
                    Case 2
                        Dim iHookNum As Integer, iGrade As Integer, iSteelDis As Integer
                        Dim sngDia As Single
                        If GetSteelGsDjZjDis(txtSteelLevelL2.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis) Then
                            ctlSteelLevelL2.CSteel.SetSteelInfoData(myTexBox.Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            ctlSteelLevelL2.CSteel.SetSteelInfoData(myTexBox.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlSteelLevelL2.Refresh()
                        myTexBox.Hide()
                        labLevelL2.Hide()
                        ctlSteelLevelL2.GetLEditFocus(1)
                    Case 3
                        Dim iHookNum As Integer, iGrade As Integer, iSteelDis As Integer
                        Dim sngDia As Single
                        If GetSteelGsDjZjDis(txtSteelLevelL3.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis) Then
                            ctlSteelLevelL3.CSteel.SetSteelInfoData(myTexBox.Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            ctlSteelLevelL3.CSteel.SetSteelInfoData(myTexBox.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlSteelLevelL3.Refresh()
                        myTexBox.Hide()
                        labLevelL3.Hide()
                        ctlSteelLevelL3.GetLEditFocus(1)
                End Select
                ' Reloads the dialog from the span data so the new bar shows in its row.
                SetSpanDataToDlg(CurSelSpanID)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter in a spec box: the text is uppercased, checked by blnCheckSteelData and parsed by
    ''' GetSteelGsDjZjDis into hook count, grade, diameter and spacing; a failed parse exits without
    ''' changing any bar.
    ''' </summary>
    Private Sub txtSteelLevelL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSteelLevelL3.KeyDown, txtSteelLevelL1.KeyDown, txtSteelLevelL2.KeyDown
        Dim myLevelSteel As cls_SteelType
        Dim mySteel As cls_SteelType
        Dim myTexBox As TextBox
        Try
            If e.KeyCode = Keys.Enter Then
                byeChange = 1
                myTexBox = CType(sender, TextBox)
                Dim SteelLevel As String = myTexBox.Text.Trim.ToUpper
                If blnCheckSteelData(SteelLevel) Then
                    Dim iDis As Integer, iHookNum As Integer, iGrade As Integer
                    Dim sngDia As Single
                    If Not GetSteelGsDjZjDis(SteelLevel, iHookNum, iGrade, sngDia, iDis) Then Exit Sub
                    '判断当前是否选中了洞口？
                    If CurSelSpanID <= 0 Then
                        ' With no span selected, the row's shown bar is found among the equal-bar
                        ' list by its CurShowLevelLID, and every bar in every span that compares
                        ' equal to it and has the same iNo receives the new values, keeping
                        ' identical bars across spans in step.
                        Dim ClsLevelSteel As ArrayList = clsWallInfor.ArrListGetLevelSteelLEqual()
                        If CType(myTexBox.Tag, Integer) = 1 Then
                            ' A Tag outside 1–3 leaves myLevelSteel Nothing, so nothing is
                            ' updated.
                            myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID1)
                        End If
                        If CType(myTexBox.Tag, Integer) = 2 Then
                            myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID2)
                        End If
                        If CType(myTexBox.Tag, Integer) = 3 Then
                            myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID3)
                        End If
                        If Not myLevelSteel Is Nothing Then
                            With myLevelSteel
                                For Each SpanKey As Object In clsWallInfor.clsWallSpans.Keys
                                    Dim mySpan As cls_WallSpan = CType(clsWallInfor.clsWallSpans(SpanKey), cls_WallSpan)
                                    For Each LevelL As Object In mySpan.clsLevelSteelL.Keys
                                        mySteel = CType(mySpan.clsLevelSteelL(LevelL), cls_SteelType)
                                        If .blnCompSteelTypeEqual(mySteel) And mySteel.iNo = myLevelSteel.iNo Then
                                            With mySteel
                                                .iHookNum = iHookNum
                                                .iGrade = iGrade
                                                .iSteelDis = iDis
                                                .sngDiameter = sngDia
                                            End With
                                        End If
                                    Next
                                Next
                            End With
                        End If
                    Else
                        ' The bar key is Tag + vsbarLevelL.Value - 1; for example row 2 with
                        ' scroll value 3 addresses bar 4. If the span has no such key nothing
                        ' changes.
                        If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLevelSteelL.Contains(CType(myTexBox.Tag, Integer) + vsbarLevelL.Value - 1) Then
                            myLevelSteel = CType(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLevelSteelL(CType(myTexBox.Tag, Integer) + vsbarLevelL.Value - 1), cls_SteelType)
                            With myLevelSteel
                                .iHookNum = iHookNum
                                .iGrade = iGrade
                                .iSteelDis = iDis
                                .sngDiameter = sngDia
                            End With
                        End If
                    End If
                    ' Moves focus on to the next control in tab order once the spec is stored.
                    SendKeys.Send("{Tab}")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter in a bound box: empty text counts as 0, and non-numeric text shows an error message
    ''' and changes no bar.
    ''' </summary>
    Private Sub txtBoundLevelL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoundLevelL1.KeyDown, txtBoundLevelL2.KeyDown, txtBoundLevelL3.KeyDown
        Dim myLevelSteel As cls_SteelType
        Dim mySteel As cls_SteelType
        Dim myTexBox As TextBox
        Try
            If e.KeyCode = Keys.Enter Then
                byeChange = 1
                myTexBox = CType(sender, TextBox)
                Dim strBound As String = myTexBox.Text.Trim.ToUpper
                If strBound.Length <= 0 Then strBound = "0"
                If IsNumeric(strBound) Then
                    Dim lngBound As Single
                    If strBound.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' The text is converted to Long before being stored in the Single
                        ' variable, so fractional input is rounded to a whole number; a value too
                        ' large for Long throws and the handler ends silently.
                        lngBound = CType(strBound, Long)
                    End If
                    '判断当前是否选中了洞口？
                    If CurSelSpanID <= 0 Then
                        ' Matching follows the same rule as the spec handler, but the equal-bar
                        ' list comes from ArrLevelSteelLEqual rather than
                        ' ArrListGetLevelSteelLEqual.
                        Dim ClsLevelSteel As ArrayList = clsWallInfor.ArrLevelSteelLEqual
                        If CType(myTexBox.Tag, Integer) = 1 Then
                            myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID1)
                        End If
                        If CType(myTexBox.Tag, Integer) = 2 Then
                            myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID2)
                        End If
                        If CType(myTexBox.Tag, Integer) = 3 Then
                            myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID3)
                        End If
                        If Not myLevelSteel Is Nothing Then
                            With myLevelSteel
                                For Each SpanKey As Object In clsWallInfor.clsWallSpans.Keys
                                    Dim mySpan As cls_WallSpan = CType(clsWallInfor.clsWallSpans(SpanKey), cls_WallSpan)
                                    For Each LevelL As Object In mySpan.clsLevelSteelL.Keys
                                        mySteel = CType(mySpan.clsLevelSteelL(LevelL), cls_SteelType)
                                        If .blnCompSteelTypeEqual(mySteel) And mySteel.iNo = myLevelSteel.iNo Then
                                            mySteel.lngBound = lngBound
                                        End If
                                    Next
                                Next
                            End With
                        End If
                    Else
                        If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLevelSteelL.Contains(CType(myTexBox.Tag, Integer) + vsbarLevelL.Value - 1) Then
                            myLevelSteel = CType(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLevelSteelL(CType(myTexBox.Tag, Integer) + vsbarLevelL.Value - 1), cls_SteelType)
                            myLevelSteel.lngBound = lngBound
                        End If
                    End If
                    ' After the bound is stored, focus returns to the row's drawing control for
                    ' length editing.
                    Select Case myTexBox.Tag
                        Case 1
                            ctlSteelLevelL1.GetLEditFocus(1)
                        Case 2
                            ctlSteelLevelL2.GetLEditFocus(1)
                        Case 3
                            ctlSteelLevelL3.GetLEditFocus(1)
                    End Select
                Else
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Raised when a drawing control ends its length edit. It copies the nine segment lengths L1–L9
    ''' from the control's CSteel into the matching bars of all spans, or into the addressed bar of
    ''' the selected span, then moves focus to the row's spec box.
    ''' </summary>
    Private Sub ctlSteelLevelL_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelLevelL3.LDataEditEnd, ctlSteelLevelL2.LDataEditEnd, ctlSteelLevelL1.LDataEditEnd
        Dim mySteel As cls_SteelType
        Dim myLevelSteel As cls_SteelType
        Try
            byeChange = 1
            Dim SteelCtrl As SteelProject.SteelControl = CType(Sender, SteelProject.SteelControl)
            '判断当前是否选中了洞口？
            If CurSelSpanID <= 0 Then
                Dim ClsLevelSteel As ArrayList = clsWallInfor.ArrListGetLevelSteelLEqual()
                If CType(SteelCtrl.Tag, Integer) = 1 Then
                    myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID1)
                End If
                If CType(SteelCtrl.Tag, Integer) = 2 Then
                    myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID2)
                End If
                If CType(SteelCtrl.Tag, Integer) = 3 Then
                    myLevelSteel = FindSteelLevel(ClsLevelSteel, CurShowLevelLID3)
                End If
                If Not myLevelSteel Is Nothing Then
                    With myLevelSteel
                        For Each SpanKey As Object In clsWallInfor.clsWallSpans.Keys
                            Dim mySpan As cls_WallSpan = CType(clsWallInfor.clsWallSpans(SpanKey), cls_WallSpan)
                            For Each LevelL As Object In mySpan.clsLevelSteelL.Keys
                                mySteel = CType(mySpan.clsLevelSteelL(LevelL), cls_SteelType)
                                If .blnCompSteelTypeEqual(mySteel) And mySteel.iNo = myLevelSteel.iNo Then
                                    mySteel.lLs("L1") = SteelCtrl.CSteel.lLs("L1")
                                    mySteel.lLs("L2") = SteelCtrl.CSteel.lLs("L2")
                                    mySteel.lLs("L3") = SteelCtrl.CSteel.lLs("L3")
                                    mySteel.lLs("L4") = SteelCtrl.CSteel.lLs("L4")
                                    mySteel.lLs("L5") = SteelCtrl.CSteel.lLs("L5")
                                    mySteel.lLs("L6") = SteelCtrl.CSteel.lLs("L6")
                                    mySteel.lLs("L7") = SteelCtrl.CSteel.lLs("L7")
                                    mySteel.lLs("L8") = SteelCtrl.CSteel.lLs("L8")
                                    mySteel.lLs("L9") = SteelCtrl.CSteel.lLs("L9")
                                End If
                            Next
                        Next
                    End With
                End If
            Else
                ' Same addressing as the other handlers: row Tag plus scroll value minus one gives
                ' the bar key in the selected span.
                If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLevelSteelL.Contains(CType(SteelCtrl.Tag, Integer) + vsbarLevelL.Value - 1) Then
                    With CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLevelSteelL(CType(SteelCtrl.Tag, Integer) + vsbarLevelL.Value - 1)
                        .lLs("L1") = SteelCtrl.CSteel.lLs("L1")
                        .lLs("L2") = SteelCtrl.CSteel.lLs("L2")
                        .lLs("L3") = SteelCtrl.CSteel.lLs("L3")
                        .lLs("L4") = SteelCtrl.CSteel.lLs("L4")
                        .lLs("L5") = SteelCtrl.CSteel.lLs("L5")
                        .lLs("L6") = SteelCtrl.CSteel.lLs("L6")
                        .lLs("L7") = SteelCtrl.CSteel.lLs("L7")
                        .lLs("L8") = SteelCtrl.CSteel.lLs("L8")
                        .lLs("L9") = SteelCtrl.CSteel.lLs("L9")
                    End With
                End If
            End If
            ' Sending focus to the spec box continues the entry sequence; Enter there then tabs
            ' onward.
            Select Case SteelCtrl.Tag
                Case 1
                    txtSteelLevelL1.Focus()
                Case 2
                    txtSteelLevelL2.Focus()
                Case 3
                    txtSteelLevelL3.Focus()
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Double-click deletes the row's bar after a Yes/No confirmation; answering No leaves the data
    ''' untouched.
    ''' </summary>
    Private Sub ctlSteelLevelL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelLevelL3.DoubleClick, ctlSteelLevelL2.DoubleClick, ctlSteelLevelL1.DoubleClick
        Dim myct As SteelProject.SteelControl = CType(sender, SteelProject.SteelControl)
        Try
            Dim Msg As Integer
            Msg = MsgBox("你确定需要删除该洞口左端水平筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示")
            If Msg = MsgBoxResult.No Then
                Exit Sub
            End If
            If CurSelSpanID <= 0 Then
                ' Here spans are walked by their keys and addressed by iSpanNo, and each span
                ' loses the bar with the same key Tag + scroll value - 1.
                For Each SpanKey As Object In clsWallInfor.clsWallSpans.Keys
                    Dim mySpan As cls_WallSpan = CType(clsWallInfor.clsWallSpans(SpanKey), cls_WallSpan)
                    DelLevelSteelL(mySpan.iSpanNo, CInt(myct.Tag) + vsbarLevelL.Value - 1)
                Next
            Else
                DelLevelSteelL(CurSelSpanID, CInt(myct.Tag) + vsbarLevelL.Value - 1)
            End If
            ' Reloads the dialog so rows show the renumbered bars; byeChange is set only after the
            ' deletion has run without an exception.
            SetSpanDataToDlg(CurSelSpanID)
            byeChange = 1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds one new bar for span iSpanNo from the row's spec and bound boxes; the bar number
    ''' comes from GetSteelNewNo and is also used as its key.
    ''' </summary>
    Private Sub SetLevelSteelL(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Try
            Dim mySteel As New cls_SteelType
            Dim lngBound As Long = 0
            Dim iHookNum As Integer, iGrade As Integer, iSteelDis As Integer
            Dim sngDia As Single
            Select Case iNo
                Case 1
                    ' The parse result is not checked. Hook count, grade or diameter of 0 or less
                    ' are replaced below by 1, 1 and 18, while spacing is stored as returned.
                    GetSteelGsDjZjDis(txtSteelLevelL1.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If txtBoundLevelL1.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' Non-numeric bound text throws here, and the Catch then ends the method
                        ' before any bar is added.
                        lngBound = CType(txtBoundLevelL1.Text.Trim, Long)
                    End If
                Case 2
                    GetSteelGsDjZjDis(txtSteelLevelL2.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If txtBoundLevelL2.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CType(txtBoundLevelL2.Text.Trim, Long)
                    End If
                Case 3
                    GetSteelGsDjZjDis(txtSteelLevelL3.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If txtBoundLevelL3.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CType(txtBoundLevelL3.Text.Trim, Long)
                    End If
            End Select
            ' Keeping key and iNo the same is what lets DelLevelSteelL renumber bars by key.
            mySteel.iNo = GetSteelNewNo(CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL)
            mySteel.sSteelCode = sCode
            mySteel.iHookNum = CType(IIf(iHookNum <= 0, 1, iHookNum), Integer)
            mySteel.iGrade = CType(IIf(iGrade <= 0, 1, iGrade), Integer)
            mySteel.sngDiameter = CType(IIf(sngDia <= 0, 18, sngDia), Single)
            mySteel.iSteelDis = iSteelDis
            ' Every bar added here gets bound type 4.
            mySteel.iBoundType = 4
            mySteel.lngBound = lngBound
            ' Removing an entry under the same number first means the new bar replaces it instead
            ' of colliding with its key on Add.
            If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Contains(mySteel.iNo) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Remove(mySteel.iNo)
            End If
            CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Add(mySteel.iNo, mySteel)
            mySteel = Nothing
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletes bar iNo from a span and closes the gap by shifting higher-numbered bars down one.
    ''' Example: keys 1–4, delete 2: bars 3 and 4 become iNo 2 and 3, keys 2, 3 and 4 are removed,
    ''' and the two bars are re-added under 2 and 3. There is no Try here, so a missing span reaches
    ''' the caller's Catch.
    ''' </summary>
    Private Sub DelLevelSteelL(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        Dim ClsKeysBackup As New ArrayList
        Dim myTempLevelSteel As cls_SteelType
        '把原有的水平筋依次排列
        For Each Keys As Object In CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Keys
            myTempLevelSteel = CType(CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL(Keys), cls_SteelType)
            ' Only the bar objects are changed during this loop; the collection itself is left
            ' alone, since changing it while enumerating its Keys would invalidate the enumerator.
            If myTempLevelSteel.iNo > iNo Then
                myTempLevelSteel.iNo -= 1
                ClsKeysBackup.Add(myTempLevelSteel)
            End If
        Next

        '删除老的对象
        Dim ClsKeys As New ArrayList
        ' Keys are compared here rather than iNo, because the iNo values of the shifted bars were
        ' already decremented above.
        For Each Keys As Object In CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Keys
            If CType(Keys, Integer) >= iNo Then
                ClsKeys.Add(Keys)
            End If
        Next
        ' Removal runs over a separate key list for the same enumeration reason.
        For Each myKeys As Integer In ClsKeys
            If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Contains(myKeys) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Remove(myKeys)
            End If
        Next

        '添加新的筋
        For Each SteelL As cls_SteelType In ClsKeysBackup
            ' After all keys from iNo upward are removed, the shifted bars' new numbers are free,
            ' so each is re-added under its decremented iNo.
            If Not CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Contains(SteelL.iNo) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteelL.Add(SteelL.iNo, SteelL)
            End If
        Next

        ClsKeysBackup = Nothing
        ClsKeys = Nothing
    End Sub

#End Region
End Class
