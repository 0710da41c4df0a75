' Keeps the wall control's three on-screen horizontal through-bar rows in step with the span data
' held in clsWallInfor.clsWallSpans. Edited segment lengths are written back into the bars. A
' double-click deletes a bar and renumbers the rest, new bars are built from the row text boxes,
' and a stored bar is shown in the "L" rows. The methods share CurSelSpanID, where a value of 0 or
' below means all spans, and vsbarLevel.Value, which shifts a row's Tag (1 to 3) to a bar number.
' They also share byeChange, which marks the data as modified. Each span's clsLevelSteel is
' expected to be keyed by its bar's iNo.
Imports SteelProject
Imports System.Math
Imports DocComPareProj
Imports ConstDefineProj
Imports GraphDataType
Imports WallDataType
Imports WallSpanDlg.WallSpanDialog
Imports DrawPltSectProject
Imports System.Drawing.Drawing2D
Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Raised by any of the three row controls when their segment-length editing ends; copies the
    ''' control's nine lengths L1 to L9 back into the stored bar or bars, then moves focus to that
    ''' row's specification text box.
    ''' </summary>
    Private Sub ctlSteelLevel_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelLevel3.LDataEditEnd, ctlSteelLevel2.LDataEditEnd, ctlSteelLevel1.LDataEditEnd
        '单独考虑共有水平筋参数值已经修改时，所要做动作：即将各个单跨的相应筋号水平筋进行相应的修改
        Dim spObj As cls_WallSpan
        Dim ObLevel As Object
        Dim ls As Object
        Dim CurSteel As cls_SteelType
        Dim CursteelD As SteelControl, CurSteelOb As cls_SteelType

        Dim alist As ArrayList
        ' Any failure here, such as a missing span key, is swallowed; its message is shown only in
        ' builds compiled with _Debug.
        Try

            ' Set before any data is touched, so the control is flagged as modified even if the
            ' copy below fails part way.
            byeChange = 1

            CursteelD = Sender
            ' With no single span selected, the edit applies to a bar shared by all spans; the
            ' row's Tag picks which currently shown shared bar (CurShowLevelID1 to 3) to look up
            ' in the list of bars that are equal across spans.
            If CurSelSpanID <= 0 Then
                alist = clsWallInfor.ArrListGetLevelSteelEqual()
                If CInt(CursteelD.Tag) = 1 Then CurSteelOb = FindSteelLevel(alist, CurShowLevelID1)
                If CInt(CursteelD.Tag) = 2 Then CurSteelOb = FindSteelLevel(alist, CurShowLevelID2)
                If CInt(CursteelD.Tag) = 3 Then CurSteelOb = FindSteelLevel(alist, CurShowLevelID3)
                ' If the Tag is not 1, 2 or 3, or the lookup finds nothing, CurSteelOb stays
                ' Nothing and no span is changed.
                If Not CurSteelOb Is Nothing Then
                    With CurSteelOb
                        '修改所有跨的相应筋号水平筋参数值
                        For Each ObLevel In clsWallInfor.clsWallSpans.Keys
                            spObj = clsWallInfor.clsWallSpans(ObLevel)
                            For Each ls In spObj.clsLevelSteel.Keys
                                CurSteel = spObj.clsLevelSteel(ls)
                                ' A span's bar is updated only when it has the same steel type as
                                ' the shared bar and the same number, so differently numbered bars
                                ' of equal type keep their own lengths.
                                If (.blnCompSteelTypeEqual(CurSteel) And CurSteel.iNo = CurSteelOb.iNo) Then
                                    CurSteel.lLs.Item("L1") = CursteelD.CSteel.lLs.Item("L1")
                                    CurSteel.lLs.Item("L2") = CursteelD.CSteel.lLs.Item("L2")
                                    CurSteel.lLs.Item("L3") = CursteelD.CSteel.lLs.Item("L3")
                                    CurSteel.lLs.Item("L4") = CursteelD.CSteel.lLs.Item("L4")
                                    CurSteel.lLs.Item("L5") = CursteelD.CSteel.lLs.Item("L5")
                                    CurSteel.lLs.Item("L6") = CursteelD.CSteel.lLs.Item("L6")
                                    CurSteel.lLs.Item("L7") = CursteelD.CSteel.lLs.Item("L7")
                                    CurSteel.lLs.Item("L8") = CursteelD.CSteel.lLs.Item("L8")
                                    CurSteel.lLs.Item("L9") = CursteelD.CSteel.lLs.Item("L9")
                                End If

                            Next
                        Next


                    End With
                End If
            Else
                ' Row Tag plus the scroll offset gives the bar number, e.g. Tag 2 with
                ' vsbarLevel.Value 3 gives key 4; if the span has no such bar nothing is written.
                If clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteel.Contains(CInt(CursteelD.Tag) + vsbarLevel.Value - 1) Then
                    With clsWallInfor.clsWallSpans(CurSelSpanID).clsLevelSteel(CInt(CursteelD.Tag) + vsbarLevel.Value - 1)
                        '恢复水平筋的参数
                        .lLs("L1") = CursteelD.CSteel.lLs.Item("L1")
                        .lLs("L2") = CursteelD.CSteel.lLs.Item("L2")
                        .lLs("L3") = CursteelD.CSteel.lLs.Item("L3")
                        .lLs("L4") = CursteelD.CSteel.lLs.Item("L4")
                        .lLs("L5") = CursteelD.CSteel.lLs.Item("L5")
                        .lLs("L6") = CursteelD.CSteel.lLs.Item("L6")
                        .lLs("L7") = CursteelD.CSteel.lLs.Item("L7")
                        .lLs("L8") = CursteelD.CSteel.lLs.Item("L8")
                        .lLs("L9") = CursteelD.CSteel.lLs.Item("L9")

                    End With
                End If

            End If


            ' Tag is compared as an object here, and a Tag outside 1 to 3 leaves focus where it
            ' is.
            Select Case CursteelD.Tag
                Case 1
                    txtSteelLevel1.Focus()
                Case 2
                    txtSteelLevel2.Focus()
                Case 3
                    txtSteelLevel3.Focus()
            End Select
            Exit Sub

        Catch ex As Exception
#If _Debug Then
            MsgBox(ex.Message)
#End If
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Double-clicking a row control asks for confirmation, then deletes the bar shown in that row
    ''' and reloads the dialog from the span data.
    ''' </summary>
    Private Sub ctlSteelLevel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelLevel3.DoubleClick, ctlSteelLevel2.DoubleClick, ctlSteelLevel1.DoubleClick
        Dim spObj As cls_WallSpan
        Dim CursteelD As SteelControl
        Dim ob As Object
        CursteelD = sender


        Try
            If MsgBox("你确定需要删除该水平通长筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub
            ' In all-spans mode the same bar number, Tag plus scroll offset minus 1, is deleted
            ' from every span, so each span is renumbered independently.
            If CurSelSpanID <= 0 Then
                For Each ob In clsWallInfor.clsWallSpans.Keys

                    spObj = clsWallInfor.clsWallSpans(ob)
                    DelLevelSteel(spObj.iSpanNo, CInt(CursteelD.Tag) + vsbarLevel.Value - 1)

                Next
            Else
                DelLevelSteel(CurSelSpanID, CInt(CursteelD.Tag) + vsbarLevel.Value - 1)
            End If

            ' The dialog is refreshed from the data before the change flag is set; if
            ' DelLevelSteel throws, neither happens.
            Call SetSpanDataToDlg(CurSelSpanID)
            byeChange = 1
        Catch ex As Exception
#If _Debug Then
            MsgBox(ex.Message)
#End If
        End Try


    End Sub


    ''' <summary>
    ''' Builds a new horizontal bar from the text boxes of row iNo (1 to 3) and stores it in span
    ''' iSpanNo under a freshly allocated number; sCode becomes its steel code.
    ''' </summary>
    Private Sub SetLevelSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)


        Dim lDistance As Long

        Dim iCurhookNum As Integer, iCurGrade As Integer, fCurDiameter As Single, iCurSteelDis As Integer

        Try


            Dim CurSteelOb As cls_SteelType

            CurSteelOb = New cls_SteelType

            lDistance = 0

            '确定是新加筋还是修改筋
            Select Case iNo
                Case 1

                    GetSteelGsDjZjDis(txtSteelLevel1.Text.Trim, iCurhookNum, iCurGrade, fCurDiameter, iCurSteelDis)
                    ' A blank bound box means a bound of 0; non-numeric text makes CLng throw, and
                    ' the catch below then leaves the span unchanged.
                    If txtBoundLevel1.Text.Trim.Length <= 0 Then lDistance = 0 Else lDistance = CLng(txtBoundLevel1.Text.Trim)
                Case 2
                    GetSteelGsDjZjDis(txtSteelLevel2.Text.Trim, iCurhookNum, iCurGrade, fCurDiameter, iCurSteelDis)
                    If txtBoundLevel2.Text.Trim.Length <= 0 Then lDistance = 0 Else lDistance = CLng(txtBoundLevel2.Text.Trim)
                Case 3
                    GetSteelGsDjZjDis(txtSteelLevel3.Text.Trim, iCurhookNum, iCurGrade, fCurDiameter, iCurSteelDis)
                    If txtBoundLevel3.Text.Trim.Length <= 0 Then lDistance = 0 Else lDistance = CLng(txtBoundLevel3.Text.Trim)
            End Select
            With CurSteelOb
                ' Inside the With, .iNo is the new bar's number, not the row parameter; it comes
                ' from GetSteelNewNo over the span's existing bars and is also used as the
                ' collection key.
                .iNo = GetSteelNewNo(clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel)
                .sSteelCode = sCode
                ' Parsed values of 0 or less fall back to defaults: hook count 1, grade 1,
                ' diameter 18; the spacing is stored as parsed with no default.
                .iHookNum = IIf(iCurhookNum <= 0, 1, iCurhookNum)
                .iGrade = IIf(iCurGrade <= 0, 1, iCurGrade)
                .sngDiameter = IIf(fCurDiameter <= 0, 18, fCurDiameter)
                .iSteelDis = iCurSteelDis
                .iBoundType = 3
                .lngBound = lDistance

                ' An entry already under this number is replaced, keeping the key equal to the
                ' bar's iNo.
                If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Contains(.iNo) Then clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Remove(.iNo)
                clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Add(.iNo, CurSteelOb)

            End With
            ' Only the local reference is dropped; the collection still holds the bar.
            CurSteelOb = Nothing
            Exit Sub
        Catch ex As Exception
#If _Debug Then
            MsgBox(ex.Message)
#End If
        End Try


    End Sub


    ''' <summary>
    ''' Deletes bar iNo from one span and closes the gap by moving every higher-numbered bar down by
    ''' one. For example, with keys 1 to 4, deleting 2 leaves keys 1 to 3, holding the old bars 1, 3
    ''' and 4. Exceptions are not caught here and reach the caller.
    ''' </summary>
    Private Sub DelLevelSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer)

        Dim alist As New ArrayList, BeChanged As ArrayList
        Dim ob As cls_SteelType, ls As Integer
        Dim ObKey As Object

        ' First pass decrements each bar numbered above iNo in place and remembers it for
        ' re-insertion under its new number.
        For Each ObKey In clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Keys
            ob = clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Item(ObKey)
            If ob.iNo > iNo Then
                ob.iNo = ob.iNo - 1
                alist.Add(ob)
            End If
        Next


        ' Keys are gathered first because the collection cannot be changed while its keys are
        ' being enumerated; every key from iNo upward is removed, including the deleted bar and
        ' the old keys of the shifted bars.
        BeChanged = New ArrayList
        For Each ObKey In clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Keys
            If CInt(ObKey) >= iNo Then BeChanged.Add(ObKey)
        Next

        For Each ls In BeChanged
            If clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Contains(ls) Then
                clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Remove(ls)

            End If

        Next

        ' Shifted bars go back under their decremented numbers; if iNo was not present, higher
        ' bars still move down one place.
        For Each ob In alist
            If Not clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Contains(ob.iNo) Then clsWallInfor.clsWallSpans(iSpanNo).clsLevelSteel.Add(ob.iNo, ob)
        Next

        alist = Nothing
        BeChanged = Nothing
    End Sub

    ''' <summary>
    ''' Shows bar clsOb in "L" row iNo (1 to 3): it loads the row control's steel data and nine
    ''' lengths and fills the text boxes and the number label, then redraws the control; any other
    ''' iNo does nothing.
    ''' </summary>
    Private Sub ShowLevelCtlSteelL(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)

        Select Case iNo
            Case 1
                ctlSteelLevelL1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLevelL1.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                ctlSteelLevelL1.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                ctlSteelLevelL1.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                ctlSteelLevelL1.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                ctlSteelLevelL1.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                ctlSteelLevelL1.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                ctlSteelLevelL1.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                ctlSteelLevelL1.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                ctlSteelLevelL1.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                ' The specification text is built only when hook count, grade, diameter and
                ' spacing are all positive, e.g. hook 2, diameter 18, spacing 200 gives "2" +
                ' grade text + "18-200". A bar saved with spacing 0 shows an empty box even though
                ' SetLevelSteel gave it positive defaults.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtSteelLevelL1.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteelLevelL1.Text = ""
                End If
                ' A bound of 0 or less is shown as an empty box, matching SetLevelSteel, which
                ' reads an empty box as 0.
                txtBoundLevelL1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCodeL1.Hide()
                labLevelL1.Text = "No=" & CStr(clsOb.iNo)
                ctlSteelLevelL1.Refresh()

            Case 2
                ctlSteelLevelL2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLevelL2.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                ctlSteelLevelL2.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                ctlSteelLevelL2.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                ctlSteelLevelL2.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                ctlSteelLevelL2.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                ctlSteelLevelL2.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                ctlSteelLevelL2.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                ctlSteelLevelL2.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                ctlSteelLevelL2.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtSteelLevelL2.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteelLevelL2.Text = ""
                End If
                txtBoundLevelL2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCodeL2.Hide()
                labLevelL2.Text = "No=" & CStr(clsOb.iNo)
                ctlSteelLevelL2.Refresh()


            Case 3
                ctlSteelLevelL3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLevelL3.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                ctlSteelLevelL3.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                ctlSteelLevelL3.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                ctlSteelLevelL3.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                ctlSteelLevelL3.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                ctlSteelLevelL3.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                ctlSteelLevelL3.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                ctlSteelLevelL3.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                ctlSteelLevelL3.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtSteelLevelL3.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteelLevelL3.Text = ""
                End If
                txtBoundLevelL3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLevelCodeL3.Hide()
                labLevelL3.Text = "No=" & CStr(clsOb.iNo)
                ctlSteelLevelL3.Refresh()

        End Select

    End Sub


End Class
