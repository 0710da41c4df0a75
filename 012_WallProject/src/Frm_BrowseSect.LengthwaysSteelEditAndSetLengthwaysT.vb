' Lets the user edit and remove the horizontal through-length bars of the span picked in the
' cfgSectLib grid, and add extra bars to it. Each of the nine slots has a steel-code text box, a
' bound text box and a SteelControl. These share the number in their Tag, which is also the key of
' the bar in the span's clsLengwaysSteel. Pressing Enter in the code box moves focus to the bound
' box. Enter there moves it into the control's length editor, and ending that edit returns focus
' to the code box, so the three form a loop. Every edit sets beChange to 1.
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form


#Region "事件"

#Region "连梁"

#Region "水平通长筋"
    ''' <summary>
    ''' On Enter, reads the steel code and writes its hook count, grade, diameter and spacing into
    ''' the stored bar whose key equals the text box Tag. Any exception is dropped without a
    ''' message.
    ''' </summary>
    Private Sub txtSteelLengthways_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysSteel7.KeyDown, txtLengthwaysSteel9.KeyDown, txtLengthwaysSteel8.KeyDown, txtLengthwaysSteel4.KeyDown, txtLengthwaysSteel6.KeyDown, txtLengthwaysSteel5.KeyDown, txtLengthwaysSteel1.KeyDown, txtLengthwaysSteel3.KeyDown, txtLengthwaysSteel2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Val reads the leading number of the selected row's UserData, so the grid row
                ' decides which span is edited.
                Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                ' The changed flag is set before the input is checked, so even rejected input
                ' marks the form as changed.
                beChange = 1

                Dim txt As TextBox = CType(sender, TextBox)
                Dim sSteelCode As String = txt.Text.Trim.ToUpper
                ' If the code fails this check, nothing is stored, but focus still moves on to the
                ' bound box below.
                If blnCheckSteelData(sSteelCode) Then
                    Dim SteedhookNum As Integer
                    Dim SteelGrade As Integer
                    Dim SteelDiameter As Single
                    Dim SteelSteeldis As Integer
                    ' Parsing fills the four ByRef variables. Only a successful parse updates the
                    ' bar, and only if a bar with this key already exists, so this handler never
                    ' creates bars.
                    If GetSteelGsDjZjDis(sSteelCode, SteedhookNum, SteelGrade, SteelDiameter, SteelSteeldis) Then
                        With CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan)
                            ' The steel code text itself is not written back; only the four parsed
                            ' values are.
                            If .clsLengwaysSteel.Contains(CType(txt.Tag, Integer)) Then
                                Dim objc1 As cls_SteelType = .clsLengwaysSteel.Item(CType(txt.Tag, Integer))
                                objc1.iHookNum = SteedhookNum
                                objc1.iGrade = SteelGrade
                                objc1.iSteelDis = SteelSteeldis
                                objc1.sngDiameter = SteelDiameter
                            End If
                        End With
                    Else
                        ' A code that passes the check but cannot be parsed leaves the stored bar
                        ' unchanged and focus stays in this box.
                        Exit Sub '原来的编号不进行删除
                    End If
                End If

                ' Tag 1 to 9 picks the bound box of the same slot. Any other Tag moves focus
                ' nowhere.
                Select Case txt.Tag
                    Case 1
                        txtLengthwaysBound1.Focus()
                    Case 2
                        txtLengthwaysBound2.Focus()
                    Case 3
                        txtLengthwaysBound3.Focus()

                    Case 4
                        txtLengthwaysBound4.Focus()

                    Case 5
                        txtLengthwaysBound5.Focus()

                    Case 6
                        txtLengthwaysBound6.Focus()

                    Case 7
                        txtLengthwaysBound7.Focus()

                    Case 8
                        txtLengthwaysBound8.Focus()

                    Case 9
                        txtLengthwaysBound9.Focus()
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, stores the typed bound as a whole number on the bar keyed by this box's Tag, then
    ''' moves focus into that slot's length editor.
    ''' </summary>
    Private Sub txtBoundLengthways_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysBound7.KeyDown, txtLengthwaysBound8.KeyDown, txtLengthwaysBound9.KeyDown, txtLengthwaysBound4.KeyDown, txtLengthwaysBound5.KeyDown, txtLengthwaysBound6.KeyDown, txtLengthwaysBound1.KeyDown, txtLengthwaysBound2.KeyDown, txtLengthwaysBound3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim sngSteelVal As Single
                Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)

                beChange = 1

                Dim txt As TextBox = CType(sender, TextBox)
                Dim sBound As String = txt.Text.Trim.ToUpper
                ' A blank box counts as 0, so clearing the field resets the bound instead of
                ' raising the error message.
                If sBound.Trim.Length <= 0 Then sBound = "0"
                ' Text that IsNumeric rejects, such as "12A", shows the error message and keeps
                ' focus here.
                If IsNumeric(sBound) Then
                    If sBound.Length <= 0 Then
                        sngSteelVal = 0
                    Else
                        ' CLng rounds to a whole number, with halves going to the even side:
                        ' "12.5" gives 12 and "13.5" gives 14. A value that is numeric but too
                        ' large for a Long throws here. The Catch then shows it, so nothing is
                        ' stored and focus does not move.
                        sngSteelVal = CLng(sBound)
                    End If

                    ' If the span has no bar under this Tag, the value is dropped, but focus still
                    ' moves on.
                    With CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan)
                        If .clsLengwaysSteel.Contains(CType(txt.Tag, Integer)) Then
                            Dim objc1 As cls_SteelType = .clsLengwaysSteel.Item(CType(txt.Tag, Integer))
                            objc1.lngBound = sngSteelVal
                        End If
                    End With

                    ' GetLEditFocus(1) is called on the SteelControl with the same slot number,
                    ' continuing the Enter loop.
                    Select Case txt.Tag
                        Case 1
                            ctlLengthways1.GetLEditFocus(1)
                        Case 2
                            ctlLengthways2.GetLEditFocus(1)
                        Case 3
                            ctlLengthways3.GetLEditFocus(1)
                        Case 4
                            ctlLengthways4.GetLEditFocus(1)
                        Case 5
                            ctlLengthways5.GetLEditFocus(1)
                        Case 6
                            ctlLengthways6.GetLEditFocus(1)
                        Case 7
                            ctlLengthways7.GetLEditFocus(1)
                        Case 8
                            ctlLengthways8.GetLEditFocus(1)
                        Case 9
                            ctlLengthways9.GetLEditFocus(1)

                    End Select
                Else
                    ' Unlike the code box handler, both bad input and exceptions here are shown to
                    ' the user.
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' Fires when a SteelControl finishes editing lengths. It copies the nine segment lengths L1 to
    ''' L9 from the control's CSteel into the stored bar with the same Tag.
    ''' </summary>
    Private Sub ctlSteelLengthways_LDataEditEnd(ByVal Sender As Object) Handles ctlLengthways9.LDataEditEnd, ctlLengthways8.LDataEditEnd, ctlLengthways7.LDataEditEnd, ctlLengthways6.LDataEditEnd, ctlLengthways5.LDataEditEnd, ctlLengthways4.LDataEditEnd, ctlLengthways3.LDataEditEnd, ctlLengthways2.LDataEditEnd, ctlLengthways1.LDataEditEnd
        Try
            Dim sngSteelVal As Single
            Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            beChange = 1
            Dim ctl As SteelProject.SteelControl = CType(Sender, SteelProject.SteelControl)
            With CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan)
                If .clsLengwaysSteel.Contains(CType(ctl.Tag, Integer)) Then
                    ' The bar is held as Object, so lLs is reached by late binding. The copy works
                    ' only if the stored item exposes an lLs indexed by these string keys.
                    Dim lstype As Object = .clsLengwaysSteel.Item(CType(ctl.Tag, Integer))
                    lstype.lLs("L1") = ctl.CSteel.lLs("L1")
                    lstype.lLs("L2") = ctl.CSteel.lLs("L2")
                    lstype.lLs("L3") = ctl.CSteel.lLs("L3")
                    lstype.lLs("L4") = ctl.CSteel.lLs("L4")
                    lstype.lLs("L5") = ctl.CSteel.lLs("L5")
                    lstype.lLs("L6") = ctl.CSteel.lLs("L6")
                    lstype.lLs("L7") = ctl.CSteel.lLs("L7")
                    lstype.lLs("L8") = ctl.CSteel.lLs("L8")
                    lstype.lLs("L9") = ctl.CSteel.lLs("L9")
                    lstype = Nothing
                End If
            End With
            ' Returns focus to the code box of the same slot, closing the code, bound and length
            ' loop.
            Select Case ctl.Tag
                Case 1
                    txtLengthwaysSteel1.Focus()
                Case 2
                    txtLengthwaysSteel2.Focus()
                Case 3
                    txtLengthwaysSteel3.Focus()
                Case 4
                    txtLengthwaysSteel4.Focus()
                Case 5
                    txtLengthwaysSteel5.Focus()
                Case 6
                    txtLengthwaysSteel6.Focus()
                Case 7
                    txtLengthwaysSteel7.Focus()
                Case 8
                    txtLengthwaysSteel8.Focus()
                Case 9
                    txtLengthwaysSteel9.Focus()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a slot's control asks for confirmation, deletes that bar, renumbers the rest
    ''' and reloads the span view.
    ''' </summary>
    Private Sub ctlSteelLengthways_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlLengthways9.DoubleClick, ctlLengthways8.DoubleClick, ctlLengthways7.DoubleClick, ctlLengthways6.DoubleClick, ctlLengthways5.DoubleClick, ctlLengthways4.DoubleClick, ctlLengthways3.DoubleClick, ctlLengthways2.DoubleClick, ctlLengthways1.DoubleClick
        Dim ctl As SteelProject.SteelControl = CType(sender, SteelProject.SteelControl)
        Try
            Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            ' Answering No leaves the data and the changed flag untouched.
            If MsgBox("你确定需要删除该水平通长筋", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then Exit Sub


            DelLengthwaysSteel(iSpanNo, ctl.Tag)
            beChange = 1
            ' The form is rebuilt from the grid's current row, so the slots show the renumbered
            ' bars.
            cfgSectLibClick()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes bar iNo from the span and closes the gap. Example: with keys 1, 2, 3 and 4, deleting
    ''' 2 leaves bars 1, 2 and 3, where the old 3 and 4 now carry the numbers 2 and 3. The code
    ''' assumes that each bar's iNo matches its key.
    ''' </summary>
    Private Sub DelLengthwaysSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        Dim CsList As New ArrayList
        Dim CsList2 As ArrayList
        Dim lstype As cls_SteelType
        Dim key As Object
        With CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan)
            ' First pass: every bar numbered above iNo gets its iNo lowered by one and is kept
            ' aside for re-adding. In the example, the old 3 and 4 become 2 and 3.
            For Each key In .clsLengwaysSteel.Keys
                lstype = CType(.clsLengwaysSteel.Item(key), cls_SteelType)
                If lstype.iNo > iNo Then
                    lstype.iNo = lstype.iNo - 1
                    CsList.Add(lstype)
                End If
            Next

            ' Second pass: collect every key from iNo upward (2, 3 and 4 in the example). Keys are
            ' gathered first and removed afterwards, so the collection is not changed while its
            ' Keys are being enumerated.
            CsList2 = New ArrayList
            For Each key In .clsLengwaysSteel.Keys
                If CInt(key) >= iNo Then
                    CsList2.Add(key)
                End If
            Next

            Dim i As Integer
            ' Removing all collected keys also drops the deleted bar, because its key equals iNo
            ' and it was not kept aside in the first pass.
            For Each i In CsList2
                If .clsLengwaysSteel.Contains(i) Then .clsLengwaysSteel.Remove(i)
            Next


            ' The kept bars are re-added under their lowered numbers. The Contains guard skips a
            ' second bar that ended up with the same number, so no duplicate key is added.
            For Each lstype In CsList
                If Not .clsLengwaysSteel.Contains(lstype.iNo) Then .clsLengwaysSteel.Add(lstype.iNo, lstype)
            Next
        End With
        CsList = Nothing
        CsList2 = Nothing
    End Sub

