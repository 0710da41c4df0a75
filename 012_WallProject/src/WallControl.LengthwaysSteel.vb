' Edits the lengthways bars of a wall span through three on-screen rows. Each row has a bar-code
' box, a specification box, a bound box and a SteelControl, and the parts of a row share a Tag of
' 1, 2 or 3. Every handler acts on Enter or on the control's edit-end event, sets byeChange to 1,
' and writes into clsWallInfor. It writes to the selected span, or to every span when CurSelSpanID
' is zero or less. In single-span mode a row maps to the bar key Tag plus vsbarLengthways.Value
' minus 1, so the scrollbar shifts which bars the rows show. Adding and deleting go through
' SetLengthwaysSteel and DelLengthwaysSteel, after which SetSpanDataToDlg redraws the rows from
' the stored data.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Imports System.Collections
Imports ClassGraphics
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Drawing.Imaging
Imports C1.Win.C1FlexGrid

Partial Public Class WallControl
	Inherits System.Windows.Forms.UserControl
	'墙的所有信息
    '墙属性设置窗口 变量


    ''0. 纵筋属性区 变量定义



    Private Sub txtLengthwaysCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysCode1.KeyDown, txtLengthwaysCode2.KeyDown, txtLengthwaysCode3.KeyDown

        ' Runs only on Enter. The code typed into one of the three code boxes adds a new bar to
        ' the selected span, or to each span numbered 1 through cls_ParentWall.iSpanNos when no
        ' span is selected. Any exception is swallowed, so a failed add leaves the dialog as it
        ' was.
        Try
            Dim txt As TextBox
            Dim tmpDis As Integer
            Dim tmpgrade As Integer
            Dim tmpHookNum As Integer
            Dim tmpDia As Single
            Dim TmpNo As Object
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            '标识属性已经被修改过
            byeChange = 1


            txt = sender
            ' Validation goes through ctlSteelLengthways3's blnCheckSteelCode for whichever row
            ' sent the key. A rejected code ends the handler before anything is stored.
            If ctlSteelLengthways3.blnCheckSteelCode(txt.Text.Trim) = False Then
                Exit Sub
            End If

            ' Zero or less means no single span is selected, so the bar is appended to every span.
            ' SetLengthwaysSteel picks the next free number in each span itself, so the Tag only
            ' selects which row's boxes are read.
            If CurSelSpanID <= 0 Then
                For i As Integer = 1 To cls_ParentWall.iSpanNos
                    SetLengthwaysSteel(i, txt.Tag, txt.Text.Trim)
                Next i
            Else
                SetLengthwaysSteel(CurSelSpanID, txt.Tag, txt.Text.Trim)
            End If


            '------------更新属性
            TmpNo = txt.Tag
            ' Mirrors the new bar in the row's SteelControl. The row's specification text is
            ' parsed again, and if that fails the control gets hook 1, grade 1 and diameter 18,
            ' the same defaults SetLengthwaysSteel stores. The code box and its label are then
            ' hidden, and focus moves to the control's first length field.
            Select Case TmpNo
                Case 1
                    If GetSteelGsDjZjDis(txtSteellengthways1.Text.Trim, tmpHookNum, tmpgrade, tmpDia, tmpDis) = True Then
                        ctlSteelLengthways1.CSteel.SetSteelInfoData(txt.Text.Trim, 2, tmpHookNum, tmpgrade, tmpDia)
                    Else
                        ctlSteelLengthways1.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
                    End If
                    ctlSteelLengthways1.Refresh()
                    txt.Hide()
                    labLengthways1.Hide()
                    ctlSteelLengthways1.GetLEditFocus(1)
                Case 2
                    If GetSteelGsDjZjDis(txtSteellengthways2.Text.Trim, tmpHookNum, tmpgrade, tmpDia, tmpDis) = True Then
                        ctlSteelLengthways2.CSteel.SetSteelInfoData(txt.Text.Trim, 2, tmpHookNum, tmpgrade, tmpDia)
                    Else
                        ctlSteelLengthways2.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
                    End If
                    ctlSteelLengthways2.Refresh()
                    txt.Hide()
                    labLengthways2.Hide()
                    ctlSteelLengthways2.GetLEditFocus(1)

                Case 3
                    If GetSteelGsDjZjDis(txtSteellengthways3.Text.Trim, tmpHookNum, tmpgrade, tmpDia, tmpDis) = True Then
                        ctlSteelLengthways3.CSteel.SetSteelInfoData(txt.Text.Trim, 2, tmpHookNum, tmpgrade, tmpDia)
                    Else
                        ctlSteelLengthways3.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
                    End If
                    ctlSteelLengthways3.Refresh()
                    txt.Hide()
                    labLengthways3.Hide()
                    ctlSteelLengthways3.GetLEditFocus(1)

            End Select
            ' Reloads the rows from the stored spans so the dialog reflects the bar that was just
            ' added.
            SetSpanDataToDlg(CurSelSpanID)
        Catch ex As Exception

        End Try

    End Sub



    ''' <summary>
    ''' On Enter, upper-cases and parses the specification typed into a row, then copies hook count,
    ''' grade, spacing and diameter onto the matching bars. Text that fails blnCheckSteelData or
    ''' GetSteelGsDjZjDis exits without any change.
    ''' </summary>
    Private Sub txtSteelLengthways_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSteellengthways3.KeyDown, txtSteellengthways2.KeyDown, txtSteellengthways1.KeyDown

        Try
            Dim cSpan As cls_WallSpan
            Dim cSteel As cls_SteelType
            Dim tmpCode As String
            Dim CurBlank As System.Windows.Forms.TextBox
            Dim iSpanNo As Object
            Dim iNo As Object
            Dim iHookNum As Integer

            Dim idis As Integer
            Dim igrade As Integer
            Dim sngDiameter As Single

            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            byeChange = 1
            CurBlank = sender
            tmpCode = CurBlank.Text.Trim.ToUpper
            If blnCheckSteelData(tmpCode) = False Then
                Exit Sub
            End If

            ''-----------------------------------------------
            '更新属性
            '如果获取错误，弹出
            If GetSteelGsDjZjDis(tmpCode, iHookNum, igrade, sngDiameter, idis) = False Then
                Exit Sub
            End If


            ' With no span selected, the row's displayed bar is looked up in the list of bars
            ' shared by all spans. Every bar in every span that compares equal and has the same
            ' iNo receives the new values. If the lookup finds nothing, no bar changes.
            If CurSelSpanID <= 0 Then

                Dim arr As ArrayList = clsWallInfor.ArrListGetLengthwaysSteelEqual
                If CurBlank.Tag = 1 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID1)
                End If
                If CurBlank.Tag = 2 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID2)
                End If
                If CurBlank.Tag = 3 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID3)
                End If

                If cSteel Is Nothing Then

                Else

                    Dim tmpsteel As cls_SteelType
                    With cSteel
                        For Each iSpanNo In clsWallInfor.clsWallSpans.Keys
                            cSpan = clsWallInfor.clsWallSpans(iSpanNo)
                            For Each iNo In cSpan.clsLengwaysSteel.Keys
                                tmpsteel = cSpan.clsLengwaysSteel(iNo)
                                If (.blnCompSteelTypeEqual(tmpsteel) And tmpsteel.iNo = cSteel.iNo) Then
                                    tmpsteel.iHookNum = iHookNum
                                    tmpsteel.iGrade = igrade
                                    tmpsteel.iSteelDis = idis
                                    tmpsteel.sngDiameter = sngDiameter
                                End If
                            Next
                        Next
                    End With
                    
                End If
            Else
                ' Single-span mode uses the bar key Tag plus the scrollbar offset minus 1. For
                ' example, row 2 with vsbarLengthways.Value 4 edits key 5. A missing key leaves
                ' the span untouched.
                If clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Contains(CInt(CurBlank.Tag) + vsbarLengthways.Value - 1) Then
                    cSteel = clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Item(CInt(CurBlank.Tag) + vsbarLengthways.Value - 1)
                    cSteel.iHookNum = iHookNum
                    cSteel.iGrade = igrade
                    cSteel.iSteelDis = idis
                    cSteel.sngDiameter = sngDiameter
                End If
            End If
            ' Reached only when parsing succeeded, so the simulated Tab advances focus only after
            ' accepted input.
            System.Windows.Forms.SendKeys.Send("{Tab}")


        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' On Enter, stores the bound value typed into a row onto the matching bars, using the same
    ''' all-spans or single-span rules as the specification handler. It then puts focus on that
    ''' row's first length field.
    ''' </summary>
    Private Sub txtBoundLengthways_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoundLengthways1.KeyDown, txtBoundLengthways2.KeyDown, txtBoundLengthways3.KeyDown

        Try
            Dim cSpan As cls_WallSpan
            Dim cSteel As cls_SteelType
            Dim tmpBound As Single
            Dim txt As System.Windows.Forms.TextBox
            Dim iSpanNo As Object
            Dim iNo As Object
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            byeChange = 1
            '更新属性
            txt = sender
            Dim str As String
            str = txt.Text.Trim.ToUpper
            ' An empty box counts as 0. Numeric text is converted through Long, so a fraction is
            ' rounded; for example, 12.6 becomes 13. Text that is not numeric shows an error box
            ' and nothing is stored.
            If str.Length <= 0 Then str = "0"
            If IsNumeric(str) Then
                If str.Length <= 0 Then
                    tmpBound = 0
                Else
                    tmpBound = CType(str, Long)
                End If
            Else
                MsgBox("数据输入错误，必须为数字", vbOKOnly + vbCritical, "错误")
                Exit Sub
            End If
            If CurSelSpanID <= 0 Then

                ' Uses clsWallInfor.ArrLengthwaysSteelEqual to find the row's shared bar. It then
                ' writes lngBound to each bar in each span that compares equal and shares its iNo.
                Dim arr As ArrayList = clsWallInfor.ArrLengthwaysSteelEqual
                If txt.Tag = 1 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID1)
                End If
                If txt.Tag = 2 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID2)
                End If
                If txt.Tag = 3 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID3)
                End If

                If cSteel Is Nothing Then


                Else

                    Dim tmpsteel As cls_SteelType
                    With cSteel
                        For Each iSpanNo In clsWallInfor.clsWallSpans.Keys
                            cSpan = clsWallInfor.clsWallSpans(iSpanNo)
                            For Each iNo In cSpan.clsLengwaysSteel.Keys
                                tmpsteel = cSpan.clsLengwaysSteel(iNo)
                                If (.blnCompSteelTypeEqual(tmpsteel) And tmpsteel.iNo = cSteel.iNo) Then
                                    tmpsteel.lngBound = tmpBound
                                End If
                            Next
                        Next

                    End With

                End If
            Else
                ' The row maps to its key as in the other handlers: Tag plus vsbarLengthways.Value
                ' minus 1.
                If clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Contains(CInt(txt.Tag) + vsbarLengthways.Value - 1) Then
                    cSteel = clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Item(CInt(txt.Tag) + vsbarLengthways.Value - 1)
                    cSteel.lngBound = tmpBound

                End If
            End If
            Dim tmpNo As Object = txt.Tag
            Select Case tmpNo
                Case 1

                    ctlSteelLengthways1.GetLEditFocus(1)

                Case 2
                    ctlSteelLengthways2.GetLEditFocus(1)

                Case 3
                    ctlSteelLengthways3.GetLEditFocus(1)
            End Select
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Raised by a row's SteelControl when its length editing ends. It copies the nine lengths L1
    ''' to L9 from the control's CSteel into the stored bars, then returns focus to that row's
    ''' specification box.
    ''' </summary>
    Private Sub ctlSteelLengthways_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelLengthways3.LDataEditEnd, ctlSteelLengthways2.LDataEditEnd, ctlSteelLengthways1.LDataEditEnd
        Try
            Dim cSpan As cls_WallSpan
            Dim cV As cls_SteelType
            Dim cSteel As cls_SteelType
            Dim CurSteelcontrol As SteelProject.SteelControl
            Dim SpanNo As Object
            Dim KeyNo As Object

            byeChange = 1
            CurSteelcontrol = CType(Sender, SteelProject.SteelControl)
            ' All-spans mode updates every matching bar in every span. Bars are matched, as in the
            ' other handlers, by blnCompSteelTypeEqual plus an equal iNo.
            If CurSelSpanID <= 0 Then

                Dim arr As ArrayList = clsWallInfor.ArrLengthwaysSteelEqual
                If CurSteelcontrol.Tag = 1 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID1)
                End If
                If CurSteelcontrol.Tag = 2 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID2)
                End If
                If CurSteelcontrol.Tag = 3 Then
                    cSteel = FindSteelLevel(arr, CurShowLengthwaysID3)
                End If

                ' A row with no bar common to all spans changes nothing.
                If cSteel IsNot Nothing Then
                With cSteel
                    For Each SpanNo In clsWallInfor.clsWallSpans.Keys
                        cSpan = clsWallInfor.clsWallSpans(SpanNo)
                        For Each KeyNo In cSpan.clsLengwaysSteel.Keys
                            cV = cSpan.clsLengwaysSteel.Item(KeyNo)

                            If (.blnCompSteelTypeEqual(cV) And cV.iNo = cSteel.iNo) Then
                                cV.lLs("L1") = CurSteelcontrol.CSteel.lLs("L1")
                                cV.lLs("L2") = CurSteelcontrol.CSteel.lLs("L2")
                                cV.lLs("L3") = CurSteelcontrol.CSteel.lLs("L3")
                                cV.lLs("L4") = CurSteelcontrol.CSteel.lLs("L4")
                                cV.lLs("L5") = CurSteelcontrol.CSteel.lLs("L5")
                                cV.lLs("L6") = CurSteelcontrol.CSteel.lLs("L6")
                                cV.lLs("L7") = CurSteelcontrol.CSteel.lLs("L7")
                                cV.lLs("L8") = CurSteelcontrol.CSteel.lLs("L8")
                                cV.lLs("L9") = CurSteelcontrol.CSteel.lLs("L9")
                            End If

                        Next
                    Next
                End With
                End If
            Else
                ' Single-span mode copies the lengths only into the bar at key Tag plus scrollbar
                ' offset minus 1, and only if the span holds that key.
                If clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Contains(CInt(CurSteelcontrol.Tag) + vsbarLengthways.Value - 1) Then

                    cSteel = clsWallInfor.clsWallSpans(CurSelSpanID).clsLengwaysSteel.Item(CInt(CurSteelcontrol.Tag) + vsbarLengthways.Value - 1)

                    cSteel.lLs("L1") = CurSteelcontrol.CSteel.lLs("L1")
                    cSteel.lLs("L2") = CurSteelcontrol.CSteel.lLs("L2")
                    cSteel.lLs("L3") = CurSteelcontrol.CSteel.lLs("L3")
                    cSteel.lLs("L4") = CurSteelcontrol.CSteel.lLs("L4")
                    cSteel.lLs("L5") = CurSteelcontrol.CSteel.lLs("L5")
                    cSteel.lLs("L6") = CurSteelcontrol.CSteel.lLs("L6")
                    cSteel.lLs("L7") = CurSteelcontrol.CSteel.lLs("L7")
                    cSteel.lLs("L8") = CurSteelcontrol.CSteel.lLs("L8")
                    cSteel.lLs("L9") = CurSteelcontrol.CSteel.lLs("L9")
                End If
            End If

            Select Case CurSteelcontrol.Tag
                Case 1
                    txtSteellengthways1.Focus()
                Case 2
                    txtSteellengthways2.Focus()
                Case 3
                    txtSteellengthways3.Focus()
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row's control asks for confirmation, then deletes the row's bar from each
    ''' span or from the selected span only. The bar's key is Tag plus vsbarLengthways.Value minus
    ''' 1. byeChange is set only after the deletion and the dialog reload succeed, and answering No
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub ctlSteelLengthways_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelLengthways3.DoubleClick, ctlSteelLengthways2.DoubleClick, ctlSteelLengthways1.DoubleClick

        Dim CurSteelcontrol As SteelProject.SteelControl = sender
        Try

            Dim cV As cls_WallSpan
            Dim tmpspanno As Object

            If MsgBox("你确定需要删除该通长竖直筋", vbYesNo + vbInformation, "提示") = MsgBoxResult.No Then Exit Sub
            If CurSelSpanID <= 0 Then
                For Each tmpspanno In clsWallInfor.clsWallSpans.Keys
                    cV = clsWallInfor.clsWallSpans(tmpspanno)
                    ' Each span is renumbered on its own by DelLengthwaysSteel, so the same key is
                    ' removed in every span. For example, row 1 with scrollbar value 3 removes key
                    ' 3 everywhere.
                    DelLengthwaysSteel(cV.iSpanNo, CInt(CurSteelcontrol.Tag) + vsbarLengthways.Value - 1)
                Next
            Else
                DelLengthwaysSteel(CurSelSpanID, CInt(CurSteelcontrol.Tag) + vsbarLengthways.Value - 1)
            End If
            SetSpanDataToDlg(CurSelSpanID)


            byeChange = 1
        Catch ex As Exception

        End Try

    End Sub



    ''' <summary>
    ''' Builds a new bar from row iNo's specification and bound boxes, with sCode as its bar code.
    ''' It adds the bar to span iSpanNo under the next number GetSteelNewNo gives for that span. Any
    ''' conversion error, such as non-numeric bound text, is swallowed and no bar is added.
    ''' </summary>
    Private Sub SetLengthwaysSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        '获取纵横筋信息
        Try
            Dim CurSteel As New cls_SteelType

            Dim iHookNum As Integer
            Dim igrade As Integer
            Dim iDis As Integer
            Dim sngDiameter As Single
            Dim lngBound As Long = 0

            ' The parse result is not checked here. If parsing leaves values at zero or below, the
            ' defaults further down apply.
            Select Case iNo
                Case 1
                    GetSteelGsDjZjDis(txtSteellengthways1.Text.Trim, iHookNum, igrade, sngDiameter, iDis)
                    If txtBoundLengthways1.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = txtBoundLengthways1.Text.Trim
                    End If
                Case 2
                    GetSteelGsDjZjDis(txtSteellengthways2.Text.Trim, iHookNum, igrade, sngDiameter, iDis)
                    If txtBoundLengthways2.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = txtBoundLengthways2.Text.Trim
                    End If
                Case 3
                    GetSteelGsDjZjDis(txtSteellengthways3.Text.Trim, iHookNum, igrade, sngDiameter, iDis)
                    If txtBoundLengthways3.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = txtBoundLengthways3.Text.Trim
                    End If
            End Select
            CurSteel.iNo = GetSteelNewNo(clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel)
            CurSteel.sSteelCode = sCode
            ' Hook 1, grade 1 and diameter 18 replace any parsed value of zero or less. Spacing is
            ' stored as parsed, and the bound type starts at 0.
            CurSteel.iHookNum = IIf(iHookNum <= 0, 1, iHookNum)
            CurSteel.iGrade = IIf(igrade <= 0, 1, igrade)
            CurSteel.sngDiameter = IIf(sngDiameter <= 0, 18, sngDiameter)
            CurSteel.iSteelDis = iDis
            CurSteel.iBoundType = 0
            CurSteel.lngBound = lngBound

            ' Any bar already under that key is replaced, so the collection holds one entry per
            ' iNo.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Contains(CurSteel.iNo) Then
                clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Remove(CurSteel.iNo)
            End If
            clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Add(CurSteel.iNo, CurSteel)
            CurSteel = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes bar iNo from a span and renumbers the bars above it so the keys have no gap,
    ''' assuming keys equal iNo as SetLengthwaysSteel stores them. Bars above iNo are decremented
    ''' and set aside, every key from iNo upward is removed, and the set-aside bars are re-added
    ''' under their new numbers. Example: with keys 1 to 4, deleting 2 makes bars 3 and 4 into 2 and
    ''' 3, removes keys 2, 3 and 4, then adds back 2 and 3. Errors are not caught here and reach the
    ''' caller's Try block.
    ''' </summary>
    Private Sub DelLengthwaysSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        Dim arr As ArrayList = New ArrayList()
        Dim arrOld As ArrayList
        Dim iArr As Integer
        Dim key As Object
        For Each key In clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Keys
            Dim cV As cls_SteelType = CType(clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel(key), cls_SteelType)
            If cV.iNo > iNo Then
                cV.iNo = cV.iNo - 1
                arr.Add(cV)
            End If
        Next
        arrOld = New ArrayList()
        ' Keys are collected into arrOld first and removed afterwards, because removing entries
        ' while enumerating Keys would break the enumeration.
        For Each key In clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Keys
            If CType(key, Integer) >= iNo Then
                arrOld.Add(key)
            End If
        Next
        For Each iArr In arrOld
            If clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Contains(iArr) Then clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Remove(iArr)
        Next

        Dim cY As cls_SteelType
        For Each cY In arr
            ' The Contains check keeps Add from failing on a duplicate key if one is still
            ' present.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Contains(cY.iNo) = False Then
                clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Add(cY.iNo, cY)
            End If
        Next
        arr = Nothing
        arrOld = Nothing
    End Sub


End Class
