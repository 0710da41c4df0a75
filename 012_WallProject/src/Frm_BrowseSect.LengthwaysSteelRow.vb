' Shows one steel record of type cls_SteelType in one of nine numbered slots for lengthways steel
' on this form. The caller passes the record and a slot number. ShowLengthwaysCtlSteel copies the
' record's code, hook count, grade, diameter and its L1 to L9 layout entries into that slot's
' drawing control. It then writes a spec string, a bound value and a "No=" label into the slot's
' text boxes and repaints the control. Each slot has its own controls, so filling one slot never
' changes another.
#Region " XXXXXX "

Option Strict On
Option Explicit On 

Imports SteelProject.CConst
Imports SteelProject.CConst.enumProjectType
Imports SteelProject.CConst.enumAxisType
Imports SteelProject.CConst.enumSteelType

#End Region

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region " ABOUT STEELANALYSIS MEMBERS "

#Region " Show Data ABOUT STEELANALYSIS MEMBERS "

    ''' <summary>
    ''' 表示按照顺序的纵筋的数据
    ''' </summary>
    Private Sub ShowLengthwaysCtlSteel(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)

        ' The slot number iNo only chooses which group of controls is written. It is separate from
        ' clsOb.iNo, which is the value the label shows. There is no Case Else, so a value outside
        ' 1 to 9 leaves every slot untouched and raises no error.
        Select Case iNo
            ' Slot 1 shows the order every case follows: model data first, then the layout keys,
            ' then the text fields, and the repaint last so the drawing reflects everything just
            ' assigned.
            Case 1
                '设置钢筋信息
                Me.ctlLengthways1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways1.CSteel.lLs("L1") = clsOb.lLs("L1")
                ' Each layout key is copied on its own line. A key beyond L9 in the record would
                ' never reach the control unless a line were added here and in all eight other
                ' cases.
                Me.ctlLengthways1.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways1.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways1.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways1.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways1.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways1.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways1.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways1.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' Using And rather than AndAlso means all four fields are read even after one
                ' fails; these are plain reads, so no side effect follows. If any one of the four
                ' is zero or negative, the spec text is blanked. For example, a record with a
                ' diameter but no spacing shows nothing.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    ' Worked example: iHookNum 4, sngDiameter 12 and iSteelDis 200 give "4", then
                    ' whatever GetGradeString returns for iGrade, then "12-200". CStr of a Single
                    ' drops trailing zeros, so 12.0 prints as 12.
                    Me.txtLengthwaysSteel1.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    ' Clearing is needed because the box may still hold the spec of a record shown
                    ' earlier in this slot.
                    Me.txtLengthwaysSteel1.Text = ""
                End If
                ' Under Option Strict, IIf returns Object, so CStr is required before assigning
                ' Text. A bound of 0 or less shows as empty text, and 150 shows as "150". IIf
                ' evaluates both branches, which costs nothing here.
                Me.txtLengthwaysBound1.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                ' The code box is hidden on every call, and nothing in this method shows it again.
                Me.txtLengthwaysCode1.Hide()
                ' With clsOb.iNo equal to 3, the label reads "No=3".
                Me.labLengthways1.Text = "No=" & CStr(clsOb.iNo)
                ' Refresh redraws the control at once instead of waiting for the next paint
                ' message. It must therefore stay after the CSteel assignments, or the drawing
                ' would show stale data.
                Me.ctlLengthways1.Refresh()
            ' Slot 2 repeats slot 1 step for step with the controls whose names end in 2. A change
            ' to the display format has to be made in all nine cases to keep the slots alike.
            Case 2
                '设置钢筋信息
                Me.ctlLengthways2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways2.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways2.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways2.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways2.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways2.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways2.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways2.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways2.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways2.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' This is the same rule as slot 1: the spec appears only when hooks, grade,
                ' spacing and diameter are all above zero.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtLengthwaysSteel2.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel2.Text = ""
                End If
                ' A negative bound is treated like zero and hidden, so the box cannot show a sign.
                Me.txtLengthwaysBound2.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode2.Hide()
                Me.labLengthways2.Text = "No=" & CStr(clsOb.iNo)
                Me.ctlLengthways2.Refresh()
            ' Slot 3 uses the controls ending in 3. The literal 2 passed to SetSteelInfoData is
            ' the same in every slot and does not follow iNo.
            Case 3
                '设置钢筋信息
                Me.ctlLengthways3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways3.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways3.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways3.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways3.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways3.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways3.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways3.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways3.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways3.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' For hooks 2, diameter 10 and spacing 150, this line writes "2", the grade text,
                ' then "10-150".
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtLengthwaysSteel3.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel3.Text = ""
                End If
                Me.txtLengthwaysBound3.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode3.Hide()
                Me.labLengthways3.Text = "No=" & CStr(clsOb.iNo)
                ' This repaint happens only for slot 3. Any other slot showing older data stays as
                ' it was.
                Me.ctlLengthways3.Refresh()
            ' Slot 4 uses the controls ending in 4 and follows the same steps.
            Case 4
                '设置钢筋信息
                Me.ctlLengthways4.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways4.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways4.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways4.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways4.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways4.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways4.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways4.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways4.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways4.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' This is the same four-field test. A grade of 0 blanks the text even when the
                ' other three fields are set.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtLengthwaysSteel4.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel4.Text = ""
                End If
                Me.txtLengthwaysBound4.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode4.Hide()
                Me.labLengthways4.Text = "No=" & CStr(clsOb.iNo)
                Me.ctlLengthways4.Refresh()
            ' Slot 5 uses the controls ending in 5.
            Case 5
                '设置钢筋信息
                Me.ctlLengthways5.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways5.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways5.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways5.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways5.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways5.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways5.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways5.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways5.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways5.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtLengthwaysSteel5.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel5.Text = ""
                End If
                ' The bound text here comes from lngBound, not from iSteelDis. Spacing appears
                ' only inside the spec string after the dash.
                Me.txtLengthwaysBound5.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode5.Hide()
                Me.labLengthways5.Text = "No=" & CStr(clsOb.iNo)
                Me.ctlLengthways5.Refresh()
            ' Slot 6 uses the controls ending in 6.
            Case 6
                '设置钢筋信息
                Me.ctlLengthways6.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways6.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways6.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways6.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways6.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways6.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways6.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways6.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways6.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways6.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtLengthwaysSteel6.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel6.Text = ""
                End If
                ' A bound of 1 already shows as "1", because only values of 0 or less are blanked.
                Me.txtLengthwaysBound6.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode6.Hide()
                Me.labLengthways6.Text = "No=" & CStr(clsOb.iNo)
                Me.ctlLengthways6.Refresh()
            ' Slot 7 uses the controls ending in 7.
            Case 7
                '设置钢筋信息
                Me.ctlLengthways7.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways7.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways7.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways7.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways7.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways7.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways7.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways7.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways7.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways7.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' A fractional diameter such as 12.5 keeps its decimal part in the spec string,
                ' because CStr on the Single is used without rounding.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtLengthwaysSteel7.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel7.Text = ""
                End If
                Me.txtLengthwaysBound7.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode7.Hide()
                Me.labLengthways7.Text = "No=" & CStr(clsOb.iNo)
                Me.ctlLengthways7.Refresh()
            ' Slot 8 uses the controls ending in 8.
            Case 8
                '设置钢筋信息
                Me.ctlLengthways8.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways8.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways8.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways8.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways8.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways8.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways8.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways8.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways8.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways8.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    Me.txtLengthwaysSteel8.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel8.Text = ""
                End If
                Me.txtLengthwaysBound8.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode8.Hide()
                ' The label uses the record's own number. If a record with iNo 5 is placed in slot
                ' 8, the label reads "No=5".
                Me.labLengthways8.Text = "No=" & CStr(clsOb.iNo)
                Me.ctlLengthways8.Refresh()
            ' Slot 9 is the last slot. Any larger iNo matches no case and changes nothing.
            Case 9
                '设置钢筋信息
                Me.ctlLengthways9.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                '设置钢筋布置类型
                Me.ctlLengthways9.CSteel.lLs("L1") = clsOb.lLs("L1")
                Me.ctlLengthways9.CSteel.lLs("L2") = clsOb.lLs("L2")
                Me.ctlLengthways9.CSteel.lLs("L3") = clsOb.lLs("L3")
                Me.ctlLengthways9.CSteel.lLs("L4") = clsOb.lLs("L4")
                Me.ctlLengthways9.CSteel.lLs("L5") = clsOb.lLs("L5")
                Me.ctlLengthways9.CSteel.lLs("L6") = clsOb.lLs("L6")
                Me.ctlLengthways9.CSteel.lLs("L7") = clsOb.lLs("L7")
                Me.ctlLengthways9.CSteel.lLs("L8") = clsOb.lLs("L8")
                Me.ctlLengthways9.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    ' This is the same spec format as the other slots, built only when all four
                    ' fields are positive.
                    Me.txtLengthwaysSteel9.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
                Else
                    Me.txtLengthwaysSteel9.Text = ""
                End If
                Me.txtLengthwaysBound9.Text = CStr(IIf(clsOb.lngBound <= 0, "", clsOb.lngBound))
                Me.txtLengthwaysCode9.Hide()
                Me.labLengthways9.Text = "No=" & CStr(clsOb.iNo)
                ' This final repaint ends the method. No value is returned, and the caller sees
                ' the result only through the updated slot-9 controls.
                Me.ctlLengthways9.Refresh()
        End Select

    End Sub


#End Region

#End Region

End Class
