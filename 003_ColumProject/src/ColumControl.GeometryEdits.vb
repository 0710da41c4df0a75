' Handles edits to a column's span geometry from the control's combo box, check box and text
' boxes. Each handler validates the input, writes it into the span records held in
' clsColumInfor.clsColumSpans and sets byeChange to 1; every handler except the combo box then
' redraws through DrawColumPic. CurSelSpanID chooses the target: in most handlers zero or below
' applies the value to spans 1 through cls_ParentColum.iSpanNos, and a positive value applies it
' to that span alone. Every text handler follows the same sequence on Enter, Up or Down: blank
' becomes zero, non-numeric text warns and stops, the value is stored, focus moves on, and the
' picture is redrawn. Lap length and lap distance edits also update the neighbouring span.
Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Only numeric text is accepted; anything else shows a warning and leaves the model untouched.
    ''' The lap count is stored only in all-spans mode (CurSelSpanID zero or below). With a single
    ''' span selected, the handler sets byeChange and stores nothing.
    ''' </summary>
    Private Sub ComBoxDJNum_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComBoxDJNum.SelectedValueChanged
        If Not IsNumeric(ComBoxDJNum.Text.Trim) Then

            MsgBox("搭接次数输入错误", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim i As Object
        ' Val returns a Double, so the range test below compares the parsed number rather than the
        ' text.
        i = Val(ComBoxDJNum.Text)
        ' byeChange = 1 marks the data as modified as soon as the input passes validation, even
        ' when nothing is stored afterwards.
        byeChange = 1
        If CurSelSpanID <= 0 Then
            ' The count is kept only when it lies in 1 to 3 inclusive: entering 2 keeps 2, while 5
            ' or 0 falls back to 1.
            clsColumInfor.iDaJieNum = IIf(i >= 1 And i <= 3, i, 1)
            ' With more than one lap the spacing box is enabled and shows span 1's lDaJieJianDis.
            ' With a single lap it is disabled and cleared.
            If clsColumInfor.iDaJieNum > 1 Then
                txtDaJieDis.Enabled = True
                txtDaJieDis.Text = CStr(clsColumInfor.clsColumSpans.Item(1).lDaJieJianDis)
            Else
                txtDaJieDis.Enabled = False
                txtDaJieDis.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the text handlers, only a CurSelSpanID of exactly zero takes the all-spans path here.
    ''' That path walks every key in clsColumSpans rather than counting to iSpanNos, so it touches
    ''' whatever spans the collection holds.
    ''' </summary>
    Private Sub CBoxHookAllJM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBoxHookAllJM.Click
        byeChange = 1
        If CurSelSpanID = 0 Then
            For Each i As Object In clsColumInfor.clsColumSpans.Keys
                clsColumInfor.clsColumSpans.Item(i).blnHookAllJM = CBoxHookAllJM.Checked
            Next
        Else
            clsColumInfor.clsColumSpans.Item(CurSelSpanID).blnHookAllJM = CBoxHookAllJM.Checked
        End If

        DrawColumPic()
    End Sub
    ''' <summary>
    ''' Enter, Up or Down commits the typed span length. Every KeyDown handler below repeats this
    ''' template: normalise blank input, check it is numeric, write it to one or all spans, move
    ''' focus, then redraw.
    ''' </summary>
    Private Sub txtSpanLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpanLen.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtSpanLen.Text.Trim
        Try
            ' Blank input becomes zero, so clearing the box and pressing Enter sets the length to
            ' 0 while the box stays empty.
            If Len(Trim(txtSpanLen.Text)) = 0 Then
                txtSpanLen.Text = ""
                strTemp = "0"
            End If
            ' And binds tighter than Or, so this reads Enter Or Up Or (Down And length > 0). After
            ' the blank-to-zero step above, strTemp is never empty, so the length check never
            ' blocks Down.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then

                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    ' Exiting here leaves the rejected text in the box so it can be corrected and
                    ' committed again.
                    Exit Sub
                End If
                byeChange = 1
                ' Zero or negative CurSelSpanID means no single span is selected, so the value
                ' goes to every span from 1 to cls_ParentColum.iSpanNos, using those integers as
                ' keys into clsColumSpans.
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        ' CLng rounds halves to even, so "1200.5" stores 1200 and "1201.5" stores
                        ' 1202.
                        clsColumInfor.clsColumSpans.Item(i).lSpanLen = CLng(strTemp)
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lSpanLen = CLng(strTemp)
                End If
                ' Up hands navigation to MoveNextEditSpan along with the current span. Enter and
                ' Down send a Tab keystroke, which moves focus to the next control in tab order.
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                ' The redraw comes after the store so the picture reflects the new value.
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSectH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSectH.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtSectH.Text.Trim
        Try


            If Len(Trim(txtSectH.Text)) = 0 Then
                txtSectH.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        ' Height and width go through CInt, so a value above 2147483647 overflows
                        ' into the empty Catch and nothing is stored. The CLng fields accept
                        ' larger numbers.
                        clsColumInfor.clsColumSpans.Item(i).lSpanH = CInt(strTemp)
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lSpanH = CInt(strTemp)
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSectW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSectW.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtSectW.Text.Trim
        Try


            If Len(Trim(txtSectW.Text)) = 0 Then
                txtSectW.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        clsColumInfor.clsColumSpans.Item(i).lSpanW = CInt(strTemp)
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lSpanW = CInt(strTemp)
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' In all-spans mode the top board depth is copied to both the top and bottom board depth of
    ''' every span, except that span 1 keeps its own bottom value when its iDownNodeType is 5. With
    ''' a span selected, only lTopBoardH changes.
    ''' </summary>
    Private Sub txtTopBoardDeep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopBoardDeep.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtTopBoardDeep.Text.Trim
        Try
            If Len(Trim(txtTopBoardDeep.Text)) = 0 Then
                txtTopBoardDeep.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        clsColumInfor.clsColumSpans.Item(i).lTopBoardH = CLng(strTemp)
                        ' Example with three spans and span 1's iDownNodeType = 5: entering 120
                        ' sets lTopBoardH to 120 on all three and lDownBoardH to 120 on spans 2
                        ' and 3, leaving span 1's lDownBoardH as it was. The empty Then branch is
                        ' what skips that single write.
                        If i = 1 And clsColumInfor.clsColumSpans.Item(i).iDownNodeType = 5 Then
                        Else
                            clsColumInfor.clsColumSpans.Item(i).lDownBoardH = CLng(strTemp)
                        End If
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lTopBoardH = CLng(strTemp)
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' In all-spans mode only span 1's lDownBoardH is written, and only when its iDownNodeType is
    ''' 5. For any other node type this entry stores nothing, since in that mode the other bottom
    ''' depths are set from the top board box. With a span selected, its lDownBoardH is set
    ''' directly.
    ''' </summary>
    Private Sub txtDownBoardDeep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownBoardDeep.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtDownBoardDeep.Text.Trim
        Try
            If Len(Trim(txtDownBoardDeep.Text)) = 0 Then
                txtDownBoardDeep.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then

                    If clsColumInfor.clsColumSpans.Item(1).iDownNodeType = 5 Then clsColumInfor.clsColumSpans.Item(1).lDownBoardH = CLng(strTemp)

                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lDownBoardH = CLng(strTemp)
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The top and bottom hook lengths are independent fields: this handler writes only
    ''' lTopHookJMLen, and the txtDownHookJMLen handler writes only lDownHookJMLen.
    ''' </summary>
    Private Sub txtTopHookJMLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopHookJMLen.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtTopHookJMLen.Text.Trim
        Try
            If Len(Trim(txtTopHookJMLen.Text)) = 0 Then
                txtTopHookJMLen.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        clsColumInfor.clsColumSpans.Item(i).lTopHookJMLen = CLng(strTemp)
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lTopHookJMLen = CLng(strTemp)
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDownHookJMLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownHookJMLen.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtDownHookJMLen.Text.Trim
        Try
            If Len(Trim(txtDownHookJMLen.Text)) = 0 Then
                txtDownHookJMLen.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        clsColumInfor.clsColumSpans.Item(i).lDownHookJMLen = CLng(strTemp)
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lDownHookJMLen = CLng(strTemp)
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' In all-spans mode the value sets both the top and the bottom lap length of every span. With
    ''' a span selected, its top lap length and the next span's bottom lap length are set together,
    ''' so the two sides of their shared boundary stay equal.
    ''' </summary>
    Private Sub txtTopDaJieLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopDaJieLen.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtTopDaJieLen.Text.Trim
        Try
            If Len(Trim(txtTopDaJieLen.Text)) = 0 Then
                txtTopDaJieLen.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        clsColumInfor.clsColumSpans.Item(i).lTopDaJieLen = CLng(strTemp)
                        clsColumInfor.clsColumSpans.Item(i).lDownDaJieLen = CLng(strTemp)
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lTopDaJieLen = CLng(strTemp)
                    ' The last span has no successor, so only its own field changes. Example with
                    ' four spans: selecting span 2 and entering 500 sets span 2's lTopDaJieLen and
                    ' span 3's lDownDaJieLen to 500, while selecting span 4 changes span 4 alone.
                    If CurSelSpanID < cls_ParentColum.iSpanNos Then
                        clsColumInfor.clsColumSpans.Item(CurSelSpanID + 1).lDownDaJieLen = CLng(strTemp)
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lap distances are stored as the trimmed text without conversion, so "0150" stays "0150" and
    ''' blank input is stored as "0". Neighbour updates follow the same pattern as the top lap
    ''' length.
    ''' </summary>
    Private Sub txtTopDaJieDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopDaJieDis.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtTopDaJieDis.Text.Trim
        Try
            If Len(Trim(txtTopDaJieDis.Text)) = 0 Then
                txtTopDaJieDis.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then
                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        clsColumInfor.clsColumSpans.Item(i).sTopDaJieDis = strTemp
                        clsColumInfor.clsColumSpans.Item(i).sDownDaJieDis = strTemp
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).sTopDaJieDis = strTemp
                    If CurSelSpanID < cls_ParentColum.iSpanNos Then
                        clsColumInfor.clsColumSpans.Item(CurSelSpanID + 1).sDownDaJieDis = strTemp
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the top lap length handler: the selected span's bottom value is paired with the
    ''' previous span's top value, and span 1 has no predecessor. The all-spans branch writes both
    ''' fields on every span, exactly as txtTopDaJieLen does, so in that mode either box sets the
    ''' same pair.
    ''' </summary>
    Private Sub txtDownDaJieLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownDaJieLen.KeyDown
        Dim i
        Dim strTemp
        strTemp = txtDownDaJieLen.Text.Trim
        Try
            If Len(Trim(txtDownDaJieLen.Text)) = 0 Then
                txtDownDaJieLen.Text = ""
                strTemp = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(strTemp)) > 0 Then

                If Not IsNumeric(strTemp) Then
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                byeChange = 1
                If CurSelSpanID <= 0 Then
                    For i = 1 To cls_ParentColum.iSpanNos
                        clsColumInfor.clsColumSpans.Item(i).lTopDaJieLen = CLng(strTemp)
                        clsColumInfor.clsColumSpans.Item(i).lDownDaJieLen = CLng(strTemp)
                    Next
                Else
                    clsColumInfor.clsColumSpans.Item(CurSelSpanID).lDownDaJieLen = CLng(strTemp)
                    ' Example: with span 3 selected, entering 400 sets span 3's lDownDaJieLen and
                    ' span 2's lTopDaJieLen to 400.
                    If CurSelSpanID > 1 Then
                        clsColumInfor.clsColumSpans.Item(CurSelSpanID - 1).lTopDaJieLen = CLng(strTemp)
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
                DrawColumPic()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
