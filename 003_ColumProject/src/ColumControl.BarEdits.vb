' Key handlers for the column control's distance and steel text boxes turn a committed entry into
' span data and then redraw the column picture. Each handler trims its box and validates the text:
' the two distance boxes use IsNumeric and the steel boxes use blnCheckSteelData. It writes to
' every span from 1 to cls_ParentColum.iSpanNos when CurSelSpanID is zero or less, and otherwise
' to the selected span only. After a write, byeChange is set to 1 and focus moves on through
' MoveNextEditSpan, a Tab keystroke or a tab switch. DrawColumPic runs last so the picture shows
' the new values.
Partial Public Class ColumControl
	Inherits System.Windows.Forms.UserControl

	Private Sub txtDownDaJieDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownDaJieDis.KeyDown
		Dim I
		Dim strTemp = txtDownDaJieDis.Text.Trim()
		' Any exception ends the handler with a message. Spans already written by the loop keep
		' their new values.
		Try
			' A blank box is treated as "0" here, while the steel boxes pass an empty string on.
			' Pressing Enter on an empty box therefore sets the distance to 0.
			If Len(Trim(txtDownDaJieDis.Text)) = 0 Then
				txtDownDaJieDis.Text = ""
				strTemp = "0"
			End If
			' And binds tighter than Or, so the non-empty test only guards Down; Enter and Up go
			' ahead with whatever strTemp holds. Every handler below uses the same condition.
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If IsNumeric(strTemp) = True Then
					byeChange = 1
					' With no span selected, both ends of every span get the value. A selected
					' span sets its own Down value and also the Top value of the span before it,
					' because the two spans share that boundary. Example: CurSelSpanID = 3 writes
					' span 3's sDownDaJieDis and span 2's sTopDaJieDis. For span 1 there is no
					' predecessor, so only its own value changes.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sTopDaJieDis = strTemp
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sDownDaJieDis = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sDownDaJieDis = strTemp
						If CurSelSpanID > 1 Then
							CType(clsColumInfor.clsColumSpans(CurSelSpanID - 1), cls_ColumSpan).sTopDaJieDis = strTemp
						End If
					End If
					' Enter switches to the steel tab and its first box instead of stepping to
					' another span.
					If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						ctlTabColum.SelectedTab = TabPageSteel
						txtBSteel.Focus()
					End If
					' The redraw comes after all writes and the focus move, so the picture uses
					' the updated spans.
					Call DrawColumPic()
				Else
					' Nothing is written for a non-numeric entry, and the text stays as typed.
					MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	Private Sub txtBSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSteel.KeyDown
		Dim I
		Dim strTemp = txtBSteel.Text.Trim()
		Try
			If Len(Trim(txtBSteel.Text)) = 0 Then
				txtBSteel.Text = ""
				' An empty string is handed to blnCheckSteelData, which decides whether a blank
				' entry is accepted.
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					' Puts the trimmed text back into the box so it matches what is stored.
					txtBSteel.Text = strTemp
					byeChange = 1
					' Zero or less means every span from 1 to iSpanNos; any other value writes
					' only the span at CurSelSpanID.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sBSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sBSteel = strTemp
					End If
					' Only Up steps to another span. Enter and Down both queue a Tab to move to
					' the next control.
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					' When validation fails nothing is stored, and the text is selected so the
					' next keystroke replaces it.
					txtBSteel.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	Private Sub txtHSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHSteel.KeyDown
		Dim I
		Dim strTemp = txtHSteel.Text.Trim()
		Try
			If Len(Trim(txtHSteel.Text)) = 0 Then
				txtHSteel.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtHSteel.Text = strTemp
					byeChange = 1
					' Writes sHSteel with the same all-spans-or-selected-span rule as the
					' txtBSteel handler.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sHSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sHSteel = strTemp
					End If
					' As with txtBSteel, only Up changes span; Enter and Down tab forward.
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					txtHSteel.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	Private Sub txtDaJieDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDaJieDis.KeyDown
		Dim strTemp = txtDaJieDis.Text.Trim()
		Try
			If Len(Trim(txtDaJieDis.Text)) = 0 Then
				txtDaJieDis.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If IsNumeric(strTemp) = True Then
					byeChange = 1
					' lDaJieJianDis is a single value on clsColumInfor and is written only when no
					' span is selected. With a span selected, the entry still sets byeChange and
					' triggers a redraw, but nothing is stored.
					If CurSelSpanID <= 0 Then
						' The string is assigned directly, and the conversion to the field's type
						' happens implicitly; it runs only after IsNumeric accepted the text.
						clsColumInfor.lDaJieJianDis = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					' A rejected entry shows a message and leaves both the box text and the stored
					' value unchanged.
					MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	Private Sub txtCornerSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCornerSteel.KeyDown
		Dim I
		Dim strTemp = txtCornerSteel.Text.Trim()
		Try
			If Len(Trim(txtCornerSteel.Text)) = 0 Then
				txtCornerSteel.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtCornerSteel.Text = strTemp
					byeChange = 1
					' Writes sCornerSteel to every span or to the selected span, the same as the
					' other steel boxes.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sCornerSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sCornerSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					' When blnCheckSteelData rejects the text it is selected for retyping, and no
					' span is touched.
					txtCornerSteel.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	Private Sub txtOtherSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherSteel.KeyDown
		Dim I
		Dim strTemp = txtOtherSteel.Text.Trim()
		Try
			If Len(Trim(txtOtherSteel.Text)) = 0 Then
				txtOtherSteel.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtOtherSteel.Text = strTemp
					byeChange = 1
					' Writes sOtherSteel with the shared scope rule.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sOtherSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sOtherSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					txtOtherSteel.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	''' <summary>
	''' The Handles clause binds this handler to txtMaoGu, and that control's text is what gets read
	''' and written back.
	''' </summary>
	Private Sub txtTMaoGuSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaoGu.KeyDown
		Dim I
		Dim strTemp = txtMaoGu.Text.Trim()
		Try
			If Len(Trim(txtMaoGu.Text)) = 0 Then
				txtMaoGu.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtMaoGu.Text = strTemp
					byeChange = 1
					' Writes sTMaoGuSteel to all spans when CurSelSpanID is zero or less,
					' otherwise to that span alone.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sTMaoGuSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTMaoGuSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					txtMaoGu.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	''' <summary>
	''' This handler is bound to txtMaoGuYanChang, and its value goes to sTMaoGuAppendSteel.
	''' </summary>
	Private Sub txtTMaoGuAppendSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaoGuYanChang.KeyDown
		Dim I
		Dim strTemp = txtMaoGuYanChang.Text.Trim()
		Try
			If Len(Trim(txtMaoGuYanChang.Text)) = 0 Then
				txtMaoGuYanChang.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtMaoGuYanChang.Text = strTemp
					byeChange = 1
					' Same all-spans-or-one rule as the other steel boxes.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sTMaoGuAppendSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTMaoGuAppendSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					txtMaoGuYanChang.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	''' <summary>
	''' This handler is bound to txtXiangXiaWZ, and its value goes to sTWanGouSteel.
	''' </summary>
	Private Sub txtTWanGouSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtXiangXiaWZ.KeyDown
		Dim I
		Dim strTemp = txtXiangXiaWZ.Text.Trim()
		Try
			If Len(Trim(txtXiangXiaWZ.Text)) = 0 Then
				txtXiangXiaWZ.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtXiangXiaWZ.Text = strTemp
					byeChange = 1
					' Same all-spans-or-one rule, with the loop running from span 1 to iSpanNos.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sTWanGouSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTWanGouSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					txtXiangXiaWZ.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	''' <summary>
	''' This handler is bound to txtMaoGuQiTa, and its value goes to sTQiTaSteel.
	''' </summary>
	Private Sub txtTQiTaSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaoGuQiTa.KeyDown
		Dim I
		Dim strTemp = txtMaoGuQiTa.Text.Trim()
		Try
			If Len(Trim(txtMaoGuQiTa.Text)) = 0 Then
				txtMaoGuQiTa.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtMaoGuQiTa.Text = strTemp
					byeChange = 1
					' Writes sTQiTaSteel using the shared scope rule.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sTQiTaSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTQiTaSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					txtMaoGuQiTa.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	''' <summary>
	''' This handler is bound to txtMaoGuQiTaBMaoGu, and its value goes to sTQiTaBMaoGuSteel.
	''' </summary>
	Private Sub txtTQiTaBMaoGuSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaoGuQiTaBMaoGu.KeyDown
		Dim I
		Dim strTemp = txtMaoGuQiTaBMaoGu.Text.Trim()
		Try
			If Len(Trim(txtMaoGuQiTaBMaoGu.Text)) = 0 Then
				txtMaoGuQiTaBMaoGu.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtMaoGuQiTaBMaoGu.Text = strTemp
					byeChange = 1
					' Writes sTQiTaBMaoGuSteel with the same scope rule as the other steel boxes.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sTQiTaBMaoGuSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTQiTaBMaoGuSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					Call DrawColumPic()
				Else
					txtMaoGuQiTaBMaoGu.SelectAll()
				End If
			End If
		Catch exp As Exception
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub
	''' <summary>
	''' This handler is bound to txtMaoGuBMaoGu, and its value goes to sTMaoGuBMaoGuSteel.
	''' </summary>
	Private Sub txtTMaoGuBMaoGuSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaoGuBMaoGu.KeyDown
		Dim I
		Dim strTemp = txtMaoGuBMaoGu.Text.Trim()
		Try
			If Len(Trim(txtMaoGuBMaoGu.Text)) = 0 Then
				txtMaoGuBMaoGu.Text = ""
				strTemp = ""
			End If
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
				If blnCheckSteelData(strTemp) = True Then
					txtMaoGuBMaoGu.Text = strTemp
					byeChange = 1
					' Writes sTMaoGuBMaoGuSteel to every span or to the selected one.
					If CurSelSpanID <= 0 Then
						For I = 1 To cls_ParentColum.iSpanNos
							CType(clsColumInfor.clsColumSpans(I), cls_ColumSpan).sTMaoGuBMaoGuSteel = strTemp
						Next I
					Else
						CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).sTMaoGuBMaoGuSteel = strTemp
					End If
					If e.KeyCode = Keys.Up Then
						MoveNextEditSpan(e, CurSelSpanID)
					Else
						SendKeys.Send("{Tab}")
					End If
					' The redraw runs after the Tab is queued or the span changes, so the picture
					' always reflects the stored value.
					Call DrawColumPic()
				Else
					txtMaoGuBMaoGu.SelectAll()
				End If
			End If
		Catch exp As Exception
			' An exception here, such as a span index outside the collection, ends with a message.
			' Any spans already written in the loop keep their new values.
			MsgBox(exp.Message, MsgBoxStyle.Exclamation)

		End Try
	End Sub


End Class
