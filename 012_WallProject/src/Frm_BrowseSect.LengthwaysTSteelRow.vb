' Fills one of nine lengthways steel display slots on this form from a cls_SteelType object. Each
' slot is a set of controls that share a numeric suffix: a drawing control whose CSteel object
' gets the bar data and nine lengths, a text box for a spec string, a bound text box, a code text
' box that is hidden, and a "No=" label. The caller picks the slot by number. The only state
' involved is the form's own controls, which are overwritten on each call for the chosen slot.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports WallProject.CWallSectAll
Imports SteelProject.frmSteel
Imports System.Math

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies clsOb into the slot chosen by iNo. Any iNo outside 1 to 9 matches no Case and changes
    ''' nothing, because there is no Case Else. The label shows clsOb.iNo, which is separate from
    ''' the iNo argument, so slot 3 can show "No=7".
    ''' </summary>
    Private Sub ShowLengthwaysCtlSteelT(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)
        ' All nine branches have the same steps and differ only in which suffixed controls they
        ' touch. A change to one branch has to be made in all nine, or the slots will behave
        ' differently.
        Select Case iNo
            Case 1
                ' The bar's code, hook count, grade and diameter go to the control's CSteel. Every
                ' slot passes the same constant 2 as the second argument.
                ctlLengthwaysT1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ' The nine lengths are copied one key at a time, "L1" through "L9", after
                ' SetSteelInfoData runs. Any L1 to L9 value that call sets is then replaced by the
                ' value from clsOb.
                ctlLengthwaysT1.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT1.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT1.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT1.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT1.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT1.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT1.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT1.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT1.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' The spec text is built only when hook count, grade, spacing and diameter are all
                ' positive. VB's And does not short-circuit, so all four fields are read every
                ' time. A zero or negative value in any of them blanks the box.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    ' Traced example: iHookNum=2, diameter 16 and iSteelDis=200 give "2" + grade
                    ' string + "16-200". A diameter of 12.5 gives "12.5", because the Single is
                    ' turned into text by concatenation.
                    txtLengthwaysSteelT1.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    ' This clears the text left from an earlier call, so an incomplete bar never
                    ' shows an old spec.
                    txtLengthwaysSteelT1.Text = ""
                End If
                ' IIf works out both arms and returns an Object. A bound of 0 or below shows as
                ' empty text, and 350 shows as "350". A text box therefore cannot tell a missing
                ' bound apart from a zero one.
                txtLengthwaysBoundT1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' The code box is hidden on each call for this slot. Nothing in this method shows
                ' it again.
                txtLengthwaysCodeT1.Hide()
                ' For example, clsOb.iNo=4 sets the label to "No=4".
                labLengthwaysT1.Text = "No=" & clsOb.iNo
                ' Refresh redraws the control right away, so its drawing uses the CSteel data and
                ' lengths set above and not what was drawn before.
                ctlLengthwaysT1.Refresh()

            ' Slot 2 uses the T2 controls with the same steps as slot 1.
            Case 2
                ctlLengthwaysT2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT2.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT2.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT2.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT2.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT2.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT2.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT2.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT2.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT2.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' Same four-field check as slot 1. Any non-positive field leaves
                ' txtLengthwaysSteelT2 empty.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLengthwaysSteelT2.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT2.Text = ""
                End If
                txtLengthwaysBoundT2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeT2.Hide()
                labLengthwaysT2.Text = "No=" & clsOb.iNo
                ctlLengthwaysT2.Refresh()

            ' Slot 3 uses the T3 controls with the same steps.
            Case 3
                ctlLengthwaysT3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT3.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT3.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT3.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT3.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT3.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT3.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT3.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT3.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT3.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLengthwaysSteelT3.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT3.Text = ""
                End If
                ' For slot 3, a bound of 0 or below also shows as an empty box.
                txtLengthwaysBoundT3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeT3.Hide()
                labLengthwaysT3.Text = "No=" & clsOb.iNo
                ctlLengthwaysT3.Refresh()

            ' Slot 4 uses the T4 controls with the same steps.
            Case 4
                ctlLengthwaysT4.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT4.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT4.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT4.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT4.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT4.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT4.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT4.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT4.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT4.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLengthwaysSteelT4.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT4.Text = ""
                End If
                txtLengthwaysBoundT4.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' Hides the T4 code box, matching the other slots.
                txtLengthwaysCodeT4.Hide()
                labLengthwaysT4.Text = "No=" & clsOb.iNo
                ctlLengthwaysT4.Refresh()

            ' Slot 5 uses the T5 controls with the same steps.
            Case 5
                ctlLengthwaysT5.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT5.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT5.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT5.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT5.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT5.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT5.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT5.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT5.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT5.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    ' Same spec format: hook count, grade string, diameter, a hyphen, then
                    ' spacing.
                    txtLengthwaysSteelT5.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT5.Text = ""
                End If
                txtLengthwaysBoundT5.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeT5.Hide()
                labLengthwaysT5.Text = "No=" & clsOb.iNo
                ctlLengthwaysT5.Refresh()

            ' Slot 6 uses the T6 controls with the same steps.
            Case 6
                ctlLengthwaysT6.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT6.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT6.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT6.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT6.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT6.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT6.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT6.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT6.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT6.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLengthwaysSteelT6.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT6.Text = ""
                End If
                txtLengthwaysBoundT6.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeT6.Hide()
                ' The label again shows the object's own iNo, not the slot number 6.
                labLengthwaysT6.Text = "No=" & clsOb.iNo
                ctlLengthwaysT6.Refresh()

            ' Slot 7 uses the T7 controls with the same steps.
            Case 7
                ctlLengthwaysT7.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT7.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT7.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT7.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT7.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT7.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT7.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT7.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT7.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT7.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLengthwaysSteelT7.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT7.Text = ""
                End If
                txtLengthwaysBoundT7.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeT7.Hide()
                labLengthwaysT7.Text = "No=" & clsOb.iNo
                ' The T7 control is redrawn last, after all its data and text have been set.
                ctlLengthwaysT7.Refresh()

            ' Slot 8 uses the T8 controls with the same steps.
            Case 8
                ctlLengthwaysT8.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT8.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT8.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT8.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT8.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT8.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT8.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT8.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT8.CSteel.lLs("L8") = clsOb.lLs("L8")
                ' L9 is the last of the nine length keys copied for this slot, as in the others.
                ctlLengthwaysT8.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtLengthwaysSteelT8.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT8.Text = ""
                End If
                txtLengthwaysBoundT8.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeT8.Hide()
                labLengthwaysT8.Text = "No=" & clsOb.iNo
                ctlLengthwaysT8.Refresh()

            ' Slot 9 is the highest slot handled. Higher numbers fall through the Select and do
            ' nothing.
            Case 9
                ctlLengthwaysT9.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysT9.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysT9.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysT9.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysT9.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysT9.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysT9.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysT9.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysT9.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysT9.CSteel.lLs("L9") = clsOb.lLs("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    ' Built only when all four fields are positive. Otherwise the next branch
                    ' clears the box.
                    txtLengthwaysSteelT9.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelT9.Text = ""
                End If
                ' Empty for a bound of 0 or below, otherwise the bound as text.
                txtLengthwaysBoundT9.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeT9.Hide()
                labLengthwaysT9.Text = "No=" & clsOb.iNo
                ' Redraws the T9 control last, so what it shows matches the data just copied into
                ' it.
                ctlLengthwaysT9.Refresh()
        End Select
    End Sub

End Class
