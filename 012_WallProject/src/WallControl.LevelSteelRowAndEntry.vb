' Handles the three visible rows for level steel in the wall control. Each row pairs a drawing
' control with text boxes for the steel code, the bar spec (count, grade, diameter and spacing)
' and a bound value. ShowLevelCtlSteel pushes a stored steel object into one row, and the three
' KeyDown handlers read what the user typed on Enter and write it back into the wall's span data.
' Each handler picks its mode from CurSelSpanID: zero or less edits every span at once, while a
' positive id edits only that span. Rows are told apart by the text box Tag (1 to 3), and a row's
' level key in a span is Tag plus the level scrollbar value minus one.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ClassGraphics.Commons
Partial Public Class WallControl
	Inherits System.Windows.Forms.UserControl
#Region " Windows 窗体设计器生成的代码 "
#End Region
	''' <summary>
	''' Copies clsOb into row iNo; values other than 1 to 3 do nothing. The shape data and the nine
	''' lengths L1 to L9 go to the drawing control. A bound of zero or less shows blank. The code
	''' box is hidden, the label shows the level number, and the control is redrawn.
	''' </summary>
	Private Sub ShowLevelCtlSteel(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)
		Select Case iNo
			Case 1
				Me.ctlSteelLevel1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
				Me.ctlSteelLevel1.CSteel.lLs("L1") = clsOb.lLs("L1")
				Me.ctlSteelLevel1.CSteel.lLs("L2") = clsOb.lLs("L2")
				Me.ctlSteelLevel1.CSteel.lLs("L3") = clsOb.lLs("L3")
				Me.ctlSteelLevel1.CSteel.lLs("L4") = clsOb.lLs("L4")
				Me.ctlSteelLevel1.CSteel.lLs("L5") = clsOb.lLs("L5")
				Me.ctlSteelLevel1.CSteel.lLs("L6") = clsOb.lLs("L6")
				Me.ctlSteelLevel1.CSteel.lLs("L7") = clsOb.lLs("L7")
				Me.ctlSteelLevel1.CSteel.lLs("L8") = clsOb.lLs("L8")
				Me.ctlSteelLevel1.CSteel.lLs("L9") = clsOb.lLs("L9")
				' The spec text is built only when hook count, grade, spacing and diameter are all
				' positive, otherwise the box is blank. For example, 2 bars, grade 3, diameter 16
				' and spacing 200 give "2" & GetGradeString(3) & "16-200".
				If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
					Me.txtSteelLevel1.Text = CStr(clsOb.iHookNum) & Me.clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
				Else : Me.txtSteelLevel1.Text = ""
				End If
				' With Option Strict Off, IIf returns the Long bound, which is converted to text
				' implicitly.
				Me.txtBoundLevel1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
				Me.txtLevelCode1.Hide()
				Me.labLevel1.Text = "No=" & CStr(clsOb.iNo)
				Me.ctlSteelLevel1.Refresh()
			Case 2
				Me.ctlSteelLevel2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
				Me.ctlSteelLevel2.CSteel.lLs("L1") = clsOb.lLs("L1")
				Me.ctlSteelLevel2.CSteel.lLs("L2") = clsOb.lLs("L2")
				Me.ctlSteelLevel2.CSteel.lLs("L3") = clsOb.lLs("L3")
				Me.ctlSteelLevel2.CSteel.lLs("L4") = clsOb.lLs("L4")
				Me.ctlSteelLevel2.CSteel.lLs("L5") = clsOb.lLs("L5")
				Me.ctlSteelLevel2.CSteel.lLs("L6") = clsOb.lLs("L6")
				Me.ctlSteelLevel2.CSteel.lLs("L7") = clsOb.lLs("L7")
				Me.ctlSteelLevel2.CSteel.lLs("L8") = clsOb.lLs("L8")
				Me.ctlSteelLevel2.CSteel.lLs("L9") = clsOb.lLs("L9")
				If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
					Me.txtSteelLevel2.Text = CStr(clsOb.iHookNum) & Me.clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
				Else : Me.txtSteelLevel2.Text = ""
				End If
				Me.txtBoundLevel2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
				Me.txtLevelCode2.Hide()
				Me.labLevel2.Text = "No=" & CStr(clsOb.iNo)
				Me.ctlSteelLevel2.Refresh()
			Case 3
				Me.ctlSteelLevel3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
				Me.ctlSteelLevel3.CSteel.lLs("L1") = clsOb.lLs("L1")
				Me.ctlSteelLevel3.CSteel.lLs("L2") = clsOb.lLs("L2")
				Me.ctlSteelLevel3.CSteel.lLs("L3") = clsOb.lLs("L3")
				Me.ctlSteelLevel3.CSteel.lLs("L4") = clsOb.lLs("L4")
				Me.ctlSteelLevel3.CSteel.lLs("L5") = clsOb.lLs("L5")
				Me.ctlSteelLevel3.CSteel.lLs("L6") = clsOb.lLs("L6")
				Me.ctlSteelLevel3.CSteel.lLs("L7") = clsOb.lLs("L7")
				Me.ctlSteelLevel3.CSteel.lLs("L8") = clsOb.lLs("L8")
				Me.ctlSteelLevel3.CSteel.lLs("L9") = clsOb.lLs("L9")
				If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
					Me.txtSteelLevel3.Text = CStr(clsOb.iHookNum) & Me.clsWallInfor.GetGradeString(clsOb.iGrade) & CStr(clsOb.sngDiameter) & "-" & CStr(clsOb.iSteelDis)
				Else : Me.txtSteelLevel3.Text = ""
				End If
				Me.txtBoundLevel3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
				Me.txtLevelCode3.Hide()
				Me.labLevel3.Text = "No=" & CStr(clsOb.iNo)
				Me.ctlSteelLevel3.Refresh()
		End Select
	End Sub

	''' <summary>
	''' On Enter, applies the typed steel code to this row's level. The code is checked with
	''' ctlSteelLevel3's checker for all three rows. An invalid code changes nothing except
	''' byeChange, which is already set to 1. Any exception is swallowed.
	''' </summary>
	Private Sub txtLevelCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelCode1.KeyDown, txtLevelCode2.KeyDown, txtLevelCode3.KeyDown
		Try
			If e.KeyCode = Windows.Forms.Keys.Enter Then
				Me.byeChange = 1
				Dim txt As TextBox
				txt = CType(sender, System.Windows.Forms.TextBox)
				If Not ctlSteelLevel3.blnCheckSteelCode(txt.Text.Trim) Then Exit Sub

				' With no span selected (id zero or less), the code goes to every span numbered 1
				' to iSpanNos; otherwise it goes only to the selected span.
				If Me.CurSelSpanID <= 0 Then
					Dim ispan As Object
					For ispan = 1 To cls_ParentWall.iSpanNos
						Call SetLevelSteel(ispan, txt.Tag, txt.Text.Trim)
					Next
				Else
					Call SetLevelSteel(Me.CurSelSpanID, txt.Tag, txt.Text.Trim)
				End If
				' The row's drawing is rebuilt from the code plus the spec parsed from the
				' matching spec box. If that text does not parse, defaults of 1 bar, grade 1 and
				' diameter 18 are drawn. Then the code box and label are hidden and focus moves to
				' the control's first length edit.
				Select Case txt.Tag
					Case 1
						Dim iBars As Integer, iGrade As Integer, iDj As Integer, iSjxDis As Integer, sngDiameter As Single
						If GetSteelGsDjZjDis(Me.txtSteelLevel1.Text.Trim, iBars, iGrade, sngDiameter, iSjxDis) Then
							Me.ctlSteelLevel1.CSteel.SetSteelInfoData(txt.Text.Trim, 2, iBars, iGrade, sngDiameter)
						Else : Me.ctlSteelLevel1.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
						End If
						Me.ctlSteelLevel1.Refresh()
						txt.Hide()
						Me.labLevel1.Hide()
						Me.ctlSteelLevel1.GetLEditFocus(1)
					Case 2
						Dim iBars As Integer, iGrade As Integer, iDj As Integer, iSjxDis As Integer, sngDiameter As Single
						If GetSteelGsDjZjDis(Me.txtSteelLevel2.Text.Trim, iBars, iGrade, sngDiameter, iSjxDis) Then
							Me.ctlSteelLevel2.CSteel.SetSteelInfoData(txt.Text.Trim, 2, iBars, iGrade, sngDiameter)
						Else : Me.ctlSteelLevel2.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
						End If
						Me.ctlSteelLevel2.Refresh()
						txt.Hide()
						Me.labLevel2.Hide()
						Me.ctlSteelLevel2.GetLEditFocus(1)
					Case 3
						Dim iBars As Integer, iGrade As Integer, iDj As Integer, iSjxDis As Integer, sngDiameter As Single
						If GetSteelGsDjZjDis(Me.txtSteelLevel3.Text.Trim, iBars, iGrade, sngDiameter, iSjxDis) Then
							Me.ctlSteelLevel3.CSteel.SetSteelInfoData(txt.Text.Trim, 2, iBars, iGrade, sngDiameter)
						Else : Me.ctlSteelLevel3.CSteel.SetSteelInfoData(txt.Text.Trim, 2, 1, 1, 18)
						End If
						Me.ctlSteelLevel3.Refresh()
						txt.Hide()
						Me.labLevel3.Hide()
						Me.ctlSteelLevel3.GetLEditFocus(1)
				End Select

				' Reloads the dialog from the span data so the rows show what was just stored.
				Call SetSpanDataToDlg(Me.CurSelSpanID)
			End If
		Catch ex As Exception
		End Try

	End Sub

	Private Function FindSteelLevel(ByRef arrList As ArrayList, ByVal iNo As Integer) As cls_SteelType
		' Returns the first level whose iNo matches. With no match it returns Nothing, and the
		' callers then skip the update.
		For Each FindSteelLevel In arrList
			' The function name is the loop variable, so Exit Function returns the current item
			' directly.
			If FindSteelLevel.iNo = iNo Then Exit Function
		Next
		' After a completed For Each the loop variable still holds the last item. This reset is
		' what makes a failed search or an empty list return Nothing.
		FindSteelLevel = Nothing
	End Function

	''' <summary>
	''' Returns one more than the largest iNo among the table's values; for example, 3, 7 and 5 give
	''' 8. RetOb starts at 0, so an empty table gives 1 and negative numbers never pull the result
	''' below 1.
	''' </summary>
	Private Function GetSteelNewNo(ByRef arrList As Hashtable) As Integer
		Dim clsOb As cls_SteelType, iNo As Object, RetOb As Integer
		For Each iNo In arrList.Keys
			clsOb = arrList.Item(iNo)
			If RetOb = -10 Or RetOb < clsOb.iNo Then RetOb = clsOb.iNo
		Next
		Return RetOb + 1
	End Function

	''' <summary>
	''' On Enter, validates the upper-cased spec text and parses it into bar count, grade, diameter
	''' and spacing. A failed check or parse leaves the data untouched, and exceptions are
	''' swallowed.
	''' </summary>
	Private Sub txtSteelLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSteelLevel1.KeyDown, txtSteelLevel2.KeyDown, txtSteelLevel3.KeyDown
		Try
			If e.KeyCode = Windows.Forms.Keys.Enter Then
				Me.byeChange = 1
				Dim txt As TextBox, clsOb As cls_SteelType, clsWallSpan As cls_WallSpan
				txt = CType(sender, System.Windows.Forms.TextBox)
				Dim sStr As String
				sStr = txt.Text.Trim.ToUpper
				If blnCheckSteelData(sStr) = True Then
					Dim iGs As Integer, iGrade As Integer, iSjxDis As Integer, iDgz As Integer, sngzj As Single
					If Not GetSteelGsDjZjDis(sStr, iGs, iGrade, sngzj, iSjxDis) Then Exit Sub '从字符串中获取数值
					' With no span selected, the row's level is found in the list from
					' ArrListGetLevelSteelEqual by the level id shown in that row. Every level in
					' every span that blnCompSteelTypeEqual accepts and that has the same iNo then
					' gets the new spec.
					If Me.CurSelSpanID <= 0 Then
						Dim arrList As ArrayList, clsSteel As cls_SteelType, idx As Object, idxs As Object
						arrList = Me.clsWallInfor.ArrListGetLevelSteelEqual()
						If CInt(txt.Tag) = 1 Then clsOb = FindSteelLevel(arrList, Me.CurShowLevelID1)
						If CInt(txt.Tag) = 2 Then clsOb = FindSteelLevel(arrList, Me.CurShowLevelID2)
						If CInt(txt.Tag) = 3 Then clsOb = FindSteelLevel(arrList, Me.CurShowLevelID3)
						If Not clsOb Is Nothing Then
							With clsOb
								For Each idx In Me.clsWallInfor.clsWallSpans.Keys
									clsWallSpan = Me.clsWallInfor.clsWallSpans(idx)
									For Each idxs In clsWallSpan.clsLevelSteel.Keys
										clsSteel = clsWallSpan.clsLevelSteel(idxs)
										If .blnCompSteelTypeEqual(clsSteel) And clsSteel.iNo = clsOb.iNo Then
											clsSteel.iHookNum = iGs : clsSteel.iGrade = iGrade
											clsSteel.iSteelDis = iSjxDis : clsSteel.sngDiameter = sngzj
										End If
									Next
								Next
							End With
						End If
					Else
						' The level key is Tag plus the scrollbar value minus one, so row 2 with
						' the scrollbar at 3 edits level 4. A key the span lacks is skipped
						' without notice.
						If CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLevelSteel.Contains(CInt(txt.Tag) + vsbarLevel.Value - 1) Then
							clsOb = CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLevelSteel(CInt(txt.Tag) + vsbarLevel.Value - 1)
							clsOb.iHookNum = iGs : clsOb.iGrade = iGrade : clsOb.iSteelDis = iSjxDis : clsOb.sngDiameter = sngzj
						End If

					End If
					' Sends a Tab keystroke so focus moves on to the next control after a
					' successful entry.
					SendKeys.Send("{Tab}")
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' On Enter, stores the typed bound for this row's level, using the same all-spans or
	''' selected-span rules and the same level matching as the spec handler.
	''' </summary>
	Private Sub txtBoundLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoundLevel1.KeyDown, txtBoundLevel2.KeyDown, txtBoundLevel3.KeyDown
		Try
			If e.KeyCode = Windows.Forms.Keys.Enter Then
				Me.byeChange = 1
				Dim txt As TextBox, clsOb As cls_SteelType, clsWallSpan As cls_WallSpan

				txt = CType(sender, System.Windows.Forms.TextBox)
				Dim sStr As String
				sStr = txt.Text.Trim.ToUpper
				' Empty input counts as 0, which clears the bound, since ShowLevelCtlSteel shows a
				' bound of zero or less as blank.
				If sStr.Trim.Length <= 0 Then sStr = "0"
				If IsNumeric(sStr) = True Then
					Dim sngZJ As Single
					' CLng rounds to a whole number before storing, so input 12.6 leaves lngBound
					' at 13.
					If sStr.Length <= 0 Then sngZJ = 0 Else sngZJ = CLng(sStr)
					If Me.CurSelSpanID <= 0 Then
						Dim arrList As ArrayList, clsSteel As cls_SteelType, idx As Object, idxs As Object
						arrList = Me.clsWallInfor.ArrListGetLevelSteelEqual()
						If CInt(txt.Tag) = 1 Then clsOb = FindSteelLevel(arrList, Me.CurShowLevelID1)
						If CInt(txt.Tag) = 2 Then clsOb = FindSteelLevel(arrList, Me.CurShowLevelID2)
						If CInt(txt.Tag) = 3 Then clsOb = FindSteelLevel(arrList, Me.CurShowLevelID3)
						If Not clsOb Is Nothing Then
							With clsOb
								For Each idx In Me.clsWallInfor.clsWallSpans.Keys
									clsWallSpan = Me.clsWallInfor.clsWallSpans(idx)
									For Each idxs In clsWallSpan.clsLevelSteel.Keys
										clsSteel = clsWallSpan.clsLevelSteel(idxs)
										If .blnCompSteelTypeEqual(clsSteel) And clsSteel.iNo = clsOb.iNo Then
											clsSteel.lngBound = sngZJ
										End If
									Next
								Next
							End With
						End If
					Else
						If CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLevelSteel.Contains(CInt(txt.Tag) + vsbarLevel.Value - 1) Then
							clsOb = CType(Me.clsWallInfor.clsWallSpans(Me.CurSelSpanID), cls_WallSpan).clsLevelSteel(CInt(txt.Tag) + vsbarLevel.Value - 1)
							clsOb.lngBound = sngZJ
						End If
					End If
					' After a valid entry, focus goes to the first length edit of the row's
					' drawing control.
					Select Case txt.Tag
						Case 1
							Me.ctlSteelLevel1.GetLEditFocus(1)
						Case 2
							Me.ctlSteelLevel2.GetLEditFocus(1)
						Case 3
							Me.ctlSteelLevel3.GetLEditFocus(1)
					End Select

				Else
					' Non-numeric text brings up a critical message box and nothing is stored.
					MsgBox("数据输入错误，必须为数字", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "错误")
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub
End Class
