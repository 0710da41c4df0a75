' Edits a column's stirrups in two side-by-side slots, HkSteelControl1 and HkSteelControl2, which
' show a pair of stirrups picked by HookVBar: page BarNum puts list index BarNum*2-2 in slot 1 and
' BarNum*2-1 in slot 2. A span ID above zero makes each operation act on that span's clsHook list
' only. Zero or below acts on every span, with clsColumInfor.ArrHookEqual as the merged list on
' display and each span's own entries matched to it by comparison methods. Entering a code and
' deleting both redisplay through SetHookVBar followed by SetHookInFor. SetHookInFor sets
' CurShowHookID1 and CurShowHookID2 to -1 for empty slots, and the edit and delete handlers check
' those IDs before acting.
Imports SteelProject
Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl
    '定义要控制的对象
    '定义箍筋
    '箍筋库


#Region "箍筋steelControl"
    '当按下delete时删除该钢筋
    Private Sub HkSteelControl2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HkSteelControl2.KeyDown
        ' Delete on slot 2 removes a stirrup only when the slot holds one: it needs a non-blank
        ' code and an ID that is not the -1 that SetHookInFor gives empty slots.
        If e.KeyCode = Keys.Delete Then
            byeChange = 1
            If Len(Trim(HkSteelControl2.CSteel.SteelsCode)) > 0 And CurShowHookID2 >= 0 Then RemoveHook(CurShowHookID2)
        End If
    End Sub
    ''' <summary>
    ''' Handles the text typed under a slot. A number is taken as a count for a stirrup already in
    ''' the slot. Any non-blank text typed into an empty slot is taken as a library code and creates
    ''' a new stirrup. CurSpan above zero limits the change to that span, while zero or below
    ''' applies it to every span.
    ''' </summary>
    Private Sub SetHookSteelControl(ByRef SteelControl As SteelProject.SteelControl, ByVal CurSpan As Integer, _
                                        ByVal CurSteelID As Integer, ByVal SteelNumOrCode As String, _
                                        ByRef clsHookType As cls_SteelHookType)
        Dim clsHookTypeNew As cls_SteelHookType
        Dim Key As Object, KeySpan As Object
        byeChange = 1
        ' The count branch needs a code already shown. A number typed into an empty slot falls
        ' through to the code branch below, and GetHookCode must then find it in the library.
        If IsNumeric(Trim(SteelNumOrCode)) And Len(Trim(SteelControl.CSteel.SteelsCode)) > 0 Then
            '必须有钢筋码才输入根数
            '输入的是根数
            If CurSpan > 0 Then
                ' An index past the end of the span's list is ignored, so nothing changes.
                If CType(clsColumInfor.clsColumSpans(CurSpan), cls_ColumSpan).clsHook.Count >= CurSteelID + 1 Then

                    '修改根数
                    DirectCast(CType(clsColumInfor.clsColumSpans(CurSpan), cls_ColumSpan).clsHook(CurSteelID), cls_SteelHookType).iHookNum = Trim(SteelNumOrCode)

                End If
            Else
                ' In the all-spans view each span gets the new count on the first stirrup whose
                ' type matches clsHookType by blnCompSteelTypeEqual.
                For Each KeySpan In clsColumInfor.clsColumSpans.Keys
                    For Key = 0 To CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook.Count - 1
                        '每一跨
                        If DirectCast(CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook(Key), cls_SteelHookType).blnCompSteelTypeEqual(clsHookType) Then

                            '修改根数
                            DirectCast(CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook(Key), cls_SteelHookType).iHookNum = Trim(SteelNumOrCode)
                            ' This leaves only the inner loop, so the outer loop still visits
                            ' every span and at most one stirrup per span is changed.
                            Exit For

                        End If
                    Next
                Next
            End If

        Else
            ' Non-numeric text over a slot that already shows a code changes no data, but the
            ' redisplay below still runs.
            If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 And Len(Trim(SteelNumOrCode)) > 0 Then
                ' The code taken from the input must exist in the steel library; otherwise only
                ' the error box appears and nothing is added.
                If CForebearClass.CSteelLib.CLTInfos.Contains(GetHookCode(SteelNumOrCode)) Then
                    '检查钢筋编号的正确性
                    If CurSpan > 0 Then
                        ' Diameter, spacings and grade of a new stirrup are not typed in: they are
                        ' copied from the span's current stirrup defaults.
                        clsHookTypeNew = New cls_SteelHookType
                        clsHookTypeNew.iHookNum = GetHookNum(SteelNumOrCode)
                        clsHookTypeNew.sngDiameter = CType(clsColumInfor.clsColumSpans(CurSpan), cls_ColumSpan).sngHookDiameter
                        clsHookTypeNew.iDis = CType(clsColumInfor.clsColumSpans(CurSpan), cls_ColumSpan).lHookDis

                        clsHookTypeNew.iJMDis = CType(clsColumInfor.clsColumSpans(CurSpan), cls_ColumSpan).lHookJMDis
                        clsHookTypeNew.sSteelCode = GetHookCode(SteelNumOrCode)

                        clsHookTypeNew.iGrade = CType(clsColumInfor.clsColumSpans(CurSpan), cls_ColumSpan).iHookGrade

                        ' iTextNum is the number of editable text fields the slot control reports
                        ' for this code.
                        clsHookTypeNew.iTextNum = SteelControl.GetEditTxtCount(clsHookTypeNew.sSteelCode)

                        CType(clsColumInfor.clsColumSpans(CurSpan), cls_ColumSpan).SetHookSteel(clsHookTypeNew)
                    Else
                        For Each KeySpan In clsColumInfor.clsColumSpans.Keys
                            ' A fresh object is built for each span, so spans never share one
                            ' stirrup instance and each copy takes that span's own defaults.
                            clsHookTypeNew = New cls_SteelHookType

                            clsHookTypeNew.iHookNum = GetHookNum(SteelNumOrCode)

                            clsHookTypeNew.sngDiameter = CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).sngHookDiameter
                            clsHookTypeNew.iDis = CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).lHookDis

                            clsHookTypeNew.iJMDis = CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).lHookJMDis
                            clsHookTypeNew.sSteelCode = GetHookCode(SteelNumOrCode)

                            clsHookTypeNew.iGrade = CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).iHookGrade

                            clsHookTypeNew.iTextNum = SteelControl.GetEditTxtCount(clsHookTypeNew.sSteelCode)

                            CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).SetHookSteel(clsHookTypeNew)
                            clsHookTypeNew = Nothing
                        Next
                    End If


                Else
                    ' Rejected codes leave the data untouched.
                    MsgBox("输入的钢筋编号错误", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                End If
            End If
            ' SetHookVBar must run first because it clamps HookVBar.Value, which SetHookInFor then
            ' reads as the page to show.
            Me.SetHookVBar(CurSpan)
            Me.SetHookInFor(CurSpan, HookVBar.Value)

        End If
        '控件高亮及文本获得焦点
        SteelControl.Focus()
        SteelControl.GetLEditFocus(1)
    End Sub
    '校核CSteel中所有的线是否与控制的单元一致
    Private Sub HkSteelControl1_LDataEditEnd(ByVal sender As Object) Handles HkSteelControl1.LDataEditEnd

        ' Runs after a line value is edited in slot 1 and copies the control's lLs values into the
        ' stored stirrup. Only keys the stored stirrup already has are copied, and keys found only
        ' in the control are ignored.
        Dim LKey As Object, KeySpan As Object, Key As Integer
        ' An empty slot (ID -1) has nothing stored to update.
        If Me.CurShowHookID1 >= 0 Then

            byeChange = 1
            If CurSelSpanID > 0 Then

                For Each LKey In HkSteelControl1.CSteel.lLs.Keys

                    ' In single-span mode CurShowHookID1 indexes that span's clsHook list
                    ' directly.
                    If DirectCast(CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook(CurShowHookID1), cls_Steel).lLs.Contains(CStr(LKey)) Then
                        DirectCast(CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook(CurShowHookID1), cls_Steel).lLs.Item(CStr(LKey)) = HkSteelControl1.CSteel.lLs.Item(CStr(LKey))
                    End If

                Next
            Else

                ' In the all-spans view every stirrup in every span that blnCompSteelEqual reports
                ' equal to the merged entry is updated. There is no early exit, unlike RemoveHook.
                For Each KeySpan In clsColumInfor.clsColumSpans.Keys
                    For Key = 0 To CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook.Count - 1

                        '调用钢筋的比较函数，比较是否相同钢筋
                        If DirectCast(clsColumInfor.ArrHookEqual(CurShowHookID1), cls_Steel).blnCompSteelEqual(CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook(Key)) Then

                            '更新ArrLs中的值

                            For Each LKey In HkSteelControl1.CSteel.lLs.Keys
                                If DirectCast(CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook(Key), cls_Steel).lLs.Contains(CStr(LKey)) Then
                                    DirectCast(CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook(Key), cls_Steel).lLs.Item(CStr(LKey)) = HkSteelControl1.CSteel.lLs.Item(CStr(LKey))
                                End If
                            Next

                        End If
                    Next
                Next

            End If

            ' Focus moves on to slot 2's count box.
            HK2NumTxt.Focus()

        End If

    End Sub
    Private Sub HkSteelControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl1.DoubleClick
        ' byeChange is set only when the user confirms the deletion with Yes.
        If MsgBox("你确定删除该箍筋", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
            byeChange = 1
            '当双击时删除该钢筋
            If Len(Trim(HkSteelControl1.CSteel.SteelsCode)) > 0 And CurShowHookID1 >= 0 Then RemoveHook(CurShowHookID1)
        End If
    End Sub

    ''' <summary>
    ''' Removes stirrup iHookID of the picked storey. In the all-storeys view the merged entry is
    ''' the reference, and each storey removes its own equal copy by blnCompSteelEqual.
    ''' </summary>
    Private Sub RemoveHook(ByVal iHookID As Integer)
        ' In single-span mode the slot ID is a direct index into that span's clsHook list.
        If CurSelSpanID > 0 Then
            CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).clsHook.RemoveAt(iHookID)
        Else
            Dim clsTmpBarType As cls_Steel = DirectCast(clsColumInfor.ArrHookEqual(iHookID), cls_Steel)
            Dim KeySpan As Object, Key1 As Integer
            For Each KeySpan In clsColumInfor.clsColumSpans.Keys
                ' The counter runs from 1 to Count, so the index used is Key1 - 1.
                For Key1 = 1 To CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook.Count
                    '调用钢筋的比较函数，比较是否相同钢筋
                    If clsTmpBarType.blnCompSteelEqual(CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook(Key1 - 1)) Then
                        CType(clsColumInfor.clsColumSpans(KeySpan), cls_ColumSpan).clsHook.RemoveAt(Key1 - 1)
                        ' Exit is required after RemoveAt: the For bound was fixed when the loop
                        ' started, so going on would index one past the shortened list. It also
                        ' means only the first matching stirrup in each storey is removed.
                        Exit For
                    End If
                Next
            Next
        End If
        ' SetHookVBar must run first: it clamps HookVBar.Value to the shorter list, and
        ' SetHookInFor then reads that value. In all-storeys mode SetHookVBar also rebuilds
        ' ArrHookEqual after the removals, so the indices shown afterwards refer to the new list.
        SetHookVBar(CurSelSpanID)
        SetHookInFor(CurSelSpanID, HookVBar.Value)
    End Sub

    ''' <summary>
    ''' Slot 2 counterpart of the slot 1 double-click deletion, with the same confirmation and the
    ''' same checks.
    ''' </summary>
    Private Sub HkSteelControl2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl2.DoubleClick
        If MsgBox("你确定删除该箍筋", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
            '当双击时删除该钢筋
            byeChange = 1
            If Len(Trim(HkSteelControl2.CSteel.SteelsCode)) > 0 And CurShowHookID2 >= 0 Then RemoveHook(CurShowHookID2)
        End If
    End Sub


    '设置steelControl滚动条
    Private Sub SetHookVBar(ByVal i As Integer)
        ' The current page is captured before the range changes, so it can be kept if it still
        ' fits.
        Dim cou As Integer = Me.HookVBar.Value
        '设置钢筋个数

        If i > 0 Then
            '一跨
            HookVBar.Maximum = CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).clsHook.Count \ 2
        Else
            '所有跨
            clsColumInfor.ArrListGetHookEqual()
            ' In the all-spans view the range is taken from the merged list after
            ' ArrListGetHookEqual has been called, not from any one span.
            HookVBar.Maximum = Me.clsColumInfor.ArrHookEqual.Count \ 2
        End If

        ' Pages run past the last stirrup pair so that empty slots can be shown for new entries.
        ' Example: 5 stirrups give 5 \ 2 = 2, plus 10 = 12. Page 3 then shows index 4 in slot 1
        ' and an empty slot 2.
        HookVBar.Maximum = HookVBar.Maximum + 10 '方便修改钢筋
        ' The minimum is 1 because page 1 maps to list indices 0 and 1; page 0 would give index
        ' -2.
        HookVBar.Minimum = 1
        HookVBar.SmallChange = 1
        '设置钢筋个数
        If (cou > HookVBar.Maximum) Or (cou < HookVBar.Minimum) Then
            HookVBar.Value = 1
        Else
            HookVBar.Value = cou
        End If
    End Sub
    ''' <summary>
    ''' Shows page BarNum in both slots. Each slot is filled from the list when its index exists;
    ''' otherwise it is cleared and set up for a new entry. Example: with 5 stirrups and BarNum 3, 5
    ''' &gt;= 5 puts index 4 in slot 1. Then 5 &gt;= 6 fails, so slot 2 is cleared and gets ID -1.
    ''' </summary>
    Private Sub SetHookInFor(ByVal SpanID As Integer, ByVal BarNum As Integer)
        Dim blnAllJM As Boolean, clsHookType As cls_SteelHookType
        clsHookType = New cls_SteelHookType
        Dim ItemKey As Object
        Dim sngDia As Single, lDis As Long, lJMDis As Long, iGrade As Integer
        Dim hkLibName, clsHookDyData As String
        sngDia = 0 : lJMDis = 0 : lDis = 0 : iGrade = 0
        blnAllJM = False
        '设置箍筋数据
        If SpanID <= 0 Then
            ' The all-spans view rebuilds the merged list before indexing it, so the indices match
            ' the current spans.
            clsColumInfor.ArrListGetHookEqual()
            ' The library grid is shown only when every span uses the same library name, and span
            ' key 1 supplies that name. Each dynamic value shows span 1's value where all spans
            ' agree, and the key itself where they differ. If the library names differ, the grid
            ' is cleared.
            If clsColumInfor.blnHookLibNameEqual() Then
                clsHookLib.ShowHookLib(CType(clsColumInfor.clsColumSpans(1), cls_ColumSpan).sHookLibName)
                For Each ItemKey In CType(clsColumInfor.clsColumSpans(1), cls_ColumSpan).arrDyData.Keys
                    hkLibName = ItemKey
                    clsHookDyData = CType(clsColumInfor.clsColumSpans(1), cls_ColumSpan).arrDyData.Item(ItemKey)
                    If clsColumInfor.blnHookDyDataEqual(hkLibName, clsHookDyData) Then
                        clsHookLib.SetHookData(hkLibName, clsHookDyData)
                    Else
                        clsHookLib.SetHookData(hkLibName, hkLibName)
                    End If

                Next
            Else
                clsHookLib.Clear()
            End If


            ' Slot 1 needs index BarNum*2-2, so the list needs at least BarNum*2-1 items.
            If clsColumInfor.ArrHookEqual.Count >= BarNum * 2 - 1 Then
                Me.CurShowHookType1 = CType(Me.clsColumInfor.ArrHookEqual(BarNum * 2 - 2), cls_SteelHookType)
                SetHKSteelControlData(HkSteelControl1, CurShowHookType1)
                HK1NumTxt.Text = CurShowHookType1.iHookNum
                GenShu1Lab.Text = "根数="
                CurShowHookID1 = BarNum * 2 - 2
                iGrade = CurShowHookType1.iGrade
                sngDia = CurShowHookType1.sngDiameter
                lJMDis = CurShowHookType1.iJMDis
                lDis = CurShowHookType1.iDis
                ' Span 1's all-same-spacing flag is used only when all spans agree on it.
                ' Otherwise False is passed, so the text shows both spacings.
                If clsColumInfor.blnHookALLJMEqual Then
                    SetHookDataInfo(TBoxHookSteel1, iGrade, sngDia, lJMDis, lDis, CType(clsColumInfor.clsColumSpans(1), cls_ColumSpan).blnHookAllJM)
                Else
                    SetHookDataInfo(TBoxHookSteel1, iGrade, sngDia, lJMDis, lDis, False)
                End If
            Else
                ' An empty slot keeps no type and gets ID -1. The "新箍筋=" label marks that the next
                ' code typed there creates a stirrup through SetHookSteelControl.
                Me.CurShowHookType1 = Nothing
                '清空钢筋
                Me.HkSteelControl1.CSteel.SteelsCode = ""
                Me.HkSteelControl1.CSteel.CLines.Clear()
                Me.HkSteelControl1.CSteel.CTexts.Clear()
                Me.HkSteelControl1.Refresh()
                Me.GenShu1Lab.Text = "新箍筋="
                Me.HK1NumTxt.Text = ""
                CurShowHookID1 = -1
                Me.TBoxHookSteel1.Text = ""
            End If
            ' Slot 2 needs index BarNum*2-1, so the list needs at least BarNum*2 items.
            If clsColumInfor.ArrHookEqual.Count >= BarNum * 2 Then
                Me.CurShowHookType2 = CType(Me.clsColumInfor.ArrHookEqual(BarNum * 2 - 1), cls_SteelHookType)
                SetHKSteelControlData(HkSteelControl2, CurShowHookType2)
                HK2NumTxt.Text = CurShowHookType2.iHookNum
                GenShu2Lab.Text = "根数="
                CurShowHookID2 = BarNum * 2 - 1
                iGrade = CurShowHookType2.iGrade
                sngDia = CurShowHookType2.sngDiameter
                lJMDis = CurShowHookType2.iJMDis
                lDis = CurShowHookType2.iDis
                If clsColumInfor.blnHookALLJMEqual Then
                    SetHookDataInfo(TBoxHookSteel2, iGrade, sngDia, lJMDis, lDis, CType(clsColumInfor.clsColumSpans(1), cls_ColumSpan).blnHookAllJM)
                Else
                    SetHookDataInfo(TBoxHookSteel2, iGrade, sngDia, lJMDis, lDis, False)
                End If
            Else
                Me.CurShowHookType2 = Nothing
                '清空钢筋
                Me.HkSteelControl2.CSteel.SteelsCode = ""
                Me.HkSteelControl2.CSteel.CLines.Clear()
                Me.HkSteelControl2.CSteel.CTexts.Clear()
                Me.HkSteelControl2.Refresh()
                Me.GenShu2Lab.Text = "新箍筋="
                Me.HK2NumTxt.Text = ""
                Me.CurShowHookID2 = -1
                Me.TBoxHookSteel2.Text = ""
            End If

        Else
            '设置钢筋库的电子表格根据IDate
            clsHookLib.ShowHookLib(CType(clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).sHookLibName)

            ' In single-span mode the span's whole dynamic data set is passed in at once, with no
            ' cross-span comparison.
            clsHookLib.SetHookData(CType(clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).arrDyData)

            ' The rule is the same as in the all-spans branch. BarNum*2-1-1 below is the same
            ' index, BarNum*2-2.
            If CType(clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).clsHook.Count >= BarNum * 2 - 1 Then
                clsHookType = CType(clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).clsHook(BarNum * 2 - 1 - 1)
                CurShowHookID1 = BarNum * 2 - 2
                HK1NumTxt.Text = clsHookType.iHookNum
                Me.GenShu1Lab.Text = "根数="
                '设置箍筋数据
                SetHKSteelControlData(HkSteelControl1, clsHookType)
                iGrade = clsHookType.iGrade
                sngDia = clsHookType.sngDiameter
                lJMDis = clsHookType.iJMDis
                lDis = clsHookType.iDis
                ' The all-same-spacing flag comes straight from this span, with no agreement check
                ' needed.
                blnAllJM = CType(clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).blnHookAllJM
                SetHookDataInfo(TBoxHookSteel1, iGrade, sngDia, lJMDis, lDis, blnAllJM)
            Else
                '清空钢筋
                Me.HkSteelControl1.CSteel.SteelsCode = ""
                Me.HkSteelControl1.CSteel.CLines.Clear()
                Me.HkSteelControl1.CSteel.CTexts.Clear()
                Me.HkSteelControl1.Refresh()

                Me.GenShu1Lab.Text = "新箍筋="
                Me.HK1NumTxt.Text = ""
                CurShowHookID1 = -1
                Me.TBoxHookSteel1.Text = ""
            End If
            clsHookType = Nothing
            ' A slot 2 stirrup needs at least BarNum*2 entries in this span's list.
            If CType(clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).clsHook.Count >= BarNum * 2 Then
                clsHookType = CType(CType(clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).clsHook(BarNum * 2 - 1), cls_SteelHookType)
                CurShowHookID2 = BarNum * 2 - 1
                '设置箍筋数据
                SetHKSteelControlData(HkSteelControl2, clsHookType)
                Me.HK2NumTxt.Text = clsHookType.iHookNum
                Me.GenShu2Lab.Text = "根数="
                iGrade = clsHookType.iGrade
                sngDia = clsHookType.sngDiameter
                lJMDis = clsHookType.iJMDis
                lDis = clsHookType.iDis
                blnAllJM = CType(Me.clsColumInfor.clsColumSpans(SpanID), cls_ColumSpan).blnHookAllJM
                SetHookDataInfo(TBoxHookSteel2, iGrade, sngDia, lJMDis, lDis, blnAllJM)
            Else
                '清空钢筋
                Me.HkSteelControl2.CSteel.SteelsCode = ""
                Me.HkSteelControl2.CSteel.CLines.Clear()
                Me.HkSteelControl2.CSteel.CTexts.Clear()
                Me.HkSteelControl2.Refresh()

                Me.GenShu2Lab.Text = "新箍筋="
                Me.HK2NumTxt.Text = ""
                Me.CurShowHookID2 = -1
                Me.TBoxHookSteel2.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the short stirrup label as grade string, then diameter, then "-" and spacing. It
    ''' stays blank when grade or diameter is zero or less. Example: diameter 8 with spacings 100
    ''' and 200 gives grade+"8-100/200", or grade+"8-100" when blnHookAllJM is set. With only one
    ''' spacing above zero, the larger value (the non-zero one) is shown, e.g. 0 and 150 give
    ''' grade+"8-150".
    ''' </summary>
    Private Sub SetHookDataInfo(ByRef TBoxHookSteel As Object, ByVal iGrade As Integer, ByVal sngDia As Single, ByVal lJMDis As Integer, ByVal lDis As Integer, ByVal blnHookAllJM As Boolean)
        Dim s As String
        If iGrade <= 0 Or sngDia <= 0 Then
            DirectCast(TBoxHookSteel, TextBox).Text = ""
        Else
            s = Me.clsColumInfor.GetGradeString(iGrade)
            s = s & sngDia
            ' With both spacings at zero or less, no dash or spacing is added at all.
            If lJMDis > 0 Or lDis > 0 Then
                s = s & "-"
                If lJMDis > 0 And lDis > 0 Then
                    If blnHookAllJM Then
                        s = s & lJMDis
                    Else
                        s = s & lJMDis & "/" & lDis
                    End If
                Else
                    s = s & CStr(IIf(lDis > lJMDis, lDis, lJMDis))
                End If

            End If
            DirectCast(TBoxHookSteel, TextBox).Text = s
        End If
    End Sub
#End Region

End Class
