' Manages the right-end horizontal bar rows of the wall editor, where three SteelControl rows and
' their spec/bound text boxes are a scrolling window onto a span's clsLevelSteelR collection,
' keyed by bar number. A row's key is its Tag plus vsbarLevelR.Value minus 1; when CurSelSpanID is
' 0 or less, no single span is targeted and edits or deletions are applied across every span in
' clsWallInfor.clsWallSpans. Shape-length edits are copied into the stored bars, a double-click
' deletes a bar and closes the numbering gap through DelLevelSteelR before SetSpanDataToDlg
' reloads the dialog, and SetLevelSteelR builds a new bar from a row's text boxes. Edits and
' deletions set byeChange to 1; ShowLengthwaysctlSteel separately pushes one bar into one of three
' lengthways display rows.
Imports SteelProject
Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows 窗体设计器生成的代码 "
#End Region


#Region "右侧钢筋表格的双击水平筋右端编辑响应事件"
    ''' <summary>
    ''' Raised when a right-end row finishes editing its shape lengths; copies L1 to L9 from the
    ''' row's control into the stored bar or bars, and swallows any exception so a failed edit
    ''' leaves the model partly or wholly unchanged.
    ''' </summary>
    Private Sub ctlSteelLevelR_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelLevelR1.LDataEditEnd, ctlSteelLevelR2.LDataEditEnd, ctlSteelLevelR3.LDataEditEnd
        Try

            ' Set first, so the data is marked changed even if a later step throws into the empty
            ' Catch.
            byeChange = 1
            Dim ctlContorSender As SteelProject.SteelControl
            ctlContorSender = CType(Sender, SteelProject.SteelControl) '水平筋控件
            ' All-spans mode: the row shows a representative from the list of equal bars, so the
            ' edit must reach every matching bar in every span.
            If CurSelSpanID <= 0 Then
                Dim nArrListLevelSteelR As ArrayList = clsWallInfor.ArrListGetLevelSteelREqual
                Dim KeyOb As Object
                Dim KeySteelOb As Object
                Dim clsWallSpanOb As cls_WallSpan
                Dim clsLevelSteelROb As cls_SteelType
                Dim clsSteelEq As cls_SteelType
                ' Tag 1 to 3 picks which shown bar ID to look up; any other Tag leaves clsSteelEq
                ' as Nothing and nothing is updated.
                If CInt(ctlContorSender.Tag) = 1 Then clsSteelEq = FindSteelLevel(nArrListLevelSteelR, CurShowLevelRID1)
                If CInt(ctlContorSender.Tag) = 2 Then clsSteelEq = FindSteelLevel(nArrListLevelSteelR, CurShowLevelRID2)
                If CInt(ctlContorSender.Tag) = 3 Then clsSteelEq = FindSteelLevel(nArrListLevelSteelR, CurShowLevelRID3)
                If Not clsSteelEq Is Nothing Then
                    With clsSteelEq
                        For Each KeyOb In clsWallInfor.clsWallSpans.Keys
                            clsWallSpanOb = CType(clsWallInfor.clsWallSpans(KeyOb), cls_WallSpan)
                            For Each KeySteelOb In clsWallSpanOb.clsLevelSteelR.Keys
                                clsLevelSteelROb = CType(clsWallSpanOb.clsLevelSteelR.Item(KeySteelOb), cls_SteelType)
                                ' A bar is changed only if it is type-equal to the representative
                                ' and has the same iNo, so a same-numbered bar of a different type
                                ' in another span keeps its lengths.
                                If .blnCompSteelTypeEqual(clsLevelSteelROb) And (clsLevelSteelROb.iNo = clsSteelEq.iNo) Then
                                    clsLevelSteelROb.lLs("L1") = ctlContorSender.CSteel.lLs("L1")
                                    clsLevelSteelROb.lLs("L2") = ctlContorSender.CSteel.lLs("L2")
                                    clsLevelSteelROb.lLs("L3") = ctlContorSender.CSteel.lLs("L3")
                                    clsLevelSteelROb.lLs("L4") = ctlContorSender.CSteel.lLs("L4")
                                    clsLevelSteelROb.lLs("L5") = ctlContorSender.CSteel.lLs("L5")
                                    clsLevelSteelROb.lLs("L6") = ctlContorSender.CSteel.lLs("L6")
                                    clsLevelSteelROb.lLs("L7") = ctlContorSender.CSteel.lLs("L7")
                                    clsLevelSteelROb.lLs("L8") = ctlContorSender.CSteel.lLs("L8")
                                    clsLevelSteelROb.lLs("L9") = ctlContorSender.CSteel.lLs("L9")
                                End If
                            Next
                        Next
                    End With
                End If
            Else
                ' Single-span mode: e.g. Tag 2 with the scroll bar at 3 gives key 4; a key missing
                ' from the collection is skipped silently.
                If CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLevelSteelR.Contains(CInt(ctlContorSender.Tag) + vsbarLevelR.Value - 1) Then
                    With CType(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).clsLevelSteelR.Item(CInt(ctlContorSender.Tag) + vsbarLevelR.Value - 1)
                        .lLs("L1") = ctlContorSender.CSteel.lLs("L1")
                        .lLs("L2") = ctlContorSender.CSteel.lLs("L2")
                        .lLs("L3") = ctlContorSender.CSteel.lLs("L3")
                        .lLs("L4") = ctlContorSender.CSteel.lLs("L4")
                        .lLs("L5") = ctlContorSender.CSteel.lLs("L5")
                        .lLs("L6") = ctlContorSender.CSteel.lLs("L6")
                        .lLs("L7") = ctlContorSender.CSteel.lLs("L7")
                        .lLs("L8") = ctlContorSender.CSteel.lLs("L8")
                        .lLs("L9") = ctlContorSender.CSteel.lLs("L9")
                    End With
                End If
            End If
            ' Returns focus to the spec text box of the row that was edited.
            Select Case ctlContorSender.Tag
                Case 1
                    txtSteelLevelR1.Focus()
                Case 2
                    txtSteelLevelR2.Focus()
                Case 3
                    txtSteelLevelR3.Focus()
            End Select
        Catch ee As Exception

        End Try
    End Sub

#End Region

#Region "右侧钢筋表格的双击水平筋右端编辑响应事件 删除右端水平筋"
    ''' <summary>
    ''' Double-clicking a right-end row asks for confirmation, then deletes the bar at that row's
    ''' key and renumbers the rest.
    ''' </summary>
    Private Sub ctlSteelLevelR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelLevelR1.DoubleClick, ctlSteelLevelR2.DoubleClick, ctlSteelLevelR3.DoubleClick
        Dim ctlContorSender As SteelProject.SteelControl = CType(sender, SteelProject.SteelControl)
        Try
            ' Answering No leaves the data and byeChange untouched.
            If MsgBox("你确定需要删除该洞口右端水平筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub
            If CurSelSpanID <= 0 Then
                Dim clsWallSpanOb As cls_WallSpan
                Dim KeyOb As Object
                ' Unlike the edit handler, deletion here is by position: each span loses whatever
                ' bar sits at the same key, whether or not it matches the shown bar.
                For Each KeyOb In clsWallInfor.clsWallSpans.Keys
                    clsWallSpanOb = CType(clsWallInfor.clsWallSpans(KeyOb), cls_WallSpan)
                    DelLevelSteelR(clsWallSpanOb.iSpanNo, CInt(ctlContorSender.Tag) + vsbarLevelR.Value - 1)
                Next
            Else
                DelLevelSteelR(CurSelSpanID, CInt(ctlContorSender.Tag) + vsbarLevelR.Value - 1) 'tag 为所显示的行数
            End If
            ' Reloads the dialog from the model so the rows reflect the renumbered bars.
            SetSpanDataToDlg(CurSelSpanID)
            byeChange = 1
        Catch ee As Exception
        End Try
    End Sub
#End Region

#Region "设置某跨水平钢筋的右端"
    ''' <summary>
    ''' Builds a new right-end bar for span iSpanNo from text-box row iNo (1 to 3), tags it with
    ''' sCode, and adds it under the next free number from GetSteelNewNo.
    ''' </summary>
    Private Sub SetLevelSteelR(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Try
            Dim clsOb As New cls_SteelType
            Dim iHookNum As Integer
            Dim iGrade As Integer
            Dim sngDiameter As Single
            Dim lngBound As Long = 0
            Dim iTempsteelDis As Int32
            ' An iNo outside 1 to 3 leaves every parsed value at zero, so the bar is still added
            ' with the defaults below and a bound of 0.
            Select Case iNo
                Case 1
                    ' The parsed spacing is stored on the bar as iSteelDis.
                    GetSteelGsDjZjDis(txtSteelLevelR1.Text.Trim, iHookNum, iGrade, sngDiameter, iTempsteelDis)
                    If txtBoundLevelR1.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' CLng throws on non-numeric text; the Catch then ends the method before
                        ' anything is added.
                        lngBound = CLng(txtBoundLevelR1.Text.Trim)
                    End If
                Case 2
                    GetSteelGsDjZjDis(txtSteelLevelR2.Text.Trim, iHookNum, iGrade, sngDiameter, iTempsteelDis)
                    If txtBoundLevelR2.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtBoundLevelR2.Text.Trim)
                    End If
                Case 3
                    GetSteelGsDjZjDis(txtSteelLevelR3.Text.Trim, iHookNum, iGrade, sngDiameter, iTempsteelDis)
                    If txtBoundLevelR3.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtBoundLevelR3.Text.Trim)
                    End If
            End Select

            ' The new number is both the bar's iNo and its collection key, which DelLevelSteelR
            ' relies on when renumbering.
            clsOb.iNo = GetSteelNewNo(CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR)
            clsOb.sSteelCode = sCode
            ' Non-positive parsed values fall back to hook count 1, grade 1 and diameter 18.
            clsOb.iHookNum = IIf(iHookNum <= 0, 1, iHookNum)
            clsOb.iGrade = IIf(iGrade <= 0, 1, iGrade)
            clsOb.sngDiameter = IIf(sngDiameter <= 0, 18, sngDiameter)
            clsOb.iSteelDis = iTempsteelDis
            ' Every bar created here gets boundary type 5 regardless of row.
            clsOb.iBoundType = 5
            clsOb.lngBound = lngBound
            ' Removing any entry under the same key first keeps Add from throwing on a duplicate.
            If CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Contains(clsOb.iNo) Then _
            CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Remove(clsOb.iNo)
            CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Add(clsOb.iNo, clsOb)
            clsOb = Nothing
        Catch ee As Exception
        End Try
    End Sub
#End Region

#Region "删除某跨水平筋右端"
    ''' <summary>
    ''' Removes bar iNo from a span's right-end collection and shifts every higher bar down by one,
    ''' e.g. keys 1,2,3,4 with iNo 2 become 1,2,3, the old 3 and 4 now numbered 2 and 3. No
    ''' exception handling here; errors reach the caller.
    ''' </summary>
    Private Sub DelLevelSteelR(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        Dim KeyOb As Object
        Dim clsArrNew As New ArrayList
        ' First pass lowers iNo on each bar above the deleted one, changing the objects in place,
        ' and remembers them for re-adding.
        For Each KeyOb In CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Keys
            Dim clsOb As cls_SteelType = CType(CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Item(KeyOb), cls_SteelType)
            If clsOb.iNo > iNo Then
                clsOb.iNo = clsOb.iNo - 1
                clsArrNew.Add(clsOb)
            End If
        Next
        Dim nKeyOb As Integer
        Dim ArrListKey As New ArrayList
        ' Keys are gathered into a list before removing because changing the collection while
        ' enumerating its Keys would throw.
        For Each KeyOb In CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Keys
            If CInt(KeyOb) >= iNo Then ArrListKey.Add(KeyOb)
        Next
        For Each nKeyOb In ArrListKey
            If CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Contains(nKeyOb) Then _
            CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Remove(nKeyOb)
        Next
        '添加新集合中的元素
        For Each clsOb As cls_SteelType In clsArrNew
            If Not CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Contains(clsOb.iNo) Then
                CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLevelSteelR.Add(clsOb.iNo, clsOb)
            End If
        Next
        clsArrNew = Nothing
        ArrListKey = Nothing
    End Sub
#End Region

#Region "显示水平筋的右端实体钢筋"
    ''' <summary>
    ''' Shows bar clsOb in lengthways display row iNo (1 to 3): copies its type and nine lengths
    ''' into the row's control, fills the spec and bound text boxes and the number label, then
    ''' repaints; any other iNo does nothing.
    ''' </summary>
    Private Sub ShowLengthwaysctlSteel(ByVal clsOb As cls_SteelType, ByVal iNo As Integer)
        Select Case iNo
            Case 1
                ' The constant 2 is passed as SetSteelInfoData's second argument for all three
                ' rows.
                Me.ctlSteelLengthways1.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLengthways1.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlSteelLengthways1.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlSteelLengthways1.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlSteelLengthways1.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlSteelLengthways1.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlSteelLengthways1.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlSteelLengthways1.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlSteelLengthways1.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlSteelLengthways1.CSteel.lLs("L9") = clsOb.lLs("L9")
                ' The spec text is built only when hook count, grade, spacing and diameter are all
                ' positive, e.g. hook 2, diameter 12, spacing 200 gives "2", the grade string,
                ' then "12-200"; otherwise the box is cleared.
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtSteellengthways1.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteellengthways1.Text = ""
                End If
                ' A bound of 0 or less shows as an empty box rather than "0".
                txtBoundLengthways1.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                ' The code text box is hidden here; nothing in this method shows it again.
                Me.txtLengthwaysCode1.Hide()
                ' The label shows the bar's stored number, e.g. "No=3".
                Me.labLengthways1.Text = "No=" & clsOb.iNo
                ctlSteelLengthways1.Refresh()
            Case 2
                Me.ctlSteelLengthways2.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLengthways2.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlSteelLengthways2.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlSteelLengthways2.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlSteelLengthways2.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlSteelLengthways2.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlSteelLengthways2.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlSteelLengthways2.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlSteelLengthways2.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlSteelLengthways2.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtSteellengthways2.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteellengthways2.Text = ""
                End If
                txtBoundLengthways2.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                Me.txtLengthwaysCode2.Hide()
                Me.labLengthways2.Text = "No=" & clsOb.iNo
                ctlSteelLengthways2.Refresh()
            Case 3
                Me.ctlSteelLengthways3.CSteel.SetSteelInfoData(clsOb.sSteelCode, 2, clsOb.iHookNum, clsOb.iGrade, clsOb.sngDiameter)
                ctlSteelLengthways3.CSteel.lLs("L1") = clsOb.lLs("L1")
                ctlSteelLengthways3.CSteel.lLs("L2") = clsOb.lLs("L2")
                ctlSteelLengthways3.CSteel.lLs("L3") = clsOb.lLs("L3")
                ctlSteelLengthways3.CSteel.lLs("L4") = clsOb.lLs("L4")
                ctlSteelLengthways3.CSteel.lLs("L5") = clsOb.lLs("L5")
                ctlSteelLengthways3.CSteel.lLs("L6") = clsOb.lLs("L6")
                ctlSteelLengthways3.CSteel.lLs("L7") = clsOb.lLs("L7")
                ctlSteelLengthways3.CSteel.lLs("L8") = clsOb.lLs("L8")
                ctlSteelLengthways3.CSteel.lLs("L9") = clsOb.lLs("L9")
                If (clsOb.iHookNum > 0 And clsOb.iGrade > 0 And clsOb.iSteelDis > 0 And clsOb.sngDiameter > 0) Then
                    txtSteellengthways3.Text = clsOb.iHookNum & clsWallInfor.GetGradeString(clsOb.iGrade) & clsOb.sngDiameter & "-" & clsOb.iSteelDis
                Else
                    txtSteellengthways3.Text = ""
                End If
                txtBoundLengthways3.Text = IIf(clsOb.lngBound <= 0, "", clsOb.lngBound)
                Me.txtLengthwaysCode3.Hide()
                Me.labLengthways3.Text = "No=" & clsOb.iNo
                ctlSteelLengthways3.Refresh()
        End Select
    End Sub
#End Region

End Class
