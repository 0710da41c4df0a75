' Fills one of nine level-L display slots on the browse form from a cls_SteelType record. The
' caller passes the record and a slot number from 1 to 9. The matching Select Case branch pushes
' the record's steel code, hook count, grade, diameter and nine named lengths into that slot's
' drawing control. It then writes a spec string and a bound value into the slot's text boxes,
' hides the slot's code box, labels the slot with the record number and repaints the drawing. All
' nine branches run the same steps on their own set of controls, so each slot keeps its own state
' and slots can be filled in any order.
Imports SteelProject

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes clsOb into display slot iNo only; the controls of the other slots are left as they
    ''' are, so filling slot 3 does not clear what slot 2 shows.
    ''' </summary>
    Private Sub ShowLevelLCtlSteel(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)
        ' An iNo outside 1 to 9 matches no Case and there is no Case Else, so the call does
        ' nothing and raises no error.
        Select Case iNo
            Case 1
                ' The drawing data is set first and the lengths after it, so the values the
                ' control holds when it repaints below include the new lengths; the second
                ' argument is the fixed value 2 in every slot.
                ctlLevelL1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ' Lengths are copied one key at a time from "L1" to "L9"; only these nine keys are
                ' moved into the slot's control.
                ctlLevelL1.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL1.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL1.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL1.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL1.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL1.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL1.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL1.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL1.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' The spec text is written only when hook count, grade, diameter and spacing are
                ' all above zero; a single zero or negative value blanks the whole box rather than
                ' showing a partial string. And evaluates all four comparisons with no short
                ' circuit.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    ' Built by plain concatenation: hook count, then the grade text from
                    ' GetGradeString, then the diameter, a dash and the spacing; for example hook
                    ' count 2, diameter 12 and spacing 200 give "2", the grade text, then
                    ' "12-200".
                    txtLevelLSteel1.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel1.Text = ""
                End If
                ' IIf evaluates both branches and returns Object; a bound of zero or less shows as
                ' an empty box, while a bound of 350 shows "350".
                txtLevelLBound1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' The code box is hidden each time a record is shown in this slot, whatever the
                ' record holds.
                txtLevelLCode1.Hide()
                ' The label shows the record's own iNo field, not the slot number; a record
                ' numbered 14 placed in slot 1 reads "No=14".
                labLevelL1.Text = "No=" & clsOb.iNo
                ' Refresh comes last so the control repaints with the steel data and lengths set
                ' above rather than the previous record's.
                ctlLevelL1.Refresh()
            ' Slot 2 repeats the slot 1 steps on ctlLevelL2 and its own text boxes and label; a
            ' change to the steps must be made in all nine cases to keep the slots showing data
            ' the same way.
            Case 2
                ctlLevelL2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL2.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL2.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL2.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL2.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL2.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL2.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL2.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL2.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL2.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel2.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel2.Text = ""
                End If
                txtLevelLBound2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode2.Hide()
                labLevelL2.Text = "No=" & clsOb.iNo
                ctlLevelL2.Refresh()
            ' Slot 3 follows the same order: drawing data, lengths, spec text, bound, hidden code
            ' box, label, repaint.
            Case 3
                ctlLevelL3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL3.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL3.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL3.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL3.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL3.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL3.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL3.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL3.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL3.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel3.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel3.Text = ""
                End If
                txtLevelLBound3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode3.Hide()
                labLevelL3.Text = "No=" & clsOb.iNo
                ctlLevelL3.Refresh()
            ' Slot 4 reads the same record fields; only the target controls differ from the other
            ' cases.
            Case 4
                ctlLevelL4.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL4.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL4.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL4.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL4.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL4.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL4.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL4.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL4.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL4.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel4.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel4.Text = ""
                End If
                txtLevelLBound4.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode4.Hide()
                labLevelL4.Text = "No=" & clsOb.iNo
                ctlLevelL4.Refresh()
            ' Slot 5 uses the same positive-value rule for the spec text, so a record with spacing
            ' 0 leaves txtLevelLSteel5 empty.
            Case 5
                ctlLevelL5.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL5.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL5.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL5.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL5.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL5.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL5.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL5.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL5.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL5.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel5.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel5.Text = ""
                End If
                txtLevelLBound5.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode5.Hide()
                labLevelL5.Text = "No=" & clsOb.iNo
                ctlLevelL5.Refresh()
            ' Slot 6 shows a bound of -1 or 0 as an empty txtLevelLBound6.
            Case 6
                ctlLevelL6.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL6.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL6.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL6.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL6.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL6.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL6.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL6.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL6.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL6.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel6.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel6.Text = ""
                End If
                txtLevelLBound6.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode6.Hide()
                labLevelL6.Text = "No=" & clsOb.iNo
                ctlLevelL6.Refresh()
            ' Slot 7 labels itself with the record number, so its label need not read "No=7".
            Case 7
                ctlLevelL7.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL7.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL7.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL7.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL7.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL7.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL7.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL7.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL7.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL7.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel7.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel7.Text = ""
                End If
                txtLevelLBound7.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode7.Hide()
                labLevelL7.Text = "No=" & clsOb.iNo
                ctlLevelL7.Refresh()
            ' Slot 8 hides txtLevelLCode8 on each fill, just as the other slots hide their code
            ' boxes.
            Case 8
                ctlLevelL8.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL8.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL8.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL8.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL8.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL8.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL8.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL8.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL8.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL8.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel8.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel8.Text = ""
                End If
                txtLevelLBound8.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode8.Hide()
                labLevelL8.Text = "No=" & clsOb.iNo
                ctlLevelL8.Refresh()
            ' Slot 9 is the last slot handled; an iNo of 10 or more falls past it and changes
            ' nothing on the form.
            Case 9
                ctlLevelL9.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLevelL9.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLevelL9.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLevelL9.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLevelL9.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLevelL9.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLevelL9.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLevelL9.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLevelL9.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLevelL9.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLevelLSteel9.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelLSteel9.Text = ""
                End If
                txtLevelLBound9.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelLCode9.Hide()
                labLevelL9.Text = "No=" & clsOb.iNo
                ' Repainting last here too keeps slot 9's drawing in step with the lengths just
                ' copied.
                ctlLevelL9.Refresh()
        End Select
    End Sub

End Class
