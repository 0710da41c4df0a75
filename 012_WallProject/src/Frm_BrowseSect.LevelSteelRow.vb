' Loads one steel bar's data into one of nine slots on the browse form, each slot being a drawing
' control plus its text boxes and label. ShowLevelCtlSteel picks the slot by number, hands the
' bar's code, hook count, grade, diameter and nine lengths to that slot's control, and fills the
' slot's summary, bound and label fields from the same object. Option Strict Off matters here,
' because the IIf calls return Object and are assigned straight to string Text properties.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class Frm_BrowseSect
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Copies clsOb into the slot numbered iNo. The slot is chosen only by the iNo parameter, not
	''' by clsOb.iNo, so the label can show a different number from the slot it is in. Each of the
	''' nine cases runs the same steps against its own numbered controls.
	''' </summary>
	Private Sub ShowLevelCtlSteel(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)
		' An iNo outside 1 to 9 matches no case, so nothing on the form changes and no error is
		' raised.
		Select Case iNo
			Case 1
				' The literal 2 is passed the same way in all nine slots. The lengths are copied
				' after this call, so any L values the call itself sets on CSteel end up replaced
				' by the source object's values.
				ctlLevel1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                ' Only the keys L1 through L9 are copied, one by one; any other key in clsOb.lLs
                ' is not carried over to the control.
                With ctlLevel1.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With
                ' And is not short-circuit, so all four fields are read before the test. The
                ' summary is shown only when all four are positive. For example, with hook count
                ' 2, diameter 12 and spacing 200 the text is "2", then the grade string, then
                ' "12-200". If any of the four is zero or negative, the box is cleared.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel1.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel1.Text = "" '设置钢筋信息
				' IIf evaluates both branches and returns Object, which is converted to text on
				' assignment. A bound of 0 or -5 shows a blank box, and 300 shows "300".
				txtLevelBound1.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
				' The code box is hidden in every slot this method fills, so only the summary and
				' bound boxes stay visible.
				txtLevelCode1.Hide()
				' This shows the bar's own number, e.g. clsOb.iNo = 4 gives "No=4".
				labLevel1.Text = "No=" & CStr(clsOb.iNo)
                ' The repaint comes last so the control draws with the steel info and lengths
                ' already set above.
                ctlLevel1.Refresh()
			' Slot 2 repeats slot 1 step for step, so a change to one slot's handling must be made
			' in all nine cases to keep them consistent.
			Case 2
                ctlLevel2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel2.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                ' Same all-positive rule as slot 1: one missing value among hook count, grade,
                ' spacing and diameter clears the second summary box.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel2.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel2.Text = "" '设置钢筋信息
				txtLevelBound2.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
				txtLevelCode2.Hide()
				labLevel2.Text = "No=" & CStr(clsOb.iNo)
                ctlLevel2.Refresh()

            ' Slot 3 uses the ctlLevel3, txtLevelSteel3, txtLevelBound3, txtLevelCode3 and
            ' labLevel3 set, with the same order of steps.
            Case 3
                ctlLevel3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel3.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel3.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel3.Text = "" '设置钢筋信息
                ' Same IIf conversion as slot 1, so a non-positive bound leaves the third bound
                ' box empty.
                txtLevelBound3.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCode3.Hide()
                labLevel3.Text = "No=" & CStr(clsOb.iNo)
                ctlLevel3.Refresh()

            ' Slot 4 follows the same sequence against the fourth control set.
            Case 4
                ctlLevel4.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel4.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel4.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel4.Text = "" '设置钢筋信息
                txtLevelBound4.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCode4.Hide()
                labLevel4.Text = "No=" & CStr(clsOb.iNo)
                ctlLevel4.Refresh()

            ' Slot 5 follows the same sequence against the fifth control set.
            Case 5
                ctlLevel5.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel5.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel5.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel5.Text = "" '设置钢筋信息
                txtLevelBound5.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' The fifth code box is hidden here as well. Showing it again is left to code
                ' outside this method.
                txtLevelCode5.Hide()
                labLevel5.Text = "No=" & CStr(clsOb.iNo)
                ctlLevel5.Refresh()

            ' Slot 6 follows the same sequence against the sixth control set.
            Case 6
                ctlLevel6.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel6.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel6.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel6.Text = "" '设置钢筋信息
                txtLevelBound6.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCode6.Hide()
                labLevel6.Text = "No=" & CStr(clsOb.iNo)
                ctlLevel6.Refresh()

            ' Slot 7 follows the same sequence against the seventh control set.
            Case 7
                ctlLevel7.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel7.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel7.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel7.Text = "" '设置钢筋信息
                txtLevelBound7.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCode7.Hide()
                labLevel7.Text = "No=" & CStr(clsOb.iNo)
                ctlLevel7.Refresh()

            ' Slot 8 follows the same sequence against the eighth control set.
            Case 8
                ctlLevel8.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel8.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel8.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel8.Text = "" '设置钢筋信息
                txtLevelBound8.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCode8.Hide()
                labLevel8.Text = "No=" & CStr(clsOb.iNo)
                ctlLevel8.Refresh()

            ' Slot 9 is the highest slot number this method handles.
            Case 9
                ctlLevel9.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter) '设置钢筋信息
                With ctlLevel9.CSteel
                    .lLs("L1") = clsOb.lLs("L1")
                    .lLs("L2") = clsOb.lLs("L2")
                    .lLs("L3") = clsOb.lLs("L3")
                    .lLs("L4") = clsOb.lLs("L4")
                    .lLs("L5") = clsOb.lLs("L5")
                    .lLs("L6") = clsOb.lLs("L6")
                    .lLs("L7") = clsOb.lLs("L7")
                    .lLs("L8") = clsOb.lLs("L8")
                    .lLs("L9") = clsOb.lLs("L9")
                End With

                ' The ninth summary follows the same rule: hook count, grade string, diameter, a
                ' hyphen, then spacing, or an empty box.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then txtLevelSteel9.Text = CStr(clsOb.iHookNum) & clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis) Else txtLevelSteel9.Text = "" '设置钢筋信息
                txtLevelBound9.Text = VB.IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCode9.Hide()
                labLevel9.Text = "No=" & CStr(clsOb.iNo)
                ' The repaint stays after all field updates here too, so the ninth control never
                ' draws with a mix of old and new lengths.
                ctlLevel9.Refresh()

        End Select
    End Sub


End Class