#End Region

#Region "附加筋"
    ''' <summary>
    ''' Builds a new extra bar from the code and bound boxes of slot iNo and stores it in the span's
    ''' clsLengwaysSteelT under a number chosen by GetSteelNewNo. Exceptions are passed to the
    ''' caller.
    ''' </summary>
    Private Sub SetLengthwaysTSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Try
            Dim lstype As New cls_SteelType
            Dim hookNo As Integer
            Dim Srade As Integer
            Dim disSteel As Integer
            Dim dblSteelDiameter As Single
            Dim lngBound As Long = 0

            ' iNo only chooses which pair of T text boxes is read. For a value outside 1 to 9,
            ' nothing is read and the defaults below apply: hook 1, grade 1, diameter 18, spacing
            ' 0, bound 0.
            Select Case iNo
                Case 1
                    ' The parse result is ignored. If parsing fails, the variables keep whatever
                    ' it left in them, and the defaults below then replace any zero or negative
                    ' value.
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT1.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT1.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' A bound that is not a number throws here and the Catch passes it on, so
                        ' nothing is stored.
                        lngBound = CLng(txtLengthwaysBoundT1.Text.Trim)
                    End If
                Case 2
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT2.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT2.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT2.Text.Trim)
                    End If
                Case 3
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT3.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT3.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT3.Text.Trim)
                    End If

                Case 4
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT4.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT4.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT4.Text.Trim)
                    End If

                Case 5
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT5.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT5.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT5.Text.Trim)
                    End If

                Case 6
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT6.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT6.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT6.Text.Trim)
                    End If

                Case 7
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT7.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT7.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT7.Text.Trim)
                    End If

                Case 8
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT8.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT8.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT8.Text.Trim)
                    End If

                Case 9
                    Call GetSteelGsDjZjDis(txtLengthwaysSteelT9.Text.Trim, hookNo, Srade, dblSteelDiameter, disSteel)
                    If txtLengthwaysBoundT9.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtLengthwaysBoundT9.Text.Trim)
                    End If

            End Select
            ' The stored number comes from GetSteelNewNo on the extra-bar collection, not from
            ' iNo.
            lstype.iNo = GetSteelNewNo(CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT)
            ' The stored code is the sCode argument, while the hook, grade, diameter and spacing
            ' come from the text box.
            lstype.sSteelCode = sCode
            ' Values of zero or less are replaced by defaults. For example, a parsed hook count of
            ' 0 is stored as 1 and a diameter of 0 as 18. The spacing is stored unchanged.
            lstype.iHookNum = CInt(IIf(hookNo <= 0, 1, hookNo))
            lstype.iGrade = CInt(IIf(Srade <= 0, 1, Srade))
            lstype.sngDiameter = CSng(IIf(dblSteelDiameter <= 0, 18, dblSteelDiameter))
            lstype.iSteelDis = disSteel
            lstype.iBoundType = 1
            lstype.lngBound = lngBound
            ' Any bar already under the new number is removed first, so Add cannot fail on a
            ' duplicate key and the new bar replaces the old one.
            With CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan)
                If .clsLengwaysSteelT.Contains(lstype.iNo) Then .clsLengwaysSteelT.Remove(lstype.iNo)
                .clsLengwaysSteelT.Add(lstype.iNo, lstype)
            End With
            lstype = Nothing
        Catch ex As Exception
            ' The exception is rethrown so the caller can report a bad bound or a failed parse.
            ' Because the Add comes last, a failure before it stores nothing.
            Throw
        End Try
    End Sub

#End Region

#End Region

#End Region

End Class
