' Edits the beam's append-steel records two at a time. VbarAppend picks a page, and SetSteelAppend
' loads that page's two records into slot 1 and slot 2; each slot keeps the zero-based list index
' of its record in its txtAppSteel Tag, or -1 when the slot is empty. Every edit handler follows
' the same order: change a field of the tagged record, call clsBeamInfor.CountAppendSteel on that
' record, redisplay the current page with SetSteelAppend, then set byeChange to 1. Pressing Enter
' moves focus through one slot's fields and then on to the other slot.
Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Adds a new record only when the selector holds a non-empty steel code, then shows the page
    ''' that holds it. Any exception is reported in a message box, and the list is left as far as it
    ''' got.
    ''' </summary>
    Private Sub ctlSteelSelAppend2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelSelAppend2.DoubleClick
        Dim clsT As New AppendSteelClass
        Try
            If Me.ctlSteelSelAppend2.CSteel.SteelsCode.Length > 0 Then
                clsT.sSteelCode = Me.ctlSteelSelAppend2.CSteel.SteelsCode
                ' Default values for a new record: 2 bars, grade 2, diameter 20, steel type 1.
                clsT.iNum = 2
                clsT.iGrade = 2
                clsT.sngDiameter = 20
                clsT.iSteelType = 1
                clsT.iStartSpanID = 1
                ' The new record covers the whole beam, from span 1 to the last span.
                clsT.iEndSpanID = Me.clsBeamInfor.iBeamSpans
                clsT.blnStartSpan = True
                clsT.blnEndSpan = True
                clsT.sSteelName = "附加筋"

                Me.clsBeamInfor.clsAppendSteel.Add(clsT)
                Me.byeChange = 1
                ' Recalculates the record just added, which is the last item at index Count - 1.
                Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.clsBeamInfor.clsAppendSteel.Count - 1))
                ' VbarAppend is updated from the new record count before its Maximum is read on
                ' the next line.
                ParentBeamClass.clsPara.SetVBarValue(Me.VbarAppend, Me.clsBeamInfor.clsAppendSteel.Count)

                ' Jumps to the last page, where the new record sits; for example, with 3 records
                ' it shows page 2, which holds records 3 and 4.
                Me.SetSteelAppend(Me.VbarAppend.Maximum)
                Me.byeChange = 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try

    End Sub
    ''' <summary>
    ''' Shows page iVBarNum, where page n holds the (2n-1)th and (2n)th records, and fills each slot
    ''' or clears it when it has no record. The edit handlers call it again after each change so the
    ''' display shows the recalculated values.
    ''' </summary>
    Private Sub SetSteelAppend(ByVal iVBarNum As Integer)
        Dim clsAppend As AppendSteelClass
        Dim iNo1 As Integer, iNo2 As Integer

        ' For example, iVBarNum = 3 gives iNo2 = 6 and iNo1 = 5, which are list indices 4 and 5.
        ' Page 0 or below gives no valid slot.
        iNo2 = iVBarNum * 2
        iNo1 = iNo2 - 1
        ' A slot with no record behind it, such as slot 2 on the last page when the count is odd,
        ' goes to the Else branch.
        If iNo1 <= Me.clsBeamInfor.clsAppendSteel.Count And iNo1 > 0 Then
            clsAppend = Me.clsBeamInfor.clsAppendSteel(iNo1 - 1)
            Me.ctlSteelAppend1.CSteel.SetSteelInfoData(clsAppend.sSteelCode, 2, clsAppend.iNum, clsAppend.iGrade, clsAppend.sngDiameter)
            ' Copies the nine length values L1 to L9 one by one from the record to the editor's
            ' own lLs.
            Me.ctlSteelAppend1.CSteel.lLs.Item("L1") = clsAppend.lLs.Item("L1")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L2") = clsAppend.lLs.Item("L2")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L3") = clsAppend.lLs.Item("L3")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L4") = clsAppend.lLs.Item("L4")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L5") = clsAppend.lLs.Item("L5")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L6") = clsAppend.lLs.Item("L6")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L7") = clsAppend.lLs.Item("L7")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L8") = clsAppend.lLs.Item("L8")
            Me.ctlSteelAppend1.CSteel.lLs.Item("L9") = clsAppend.lLs.Item("L9")
            ' Text has the form count, grade string, diameter; a count of zero or less is shown as
            ' 1.
            Me.txtAppSteel1.Text = IIf(clsAppend.iNum > 0, clsAppend.iNum, 1) & Me.GetGradeString(clsAppend.iGrade) & clsAppend.sngDiameter
            Me.txtStaSpan1.Text = clsAppend.iStartSpanID
            Me.txtEndSpan1.Text = clsAppend.iEndSpanID
            ' The Tag is set before the combo boxes below. Changing their SelectedIndex can raise
            ' their SelectedIndexChanged handlers, and those write to the record at this Tag.
            Me.txtAppSteel1.Tag = iNo1 - 1
            ' Start box: index 0 means blnStartSpan is True.
            Me.CBoxSta1.SelectedIndex = IIf(clsAppend.blnStartSpan = True, 0, 1)
            ' End box uses the opposite order: index 1 means blnEndSpan is True.
            Me.CBoxEnd1.SelectedIndex = IIf(clsAppend.blnEndSpan = True, 1, 0)
            Me.txtAppSteel1.SelectAll()
            ' When slot 2 is filled as well, its later Focus call wins, so slot 1 keeps focus only
            ' when slot 2 is empty.
            Me.txtAppSteel1.Focus()
        Else
            Me.txtAppSteel1.Text = ""
            Me.txtStaSpan1.Text = ""
            Me.txtEndSpan1.Text = ""
            ' -1 tells every edit handler that this slot has no record to write to.
            Me.txtAppSteel1.Tag = -1
            Me.ctlSteelAppend1.Clear()
        End If
        Me.ctlSteelAppend1.Refresh()

        If iNo2 <= Me.clsBeamInfor.clsAppendSteel.Count And iNo2 > 0 Then
            clsAppend = Me.clsBeamInfor.clsAppendSteel(iNo2 - 1)
            Me.ctlSteelAppend2.CSteel.SetSteelInfoData(clsAppend.sSteelCode, 2, clsAppend.iNum, clsAppend.iGrade, clsAppend.sngDiameter)
            Me.ctlSteelAppend2.CSteel.lLs.Item("L1") = clsAppend.lLs.Item("L1")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L2") = clsAppend.lLs.Item("L2")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L3") = clsAppend.lLs.Item("L3")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L4") = clsAppend.lLs.Item("L4")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L5") = clsAppend.lLs.Item("L5")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L6") = clsAppend.lLs.Item("L6")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L7") = clsAppend.lLs.Item("L7")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L8") = clsAppend.lLs.Item("L8")
            Me.ctlSteelAppend2.CSteel.lLs.Item("L9") = clsAppend.lLs.Item("L9")
            Me.txtAppSteel2.Text = IIf(clsAppend.iNum > 0, clsAppend.iNum, 1) & Me.GetGradeString(clsAppend.iGrade) & clsAppend.sngDiameter
            Me.txtStaSpan2.Text = clsAppend.iStartSpanID
            Me.txtEndSpan2.Text = clsAppend.iEndSpanID
            Me.txtAppSteel2.Tag = iNo2 - 1
            Me.CBoxSta2.SelectedIndex = IIf(clsAppend.blnStartSpan = True, 0, 1)
            Me.CBoxEnd2.SelectedIndex = IIf(clsAppend.blnEndSpan = True, 1, 0)
            Me.txtAppSteel2.SelectAll()
            Me.txtAppSteel2.Focus()
        Else
            Me.txtAppSteel2.Text = ""
            Me.txtStaSpan2.Text = ""
            Me.txtEndSpan2.Text = ""
            Me.txtAppSteel2.Tag = -1
            Me.ctlSteelAppend2.Clear()
        End If
        Me.ctlSteelAppend2.Refresh()
    End Sub
    ''' <summary>
    ''' Scrolling redisplays the chosen page; the scrollbar value is the page number.
    ''' </summary>
    Private Sub VbarAppend_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VbarAppend.ValueChanged
        Me.SetSteelAppend(Me.VbarAppend.Value)
    End Sub
    ''' <summary>
    ''' On Enter, checks the text with blnSteelDataFormat, splits it with GetSteelGsDjZj into count,
    ''' grade and diameter, and stores these in the tagged record. Invalid text is selected so it
    ''' can be typed again.
    ''' </summary>
    Private Sub txtAppSteel1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAppSteel1.KeyDown
        Dim s As String
        Dim iNum As Integer, iGrade As Integer, sngDiameter As Single
        If e.KeyCode = Keys.Enter Then
            ' Slot 1 upper-cases the text but does not trim it.
            s = Me.txtAppSteel1.Text.ToUpper
            If Me.blnSteelDataFormat(s) Then
                Me.txtAppSteel1.Text = s
                ' The text is checked and written back even for an empty slot, but the record is
                ' changed only when the Tag holds an index.
                If Me.txtAppSteel1.Tag >= 0 And Not Me.txtAppSteel1.Tag Is Nothing Then
                    ' GetSteelGsDjZj fills iNum, iGrade and sngDiameter through its arguments.
                    ' When it returns False, the record keeps its old values.
                    If Me.clsBeamInfor.GetSteelGsDjZj(s, iNum, iGrade, sngDiameter) Then
                        DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).iNum = iNum
                        DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).iGrade = iGrade
                        DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).sngDiameter = sngDiameter
                        Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag))
                        Me.SetSteelAppend(Me.VbarAppend.Value)
                        Me.byeChange = 1
                    End If
                End If
                ' Focus moves on to the start-span box even when parsing failed.
                Me.txtStaSpan1.Focus()
            Else
                Me.txtAppSteel1.SelectAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same as slot 1, except that the text is trimmed instead of upper-cased.
    ''' </summary>
    Private Sub txtAppSteel2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAppSteel2.KeyDown
        Dim s As String
        Dim iNum As Integer, iGrade As Integer, sngDiameter As Single
        If e.KeyCode = Keys.Enter Then
            s = Me.txtAppSteel2.Text.Trim
            If Me.blnSteelDataFormat(s) Then
                Me.txtAppSteel2.Text = s
                If Me.txtAppSteel2.Tag >= 0 And Not Me.txtAppSteel2.Tag Is Nothing Then
                    If Me.clsBeamInfor.GetSteelGsDjZj(s, iNum, iGrade, sngDiameter) Then
                        DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).iNum = iNum
                        DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).iGrade = iGrade
                        DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).sngDiameter = sngDiameter
                        Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag))
                        Me.SetSteelAppend(Me.VbarAppend.Value)
                        Me.byeChange = 1
                    End If
                End If
                Me.txtStaSpan2.Focus()
            Else
                Me.txtAppSteel2.SelectAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' On Enter, stores a numeric end span, capped at the beam's span count. For example, with 3
    ''' spans, typing 5 stores 3. Non-numeric text leaves the record unchanged.
    ''' </summary>
    Private Sub txtEndSpan1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEndSpan1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.txtAppSteel1.Tag >= 0 And Not Me.txtAppSteel1.Tag Is Nothing And IsNumeric(txtEndSpan1.Text.ToUpper) Then
                DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).iEndSpanID = IIf(Val(Me.txtEndSpan1.Text) > Me.clsBeamInfor.iBeamSpans, Me.clsBeamInfor.iBeamSpans, Val(Me.txtEndSpan1.Text))
                Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag))
                Me.SetSteelAppend(Me.VbarAppend.Value)
                Me.byeChange = 1
            End If
            ' Enter moves from slot 1's end span to slot 2's steel text.
            Me.txtAppSteel2.Focus()
        End If
    End Sub
    Private Sub txtEndSpan2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEndSpan2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.txtAppSteel2.Tag >= 0 And Not Me.txtAppSteel2.Tag Is Nothing And IsNumeric(txtEndSpan2.Text.ToUpper) Then
                DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).iEndSpanID = IIf(Val(Me.txtEndSpan2.Text) > Me.clsBeamInfor.iBeamSpans, Me.clsBeamInfor.iBeamSpans, Val(Me.txtEndSpan2.Text))
                Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag))
                Me.SetSteelAppend(Me.VbarAppend.Value)
                Me.byeChange = 1
            End If
            ' Enter moves from slot 2's end span back to slot 1's steel text, closing the loop.
            Me.txtAppSteel1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' On Enter, stores a numeric start span, raised to at least 1. For example, typing 0 stores 1.
    ''' Focus then moves to the end-span box.
    ''' </summary>
    Private Sub txtStaSpan1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStaSpan1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.txtAppSteel1.Tag >= 0 And Not Me.txtAppSteel1.Tag Is Nothing And IsNumeric(txtStaSpan1.Text.ToUpper) Then
                DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).iStartSpanID = IIf(Val(Me.txtStaSpan1.Text) < 1, 1, Val(Me.txtStaSpan1.Text))
                Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag))
                Me.SetSteelAppend(Me.VbarAppend.Value)
                Me.byeChange = 1
            End If
            Me.txtEndSpan1.Focus()
        End If
    End Sub
    Private Sub txtStaSpan2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStaSpan2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.txtAppSteel2.Tag >= 0 And Not Me.txtAppSteel2.Tag Is Nothing And IsNumeric(txtStaSpan2.Text.ToUpper) Then
                DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).iStartSpanID = IIf(Val(Me.txtStaSpan2.Text) < 1, 1, Val(Me.txtStaSpan2.Text))
                Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag))
                Me.SetSteelAppend(Me.VbarAppend.Value)
                Me.byeChange = 1
            End If
            Me.txtEndSpan2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Writes the start flag as soon as the selection changes; index 0 becomes True. This also runs
    ''' when SetSteelAppend sets the index.
    ''' </summary>
    Private Sub CBoxSta1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBoxSta1.SelectedIndexChanged
        If Me.txtAppSteel1.Tag >= 0 And Not Me.txtAppSteel1.Tag Is Nothing Then
            DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).blnStartSpan = IIf(Me.CBoxSta1.SelectedIndex = 0, True, False)
            Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag))
            Me.SetSteelAppend(Me.VbarAppend.Value)
            Me.byeChange = 1
        End If
    End Sub
    ''' <summary>
    ''' For the end flag, index 0 becomes False and any other index becomes True, matching the order
    ''' used in SetSteelAppend.
    ''' </summary>
    Private Sub CBoxEnd1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBoxEnd1.SelectedIndexChanged
        If Me.txtAppSteel1.Tag >= 0 And Not Me.txtAppSteel1.Tag Is Nothing Then
            DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).blnEndSpan = IIf(Me.CBoxEnd1.SelectedIndex = 0, False, True)
            Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag))
            Me.SetSteelAppend(Me.VbarAppend.Value)
            Me.byeChange = 1
        End If
    End Sub
    Private Sub CBoxSta2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBoxSta2.SelectedIndexChanged
        If Me.txtAppSteel2.Tag >= 0 And Not Me.txtAppSteel2.Tag Is Nothing Then
            DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).blnStartSpan = IIf(Me.CBoxSta2.SelectedIndex = 0, True, False)
            Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag))
            Me.SetSteelAppend(Me.VbarAppend.Value)
            Me.byeChange = 1
        End If
    End Sub
    Private Sub CBoxEnd2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBoxEnd2.SelectedIndexChanged
        If Me.txtAppSteel2.Tag >= 0 And Not Me.txtAppSteel2.Tag Is Nothing Then
            DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).blnEndSpan = IIf(Me.CBoxEnd2.SelectedIndex = 0, False, True)
            Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag))
            Me.SetSteelAppend(Me.VbarAppend.Value)
            Me.byeChange = 1
        End If
    End Sub
    ''' <summary>
    ''' Enter writes the same start flag as the selection handler, then sends a Tab key so focus
    ''' moves to the next control in tab order.
    ''' </summary>
    Private Sub CBoxSta1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBoxSta1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.txtAppSteel1.Tag >= 0 And Not Me.txtAppSteel1.Tag Is Nothing Then
                DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag), AppendSteelClass).blnStartSpan = IIf(Me.CBoxSta1.SelectedIndex = 0, True, False)
                Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel1.Tag))
                Me.SetSteelAppend(Me.VbarAppend.Value)
                Me.byeChange = 1
            End If
            System.Windows.Forms.SendKeys.Send("{tab}")
        End If
    End Sub
    ''' <summary>
    ''' Slot 2 version of the Enter handler above.
    ''' </summary>
    Private Sub CBoxSta2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBoxSta2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.txtAppSteel2.Tag >= 0 And Not Me.txtAppSteel2.Tag Is Nothing Then
                DirectCast(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag), AppendSteelClass).blnStartSpan = IIf(Me.CBoxSta2.SelectedIndex = 0, True, False)
                Me.clsBeamInfor.CountAppendSteel(Me.clsBeamInfor.clsAppendSteel(Me.txtAppSteel2.Tag))
                Me.SetSteelAppend(Me.VbarAppend.Value)
                Me.byeChange = 1
            End If
            System.Windows.Forms.SendKeys.Send("{tab}")
        End If
    End Sub

End Class
