Imports CompEditControl

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region "窗体内调用函数"

    '显示各级连接筋的钢筋信息（在双击时调用）
    Private Sub ShowLevelRCtlSteel(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)

        ' iNo picks which of the nine level panels to fill, 1 through 9. Any other value matches
        ' no Case, so nothing on the form changes.
        Select Case iNo
            Case 1
                ' Each case does the same steps on its own set of controls, so a change to one
                ' case must be copied to all nine.
                ctlLevelR1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ' All nine segment lengths are copied whatever the bar shape, so every key from L1
                ' to L9 is read from clsOb.lLs.
                ctlLevelR1.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR1.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR1.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR1.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR1.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR1.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR1.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR1.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR1.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                ' The summary text is shown only when count, grade, spacing and diameter are all
                ' above zero. If any of them is zero or negative, the box is cleared, so an
                ' unfilled bar shows no text. And evaluates all four tests, which is harmless here
                ' because they only read fields.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel1.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel1.Text = ""
                End If

                ' A bound of zero or less shows as an empty box, and a positive bound shows as its
                ' number. IIf returns an Object, and the Text assignment turns the number into
                ' text.
                txtLevelRBound1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' The code box stays hidden in this browse dialog, so only the drawing, the
                ' summary and the bound are shown.
                txtLevelRCode1.Hide()
                ' The label shows the bar's own iNo field, not the iNo parameter that chose this
                ' panel, so the two numbers may differ.
                labLevelR1.Text = "No=" & clsOb.iNo
                ' Refresh comes last so the control redraws with the shape, lengths and data set
                ' above.
                ctlLevelR1.Refresh()
            ' Cases 2 to 9 repeat case 1 for their own numbered controls. See the notes on case 1
            ' for the rules each one keeps.
            Case 2
                ' Case 2 fills the second panel. Its controls all end in 2 (ctlLevelR2,
                ' txtLevelRSteel2, txtLevelRBound2, txtLevelRCode2, labLevelR2), so a copied case
                ' must have every suffix renamed. One missed suffix would write into another
                ' panel.
                ctlLevelR2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ' The lengths are read from clsOb.lLs only after SetSteelInfoData has run for this
                ' panel, the same order as case 1.
                ctlLevelR2.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR2.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR2.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR2.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR2.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR2.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR2.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR2.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR2.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                ' GetGradeString is reached only when iGrade is above zero, because the test
                ' guards it. For example, count 4, spacing 150 and diameter 12 build the text "4",
                ' then the grade string, then "12-150".
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel2.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    ' This box is cleared rather than left alone because a panel can be filled
                    ' again by a later call. Without the clear, a bar missing a value would keep
                    ' the previous bar's summary on screen.
                    txtLevelRSteel2.Text = ""
                End If

                ' For example, a bound of 0 or -5 gives an empty box, and 350 gives "350". IIf
                ' evaluates both branches every time, which costs nothing here because both only
                ' read a field.
                txtLevelRBound2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' Hide runs on every fill, so the box is hidden again even if something else made
                ' it visible between calls.
                txtLevelRCode2.Hide()
                ' For example, a bar whose iNo field is 7, shown through the iNo parameter 2,
                ' appears on panel 2 as "No=7".
                labLevelR2.Text = "No=" & clsOb.iNo
                ctlLevelR2.Refresh()
            ' Case 3 writes only to the controls ending in 3. No other panel changes, so the
            ' panels filled earlier keep what they show.
            Case 3
                ctlLevelR3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ctlLevelR3.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR3.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR3.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR3.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR3.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR3.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR3.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR3.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR3.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                ' The same four tests as case 1 decide between the summary and an empty box for
                ' panel 3.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel3.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel3.Text = ""
                End If

                txtLevelRBound3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelRCode3.Hide()
                labLevelR3.Text = "No=" & clsOb.iNo
                ctlLevelR3.Refresh()
            ' Case 4 uses the controls ending in 4, in the same order: data, nine lengths,
            ' summary, bound, hidden code box, label, then redraw.
            Case 4
                ctlLevelR4.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ctlLevelR4.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR4.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR4.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR4.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR4.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR4.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR4.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR4.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR4.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel4.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel4.Text = ""
                End If

                ' As in every case, the bound box gets an empty string for a bound of zero or
                ' less.
                txtLevelRBound4.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelRCode4.Hide()
                labLevelR4.Text = "No=" & clsOb.iNo
                ctlLevelR4.Refresh()
            ' Case 5 covers the fifth panel. Its steps match case 1 line for line, so a change
            ' made to case 1 belongs here too.
            Case 5
                ctlLevelR5.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ctlLevelR5.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR5.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR5.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR5.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR5.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR5.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR5.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR5.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR5.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                ' If count, grade, spacing or diameter is zero, for example a diameter of 0,
                ' txtLevelRSteel5 ends up empty.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel5.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel5.Text = ""
                End If

                txtLevelRBound5.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelRCode5.Hide()
                labLevelR5.Text = "No=" & clsOb.iNo
                ctlLevelR5.Refresh()
            ' Case 6 fills the sixth panel with the controls ending in 6.
            Case 6
                ctlLevelR6.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ctlLevelR6.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR6.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR6.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR6.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR6.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR6.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR6.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR6.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR6.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                ' For panel 6, the summary is written only when all four values are positive,
                ' otherwise it is cleared.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel6.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel6.Text = ""
                End If

                txtLevelRBound6.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelRCode6.Hide()
                labLevelR6.Text = "No=" & clsOb.iNo
                ctlLevelR6.Refresh()
            ' Case 7 fills the seventh panel with the controls ending in 7, using the same
            ' sequence of steps.
            Case 7
                ctlLevelR7.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ctlLevelR7.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR7.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR7.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR7.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR7.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR7.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR7.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR7.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR7.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel7.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel7.Text = ""
                End If

                ' A positive bound such as 350 shows as "350" in txtLevelRBound7.
                txtLevelRBound7.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelRCode7.Hide()
                labLevelR7.Text = "No=" & clsOb.iNo
                ctlLevelR7.Refresh()
            ' Case 8 fills the eighth panel with the controls ending in 8.
            Case 8
                ctlLevelR8.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ctlLevelR8.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR8.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR8.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR8.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR8.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR8.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR8.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR8.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR8.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel8.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel8.Text = ""
                End If

                txtLevelRBound8.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelRCode8.Hide()
                ' The label takes the bar's own number, so panel 8 may show a different "No="
                ' value.
                labLevelR8.Text = "No=" & clsOb.iNo
                ctlLevelR8.Refresh()
            ' Case 9 is the last panel. An iNo of 10 or 0 skips every case, and the method returns
            ' with the form unchanged.
            Case 9
                ctlLevelR9.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)

                ctlLevelR9.CSteel.LLS ("L1") = clsOb.lLs ("L1")
                ctlLevelR9.CSteel.LLS ("L2") = clsOb.lLs ("L2")
                ctlLevelR9.CSteel.LLS ("L3") = clsOb.lLs ("L3")
                ctlLevelR9.CSteel.LLS ("L4") = clsOb.lLs ("L4")
                ctlLevelR9.CSteel.LLS ("L5") = clsOb.lLs ("L5")
                ctlLevelR9.CSteel.LLS ("L6") = clsOb.lLs ("L6")
                ctlLevelR9.CSteel.LLS ("L7") = clsOb.lLs ("L7")
                ctlLevelR9.CSteel.LLS ("L8") = clsOb.lLs ("L8")
                ctlLevelR9.CSteel.LLS ("L9") = clsOb.lLs ("L9")

                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then

                    '在文本框中显示数据值
                    txtLevelRSteel9.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtLevelRSteel9.Text = ""
                End If

                txtLevelRBound9.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelRCode9.Hide()
                labLevelR9.Text = "No=" & clsOb.iNo
                ' Only ctlLevelR9 is redrawn here. The other eight panels keep whatever drawing
                ' they had.
                ctlLevelR9.Refresh()
        End Select

		' Return ends the Sub at the same point End Sub would, whether one case ran or none
		' matched.
		Return
    End Sub

#End Region

End Class
