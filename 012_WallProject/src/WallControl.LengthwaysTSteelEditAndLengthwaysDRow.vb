' Edits the upper vertical bars of a wall opening (the T row) and fills the three display slots of
' the D row. The three T slot controls find their bar through their Tag (1 to 3) plus the offset
' of the vsbarLengthwaysT scroll bar. A CurSelSpanID of zero or less means all spans, so an edit
' or delete is applied to every span in clsWallInfor.clsWallSpans. Each span's clsLengwaysSteelT
' collection is keyed by the bar's iNo, and DelLengthwaysSteelT renumbers it after a removal.
' Changes set byeChange to 1, and errors inside the Try blocks are swallowed so the UI stays
' usable.
Imports SteelProject
Imports System.Math
Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

#Region "重新编写纵筋计算"
    ''' <summary>
    ''' Runs when the user finishes editing the segment lengths in one of the three T slot controls,
    ''' and copies that control's L1 to L9 values back into the stored bar data.
    ''' </summary>
    Private Sub ctlSteelLengthwaysT_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelLengthwaysT1.LDataEditEnd, ctlSteelLengthwaysT2.LDataEditEnd, ctlSteelLengthwaysT3.LDataEditEnd
        Dim clsWsp As cls_WallSpan
        Dim clsSteelType, clsSteelType1 As cls_SteelType
        Dim ctlSteel As SteelProject.SteelControl
        Dim Ws As ArrayList
        Try
            ' The change flag is raised before any work, so it stays set even if a later step
            ' throws and the Catch swallows it.
            byeChange = 1
            ctlSteel = CType(Sender, SteelProject.SteelControl)

            ' In all-spans mode the slot is resolved through the shared list of equal bar types
            ' and the slot's CurShowLengthwaysTID, not through the scroll offset.
            If CurSelSpanID <= 0 Then '全选
                Ws = clsWallInfor.ArrLengthwaysSteelTEqual
                If CType(ctlSteel.Tag, Integer) = 1 Then
                    clsSteelType = FindSteelLevel(Ws, CurShowLengthwaysTID1)
                End If
                If CType(ctlSteel.Tag, Integer) = 2 Then
                    clsSteelType = FindSteelLevel(Ws, CurShowLengthwaysTID2)
                End If
                If CType(ctlSteel.Tag, Integer) = 3 Then
                    clsSteelType = FindSteelLevel(Ws, CurShowLengthwaysTID3)
                End If
                ' If Tag is not 1, 2 or 3, or no level is found, clsSteelType stays Nothing and
                ' nothing is copied.
                If clsSteelType IsNot Nothing Then
                    With clsSteelType
                        ' Every span is visited, so one length edit updates every bar in the wall
                        ' that blnCompSteelTypeEqual reports as the same type as the shown one.
                        For Each iSpanKey As Object In clsWallInfor.clsWallSpans.Keys
                            clsWsp = CType(clsWallInfor.clsWallSpans.Item(iSpanKey), cls_WallSpan)
                            '遍历洞口上端竖直筋
                            For Each iSteelKey As Object In clsWsp.clsLengwaysSteelT.Keys
                                clsSteelType1 = CType(clsWsp.clsLengwaysSteelT.Item(iSteelKey), cls_SteelType)
                                If .blnCompSteelTypeEqual(clsSteelType1) And clsSteelType1.iNo = clsSteelType1.iNo Then
                                    clsSteelType1.lLs.Item("L1") = ctlSteel.CSteel.lLs.Item("L1")
                                    clsSteelType1.lLs.Item("L2") = ctlSteel.CSteel.lLs.Item("L2")
                                    clsSteelType1.lLs.Item("L3") = ctlSteel.CSteel.lLs.Item("L3")
                                    clsSteelType1.lLs.Item("L4") = ctlSteel.CSteel.lLs.Item("L4")
                                    clsSteelType1.lLs.Item("L5") = ctlSteel.CSteel.lLs.Item("L5")
                                    clsSteelType1.lLs.Item("L6") = ctlSteel.CSteel.lLs.Item("L6")
                                    clsSteelType1.lLs.Item("L7") = ctlSteel.CSteel.lLs.Item("L7")
                                    clsSteelType1.lLs.Item("L8") = ctlSteel.CSteel.lLs.Item("L8")
                                    clsSteelType1.lLs.Item("L9") = ctlSteel.CSteel.lLs.Item("L9")
                                End If
                            Next
                        Next
                    End With
                End If
            Else
                ' The key is the slot Tag plus the scroll value minus one: Tag 2 with the scroll
                ' bar at 3 targets bar number 4. A missing key is skipped silently.
                If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLengwaysSteelT.Contains(CType(ctlSteel.Tag, Integer) + vsbarLengthwaysT.Value - 1) Then
                    With CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLengwaysSteelT.Item(CType(ctlSteel.Tag, Integer) + vsbarLengthwaysT.Value - 1)
                        .lLs("L1") = ctlSteel.CSteel.lLs.Item("L1")
                        .lLs("L2") = ctlSteel.CSteel.lLs.Item("L2")
                        .lLs("L3") = ctlSteel.CSteel.lLs.Item("L3")
                        .lLs("L4") = ctlSteel.CSteel.lLs.Item("L4")
                        .lLs("L5") = ctlSteel.CSteel.lLs.Item("L5")
                        .lLs("L6") = ctlSteel.CSteel.lLs.Item("L6")
                        .lLs("L7") = ctlSteel.CSteel.lLs.Item("L7")
                        .lLs("L8") = ctlSteel.CSteel.lLs.Item("L8")
                        .lLs("L9") = ctlSteel.CSteel.lLs.Item("L9")
                    End With
                End If
            End If
            ' Focus goes back to the spec text box of the same slot so typing can continue there.
            Select Case ctlSteel.Tag
                Case 1
                    Call Me.txtSteellengthwaysT1.Focus()
                Case 2
                    Call Me.txtSteellengthwaysT2.Focus()
                Case 3
                    Call Me.txtSteellengthwaysT3.Focus()
            End Select
        Catch ex As Exception : End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a T slot deletes the bar shown in it after a Yes/No confirmation.
    ''' </summary>
    Private Sub ctlSteelLengthwaysT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelLengthwaysT1.DoubleClick, ctlSteelLengthwaysT2.DoubleClick, ctlSteelLengthwaysT3.DoubleClick
        Dim ctlSteel As SteelProject.SteelControl = CType(sender, SteelProject.SteelControl)
        Dim clsWsp As cls_WallSpan
        Dim iSpanKey As Object
        Try
            If MsgBox("你确定需要删除该洞口上端竖直筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub
            ' In all-spans mode the same bar number, again Tag plus scroll value minus one, is
            ' deleted from every span, using each span's own iSpanNo as the key.
            If CurSelSpanID <= 0 Then '全选
                For Each iSpanKey In clsWallInfor.clsWallSpans.Keys
                    clsWsp = CType(clsWallInfor.clsWallSpans.Item(iSpanKey), cls_WallSpan)
                    Me.DelLengthwaysSteelT(clsWsp.iSpanNo, CType(ctlSteel.Tag, Integer) + vsbarLengthwaysT.Value - 1)
                Next
            Else
                Me.DelLengthwaysSteelT(CurSelSpanID, CType(ctlSteel.Tag, Integer) + vsbarLengthwaysT.Value - 1)
            End If
            ' Reloads the dialog for the current selection so the slots show the renumbered bars.
            Me.SetSpanDataToDlg(CurSelSpanID)
            byeChange = 1
        Catch ex As Exception : End Try
    End Sub

    ''' <summary>
    ''' Builds a new T bar for span iSpanNo from the text boxes of slot iNo (1 to 3) and stores it
    ''' under a freshly allocated number. The slot number is not the bar number.
    ''' </summary>
    Private Sub SetLengthwaysSteelT(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Dim clsSteelTp As cls_SteelType
        Dim iG, iDj, iHook, iBound As Integer
        Dim dDia As Single = 0
        Dim bound As Long = 0
        Try
            clsSteelTp = New cls_SteelType
            ' GetSteelGsDjZjDis parses the spec text into hook count, grade, diameter and spacing.
            ' An empty bound box gives 0, and non-numeric text makes CLng throw, so nothing is
            ' added.
            Select Case iNo
                Case 1
                    Me.GetSteelGsDjZjDis(Me.txtSteellengthwaysT1.Text.Trim(), iHook, iG, dDia, iDj)
                    If Me.txtBoundLengthwaysT1.Text.Trim.Length <= 0 Then
                        bound = 0
                    Else
                        bound = CLng(Me.txtBoundLengthwaysT1.Text.Trim)
                    End If
                Case 2
                    Me.GetSteelGsDjZjDis(Me.txtSteellengthwaysT2.Text.Trim(), iHook, iG, dDia, iDj)
                    If Me.txtBoundLengthwaysT2.Text.Trim.Length <= 0 Then
                        bound = 0
                    Else
                        bound = CLng(Me.txtBoundLengthwaysT2.Text.Trim)
                    End If
                Case 3
                    Me.GetSteelGsDjZjDis(Me.txtSteellengthwaysT3.Text.Trim(), iHook, iG, dDia, iDj)
                    If Me.txtBoundLengthwaysT3.Text.Trim.Length <= 0 Then
                        bound = 0
                    Else
                        bound = CLng(Me.txtBoundLengthwaysT3.Text.Trim)
                    End If
            End Select
            With clsSteelTp
                ' The new number comes from GetSteelNewNo over this span's existing bars, and it
                ' becomes both .iNo and the collection key.
                .iNo = Me.GetSteelNewNo(CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT)
                .sSteelCode = sCode
                ' Unparsed or non-positive values fall back to defaults: hook count 1, grade 1,
                ' diameter 18. The spacing is kept as parsed.
                .iHookNum = CInt(IIf(iHook <= 0, 1, iHook))
                .iGrade = CInt(IIf(iG <= 0, 1, iG))
                .sngDiameter = CSng(IIf(dDia <= 0, 18, dDia))
                .iSteelDis = iDj
                .iBoundType = 1
                .lngBound = bound
            End With
            ' Any entry already under that key is removed first, so Add cannot fail on a duplicate
            ' key.
            If CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(clsSteelTp.iNo) Then
                CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Remove(clsSteelTp.iNo)
            End If
            CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Add(clsSteelTp.iNo, clsSteelTp)
            clsSteelTp = Nothing
        Catch ex As Exception : End Try
    End Sub
#Region "Function"

    ''' <summary>
    ''' Removes bar iNo from the span and shifts every higher-numbered bar down by one, so the keys
    ''' stay equal to iNo. For example, with keys 1 to 4 and iNo 2, bars 3 and 4 become 2 and 3,
    ''' keys 2 to 4 are removed, and the shifted bars are added back under 2 and 3. It has no Try,
    ''' so exceptions reach the caller's Catch.
    ''' </summary>
    Private Sub DelLengthwaysSteelT(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        Dim clsExgOb As cls_SteelType
        Dim ArrSteel As New ArrayList
        Dim newTemp As Integer
        ' Only the objects' iNo is changed while enumerating; the keys are left alone, so the
        ' enumeration stays valid.
        For Each iKey As Object In CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Keys
            clsExgOb = CType(CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Item(iKey), cls_SteelType)
            If clsExgOb.iNo > iNo Then
                clsExgOb.iNo -= 1
                ArrSteel.Add(clsExgOb)
            End If
        Next
        ' Keys to remove are gathered first and removed in a second loop, because removing from
        ' the collection while enumerating its Keys would throw.
        Dim arrTemp As New ArrayList
        For Each iKey As Object In CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Keys
            newTemp = CInt(iKey)
            If newTemp >= iNo Then
                arrTemp.Add(iKey)
            End If
        Next
        For Each iTemp As Integer In arrTemp
            If CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(iTemp) Then
                CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Remove(iTemp)
            End If
        Next
        ' The shifted bars are re-added under their new numbers. The Contains check prevents a
        ' duplicate-key error if an entry below the deleted number already uses that key.
        For Each clsExgOb In ArrSteel
            If CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(clsExgOb.iNo) = False Then
                CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Add(clsExgOb.iNo, clsExgOb)
            End If
        Next
        ArrSteel = Nothing
        arrTemp = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Shows bar clsOb in D slot iNo (1 to 3): it loads the drawing control, copies the nine
    ''' segment lengths, and rebuilds the spec text, bound and number label. Any other iNo does
    ''' nothing.
    ''' </summary>
    Private Sub ShowLengthwaysctlSteelD(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)

        Select Case iNo
            Case 1
                ' SetSteelInfoData receives the bar code, the literal 2, and the hook, grade and
                ' diameter. The lengths are copied afterwards, so they overwrite whatever that
                ' call set.
                ctlSteelLengthwaysD1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                ctlSteelLengthwaysD1.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                ' The spec text is rebuilt only when hook count, grade, spacing and diameter are
                ' all positive. For example, 2 hooks, grade string G, diameter 18 and spacing 200
                ' give "2G18-200"; otherwise the box is cleared.
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtSteellengthwaysD1.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteellengthwaysD1.Text = ""
                End If
                ' A bound of zero or less is shown as an empty box, matching SetLengthwaysSteelT,
                ' which reads an empty box back as 0.
                txtBoundLengthwaysD1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD1.Hide()
                ' The code box is hidden, and the label shows the bar's stored number rather than
                ' the slot index.
                labLengthwaysD1.Text = "No=" & clsOb.iNo
                ctlSteelLengthwaysD1.Refresh()
            Case 2
                ctlSteelLengthwaysD2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                ctlSteelLengthwaysD2.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtSteellengthwaysD2.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteellengthwaysD2.Text = ""
                End If
                ' A bound of zero or less shows as blank, the same rule as slot 1.
                txtBoundLengthwaysD2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD2.Hide()
                labLengthwaysD2.Text = "No=" & clsOb.iNo
                ctlSteelLengthwaysD2.Refresh()

            Case 3
                ctlSteelLengthwaysD3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L1") = clsOb.lLs.Item("L1")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L2") = clsOb.lLs.Item("L2")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L3") = clsOb.lLs.Item("L3")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L4") = clsOb.lLs.Item("L4")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L5") = clsOb.lLs.Item("L5")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L6") = clsOb.lLs.Item("L6")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L7") = clsOb.lLs.Item("L7")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L8") = clsOb.lLs.Item("L8")
                ctlSteelLengthwaysD3.CSteel.lLs.Item("L9") = clsOb.lLs.Item("L9")
                If clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0 Then
                    txtSteellengthwaysD3.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteellengthwaysD3.Text = ""
                End If
                ' A bound of zero or less shows as blank here too, and Refresh below redraws the
                ' control with the copied lengths.
                txtBoundLengthwaysD3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                txtLengthwaysCodeD3.Hide()
                labLengthwaysD3.Text = "No=" & clsOb.iNo
                ctlSteelLengthwaysD3.Refresh()
        End Select
    End Sub
#End Region
End Class
