' Fills one of nine lengthways D steel display slots on the browse form from a cls_SteelType
' object. The caller passes the steel object and a slot number. The matching slot's drawing
' control then gets the steel code, hook count, grade, diameter and the nine lengths L1 to L9. Its
' text boxes get a summary string and the bound value, its code box is hidden, its label gets a
' number, and the control is repainted. Only the form's controls hold the result, and each call
' overwrites one slot without touching the other eight.
Imports System.Drawing.Drawing2D
Imports WallProject.ClassLib
Imports WallProject.FactoryClass
Imports WallProject.clsKernal
Imports WallProject.clsWallInfor
Imports SteelProject

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    ''对纵D筋进行显示
    Private Sub ShowLengthwaysCtlSteelD(ByVal clsOb As cls_SteelType, ByVal iNo As Int32)
        ' The parameter iNo picks the slot, from 1 to 9. Any other value matches no case and the
        ' call does nothing, with no error and no change on screen. This parameter is separate
        ' from clsOb.iNo, which is only shown in the slot's label.
        Select Case iNo
            Case 1
                ' Each case passes the same fixed 2 as the second argument. The spacing
                ' (iSteelDis) and the bound are not handed to the control; they only reach the
                ' text boxes below.
                ctlLengthwaysD1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ' Lengths are assigned one key at a time, and only keys L1 through L9 are carried
                ' over. Any other entry in clsOb.lLs is ignored. They are set after
                ' SetSteelInfoData, so any lengths that call leaves in CSteel are overwritten
                ' here.
                ctlLengthwaysD1.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD1.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD1.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD1.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD1.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD1.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD1.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD1.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD1.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' The summary is built only when hook count, grade, spacing and diameter are all
                ' above zero. With And, every operand is evaluated, not just until the first false
                ' one. Spacing is checked here even though it is used only in the text.
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    ' The text is the hook count, the grade text from GetGradeString, the
                    ' diameter, a dash and the spacing. For example, a hook count of 2, diameter
                    ' 12 and spacing 200 give "2", then the grade text, then "12-200".
                    txtLengthwaysSteelD1.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    ' If any of the four values is zero or negative, for example a spacing of 0,
                    ' the box is cleared instead of keeping the previous steel's text.
                    txtLengthwaysSteelD1.Text = ""
                End If
                ' IIf evaluates both branches and returns an Object. A bound of 0 or below shows
                ' an empty box, and a bound of 350 is converted and shown as "350".
                txtLengthwaysBoundD1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' The code box for this slot is hidden on every display call, whatever data the
                ' steel object carries.
                txtLengthwaysCodeD1.Hide()
                ' The label shows the steel object's own number, not the slot number. A steel with
                ' iNo 7 placed in slot 1 reads "No=7".
                labLengthwaysD1.Text = "No=" & clsOb.iNo
                ' Refresh comes last so the repaint draws from the code, grade, diameter and
                ' lengths set above. Moving it earlier would show the previous data until the next
                ' paint.
                ctlLengthwaysD1.Refresh()
            ' Slot 2 repeats the slot 1 steps on the D2 controls. A change to one case has to be
            ' copied to all nine to keep the slots consistent.
            Case 2
                ctlLengthwaysD2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD2.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD2.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD2.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD2.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD2.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD2.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD2.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD2.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD2.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD2.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD2.Text = ""
                End If
                txtLengthwaysBoundD2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD2.Hide()
                labLengthwaysD2.Text = "No=" & clsOb.iNo
                ctlLengthwaysD2.Refresh()
            ' Slot 3 uses the D3 controls, with the same positivity rule for the summary and the
            ' same blank rule for the bound.
            Case 3
                ctlLengthwaysD3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD3.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD3.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD3.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD3.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD3.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD3.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD3.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD3.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD3.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD3.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD3.Text = ""
                End If
                txtLengthwaysBoundD3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD3.Hide()
                labLengthwaysD3.Text = "No=" & clsOb.iNo
                ctlLengthwaysD3.Refresh()
            Case 4
                ctlLengthwaysD4.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD4.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD4.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD4.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD4.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD4.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD4.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD4.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD4.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD4.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD4.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD4.Text = ""
                End If
                txtLengthwaysBoundD4.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD4.Hide()
                labLengthwaysD4.Text = "No=" & clsOb.iNo
                ctlLengthwaysD4.Refresh()
            ' Slot 5 uses the D5 controls. Its lengths, text and label change only when the caller
            ' passes 5.
            Case 5
                ctlLengthwaysD5.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD5.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD5.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD5.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD5.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD5.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD5.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD5.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD5.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD5.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD5.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD5.Text = ""
                End If
                txtLengthwaysBoundD5.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD5.Hide()
                labLengthwaysD5.Text = "No=" & clsOb.iNo
                ctlLengthwaysD5.Refresh()
            Case 6
                ctlLengthwaysD6.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD6.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD6.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD6.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD6.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD6.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD6.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD6.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD6.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD6.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD6.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD6.Text = ""
                End If
                txtLengthwaysBoundD6.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD6.Hide()
                labLengthwaysD6.Text = "No=" & clsOb.iNo
                ctlLengthwaysD6.Refresh()
            ' Slot 7 uses the D7 controls, set in the same order: steel data, lengths, text boxes,
            ' label, repaint.
            Case 7
                ctlLengthwaysD7.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD7.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD7.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD7.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD7.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD7.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD7.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD7.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD7.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD7.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD7.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD7.Text = ""
                End If
                txtLengthwaysBoundD7.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD7.Hide()
                labLengthwaysD7.Text = "No=" & clsOb.iNo
                ctlLengthwaysD7.Refresh()
            Case 8
                ctlLengthwaysD8.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD8.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD8.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD8.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD8.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD8.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD8.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD8.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD8.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD8.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD8.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD8.Text = ""
                End If
                txtLengthwaysBoundD8.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD8.Hide()
                labLengthwaysD8.Text = "No=" & clsOb.iNo
                ctlLengthwaysD8.Refresh()
            ' Slot 9 is the highest slot handled. A slot number of 10 or more falls through the
            ' Select with no effect.
            Case 9
                ctlLengthwaysD9.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlLengthwaysD9.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlLengthwaysD9.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlLengthwaysD9.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlLengthwaysD9.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlLengthwaysD9.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlLengthwaysD9.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlLengthwaysD9.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlLengthwaysD9.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlLengthwaysD9.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtLengthwaysSteelD9.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLengthwaysSteelD9.Text = ""
                End If
                txtLengthwaysBoundD9.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD9.Hide()
                labLengthwaysD9.Text = "No=" & clsOb.iNo
                ' The final repaint for slot 9, done after all its values are assigned, like in
                ' the other eight cases.
                ctlLengthwaysD9.Refresh()
        End Select
    End Sub
End Class
