' Lets the user edit up to 16 stirrup (hook) slots for the column span selected in the cfgSectLib
' grid. Each slot pairs a SteelControl with a number box (HK1NumTxtN) and a type box (txtHKTypeN),
' matched through their Tag values 1 to 16, which map to clsHook element Tag-1 of that span. The
' number box adds a hook from a library code or changes an existing hook's count, and the type box
' is parsed by the GetHook* functions into grade, diameter and spacings. Double-clicking a slot
' deletes its hook, and length edits in the control are copied into the stored hook. Most edits
' end with SetSectLibSteel(span), which redraws the slots from the span data, and Enter or the end
' of a length edit moves focus to the next box in the same slot.
Option Compare Text

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region "-------------- 窗体事件 --------------"
    ''' <summary>
    ''' Serves all 16 number boxes. The Tag selects the slot, and the text is read from that slot's
    ''' own box rather than from sender, so each box's Tag must equal its number. beChange is set to
    ''' 1 on every key, before the Enter check, so typing alone sets it.
    ''' </summary>
    Private Sub HK1NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt1.KeyDown, HK1NumTxt16.KeyDown, HK1NumTxt2.KeyDown, HK1NumTxt3.KeyDown, HK1NumTxt4.KeyDown, HK1NumTxt5.KeyDown, HK1NumTxt6.KeyDown, HK1NumTxt7.KeyDown, HK1NumTxt8.KeyDown, HK1NumTxt9.KeyDown, HK1NumTxt10.KeyDown, HK1NumTxt11.KeyDown, HK1NumTxt12.KeyDown, HK1NumTxt13.KeyDown, HK1NumTxt14.KeyDown, HK1NumTxt15.KeyDown
        beChange = 1
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' The span number comes from Val of the current grid row's UserData; a row without a
        ' numeric value gives 0, and 0 skips every span edit below.
        Dim iCurSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim NumTextBox As TextBox = Nothing
        NumTextBox = sender
        Select Case NumTextBox.Tag
            Case 1
                SetHookSteelControl(SteelControl1, iCurSpan, 1, Trim(HK1NumTxt1.Text))
            Case 2
                SetHookSteelControl(SteelControl2, iCurSpan, 2, Trim(HK1NumTxt2.Text))
            Case 3
                SetHookSteelControl(SteelControl3, iCurSpan, 3, Trim(HK1NumTxt3.Text))
            Case 4
                SetHookSteelControl(SteelControl4, iCurSpan, 4, Trim(HK1NumTxt4.Text))
            Case 5
                SetHookSteelControl(SteelControl5, iCurSpan, 5, Trim(HK1NumTxt5.Text))
            Case 6
                SetHookSteelControl(SteelControl6, iCurSpan, 6, Trim(HK1NumTxt6.Text))
            Case 7
                SetHookSteelControl(SteelControl7, iCurSpan, 7, Trim(HK1NumTxt7.Text))
            Case 8
                SetHookSteelControl(SteelControl8, iCurSpan, 8, Trim(HK1NumTxt8.Text))
            Case 9
                SetHookSteelControl(SteelControl9, iCurSpan, 9, Trim(HK1NumTxt9.Text))
            Case 10
                SetHookSteelControl(SteelControl10, iCurSpan, 10, Trim(HK1NumTxt10.Text))
            Case 11
                SetHookSteelControl(SteelControl11, iCurSpan, 11, Trim(HK1NumTxt11.Text))
            Case 12
                SetHookSteelControl(SteelControl12, iCurSpan, 12, Trim(HK1NumTxt12.Text))
            Case 13
                SetHookSteelControl(SteelControl13, iCurSpan, 13, Trim(HK1NumTxt13.Text))
            Case 14
                SetHookSteelControl(SteelControl14, iCurSpan, 14, Trim(HK1NumTxt14.Text))
            Case 15
                SetHookSteelControl(SteelControl15, iCurSpan, 15, Trim(HK1NumTxt15.Text))
            Case 16
                SetHookSteelControl(SteelControl16, iCurSpan, 16, Trim(HK1NumTxt16.Text))
        End Select
    End Sub

    ''' <summary>
    ''' Interprets the slot's input in one of two ways. If the control already holds a steel code
    ''' and the text is a number, only that hook's count changes. If the slot is empty, text such as
    ''' "3,12", "3+12" or "12" creates a hook with code "12" and count 3 (or 1 when no count is
    ''' given). Other input changes nothing, but the slot is still redrawn.
    ''' </summary>
    Private Sub SetHookSteelControl(ByRef SteelControl As SteelProject.SteelControl, ByVal CurSpan As Integer, ByVal CurSteelID As Integer, ByVal SteelNumOrCode As String)
        ' VB's And does not short-circuit, so both tests are always evaluated.
        If IsNumeric(Trim(SteelNumOrCode)) And Len(Trim(SteelControl.CSteel.SteelsCode)) > 0 Then   '只设置编号
            If CurSpan > 0 Then
                ' CurSteelID is 1-based, so slot 3 writes element 2, and only when the list
                ' already has at least 3 hooks.
                If clsColumInfor.clsColumSpans(CurSpan).clsHook.Count >= CurSteelID Then
                    clsColumInfor.clsColumSpans(CurSpan).clsHook(CurSteelID - 1).iHookNum = Trim(SteelNumOrCode)
                End If
            End If
        ElseIf Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 And Len(Trim(SteelNumOrCode)) > 0 Then '设置编号+直径
            ' The code must exist in the steel library's CLTInfos, otherwise an error box is
            ' shown. For "3,A1", GetHookCode returns the whole string, so the check fails.
            If SteelProject.CForebearClass.CSteelLib.CLTInfos.Contains(GetHookCode(SteelNumOrCode)) Then
                If CurSpan > 0 Then
                    Dim clsHook As New cls_SteelHookType
                    clsHook.iHookNum = GetHookNum(SteelNumOrCode)
                    ' Diameter, spacings and grade start from the span's own default hook
                    ' settings; the type box can change them afterwards.
                    clsHook.sngDiameter = clsColumInfor.clsColumSpans(CurSpan).sngHookDiameter
                    clsHook.iDis = clsColumInfor.clsColumSpans(CurSpan).lHookDis
                    clsHook.iJMDis = clsColumInfor.clsColumSpans(CurSpan).lHookJMDis
                    clsHook.sSteelCode = GetHookCode(SteelNumOrCode)
                    clsHook.iGrade = clsColumInfor.clsColumSpans(CurSpan).iHookGrade
                    ' iTextNum is the number of edit texts the control reports for this code.
                    clsHook.iTextNum = SteelControl.GetEditTxtCount(clsHook.sSteelCode)
                    clsColumInfor.clsColumSpans(CurSpan).SetHookSteel(clsHook)
                End If
            Else
                MsgBox("输入的钢筋编号错误", vbOKOnly + vbCritical, "错误")
            End If
        End If
        ' Runs on every path, including the error and no-change cases, so the slots always show
        ' the stored data. Focus then goes to the control's first length edit.
        SetSectLibSteel(CurSpan)
        SteelControl.Focus()
        SteelControl.GetLEditFocus(1)
    End Sub
    ''' <summary>
    ''' Shows the current span and the double-click delete hint while the pointer is over any slot.
    ''' </summary>
    Private Sub SteelControl1_CtlMouseMove(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SteelControl1.CtlMouseMove, SteelControl2.CtlMouseMove, SteelControl3.CtlMouseMove, SteelControl4.CtlMouseMove, SteelControl5.CtlMouseMove, SteelControl6.CtlMouseMove, SteelControl7.CtlMouseMove, SteelControl8.CtlMouseMove, SteelControl9.CtlMouseMove, SteelControl10.CtlMouseMove, SteelControl11.CtlMouseMove, SteelControl12.CtlMouseMove, SteelControl13.CtlMouseMove, SteelControl14.CtlMouseMove, SteelControl15.CtlMouseMove, SteelControl16.CtlMouseMove
        Dim iCurSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Lab.Text = "当前选择第 " & iCurSpan & " 跨截面类型"
        Lab.Text = Lab.Text & " [双击删除该箍筋]"

    End Sub


    ''' <summary>
    ''' Deletes the hook in the double-clicked slot after confirmation. The slot index comes from
    ''' the control's Tag.
    ''' </summary>
    Private Sub SteelControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SteelControl1.DoubleClick, SteelControl2.DoubleClick, SteelControl3.DoubleClick, SteelControl4.DoubleClick, SteelControl5.DoubleClick, SteelControl6.DoubleClick, SteelControl7.DoubleClick, SteelControl8.DoubleClick, SteelControl9.DoubleClick, SteelControl10.DoubleClick, SteelControl11.DoubleClick, SteelControl12.DoubleClick, SteelControl13.DoubleClick, SteelControl14.DoubleClick, SteelControl15.DoubleClick, SteelControl16.DoubleClick
        beChange = 1
        Dim iCurSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim SteelControl As SteelProject.SteelControl = sender
        ' An empty slot has nothing to delete.
        If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 Then Exit Sub
        Dim iIndex As Integer = SteelControl.Tag
        ' Declining still redraws the span, so the slot shows the stored data again.
        If MsgBox("你确定删除该箍筋?", vbYesNo + vbQuestion, "提示") <> vbYes Then SetSectLibSteel(iCurSpan) : Exit Sub
        If iCurSpan > 0 Then
            If clsColumInfor.clsColumSpans(iCurSpan).clsHook.Count >= iIndex - 1 Then
                ' The Tag is 1-based and the list is 0-based, so slot N removes element N-1. The
                ' redraw that follows shows the span's hooks as they stand after the removal.
                clsColumInfor.clsColumSpans(iCurSpan).clsHook.RemoveAt(iIndex - 1)
            End If
        End If
        SetSectLibSteel(iCurSpan)
    End Sub

    ''' <summary>
    ''' Copies the control's length values into the stored hook of the same slot, then may move
    ''' focus to that slot's type box.
    ''' </summary>
    Private Sub SteelControl_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles SteelControl1.LDataEditStart, SteelControl2.LDataEditStart, SteelControl3.LDataEditStart, SteelControl4.LDataEditStart, SteelControl5.LDataEditStart, SteelControl6.LDataEditStart, SteelControl7.LDataEditStart, SteelControl8.LDataEditStart, SteelControl9.LDataEditStart, SteelControl10.LDataEditStart, SteelControl11.LDataEditStart, SteelControl12.LDataEditStart, SteelControl13.LDataEditStart, SteelControl14.LDataEditStart, SteelControl15.LDataEditStart, SteelControl16.LDataEditStart
        beChange = 1
        Dim iCurSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim SteelControl As SteelProject.SteelControl = Sender
        If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 Then Exit Sub
        Dim iIndex As Integer = SteelControl.Tag
        If iIndex < 1 Then Exit Sub
        If iCurSpan > 0 Then
            ' Returning here also skips the focus move. When the span is 0, the copy is skipped
            ' but the focus move still happens.
            If clsColumInfor.clsColumSpans(iCurSpan).clsHook.Count < iIndex Then Exit Sub

            ' Only keys the stored hook already has are copied; keys found only in the control are
            ' ignored.
            For Each myKey As String In SteelControl.CSteel.lLs.Keys
                If clsColumInfor.clsColumSpans(iCurSpan).clsHook(iIndex - 1).lLs.Contains(myKey) Then
                    clsColumInfor.clsColumSpans(iCurSpan).clsHook(iIndex - 1).lLs.Item(myKey) = SteelControl.CSteel.lLs.Item(myKey)
                End If
            Next
        End If
        ' When either edit index passed by the control is -1, focus moves to the type box of the
        ' same slot.
        If CurEdItL = -1 Or PreEditL = -1 Then
            Select Case iIndex
                Case 1
                    txtHKType1.SelectAll() '设置选择所有的text
                    txtHKType1.Focus()
                Case 2
                    txtHKType2.SelectAll()
                    txtHKType2.Focus()
                Case 3
                    txtHKType3.SelectAll()
                    txtHKType3.Focus()
                Case 4
                    txtHKType4.SelectAll()
                    txtHKType4.Focus()
                Case 5
                    txtHKType5.SelectAll()
                    txtHKType5.Focus()
                Case 6
                    txtHKType6.SelectAll()
                    txtHKType6.Focus()
                Case 7
                    txtHKType7.SelectAll()
                    txtHKType7.Focus()
                Case 8
                    txtHKType8.SelectAll()
                    txtHKType8.Focus()
                Case 9
                    txtHKType9.SelectAll()
                    txtHKType9.Focus()
                Case 10
                    txtHKType10.SelectAll()
                    txtHKType10.Focus()
                Case 11
                    txtHKType11.SelectAll()
                    txtHKType11.Focus()
                Case 12
                    txtHKType12.SelectAll()
                    txtHKType12.Focus()
                Case 13
                    txtHKType13.SelectAll()
                    txtHKType13.Focus()
                Case 14
                    txtHKType14.SelectAll()
                    txtHKType14.Focus()
                Case 15
                    txtHKType15.SelectAll()
                    txtHKType15.Focus()
                Case 16
                    txtHKType16.SelectAll()
                    txtHKType16.Focus()
            End Select
        End If
    End Sub

    '截面设置钢筋箍筋信息
    Private Sub TxtHKType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHKType16.KeyDown, txtHKType15.KeyDown, txtHKType14.KeyDown, txtHKType13.KeyDown, txtHKType12.KeyDown, txtHKType11.KeyDown, txtHKType10.KeyDown, txtHKType9.KeyDown, txtHKType8.KeyDown, txtHKType7.KeyDown, txtHKType6.KeyDown, txtHKType5.KeyDown, txtHKType4.KeyDown, txtHKType3.KeyDown, txtHKType2.KeyDown, txtHKType1.KeyDown
        ' beChange is set to 1 on any key, as in the number boxes.
        beChange = 1
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim lngCurSpan As Integer = Val(Me.cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim txtTypeTextBox As TextBox = sender
        Dim strTemp As String = Trim(txtTypeTextBox.Text)
        ' Blank input is ignored and focus stays in the box.
        If strTemp.Length <= 0 Then Exit Sub
        Dim iIndex As Integer = txtTypeTextBox.Tag

        If iIndex < 1 Then Exit Sub
        If lngCurSpan > 0 Then
            ' When the span has fewer hooks than the slot number, the method returns before focus
            ' moves. With span 0, no data changes but focus still moves.
            If clsColumInfor.clsColumSpans(lngCurSpan).clsHook.Count < iIndex Then Exit Sub
            With clsColumInfor.clsColumSpans(lngCurSpan).clsHook(iIndex - 1)
                ' Grade and diameter overwrite the stored value only when the parse gives a
                ' positive number, so a part left out keeps its old value. The spacings change
                ' only with a "-" spacing; "A8-100" then clears the "/" one.
                If GetHookGrade(strTemp) > 0 Then .iGrade = GetHookGrade(strTemp)
                If GetHookDiameter(strTemp) > 0 Then .sngDiameter = GetHookDiameter(strTemp)
                If GetHookJMDis(strTemp) > 0 Then
                    .iJMDis = GetHookJMDis(strTemp)
                    ' For "A8-100/200", iJMDis becomes 100 and iDis becomes 200.
                    .iDis = GetHookDis(strTemp)
                End If
            End With
        End If

        ' Enter moves focus to the number box of the same slot, closing the cycle number box →
        ' control → type box → number box.
        Select Case iIndex
            Case 1
                HK1NumTxt1.SelectAll() '设置选择所有的text
                HK1NumTxt1.Focus()
            Case 2
                HK1NumTxt2.SelectAll()
                HK1NumTxt2.Focus()
            Case 3
                HK1NumTxt3.SelectAll()
                HK1NumTxt3.Focus()
            Case 4
                HK1NumTxt4.SelectAll()
                HK1NumTxt4.Focus()
            Case 5
                HK1NumTxt5.SelectAll()
                HK1NumTxt5.Focus()
            Case 6
                HK1NumTxt6.SelectAll()
                HK1NumTxt6.Focus()
            Case 7
                HK1NumTxt7.SelectAll()
                HK1NumTxt7.Focus()
            Case 8
                HK1NumTxt8.SelectAll()
                HK1NumTxt8.Focus()
            Case 9
                HK1NumTxt9.SelectAll()
                HK1NumTxt9.Focus()
            Case 10
                HK1NumTxt10.SelectAll()
                HK1NumTxt10.Focus()
            Case 11
                HK1NumTxt11.SelectAll()
                HK1NumTxt11.Focus()
            Case 12
                HK1NumTxt12.SelectAll()
                HK1NumTxt12.Focus()
            Case 13
                HK1NumTxt13.SelectAll()
                HK1NumTxt13.Focus()
            Case 14
                HK1NumTxt14.SelectAll()
                HK1NumTxt14.Focus()
            Case 15
                HK1NumTxt15.SelectAll()
                HK1NumTxt15.Focus()
            Case 16
                HK1NumTxt16.SelectAll()
                HK1NumTxt16.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Reads the count before the separator, looking for "," first and then "+": "3,12" gives 3,
    ''' "2,3+4" gives 2. No separator, or a non-numeric count as in "x,12", gives 1.
    ''' </summary>
    Private Function GetHookNum(ByVal sHook As String) As Integer
        sHook.Trim()
        Dim i As Integer = InStr(sHook, ",")
        If i <= 0 Then i = InStr(sHook, "+")
        If i > 0 Then
            Dim strTemp As String = Mid(sHook, 1, i - 1)
            If IsNumeric(strTemp) Then
                Return CInt(strTemp)
            End If
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Returns the text after the separator when it is numeric: "3,12" gives "12". Otherwise the
    ''' whole input is returned, so "12" gives "12" and "3,A1" gives "3,A1".
    ''' </summary>
    Private Function GetHookCode(ByVal sHook As String) As String
        sHook.Trim()
        Dim i As Integer = InStr(sHook, ",")
        If i <= 0 Then i = InStr(sHook, "+")
        If i > 0 Then
            ' A length of Length-i runs to the end of the string: for "3,12", i=2 and Mid takes 2
            ' characters from position 3.
            Dim strTemp As String = Mid(sHook, i + 1, sHook.Length - i)
            If IsNumeric(strTemp) Then
                Return strTemp
            End If
        End If
        Return sHook
    End Function

    ''' <summary>
    ''' A leading letter is turned into a grade by GetGradeInteger. A leading digit gives 0, which
    ''' TxtHKType_KeyDown treats as "keep the old grade": "10" gives 0, "A8" looks up "A".
    ''' </summary>
    Function GetHookGrade(ByVal sHookType As String) As Integer
        Dim strGrade As String = Mid(sHookType, 1, 1)
        If IsNumeric(strGrade) Then Return 0
        Return clsColumInfor.GetGradeInteger(strGrade)
    End Function

    ''' <summary>
    ''' Takes an optional one-character grade prefix, with the diameter running from after it up
    ''' to "-": "A8-100/200" gives 8, and "A8" gives 8. Anything non-numeric there gives 0.
    ''' </summary>
    Function GetHookDiameter(ByVal sHookType As String) As Single
        Dim i As Integer
        Dim strTemp As String
        sHookType = sHookType.Trim()
        ' A leading digit means there is no grade prefix: "8-100" reads from position 1, while
        ' "A8-100" reads from position 2.
        Dim iStart As Integer = If(IsNumeric(Mid(sHookType, 1, 1)), 1, 2)
        i = InStr(sHookType, "-")
        If i > 0 Then
            strTemp = Mid(sHookType, iStart, i - iStart)
            If IsNumeric(strTemp) Then
                Return CSng(strTemp)
            End If
            Return 0
        End If
        ' Without "-", everything after the prefix must be numeric, so "A8/200" reads "8/200" and
        ' gives 0.
        strTemp = Mid(sHookType, iStart, sHookType.Length - iStart + 1)
        If IsNumeric(strTemp) Then
            Return CSng(strTemp)
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Returns the number after "/" up to the end: "A8-100/200" gives 200. Input without "/", or
    ''' with non-numeric text after it, gives 0.
    ''' </summary>
    Function GetHookDis(ByVal sHookType As String) As Integer
        Dim i As Integer
        Dim strTemp As String
        sHookType.Trim()
        i = InStr(sHookType, "/")
        If i > 0 Then
            strTemp = Mid(sHookType, i + 1, sHookType.Length - i)
            If IsNumeric(strTemp) Then
                Return CInt(strTemp)
            End If
            Return 0
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Returns the number after "-": between "-" and "/" when both are present, otherwise up to the
    ''' end. "A8-100/200" gives 100, "A8-100" gives 100, and "A8" or "A8/200" give 0.
    ''' </summary>
    Function GetHookJMDis(ByVal sHookType As String) As Integer
        Dim i, j As Integer
        Dim strTemp As String
        sHookType.Trim()
        i = InStr(sHookType, "-")
        j = InStr(sHookType, "/")
        If i > 0 And j > 0 Then
            ' For "A8-100/200", i=3 and j=7, so Mid takes 3 characters from position 4, which is
            ' "100".
            strTemp = Mid(sHookType, i + 1, j - i - 1)
            If IsNumeric(strTemp) Then
                Return CInt(strTemp)
            End If
            Return 0
        End If
        If i > 0 Then
            strTemp = Mid(sHookType, i + 1, sHookType.Length - i)
            If IsNumeric(strTemp) Then
                Return CInt(strTemp)
            End If
            Return 0
        End If
        Return 0
    End Function

    ''' <summary>
    ''' A click on the span grid is passed on to cfgSectLibClick.
    ''' </summary>
    Private Sub cfgSectLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cfgSectLib.Click
        Call cfgSectLibClick()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        ' When the form is shown with ShowDialog, setting DialogResult closes it with Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
#End Region
End Class
