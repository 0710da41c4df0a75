' Handles editing of horizontal through bars and lengthways bars for the wall span selected in
' cfgSectLib, whose row UserData holds the span number. Nine text boxes and nine SteelControls of
' each kind are matched to a bar by their Tag (1 to 9). Each handler writes user input into the
' span's keyed steel collections on clsWallInfor, sets beChange to 1 and moves focus to the next
' editor. Deleting a horizontal bar renumbers the later bars to close the gap. Lengthways code
' entry stores a new bar before updating its control, and handlers that change the collections
' call cfgSectLibClick afterwards.
Imports System.Math
Imports System.Data.OleDb
Imports System.Runtime.Serialization.Formatters
Imports System.io
Imports SteelProject

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region "水平通长筋编辑"

#Region "各个按钮的事件"
    ''' <summary>
    ''' Enter (key code 13) stores the bound length of a horizontal through bar. Any exception, such
    ''' as a missing span, is shown in a message.
    ''' </summary>
    Private Sub txtBoundLevelR_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelRBound7.KeyDown, txtLevelRBound8.KeyDown, txtLevelRBound9.KeyDown, txtLevelRBound4.KeyDown, txtLevelRBound5.KeyDown, txtLevelRBound6.KeyDown, txtLevelRBound1.KeyDown, txtLevelRBound2.KeyDown, txtLevelRBound3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Val yields 0 for empty or non-numeric UserData, so span 0 is looked up in that
                ' case.
                Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                ' beChange is set before the input is checked, so even a rejected entry marks the
                ' form as changed.
                beChange = 1
                Dim txtBox As TextBox
                txtBox = CType(sender, TextBox)
                Dim strData As String
                strData = txtBox.Text.Trim.ToUpper()
                ' Blank input counts as a bound of 0 rather than an error.
                If strData.Trim.Length <= 0 Then strData = "0"
                If IsNumeric(strData) = True Then
                    Dim lngBound As Single
                    If strData.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' CLng rounds to a whole number with ties to even before the value is
                        ' stored in the Single, e.g. 12.5 becomes 12 and 13.5 becomes 14. Text
                        ' beyond Long range throws OverflowException, which the Catch below shows.
                        lngBound = CLng(strData)
                    End If
                    ' Only a bar already stored under this Tag is updated. With no such bar the
                    ' value is dropped without notice, but focus still moves on.
                    If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Contains(CInt(CType(txtBox, Control).Tag)) = True Then
                        Dim clsSteelType As cls_SteelType
                        clsSteelType = clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR(CInt(CType(txtBox, Control).Tag))
                        clsSteelType.lngBound = lngBound
                    End If
                    ' Focus passes to the length editor of the SteelControl with the same Tag. A
                    ' Tag outside 1 to 9 leaves focus where it is.
                    Select Case CType(txtBox, Control).Tag
                        Case 1
                            ctlLevelR1.GetLEditFocus(1)
                        Case 2
                            ctlLevelR2.GetLEditFocus(1)
                        Case 3
                            ctlLevelR3.GetLEditFocus(1)
                        Case 4
                            ctlLevelR4.GetLEditFocus(1)
                        Case 5
                            ctlLevelR5.GetLEditFocus(1)
                        Case 6
                            ctlLevelR6.GetLEditFocus(1)
                        Case 7
                            ctlLevelR7.GetLEditFocus(1)
                        Case 8
                            ctlLevelR8.GetLEditFocus(1)
                        Case 9
                            ctlLevelR9.GetLEditFocus(1)
                    End Select
                Else
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a SteelControl finishes editing its lengths. The nine named lengths L1 to L9 are
    ''' copied from the control's CSteel into the stored bar with the same Tag, then focus moves to
    ''' the matching steel text box. Any exception is swallowed without a message.
    ''' </summary>
    Private Sub ctlSteelLevelR_LDataEditEnd(ByVal Sender As Object) Handles ctlLevelR9.LDataEditEnd, ctlLevelR8.LDataEditEnd, ctlLevelR7.LDataEditEnd, ctlLevelR6.LDataEditEnd, ctlLevelR5.LDataEditEnd, ctlLevelR4.LDataEditEnd, ctlLevelR3.LDataEditEnd, ctlLevelR2.LDataEditEnd, ctlLevelR1.LDataEditEnd
        Try
            Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            beChange = 1
            Dim cltSteel As SteelControl = CType(Sender, SteelControl)
            ' A control with no stored bar gets no copy, so its edited lengths stay only in the
            ' control.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Contains(CInt(CType(cltSteel, Control).Tag)) = True Then    '表明该节点是已经配置过的而非新添加
                With clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR(CInt(CType(cltSteel, Control).Tag))
                    .lLs("L1") = cltSteel.CSteel.lLs("L1")
                    .lLs("L2") = cltSteel.CSteel.lLs("L2")
                    .lLs("L3") = cltSteel.CSteel.lLs("L3")
                    .lLs("L4") = cltSteel.CSteel.lLs("L4")
                    .lLs("L5") = cltSteel.CSteel.lLs("L5")
                    .lLs("L6") = cltSteel.CSteel.lLs("L6")
                    .lLs("L7") = cltSteel.CSteel.lLs("L7")
                    .lLs("L8") = cltSteel.CSteel.lLs("L8")
                    .lLs("L9") = cltSteel.CSteel.lLs("L9")
                End With
            End If
            ' A Tag outside 1 to 9 moves focus nowhere.
            Select Case CType(cltSteel, Control).Tag
                Case 1
                    txtLevelRSteel1.Focus()
                Case 2
                    txtLevelRSteel2.Focus()
                Case 3
                    txtLevelRSteel3.Focus()
                Case 4
                    txtLevelRSteel4.Focus()
                Case 5
                    txtLevelRSteel5.Focus()
                Case 6
                    txtLevelRSteel6.Focus()
                Case 7
                    txtLevelRSteel7.Focus()
                Case 8
                    txtLevelRSteel8.Focus()
                Case 9
                    txtLevelRSteel9.Focus()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a horizontal bar's control asks for confirmation, then removes that bar and
    ''' renumbers the rest through DelLevelRSteel. Answering No leaves everything untouched,
    ''' including beChange, and errors are ignored.
    ''' </summary>
    Private Sub ctlSteelLevelR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlLevelR9.DoubleClick, ctlLevelR8.DoubleClick, ctlLevelR7.DoubleClick, ctlLevelR6.DoubleClick, ctlLevelR5.DoubleClick, ctlLevelR4.DoubleClick, ctlLevelR3.DoubleClick, ctlLevelR2.DoubleClick, ctlLevelR1.DoubleClick
        Dim ctlSteel As SteelControl = CType(sender, SteelControl)
        Try
            Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            '提示是否删除
            If MsgBox("你确定需要删除该水平通长筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub
            ' Tag is the bar's key in clsLevelSteelR and is converted to Integer for the call.
            DelLevelRSteel(iSpanNo, CType(ctlSteel, Control).Tag)
            beChange = 1
            ' cfgSectLibClick is called only after removal and renumbering are complete.
            cfgSectLibClick()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "删除该水平通长筋，并且将排在之后的钢筋编号改变"
    ''' <summary>
    ''' 删除该水平通长筋，并且将排在之后的钢筋编号改变
    ''' </summary>
    ''' <param name="iSpanNo"></param>
    ''' <param name="iNo"></param>
    ''' <remarks></remarks>
    Private Sub DelLevelRSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        ' arr1 gathers the bars that follow the deleted one, already carrying their new numbers.
        Dim arr1 As New ArrayList
        Dim clssteeltype As cls_SteelType
        Dim line As Object
        ' Example with keys 1 to 4 and iNo = 2: here bars 3 and 4 get iNo 2 and 3. Keys 2, 3 and 4
        ' are then removed, and the two bars are re-added under 2 and 3, leaving keys 1 to 3. This
        ' relies on each key equaling its bar's iNo.
        For Each line In clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Keys      '将将被删除之后的钢筋编号重新赋值
            clssteeltype = clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR(line)
            ''1、修改这些钢筋的信息，即将编号减一
            If clssteeltype.iNo > iNo Then
                ' Only the bar objects change in this pass. The collection itself is not altered
                ' while its Keys are being enumerated.
                clssteeltype.iNo = clssteeltype.iNo - 1
                arr1.Add(clssteeltype)
            End If
        Next
        ' If no bar is stored under iNo, later bars still move down by one. For example, keys 1
        ' and 3 with iNo = 2 become 1 and 2.
        Dim arr As New ArrayList
        For Each line In clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Keys      '将将被删除之后的钢筋编号重新赋值
            ' Keys at or above iNo cover the deleted bar and every renumbered bar, so old entries
            ' are gone before the renumbered ones return. CInt requires every key to convert to an
            ' integer.
            If CInt(line) >= iNo Then arr.Add(line)
        Next
        Dim icount As Integer
        For Each icount In arr
            ''2、删除原先编号下的钢筋
            If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Contains(icount) Then
                ' Removal runs in its own loop, after enumeration of Keys has finished.
                clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Remove(icount)
            End If
        Next
        ''3、再将arr1中的钢筋添加到集合中
        For Each clssteeltype In arr1
            ' The Contains check skips a number already present, so no two bars are added under
            ' one key.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Contains(clssteeltype.iNo) = False Then clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteelR.Add(clssteeltype.iNo, clssteeltype)
        Next
        arr1 = Nothing
        arr = Nothing
    End Sub
#End Region

#End Region
#Region "纵筋设置"
    ''' <summary>
    ''' Builds a new lengthways bar from the steel and bound text boxes of row iNo and stores it in
    ''' the span's clsLengwaysSteel. iNo only picks the text boxes; the stored key comes from
    ''' GetSteelNewNo. Errors, such as non-numeric bound text failing CLng, are rethrown to the
    ''' caller.
    ''' </summary>
    Private Sub SetLengthwaysSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Try
            Dim clsSteelType As New cls_SteelType
            Dim lngBoundtemp As Long = 0

            Dim iHookNum As Integer
            Dim iGrade As Integer
            Dim sngDiameter As Single
            Dim iSteelNo As Integer
            ' Each case reads the same two inputs for its row. The steel text is parsed by
            ' GetSteelGsDjZjDis into hook count, grade, diameter and steel number, and a blank
            ' bound counts as 0. A row outside 1 to 9 reads nothing, so all values stay 0.
            Select Case iNo
                Case 1
                    GetSteelGsDjZjDis(txtLengthwaysSteel1.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound1.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound1.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If
                Case 2
                    GetSteelGsDjZjDis(txtLengthwaysSteel2.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound2.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound2.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If

                Case 3
                    GetSteelGsDjZjDis(txtLengthwaysSteel3.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound3.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound3.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If
                Case 4
                    GetSteelGsDjZjDis(txtLengthwaysSteel4.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound4.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound4.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If

                Case 5
                    GetSteelGsDjZjDis(txtLengthwaysSteel5.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound5.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound5.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If
                Case 6
                    GetSteelGsDjZjDis(txtLengthwaysSteel6.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound6.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound6.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If
                Case 7
                    GetSteelGsDjZjDis(txtLengthwaysSteel7.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound7.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound7.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If
                Case 8
                    GetSteelGsDjZjDis(txtLengthwaysSteel8.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound8.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound8.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If
                Case 9
                    GetSteelGsDjZjDis(txtLengthwaysSteel9.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo)
                    If txtLengthwaysBound9.Text.Trim.Length <> 0 Then
                        lngBoundtemp = CLng(txtLengthwaysBound9.Text.Trim)
                    Else
                        lngBoundtemp = 0
                    End If
            End Select
            ' The new bar's number comes from the existing lengthways collection, not from the row
            ' that was edited.
            clsSteelType.iNo = GetSteelNewNo(clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel)
            clsSteelType.sSteelCode = sCode
            ' Non-positive parsed values fall back to defaults of hook count 1, grade 1 and
            ' diameter 18. For example, parsed hook 0, grade 2, diameter 0 is stored as 1, 2, 18.
            clsSteelType.iHookNum = IIf(iHookNum <= 0, 1, iHookNum)
            clsSteelType.iGrade = IIf(iGrade <= 0, 1, iGrade)
            clsSteelType.sngDiameter = IIf(sngDiameter <= 0, 18, sngDiameter)
            ' The steel number is kept as parsed, with no default.
            clsSteelType.iSteelDis = iSteelNo
            clsSteelType.iBoundType = 0
            clsSteelType.lngBound = lngBoundtemp
            ' Any bar already under the new number is replaced rather than added a second time.
            If clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Contains(clsSteelType.iNo) Then clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Remove(clsSteelType.iNo)
            clsWallInfor.clsWallSpans(iSpanNo).clsLengwaysSteel.Add(clsSteelType.iNo, clsSteelType)
            clsSteelType = Nothing
        Catch ex As Exception
            ' Throw keeps the original exception, so txtLengthwaysCode_KeyDown can show its
            ' message and skip the control update.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' On Enter in a lengthways code box, the code is checked, stored as a new bar and shown on the
    ''' SteelControl with the same Tag. The code box is then hidden and focus moves into the
    ''' control's length editor, and any error is shown in a message box.
    ''' </summary>
    Private Sub txtLengthwaysCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysCode9.KeyDown, txtLengthwaysCode8.KeyDown, txtLengthwaysCode7.KeyDown, txtLengthwaysCode6.KeyDown, txtLengthwaysCode5.KeyDown, txtLengthwaysCode4.KeyDown, txtLengthwaysCode3.KeyDown, txtLengthwaysCode2.KeyDown, txtLengthwaysCode1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                ' beChange is set before validation, so a rejected code still marks the form as
                ' changed.
                beChange = 1
                Dim txtBox As TextBox
                txtBox = CType(sender, TextBox)

                Dim ctl1 As SteelControl
                Dim iHookNum As Integer
                Dim iGrade As Integer
                Dim sngDiameter As Single
                Dim iSteelNo As Integer
                ' Every row's code is checked through ctlLengthways9, whichever box raised the
                ' event. A failed check exits with no message from this handler, and nothing is
                ' stored.
                If ctlLengthways9.blnCheckSteelCode(txtBox.Text.Trim) = False Then Exit Sub
                ' The bar is stored before the control is updated. SetLengthwaysSteel passes its
                ' errors on, so the control shows the new code only once the bar is stored.
                SetLengthwaysSteel(iSpanNo, CType(txtBox, Control).Tag, txtBox.Text.Trim())
                Select Case CType(txtBox, Control).Tag
                    Case 1
                        ctl1 = ctlLengthways1
                        ' The steel text is parsed again here. On success the parsed values go to
                        ' the control unchanged; on failure the control gets 1, 1 and 18, the same
                        ' defaults SetLengthwaysSteel uses for non-positive values.
                        If GetSteelGsDjZjDis(txtLengthwaysSteel1.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        ' The code box is hidden before focus moves, so input passes to the
                        ' control's length editor.
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 2
                        ctl1 = ctlLengthways2
                        If GetSteelGsDjZjDis(txtLengthwaysSteel2.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 3
                        ctl1 = ctlLengthways3
                        If GetSteelGsDjZjDis(txtLengthwaysSteel3.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 4
                        ctl1 = ctlLengthways4
                        If GetSteelGsDjZjDis(txtLengthwaysSteel4.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 5
                        ctl1 = ctlLengthways5
                        If GetSteelGsDjZjDis(txtLengthwaysSteel5.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 6
                        ctl1 = ctlLengthways6
                        If GetSteelGsDjZjDis(txtLengthwaysSteel6.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 7
                        ctl1 = ctlLengthways7
                        If GetSteelGsDjZjDis(txtLengthwaysSteel7.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 8
                        ctl1 = ctlLengthways8
                        If GetSteelGsDjZjDis(txtLengthwaysSteel8.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                    Case 9
                        ctl1 = ctlLengthways9
                        If GetSteelGsDjZjDis(txtLengthwaysSteel9.Text.Trim(), iHookNum, iGrade, sngDiameter, iSteelNo) = True Then
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctl1.CSteel.SetSteelInfoData(txtBox.Text.Trim(), 2, 1, 1, 18)
                        End If
                        ctl1.Refresh()
                        txtBox.Hide()
                        ctl1.GetLEditFocus(1)
                End Select
                ' cfgSectLibClick runs once for any Tag, after the control has been updated.
                cfgSectLibClick()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub
#End Region

End Class
