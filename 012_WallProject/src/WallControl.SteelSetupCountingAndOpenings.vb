' Turns typed reinforcement text into numbers, resets the reinforcement-entry boxes, runs the
' steel count and keeps the opening sizes of each span in step with the opening text boxes. The
' count reads the parent wall's settings through cls_ParentWall, lets CtlCompEdit compute, hands
' CtlCompEdit.arrSteelExpData to clsWallInfor and then refreshes the dialog for CurSelSpanID. The
' opening handlers write straight into clsWallInfor.clsWallSpans, either for the selected span or,
' when CurSelSpanID is zero or less, for every span from 1 to cls_ParentWall.iSpanNos. Edits set
' byeChange to 1. Option Compare Text makes string comparisons here, such as the InStr search for
' the dash, case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports WallProject.SteelProject
Imports System.Drawing.Drawing2D
Imports WallProject.CHCZdjDll
Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

#Region "    内部函数"
    ''' <summary>
    ''' 对钢筋数据进行初判
    ''' </summary>
    Public Function GetSteelGsDjZjDis(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single, ByRef Dis As Integer) As Boolean
        ' Splits reinforcement text into count Gs, grade Dj, diameter Zj and spacing Dis, and
        ' returns True only when all four come out greater than zero. For "2C20-150" the dash
        ' gives Dis = 150, the rest "2C20" has its first non-digit at position 2, so Gs = 2, Zj =
        ' 20 and Dj is whatever clsWallInfor.GetGradeInteger returns for "C". For "C12-200" the
        ' letter comes first, so Gs defaults to 1 and Zj = 12.
        Dim iPos As Integer, iLineD As String
        Dim tmpc As String

        Try
            ' Each call starts from zero, but on a False result some outputs may still hold values
            ' parsed before the failing step.
            Gs = 0 : Dj = 0 : Zj = 0 : Dis = 0
            Steel = UCase(Trim(Steel))
            ' Only the first dash counts; without a dash Dis stays 0 and the call returns False.
            iPos = InStr(Steel, "-")
            If iPos > 0 Then
                ' Mid takes every character after the dash: for "2C20-150" the dash is at 5, and a
                ' length of 8 - 5 = 3 gives "150".
                tmpc = Mid(Steel, iPos + 1, Steel.Length - iPos)
                ' A non-numeric spacing is ignored rather than raised, which leaves Dis at 0 and
                ' the result False.
                If IsNumeric(tmpc) Then
                    Dis = CInt(tmpc)
                End If
                ' From here on Steel holds only the part before the dash.
                Steel = Mid(Steel, 1, iPos - 1)
            End If
            ' The scan stops at the first character that is not numeric; that character is taken
            ' as the grade letter and everything after it as the diameter.
            For iPos = 1 To Len(Steel)
                iLineD = Mid(Steel, iPos, 1)
                If Not IsNumeric(iLineD) Then
                    If iPos > 1 Then
                        ' Leading digits before the letter are the bar count; if CInt or CSng
                        ' fails, as with "2CC20" where "C20" is not a number, control goes to the
                        ' Catch.
                        Gs = CInt(Mid(Steel, 1, iPos - 1))
                        ' The length Len(Steel) is more than remains after the letter, but Mid
                        ' stops at the end of the string, so this takes the whole tail.
                        Zj = CSng(Mid(Steel, iPos + 1, Len(Steel)))
                        Exit For
                    Else
                        ' With the letter in first place no count was typed and one bar is
                        ' assumed.
                        Gs = 1
                        Zj = CSng(Mid(Steel, iPos + 1, Len(Steel)))
                        Exit For
                    End If
                End If
            Next
            ' iLineD still holds the character where the scan stopped; if no letter was found it
            ' is the last digit, and Gs and Zj are still 0, so the check below fails anyway.
            Dj = clsWallInfor.GetGradeInteger(iLineD)
            ' Any zero or negative value means the text was incomplete; for example "2C20" without
            ' a spacing fails here.
            If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Or Dis <= 0 Then
                GetSteelGsDjZjDis = False
                Exit Function
            End If
            GetSteelGsDjZjDis = True
        Catch ex As Exception
            ' Conversion errors are reported only by this message box; callers just receive False.
            MsgBox("钢筋数据输入格式错误，请检查!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "错误")
            GetSteelGsDjZjDis = False
        End Try
    End Function
#End Region

#Region "   锚队列编辑控件初始化  "
    ''' <summary>
    ''' Returns every reinforcement-entry group to an empty state: the nine level groups (1 to 3, L1
    ''' to L3, R1 to R3) and the nine lengthways groups (1 to 3, T1 to T3, D1 to D3). For each, the
    ''' list control is cleared and repainted, the label and code box are shown, and the code, steel
    ''' and bound text is emptied.
    ''' </summary>
    Private Sub InitctlSteel()
        ' Refresh straight after Clear repaints the control at once, so old entries do not stay on
        ' screen.
        ctlSteelLevel1.Clear()
        ctlSteelLevel1.Refresh()
        labLevel1.Show()
        txtLevelCode1.Show()
        txtLevelCode1.Text = ""
        txtSteelLevel1.Text = ""
        txtBoundLevel1.Text = ""
        ctlSteelLevel2.Clear()
        ctlSteelLevel2.Refresh()
        labLevel2.Show()
        txtLevelCode2.Show()
        txtLevelCode2.Text = ""
        txtSteelLevel2.Text = ""
        txtBoundLevel2.Text = ""
        ctlSteelLevel3.Clear()
        ctlSteelLevel3.Refresh()
        labLevel3.Show()
        txtLevelCode3.Show()
        txtLevelCode3.Text = ""
        txtSteelLevel3.Text = ""
        txtBoundLevel3.Text = ""
        ctlSteelLevelL1.Clear()
        ctlSteelLevelL1.Refresh()
        labLevelL1.Show()
        txtLevelCodeL1.Show()
        txtLevelCodeL1.Text = ""
        txtSteelLevelL1.Text = ""
        txtBoundLevelL1.Text = ""
        ctlSteelLevelL2.Clear()
        ctlSteelLevelL2.Refresh()
        labLevelL2.Show()
        txtLevelCodeL2.Show()
        txtLevelCodeL2.Text = ""
        txtSteelLevelL2.Text = ""
        txtBoundLevelL2.Text = ""
        ctlSteelLevelL3.Clear()
        ctlSteelLevelL3.Refresh()
        labLevelL3.Show()
        txtLevelCodeL3.Show()
        txtLevelCodeL3.Text = ""
        txtSteelLevelL3.Text = ""
        txtBoundLevelL3.Text = ""
        ctlSteelLevelR1.Clear()
        ctlSteelLevelR1.Refresh()
        labLevelR1.Show()
        txtLevelCodeR1.Show()
        txtLevelCodeR1.Text = ""
        txtSteelLevelR1.Text = ""
        txtBoundLevelR1.Text = ""
        ctlSteelLevelR2.Clear()
        ctlSteelLevelR2.Refresh()
        labLevelR2.Show()
        txtLevelCodeR2.Show()
        txtLevelCodeR2.Text = ""
        txtSteelLevelR2.Text = ""
        txtBoundLevelR2.Text = ""
        ctlSteelLevelR3.Clear()
        ctlSteelLevelR3.Refresh()
        labLevelR3.Show()
        txtLevelCodeR3.Show()
        txtLevelCodeR3.Text = ""
        txtSteelLevelR3.Text = ""
        txtBoundLevelR3.Text = ""
        ctlSteelLengthways1.Clear()
        ctlSteelLengthways1.Refresh()
        labLengthways1.Show()
        txtLengthwaysCode1.Show()
        txtLengthwaysCode1.Text = ""
        txtSteellengthways1.Text = ""
        txtBoundLengthways1.Text = ""
        ctlSteelLengthways2.Clear()
        ctlSteelLengthways2.Refresh()
        labLengthways2.Show()
        txtLengthwaysCode2.Show()
        txtLengthwaysCode2.Text = ""
        txtSteellengthways2.Text = ""
        txtBoundLengthways2.Text = ""
        ctlSteelLengthways3.Clear()
        ctlSteelLengthways3.Refresh()
        labLengthways3.Show()
        txtLengthwaysCode3.Show()
        txtLengthwaysCode3.Text = ""
        txtSteellengthways3.Text = ""
        txtBoundLengthways3.Text = ""

        ' The T and D groups repeat the same steps as the plain lengthways groups; a group added
        ' to the form needs the same treatment here.
        ctlSteelLengthwaysT1.Clear()
        ctlSteelLengthwaysT1.Refresh()
        labLengthwaysT1.Show()
        txtLengthwaysCodeT1.Show()
        txtLengthwaysCodeT1.Text = ""
        txtSteellengthwaysT1.Text = ""
        txtBoundLengthwaysT1.Text = ""
        ctlSteelLengthwaysT2.Clear()
        ctlSteelLengthwaysT2.Refresh()
        labLengthwaysT2.Show()
        txtLengthwaysCodeT2.Show()
        txtLengthwaysCodeT2.Text = ""
        txtSteellengthwaysT2.Text = ""
        txtBoundLengthwaysT2.Text = ""
        ctlSteelLengthwaysT3.Clear()
        ctlSteelLengthwaysT3.Refresh()
        labLengthwaysT3.Show()
        txtLengthwaysCodeT3.Show()
        txtLengthwaysCodeT3.Text = ""
        txtSteellengthwaysT3.Text = ""
        txtBoundLengthwaysT3.Text = ""

        ctlSteelLengthwaysD1.Clear()
        ctlSteelLengthwaysD1.Refresh()
        labLengthwaysD1.Show()
        txtLengthwaysCodeD1.Show()
        txtLengthwaysCodeD1.Text = ""
        txtSteellengthwaysD1.Text = ""
        txtBoundLengthwaysD1.Text = ""
        ctlSteelLengthwaysD2.Clear()
        ctlSteelLengthwaysD2.Refresh()
        labLengthwaysD2.Show()
        txtLengthwaysCodeD2.Show()
        txtLengthwaysCodeD2.Text = ""
        txtSteellengthwaysD2.Text = ""
        txtBoundLengthwaysD2.Text = ""
        ctlSteelLengthwaysD3.Clear()
        ctlSteelLengthwaysD3.Refresh()
        labLengthwaysD3.Show()
        txtLengthwaysCodeD3.Show()
        txtLengthwaysCodeD3.Text = ""
        txtSteellengthwaysD3.Text = ""
        txtBoundLengthwaysD3.Text = ""

        ' Each current-shown ID goes to -1 together with hiding its number label: level 1 pairs
        ' with labLNo1, L1 with labLLNo1, R1 with labLRNo1, lengthways 1 with labSNo1, T1 with
        ' labSTNo1 and D1 with labSDNo1.
        CurShowLevelID1 = -1
        labLNo1.Hide()
        CurShowLevelID2 = -1
        labLNo2.Hide()
        CurShowLevelID3 = -1
        labLNo3.Hide()

        CurShowLevelLID1 = -1
        labLLNo1.Hide()
        CurShowLevelLID2 = -1
        labLLNo2.Hide()
        CurShowLevelLID3 = -1
        labLLNo3.Hide()

        CurShowLevelRID1 = -1
        labLRNo1.Hide()
        CurShowLevelRID2 = -1
        labLRNo2.Hide()
        CurShowLevelRID3 = -1
        labLRNo3.Hide()

        CurShowLengthwaysID1 = -1
        labSNo1.Hide()
        CurShowLengthwaysID2 = -1
        labSNo2.Hide()
        CurShowLengthwaysID3 = -1
        labSNo3.Hide()

        CurShowLengthwaysTID1 = -1
        labSTNo1.Hide()
        CurShowLengthwaysTID2 = -1
        labSTNo2.Hide()
        CurShowLengthwaysTID3 = -1
        labSTNo3.Hide()

        CurShowLengthwaysDID1 = -1
        labSDNo1.Hide()
        CurShowLengthwaysDID2 = -1
        labSDNo2.Hide()
        CurShowLengthwaysDID3 = -1
        labSDNo3.Hide()

    End Sub
#End Region

#Region "  钢筋计算   "

    ''' <summary>
    ''' Menu handler running the same count as CountWallSteel, then also raising clk_CountSteel for
    ''' subscribers and setting byeChange.
    ''' </summary>
    Private Sub conMenCountSteel_Click(ByVal sender As System.Object,
                                          ByVal e As System.EventArgs) Handles conMenCountSteel.Click
        '2:按表格数据生成
        SetAllDytxtData()
        ' The four parent-wall settings are handed to CtlCompEdit before CountSteelData is called;
        ' the results are then read from CtlCompEdit.arrSteelExpData.
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentWall.iBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentWall.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentWall.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentWall.blnKCoat)
        CtlCompEdit.CountSteelData()
        ' clsWallInfor receives the computed array first, and only afterwards is the dialog
        ' refreshed for the selected span, so the shown figures come from this count.
        clsWallInfor.CountWallSteel(CtlCompEdit.arrSteelExpData)
        Call SetSpanDataToDlg(CurSelSpanID)
        ' Raised after the dialog refresh, so handlers see the updated data.
        RaiseEvent clk_CountSteel(Me)
        ' Marks the wall as changed; the public CountWallSteel neither sets this nor raises the
        ' event.
        byeChange = 1
    End Sub
    ''' <summary>
    ''' Public entry for the same count sequence without the event or byeChange; the two routines
    ''' must be kept in step when the sequence changes.
    ''' </summary>
    Public Sub CountWallSteel()
        SetAllDytxtData()
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentWall.iBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentWall.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentWall.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentWall.blnKCoat)
        CtlCompEdit.CountSteelData()
        clsWallInfor.CountWallSteel(CtlCompEdit.arrSteelExpData)
        Call SetSpanDataToDlg(CurSelSpanID)
    End Sub

    ''' <summary>
    ''' Selecting the tab at index 2 draws the plan at once through CreateGraphics; that drawing is
    ''' not kept, so the Paint handler below redraws it whenever the picture box repaints.
    ''' </summary>
    Private Sub ctlTabWall_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTabWall.SelectedIndexChanged
        If ctlTabWall.SelectedIndex = 2 Then
            '画构件
            clsWallInfor.DrawWallPlan(0, 0, picWallPlan.Width, picWallPlan.Height, picWallPlan.CreateGraphics)
        End If
    End Sub

    ''' <summary>
    ''' Draws the whole plan area from 0,0 to the box's current width and height with the Graphics
    ''' supplied by the paint event.
    ''' </summary>
    Private Sub picWallPlan_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picWallPlan.Paint
        clsWallInfor.DrawWallPlan(0, 0, picWallPlan.Width, picWallPlan.Height, e.Graphics)
    End Sub


#End Region

#Region "  洞口数据  "
    ''' <summary>
    ''' Enter, Up or Down commits the width of opening 1, with an empty box counted as "0". A
    ''' numeric value goes to lngWidth of opening 1 in the selected span, or in every span 1 to
    ''' iSpanNos when CurSelSpanID is 0 or less; a span without opening 1 is passed to AddWallHollow
    ''' with key 1.
    ''' </summary>
    Private Sub txtHollow1W_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow1W.KeyDown
        Dim i As Object, stmpValue As Object
        stmpValue = txtHollow1W.Text.Trim
        Try
            ' Replacing the empty text with "0" lets an empty box pass IsNumeric and write zero.
            If Len(Trim(txtHollow1W.Text)) = 0 Then
                txtHollow1W.Text = ""
                stmpValue = "0"
            End If
            ' Other keys fall through and do nothing, so ordinary typing in the box is not
            ' interrupted.
            If e.KeyCode = Keys.Enter Or _
                 e.KeyCode = Keys.Up Or _
                 (e.KeyCode = Keys.Down And Len(Trim(stmpValue)) > 0) Then

                If IsNumeric(stmpValue) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        ' i is an Object, so CInt converts it before it is passed to
                        ' AddWallHollow.
                        For i = 1 To cls_ParentWall.iSpanNos
                            If CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Contains(1) = True Then
                                ' With Option Strict Off the string is converted implicitly to the
                                ' type of lngWidth; a conversion that still fails ends in the
                                ' empty Catch without a message.
                                CType(CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngWidth = stmpValue
                            Else
                                Call AddWallHollow(CInt(i), 1)
                            End If
                        Next
                    Else
                        'If cls jigou data not have add else mod
                        If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Contains(1) = True Then
                            CType(CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngWidth = stmpValue
                        Else
                            Call AddWallHollow(CurSelSpanID, 1)
                        End If
                    End If
                    ' Up and Down hand the key event and current span to MoveNextEditSpan; Enter
                    ' instead simulates Tab so focus goes to the next control in tab order.
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    ' Nothing is written and byeChange keeps its value when the text is not
                    ' numeric.
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
                ' After a handled key the routine returns; any exception from the span collections
                ' or conversions is swallowed by the empty Catch.
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the width box, but the value goes to lngHeigth of opening 1.
    ''' </summary>
    Private Sub txtHollow1H_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow1H.KeyDown
        Dim i As Object, stmpValue As Object
        stmpValue = txtHollow1H.Text.Trim
        Try
            If Len(Trim(txtHollow1H.Text)) = 0 Then
                txtHollow1H.Text = ""
                stmpValue = "0"
            End If
            If e.KeyCode = Keys.Enter Or _
                 e.KeyCode = Keys.Up Or _
                 (e.KeyCode = Keys.Down And Len(Trim(stmpValue)) > 0) Then

                If IsNumeric(stmpValue) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            If CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Contains(1) = True Then
                                CType(CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngHeigth = stmpValue
                            Else
                                Call AddWallHollow(CInt(i), 1)
                            End If
                        Next
                    Else
                        'If cls jigou data not have add else mod
                        If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Contains(1) = True Then
                            CType(CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngHeigth = stmpValue
                        Else
                            Call AddWallHollow(CurSelSpanID, 1)
                        End If
                    End If
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same flow for txtHollow1DisL, whose value goes to lngX of opening 1; the handler's name
    ''' differs from the control it handles.
    ''' </summary>
    Private Sub txtHollow1DisX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow1DisL.KeyDown
        Dim i As Object, stmpValue As Object
        stmpValue = txtHollow1DisL.Text.Trim
        Try
            If Len(Trim(txtHollow1DisL.Text)) = 0 Then
                txtHollow1DisL.Text = ""
                stmpValue = "0"
            End If
            If e.KeyCode = Keys.Enter Or _
                 e.KeyCode = Keys.Up Or _
                 (e.KeyCode = Keys.Down And Len(Trim(stmpValue)) > 0) Then

                If IsNumeric(stmpValue) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            If CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Contains(1) = True Then
                                CType(CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngX = stmpValue
                            Else
                                Call AddWallHollow(CInt(i), 1)
                            End If
                        Next
                    Else
                        'If cls jigou data not have add else mod
                        If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Contains(1) = True Then
                            CType(CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngX = stmpValue
                        Else
                            Call AddWallHollow(CurSelSpanID, 1)
                        End If
                    End If
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same flow for txtHollow1DisD, writing lngY of opening 1.
    ''' </summary>
    Private Sub txtHollow1DisY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow1DisD.KeyDown
        Dim i As Object, stmpValue As Object
        stmpValue = txtHollow1DisD.Text.Trim
        Try
            If Len(Trim(txtHollow1DisD.Text)) = 0 Then
                txtHollow1DisD.Text = ""
                stmpValue = "0"
            End If
            If e.KeyCode = Keys.Enter Or _
                 e.KeyCode = Keys.Up Or _
                 (e.KeyCode = Keys.Down And Len(Trim(stmpValue)) > 0) Then

                If IsNumeric(stmpValue) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            If CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Contains(1) = True Then
                                CType(CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngY = stmpValue
                            Else
                                Call AddWallHollow(CInt(i), 1)
                            End If
                        Next
                    Else
                        'If cls jigou data not have add else mod
                        If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Contains(1) = True Then
                            CType(CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngY = stmpValue
                        Else
                            Call AddWallHollow(CurSelSpanID, 1)
                        End If
                    End If
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for the width of opening 2, using key 2 both for the lookup and for AddWallHollow.
    ''' </summary>
    Private Sub txtHollow2W_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow2W.KeyDown
        Dim i As Object, stmpValue As Object
        stmpValue = txtHollow2W.Text.Trim
        Try
            If Len(Trim(txtHollow2W.Text)) = 0 Then
                txtHollow2W.Text = ""
                stmpValue = "0"
            End If
            If e.KeyCode = Keys.Enter Or _
                 e.KeyCode = Keys.Up Or _
                 (e.KeyCode = Keys.Down And Len(Trim(stmpValue)) > 0) Then

                If IsNumeric(stmpValue) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            If CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Contains(2) = True Then
                                CType(CType(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngWidth = stmpValue
                            Else
                                Call AddWallHollow(CInt(i), 2)
                            End If
                        Next
                    Else
                        'If cls jigou data not have add else mod
                        If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Contains(2) = True Then
                            CType(CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngWidth = stmpValue
                        Else
                            Call AddWallHollow(CurSelSpanID, 2)
                        End If
                    End If
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
