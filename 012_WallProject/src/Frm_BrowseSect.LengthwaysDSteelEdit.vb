' Handles editing of up to nine bars kept in a span's clsLengwaysSteelD collection. Each slot n
' has a code box, a specification box, a bound box and a SteelControl, and all four carry n in
' their Tag. Pressing Enter in a code box builds a new bar through SetLengthwaysDSteel and then
' calls cfgSectLibClick. The specification, bound and SteelControl edits instead change a bar that
' already exists, found by the slot Tag. Focus moves in a ring for each slot: from the
' SteelControl to the specification box, then the bound box, then back to the SteelControl's first
' edit field. Double-clicking a SteelControl passes that slot to DelLengthwaysDSteel after a
' yes/no prompt.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports SteelProject
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region "窗体变量"

#End Region


#Region "水平筋设置"

#Region "水平通长筋设置"
    ''' <summary>
    ''' Builds a new bar for slot iNo of span iSpanNo from that slot's specification and bound
    ''' boxes, and stores it in the span's clsLengwaysSteelD (vertical bars below the opening). Any
    ''' exception, such as a bound box holding text that is not a number, is passed on to the
    ''' caller and nothing is stored.
    ''' </summary>
    Private Sub SetLengthwaysDSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Try
            Dim L1 As cls_SteelType = New cls_SteelType()

            ' The Boolean result of GetSteelGsDjZjDis is not checked here, so whatever it leaves
            ' in these outputs is used. Only values of 0 or below are replaced further down.
            Dim iSteelDis As Integer, iGrade As Integer, iHookNum As Integer
            Dim lngBound As Long = 0, sngDia As Single

            ' iNo only chooses which pair of boxes is read. Values outside 1 to 9 match no case,
            ' and the bar is stored with default hook, grade and diameter and a spacing and bound of 0.
            Select Case iNo
                Case 1
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD1.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    ' A blank bound box means bound 0, not an error.
                    If Me.txtLengthwaysBoundD1.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' CLng rounds decimals and throws on text that is not a number. That
                        ' exception reaches the caller, and the code-box handler below shows it in
                        ' a message box.
                        lngBound = CLng(txtLengthwaysBoundD1.Text.Trim)
                    End If
                ' Cases 2 to 9 repeat case 1, each with its own pair of specification and bound
                ' boxes.
                Case 2
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD2.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD2.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD2.Text.Trim)
                    End If
                Case 3
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD3.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD3.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD3.Text.Trim)
                    End If
                Case 4
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD4.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD4.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD4.Text.Trim)
                    End If
                Case 5
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD5.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD5.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD5.Text.Trim)
                    End If
                Case 6
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD6.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD6.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD6.Text.Trim)
                    End If
                Case 7
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD7.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD7.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD7.Text.Trim)
                    End If
                Case 8
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD8.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD8.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD8.Text.Trim)
                    End If
                Case 9
                    Call GetSteelGsDjZjDis(Me.txtLengthwaysSteelD9.Text.Trim, iHookNum, iGrade, sngDia, iSteelDis)
                    If Me.txtLengthwaysBoundD9.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundD9.Text.Trim)
                    End If
            End Select
            ' The key comes from GetSteelNewNo over the span's current bars, not from iNo. The
            ' slot handlers below look bars up by the slot Tag, so they reach this bar only when
            ' the two numbers agree.
            L1.iNo = GetSteelNewNo(clsWallInfor.clsWallSpans.Item(iSpanNo).clsLengwaysSteelD)
            L1.sSteelCode = sCode
            ' Values of 0 or below fall back to 1 for hook count and grade and to 18 for diameter.
            ' For example, a parsed diameter of 0 is stored as 18, while 12 is kept. The code-box
            ' handler draws the same 1, 1 and 18 when parsing fails.
            L1.iHookNum = IIf(iHookNum <= 0, 1, iHookNum)

            L1.iGrade = IIf(iGrade <= 0, 1, iGrade)
            L1.sngDiameter = IIf(sngDia <= 0, 18, sngDia)


            ' Every bar stored here uses bound type 2.
            L1.iSteelDis = iSteelDis
            L1.iBoundType = 2
            L1.lngBound = lngBound
            ' Any entry already under this key is removed before Add, so the new bar takes its
            ' place instead of sitting beside it.
            If (clsWallInfor.clsWallSpans.Item(iSpanNo).clsLengwaysSteelD.Contains(L1.iNo) = True) Then
                clsWallInfor.clsWallSpans.Item(iSpanNo).clsLengwaysSteelD.Remove(L1.iNo)
            End If
            clsWallInfor.clsWallSpans.Item(iSpanNo).clsLengwaysSteelD.Add(L1.iNo, L1)
            ' Only the local reference is cleared. The collection still holds the bar.
            L1 = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '修改级别钢筋输入
    Private Sub txtLengthwaysCodeD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysCodeD1.KeyDown, txtLengthwaysCodeD2.KeyDown, txtLengthwaysCodeD3.KeyDown, txtLengthwaysCodeD4.KeyDown, txtLengthwaysCodeD5.KeyDown, txtLengthwaysCodeD6.KeyDown, txtLengthwaysCodeD7.KeyDown, txtLengthwaysCodeD8.KeyDown, txtLengthwaysCodeD9.KeyDown
        Try
            ' Only Enter acts. Other keys pass through with nothing stored and beChange untouched.
            If e.KeyCode = Keys.Enter Then
                Dim s As Integer, iNumber As Integer, iGrade As Integer, iHookNum As Integer
                ' The span key is the selected cfgSectLib row's UserData, turned into a number by
                ' Val. Every handler in this file starts with the same lookup.
                s = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)
                ' The change flag is raised before the code is checked, so it stays set even when
                ' the check below rejects the input.
                beChange = 1
                Dim txtCode As TextBox = CType(sender, TextBox)
                ' The code is checked through ctlLengthwaysD9's method whatever the slot. On False
                ' the handler leaves with the code box still shown and nothing stored.
                If Me.ctlLengthwaysD9.blnCheckSteelCode(txtCode.Text.Trim) = False Then Exit Sub
                ' The bar is stored before the control is updated. An exception from
                ' SetLengthwaysDSteel, such as a non-numeric bound, therefore skips the drawing
                ' update, hiding and focus move, and lands in the message box below.
                Call Me.SetLengthwaysDSteel(s, CType(txtCode.Tag, Integer), txtCode.Text.Trim)
                ' Tag holds the slot number 1 to 9, and each case mirrors the others with its own
                ' specification box and SteelControl. Any other Tag value updates no control but
                ' still reaches cfgSectLibClick.
                Select Case txtCode.Tag
                    Case 1
                        Dim sngDia As Single
                        ' When the specification box parses, its hook, grade and diameter are
                        ' passed to the control with the constant 2. Otherwise the control gets 1,
                        ' 1 and 18, the same defaults SetLengthwaysDSteel stores.
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD1.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD1.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD1.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD1.Refresh()
                        ' Hiding the code box and handing focus to the control's first edit field
                        ' starts this slot's edit ring.
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD1.GetLEditFocus(1)
                    Case 2
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD2.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD2.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD2.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD2.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD2.GetLEditFocus(1)
                    Case 3
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD3.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD3.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD3.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD3.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD3.GetLEditFocus(1)
                    Case 4
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD4.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD4.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD4.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD4.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD4.GetLEditFocus(1)
                    Case 5
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD5.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD5.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD5.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD5.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD5.GetLEditFocus(1)
                    Case 6
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD6.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD6.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD6.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD6.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD6.GetLEditFocus(1)
                    Case 7
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD7.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD7.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD7.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD7.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD7.GetLEditFocus(1)
                    Case 8
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD8.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD8.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD8.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD8.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD8.GetLEditFocus(1)
                    Case 9
                        Dim sngDia As Single
                        If Me.GetSteelGsDjZjDis(Me.txtLengthwaysSteelD9.Text.Trim, iHookNum, iGrade, sngDia, iNumber) = True Then
                            Me.ctlLengthwaysD9.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, iHookNum, iGrade, sngDia)
                        Else
                            Me.ctlLengthwaysD9.CSteel.SetSteelInfoData(CType(sender, TextBox).Text.Trim, 2, 1, 1, 18)
                        End If
                        Me.ctlLengthwaysD9.Refresh()
                        CType(sender, TextBox).Hide()
                        Me.ctlLengthwaysD9.GetLEditFocus(1)
                End Select
                ' Runs once per accepted Enter, after the bar is stored and the control updated,
                ' whichever slot was edited.
                Call Me.cfgSectLibClick()
            End If
        Catch ex As Exception
            ' Errors, including those passed on by SetLengthwaysDSteel, are shown to the user. If
            ' one happens before Hide, the code box stays visible.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub
    '修改钢筋
    Private Sub txtSteelLengthwaysD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysSteelD1.KeyDown, txtLengthwaysSteelD2.KeyDown, txtLengthwaysSteelD3.KeyDown, txtLengthwaysSteelD4.KeyDown, txtLengthwaysSteelD5.KeyDown, txtLengthwaysSteelD6.KeyDown, txtLengthwaysSteelD7.KeyDown, txtLengthwaysSteelD8.KeyDown, txtLengthwaysSteelD9.KeyDown
        ' Any exception here is swallowed without a message, so a failed lookup leaves the bar
        ' unchanged and focus where it was.
        Try
            If e.KeyCode = Keys.Enter Then
                Dim s As Integer, iNumber As Integer, iGrade As Integer, iHookNum As Integer
                Dim L1 As cls_SteelType
                s = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)
                beChange = 1
                Dim txt1 As TextBox = CType(sender, TextBox)
                ' Upper-casing means the text checked and parsed here is not the raw box text.
                ' SetLengthwaysDSteel parses the box text as typed.
                Dim sCode As String = txt1.Text.Trim.ToUpper
                Dim sngDia As Single
                ' When blnCheckSteelData rejects the text, nothing changes but focus still moves
                ' on to the bound box. When GetSteelGsDjZjDis returns False, the handler leaves
                ' before moving focus.
                If Me.blnCheckSteelData(sCode) = True Then
                    If Me.GetSteelGsDjZjDis(sCode, iHookNum, iGrade, sngDia, iNumber) = False Then Exit Sub
                    ' Only a bar already stored under the slot's key is updated in place, and the
                    ' parsed spacing goes into iSteelDis. If no bar exists the parsed values are
                    ' dropped, because this handler never creates one, and the SteelControl
                    ' drawing is not refreshed here.
                    If clsWallInfor.clsWallSpans.Item(s).clsLengwaysSteelD.Contains(CType(txt1.Tag, Integer)) = True Then
                        L1 = CType(clsWallInfor.clsWallSpans.Item(s).clsLengwaysSteelD.Item(CType(txt1.Tag, Integer)), cls_SteelType)
                        L1.iHookNum = iHookNum
                        L1.iGrade = iGrade
                        L1.iSteelDis = iNumber
                        L1.sngDiameter = sngDia
                    End If
                End If
                ' Focus goes on to the same slot's bound box, the next step of the edit ring.
                Select Case txt1.Tag
                    Case 1
                        Me.txtLengthwaysBoundD1.Focus()
                    Case 2
                        Me.txtLengthwaysBoundD2.Focus()
                    Case 3
                        Me.txtLengthwaysBoundD3.Focus()
                    Case 4
                        Me.txtLengthwaysBoundD4.Focus()
                    Case 5
                        Me.txtLengthwaysBoundD5.Focus()
                    Case 6
                        Me.txtLengthwaysBoundD6.Focus()
                    Case 7
                        Me.txtLengthwaysBoundD7.Focus()
                    Case 8
                        Me.txtLengthwaysBoundD8.Focus()
                    Case 9
                        Me.txtLengthwaysBoundD9.Focus()
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub
    '修改钢筋间距
    Private Sub txtBoundLengthwaysD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysBoundD1.KeyDown, txtLengthwaysBoundD2.KeyDown, txtLengthwaysBoundD3.KeyDown, txtLengthwaysBoundD4.KeyDown, txtLengthwaysBoundD5.KeyDown, txtLengthwaysBoundD6.KeyDown, txtLengthwaysBoundD7.KeyDown, txtLengthwaysBoundD8.KeyDown, txtLengthwaysBoundD9.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim s As Integer
                Dim L1 As cls_SteelType
                s = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)
                beChange = 1
                Dim txt1 As TextBox = CType(sender, TextBox)
                Dim sCode As String = txt1.Text.Trim.ToUpper
                ' The Long from CLng is held in a Single before it is written to lngBound.
                Dim lngBound As Single
                ' A blank box counts as 0, so Enter on an empty bound box sets an existing bar's
                ' bound to 0.
                If sCode.Trim.Length <= 0 Then sCode = "0"
                ' IsNumeric accepts decimals, and CLng rounds them. For example, 150.6 becomes 151
                ' and 12.5 becomes 12. A value beyond the Long range throws, and the catch
                ' shows it, so nothing is stored and focus stays put.
                If IsNumeric(sCode) = True Then
                    If sCode.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(sCode)
                    End If
                    ' As with the specification box, only a bar already stored under the slot's
                    ' key changes. None is added.
                    If clsWallInfor.clsWallSpans.Item(s).clsLengwaysSteelD.Contains(CType(txt1.Tag, Integer)) = True Then
                        L1 = CType(clsWallInfor.clsWallSpans.Item(s).clsLengwaysSteelD.Item(CType(txt1.Tag, Integer)), cls_SteelType)
                        L1.lngBound = lngBound
                    End If
                    ' Focus returns to the slot's SteelControl, closing the ring that started
                    ' there.
                    Select Case txt1.Tag
                        Case 1
                            Me.ctlLengthwaysD1.GetLEditFocus(1)
                        Case 2
                            Me.ctlLengthwaysD2.GetLEditFocus(1)
                        Case 3
                            Me.ctlLengthwaysD3.GetLEditFocus(1)
                        Case 4
                            Me.ctlLengthwaysD4.GetLEditFocus(1)
                        Case 5
                            Me.ctlLengthwaysD5.GetLEditFocus(1)
                        Case 6
                            Me.ctlLengthwaysD6.GetLEditFocus(1)
                        Case 7
                            Me.ctlLengthwaysD7.GetLEditFocus(1)
                        Case 8
                            Me.ctlLengthwaysD8.GetLEditFocus(1)
                        Case 9
                            Me.ctlLengthwaysD9.GetLEditFocus(1)
                    End Select
                Else
                    ' Text that is not a number leaves the stored bar unchanged and does not move
                    ' focus on, so the value can be retyped.
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub
    ''' <summary>
    ''' Runs when editing on a SteelControl ends. It copies the nine lLs values keyed "L1" to "L9"
    ''' from the control's CSteel into the stored bar of the same slot, then sends focus to that
    ''' slot's specification box. A slot with no stored bar gets nothing copied, yet beChange is
    ''' still raised and focus still moves. Exceptions are swallowed without a message.
    ''' </summary>
    Private Sub ctlSteelLengthwaysD_LDataEditEnd(ByVal Sender As Object) Handles ctlLengthwaysD1.LDataEditEnd, ctlLengthwaysD2.LDataEditEnd, ctlLengthwaysD3.LDataEditEnd, ctlLengthwaysD4.LDataEditEnd, ctlLengthwaysD5.LDataEditEnd, ctlLengthwaysD6.LDataEditEnd, ctlLengthwaysD7.LDataEditEnd, ctlLengthwaysD8.LDataEditEnd, ctlLengthwaysD9.LDataEditEnd
        Try
            Dim s As Integer
            s = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)
            beChange = 1
            Dim ctlLength As SteelControl = CType(Sender, SteelControl)
            If clsWallInfor.clsWallSpans.Item(s).clsLengwaysSteelD.Contains(CType(ctlLength.Tag, Integer)) = True Then
                ' The With block writes through the collection's item, so the stored cls_SteelType
                ' object itself is changed, with no copy made.
                With clsWallInfor.clsWallSpans.Item(s).clsLengwaysSteelD.Item(CType(ctlLength.Tag, Integer))
                    .lLs("L1") = ctlLength.CSteel.lLs("L1")
                    .lLs("L2") = ctlLength.CSteel.lLs("L2")
                    .lLs("L3") = ctlLength.CSteel.lLs("L3")
                    .lLs("L4") = ctlLength.CSteel.lLs("L4")
                    .lLs("L5") = ctlLength.CSteel.lLs("L5")
                    .lLs("L6") = ctlLength.CSteel.lLs("L6")
                    .lLs("L7") = ctlLength.CSteel.lLs("L7")
                    .lLs("L8") = ctlLength.CSteel.lLs("L8")
                    .lLs("L9") = ctlLength.CSteel.lLs("L9")
                End With
            End If
            ' Tag values outside 1 to 9 match no case, so focus stays in the control.
            Select Case ctlLength.Tag
                Case 1
                    Me.txtLengthwaysSteelD1.Focus()
                Case 2
                    Me.txtLengthwaysSteelD2.Focus()
                Case 3
                    Me.txtLengthwaysSteelD3.Focus()
                Case 4
                    Me.txtLengthwaysSteelD4.Focus()
                Case 5
                    Me.txtLengthwaysSteelD5.Focus()
                Case 6
                    Me.txtLengthwaysSteelD6.Focus()
                Case 7
                    Me.txtLengthwaysSteelD7.Focus()
                Case 8
                    Me.txtLengthwaysSteelD8.Focus()
                Case 9
                    Me.txtLengthwaysSteelD9.Focus()
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on a double-click. Answering No leaves the data and beChange untouched. Yes hands the
    ''' span key and slot Tag to DelLengthwaysDSteel, raises beChange only after that call returns,
    ''' and then calls cfgSectLibClick. Errors, including a failing delete, are swallowed without a
    ''' message, and in that case beChange is not raised.
    ''' </summary>
    Private Sub ctlSteelLengthwaysD_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlLengthwaysD1.DoubleClick, ctlLengthwaysD2.DoubleClick, ctlLengthwaysD3.DoubleClick, ctlLengthwaysD4.DoubleClick, ctlLengthwaysD5.DoubleClick, ctlLengthwaysD6.DoubleClick, ctlLengthwaysD7.DoubleClick, ctlLengthwaysD8.DoubleClick, ctlLengthwaysD9.DoubleClick
        ' The cast sits outside the Try, so a sender that is not a SteelControl would raise out of
        ' the handler instead of being swallowed.
        Dim ctlLength As SteelControl = CType(sender, SteelControl)
        Try
            Dim s As Integer
            s = Val(Me.cfgSectLib.Rows(Me.cfgSectLib.Row).UserData)

            ' The prompt comes before any data is touched, so declining returns with no change at
            ' all.
            If MsgBox("你确定需要删除该水平通长筋", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub
            Call Me.DelLengthwaysDSteel(s, CType(ctlLength.Tag, Integer))
            beChange = 1
            Call Me.cfgSectLibClick()
        Catch ex As Exception

        End Try
    End Sub
#End Region


#End Region

End Class
