' Fills beam spans with stirrup (hook) steel and dynamic text taken from the section editor
' `CtlCompEdit`, and collects beam steel with duplicates merged. When `CurSelSpanID` is above
' zero, each edit touches only that span. Otherwise it touches every span in
' `clsBeamInfor.clsBeamSpans`. `SetHookData` first asks before overwriting existing hooks, then
' sets span-wide diameter, grade and spacing, and only then builds one `SteelClass` per editor
' entry. Every path that changes span data sets `byeChange` to 1. `cls_BeamSteel` keeps a list in
' which an equal steel adds its `iNum` to an existing entry instead of being stored again.
Option Strict Off
Option Explicit On

Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl
#Region "自定义类型"
    ''' <summary>
    ''' The values run from 1 to 10 with no gaps, so 0 is not a member.
    ''' </summary>
    Public Enum CurSelEditType
        SpanLen = 1
        LLW = 2
        LRW = 3
        RRW = 4
        RLW = 5
        HOOK = 6

        LD = 7
        LB = 8
        RD = 9
        RB = 10
    End Enum
#End Region

#Region "自定义事件"
    ''' <summary>
    ''' The handler signature carries only the sender, with no event arguments.
    ''' </summary>
    Public Delegate Sub clk_CountSteelEventHandler(ByVal sender As Object)
#End Region

#Region "全局变量,和源文件打开,数据库,和选择全局跨"
#End Region

#Region "箍筋"
    '箍筋  
    Private Sub SetHookData()
        Dim HookSteel As SteelClass

        Dim ipt, ii As Integer

        Dim clsExpData As CompEditControl.clsSteelExpData
        Dim clsSteelData As CompEditControl.clsSteelData
        Dim vaKey As Object

        ' In the all-spans branch, this flag ensures the overwrite prompt is shown at most once,
        ' however many spans already hold hooks.
        Dim bok As Boolean
        '添加箍筋数据
        If CurSelSpanID > 0 Then
            ' If the selected span already has hooks, the user must confirm. Answering No leaves
            ' the span untouched, and Yes clears its hooks before they are rebuilt.
            If CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook.Count >= 1 Then
                If MsgBox("你确定从新计算，并且覆盖当前跨箍筋数据？", vbYesNo + vbQuestion, "提示") = vbNo Then Exit Sub
                CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook.Clear()
            End If
            ' The first pass sets only span-wide settings. A later entry overrides an earlier one
            ' whenever its value is positive, and a zero or negative value keeps the previous
            ' setting. The exception is `iSteelJ1`: a non-positive value resets `lSpanHookDis` to
            ' 0. For example, entries with J1 = 100 and then 0 leave `lSpanHookDis` at 0.
            For ipt = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                clsExpData = CType(CtlCompEdit.arrSteelExpData(ipt), CompEditControl.clsSteelExpData)
                For ii = 0 To clsExpData.arrSteelData.Count - 1
                    clsSteelData = CType(clsExpData.arrSteelData(ii), CompEditControl.clsSteelData)
                    If clsSteelData.iSteelGrade > 0 Then CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iHookGrade = clsSteelData.iSteelGrade
                    If clsSteelData.sngSteelDia > 0 Then CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sngHookDiameter = clsSteelData.sngSteelDia
                    If clsSteelData.iSteelJ > 0 Then CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lSpanHookJMDis = clsSteelData.iSteelJ
                    If clsSteelData.iSteelJ1 > 0 Then CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lSpanHookDis = clsSteelData.iSteelJ1 Else CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lSpanHookDis = 0
                Next
            Next
            ' This second pass runs after the first one has finished. As a result, every hook gets
            ' the span's final diameter and grade, not those of its own entry. For example,
            ' entries with diameters 8 and then 10 both produce hooks with diameter 10.
            For ipt = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                clsExpData = CType(CtlCompEdit.arrSteelExpData(ipt), CompEditControl.clsSteelExpData)
                For ii = 0 To clsExpData.arrSteelData.Count - 1
                    clsSteelData = CType(clsExpData.arrSteelData(ii), CompEditControl.clsSteelData)
                    HookSteel = New SteelClass
                    HookSteel.iHookNum = clsSteelData.iSteelNum
                    HookSteel.sngDiameter = CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sngHookDiameter
                    HookSteel.sSteelCode = clsSteelData.sSteelCode
                    HookSteel.iGrade = CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iHookGrade
                    ' The text count comes from `HkSteelControl1`, looked up by the steel code.
                    HookSteel.iTextNum = HkSteelControl1.GetEditTxtCount(HookSteel.sSteelCode)
                    ' The nine lengths are copied one to one into the keys L1 to L9.
                    HookSteel.lLs.Item("L1") = clsSteelData.lngL1
                    HookSteel.lLs.Item("L2") = clsSteelData.lngL2
                    HookSteel.lLs.Item("L3") = clsSteelData.lngL3
                    HookSteel.lLs.Item("L4") = clsSteelData.lngL4
                    HookSteel.lLs.Item("L5") = clsSteelData.lngL5
                    HookSteel.lLs.Item("L6") = clsSteelData.lngL6
                    HookSteel.lLs.Item("L7") = clsSteelData.lngL7
                    HookSteel.lLs.Item("L8") = clsSteelData.lngL8
                    HookSteel.lLs.Item("L9") = clsSteelData.lngL9
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).SetHookSteel(HookSteel)
                    HookSteel = Nothing
                Next
            Next
        Else
            ' A `CurSelSpanID` of zero or below means the whole beam, so every span is cleared and
            ' refilled.
            bok = False
            For Each vaKey In clsBeamInfor.clsBeamSpans.Keys
                ' The prompt appears at the first span that holds hooks. The spans cleared before
                ' it were already empty, so answering No there loses no data.
                If CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).clsHook.Count >= 1 And bok = False Then
                    If MsgBox("你确定从新计算，并且覆盖当前全跨箍筋数据？", vbYesNo + vbQuestion, "提示") = vbNo Then Exit Sub
                    bok = True
                End If
                CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).clsHook.Clear()
            Next
            ' The same override rules as the single-span pass apply, but to every span. Because
            ' every span is updated from the same entries, they end with identical settings.
            For ipt = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                clsExpData = CType(CtlCompEdit.arrSteelExpData(ipt), CompEditControl.clsSteelExpData)
                For ii = 0 To clsExpData.arrSteelData.Count - 1
                    clsSteelData = CType(clsExpData.arrSteelData(ii), CompEditControl.clsSteelData)
                    For Each vaKey In clsBeamInfor.clsBeamSpans.Keys
                        If clsSteelData.iSteelGrade > 0 Then CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).iHookGrade = clsSteelData.iSteelGrade
                        If clsSteelData.sngSteelDia > 0 Then CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).sngHookDiameter = clsSteelData.sngSteelDia
                        If clsSteelData.iSteelJ > 0 Then CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).lSpanHookJMDis = clsSteelData.iSteelJ
                        If clsSteelData.iSteelJ1 > 0 Then CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).lSpanHookDis = clsSteelData.iSteelJ1 Else CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).lSpanHookDis = 0
                    Next
                Next
            Next
            ' Here `HookSteel` is built without a diameter or grade, because those values are set
            ' per span on each copy below.
            For ipt = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                clsExpData = CType(CtlCompEdit.arrSteelExpData(ipt), CompEditControl.clsSteelExpData)
                For ii = 0 To clsExpData.arrSteelData.Count - 1
                    clsSteelData = CType(clsExpData.arrSteelData(ii), CompEditControl.clsSteelData)
                    HookSteel = New SteelClass
                    HookSteel.iHookNum = clsSteelData.iSteelNum
                    HookSteel.sSteelCode = clsSteelData.sSteelCode
                    HookSteel.iTextNum = HkSteelControl1.GetEditTxtCount(HookSteel.sSteelCode)

                    HookSteel.lLs.Item("L1") = clsSteelData.lngL1
                    HookSteel.lLs.Item("L2") = clsSteelData.lngL2
                    HookSteel.lLs.Item("L3") = clsSteelData.lngL3
                    HookSteel.lLs.Item("L4") = clsSteelData.lngL4
                    HookSteel.lLs.Item("L5") = clsSteelData.lngL5
                    HookSteel.lLs.Item("L6") = clsSteelData.lngL6
                    HookSteel.lLs.Item("L7") = clsSteelData.lngL7
                    HookSteel.lLs.Item("L8") = clsSteelData.lngL8
                    HookSteel.lLs.Item("L9") = clsSteelData.lngL9
                    ' Each span gets its own copy, with its own diameter and grade from the pass above.
                    For Each vaKey In clsBeamInfor.clsBeamSpans.Keys
                        Dim SpanHook As New SteelClass
                        HookSteel.CopySteelData(SpanHook)
                        SpanHook.sngDiameter = CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).sngHookDiameter
                        SpanHook.iGrade = CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).iHookGrade
                        CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).SetHookSteel(SpanHook)
                    Next
                    HookSteel = Nothing
                Next
            Next
        End If
    End Sub
#End Region

#Region "动态文本"
    '在截面编辑时增加用户信息
    Private Sub SetAllDytxtData()
        ' This only runs when `CtlCompEdit.blnChang` is set. It then writes every dynamic text's
        ' `sDebugText` under its `sName` into the current span, or into all spans when no span is
        ' selected.
        Dim ii As Integer
        Dim arrDyList As ArrayList
        Dim clsdyText As ClassGraphics.ClassGraphics.CDynamicText
        Dim sDyName As String

        If CtlCompEdit.blnChang Then
            arrDyList = CtlCompEdit.GetDynamicArrayList()
            For ii = 0 To arrDyList.Count - 1
                clsdyText = CType(arrDyList.Item(ii), ClassGraphics.ClassGraphics.CDynamicText)
                sDyName = clsdyText.sName
                SetDytxtData(sDyName, clsdyText.sDebugText, CurSelSpanID)
            Next
        End If
    End Sub
    '在截面编辑时增加用户信息
    Private Sub ctlCompEdit_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles CtlCompEdit.clk_clsDyTxtEnter
        ' A single entered text is stored the same way, with its value converted by `CStr`.
        SetDytxtData(clsDyName, CStr(clsDyData), CurSelSpanID)
    End Sub

    ''' <summary>
    ''' Double-clicking the drawing board removes the section type. It blanks the library name and
    ''' dynamic text, and removes hooks only if the user answers Yes to a second question. A No to
    ''' the first question exits before `byeChange` is set or the display is refreshed.
    ''' </summary>
    Private Sub ctlCompEdit_DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlCompEdit.DouClk_DrawBoard

        Dim vaKey As Object

        If CurSelSpanID > 0 Then
            If MsgBox("你真的要删除该跨截面类型?", vbYesNo + vbInformation, "提示") = vbNo Then Exit Sub
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sHookLibName = ""   '设置为空不加载库数据
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).arrDyData.Clear()   '清除动态文本
            If MsgBox("你是否需要删除该跨所有的箍筋数据?", vbYesNo + vbInformation, "提示") = vbYes Then
                CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).clsHook.Clear()
            End If
        Else
            If MsgBox("你真的要删除全梁跨截面类型?", vbYesNo + vbInformation, "提示") = vbNo Then Exit Sub

            ' Library names and dynamic text are cleared for every span unconditionally. Hooks are
            ' only cleared after the second confirmation.
            For Each vaKey In clsBeamInfor.clsBeamSpans.Keys
                CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).sHookLibName = ""
                CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).arrDyData.Clear()
            Next
            If MsgBox("你是否需要删除全梁跨所有的箍筋数据?", vbYesNo + vbInformation, "提示") = vbYes Then
                For Each vaKey In clsBeamInfor.clsBeamSpans.Keys
                    CType(clsBeamInfor.clsBeamSpans(vaKey), BeamSpanClass).clsHook.Clear()
                Next
            End If
        End If
        ' This is flagged even when the hooks were kept, because the section type and texts were
        ' already removed.
        byeChange = 1
        SetHookInFor(CurSelSpanID, 1)
    End Sub

    '处理动态文本
    Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String, ByVal CurSpan As Integer)
        Dim iSpan As Object
        ' In the all-spans case, spans are addressed by the indexes 1 to Count, unlike the key
        ' enumeration used elsewhere in this class.
        If CurSpan <= 0 Then
            For iSpan = 1 To clsBeamInfor.clsBeamSpans.Count
                ' Writes work as an upsert: an existing name has its value replaced, and a new
                ' name is added. So one name never appears twice in a span's `arrDyData`.
                If CType(clsBeamInfor.clsBeamSpans(iSpan), BeamSpanClass).arrDyData.Contains(sDyName) Then
                    CType(clsBeamInfor.clsBeamSpans(iSpan), BeamSpanClass).arrDyData.Item(sDyName) = sDyData
                Else
                    CType(clsBeamInfor.clsBeamSpans(iSpan), BeamSpanClass).arrDyData.Add(sDyName, sDyData)
                End If
            Next
        Else
            If CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).arrDyData.Contains(sDyName) Then
                CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).arrDyData.Item(sDyName) = sDyData
            Else
                CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).arrDyData.Add(sDyName, sDyData)
            End If
        End If
        ' The change flag is set on both the single-span and the all-spans paths.
        byeChange = 1
    End Sub
#End Region
#Region "ButBrowse_Click"
    Private Sub ButBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButBrowse.Click

        ' The dialog works directly on this control's `clsBeamInfor`. Its `beChange` is copied
        ' back before `Dispose`, and `Refurbish` runs afterwards whether or not anything changed.
        With New Frm_BrowseSect
            .clsBeamInfor = Me.clsBeamInfor
            .ShowDialog()
            If .beChange = 1 Then
                Me.byeChange = 1
            End If
            .Dispose()
        End With
        Refurbish()
    End Sub
#End Region

#Region "各编辑框的滚动吧代码"

#Region "clk 系列事件 "
    Private Sub ctlCompEdit_MouseMove_DrawBoard(ByVal sender As Object) Handles CtlCompEdit.MouseMove_DrawBoard
        ' The hover prompt tells the user that a double-click deletes the section type.
        DrawPromptTxt("双击删除该截面类型！")   '绘制提示文本
    End Sub

    ''' <summary>
    ''' A change of data group re-sends every dynamic text through `SetAllDytxtData`.
    ''' </summary>
    Private Sub ctlCompEdit_clk_ChangeDataGroup(ByVal sender As Object) Handles CtlCompEdit.clk_ChangeDataGroup
        SetAllDytxtData()
    End Sub
#End Region

    Private Sub txtHookAdd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtHookAdd.MouseMove
        ' The hover prompt asks for the total number of extra stirrups at the hanger bars, entered
        ' as digits only.
        DrawPromptTxt("输入在吊筋处需要增加的箍筋总跟数,必须为数字")
    End Sub


    ''' <summary>
    ''' Only the sign of `Delta` matters. Scrolling down (negative) moves `HookVBar` one step toward
    ''' `Maximum`, scrolling up moves it one step toward `Minimum`, and the result is clamped. For
    ''' example, at `Value` = `Maximum`, a downward turn gives `tmp` = `Maximum` + 1, so `Value`
    ''' stays at `Maximum`.
    ''' </summary>
    Private Sub HkSteelControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl2.MouseWheel, HkSteelControl1.MouseWheel
        Dim tmp As Long
        '先设置滚动
        If e.Delta < 0 Then
            tmp = HookVBar.Value + 1
            If tmp <= HookVBar.Maximum Then
                HookVBar.Value = CInt(tmp)
            Else
                HookVBar.Value = HookVBar.Maximum
            End If
        Else
            tmp = HookVBar.Value - 1
            If tmp >= HookVBar.Minimum Then
                HookVBar.Value = CInt(tmp)
            Else
                HookVBar.Value = HookVBar.Minimum
            End If
        End If
    End Sub
    Private Sub HkSteelControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl2.Click, HkSteelControl1.Click
        ' Focusing the clicked steel control lets it receive the wheel events handled above, since
        ' Windows Forms sends wheel input to the focused control.
        CType(sender, SteelProject.SteelControl).Focus()
    End Sub
    Private Sub txtSectHW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSectHW.TextChanged

    End Sub

    Private Sub txtTFull_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTFull.TextChanged

    End Sub

    Private Sub txtJiaLi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJiaLi.TextChanged

    End Sub

    Private Sub txtYaoJin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYaoJin.TextChanged

    End Sub

    Private Sub txtTFuJin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTFuJin.TextChanged

    End Sub

    Private Sub txtYaoLa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYaoLa.TextChanged

    End Sub

    Private Sub txtBAnSteel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBAnSteel.TextChanged

    End Sub

    Private Sub txtBSteel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSteel.TextChanged

    End Sub
#End Region


End Class
''' <summary>
''' Holds a beam's steel list. Each entry appears at most once by the `blnCompSteelAddEqual` test,
''' and counts of equal items are summed.
''' </summary>
Public Class cls_BeamSteel

    ''' <summary>
    ''' Created in the constructor, so it is never Nothing for callers of `Add`, `Count` or `Clear`.
    ''' </summary>
    Private ArrBeamSteel As ArrayList

    Public Sub New()
        ArrBeamSteel = New ArrayList

    End Sub
    ''' <summary>
    ''' Scans the list in order, and the first stored steel that compares equal takes the new count.
    ''' For example, a stored `iNum` of 4 plus an equal item with 2 becomes 6, and the passed object
    ''' itself is not kept. Only when nothing matches is the object appended.
    ''' </summary>
    Public Sub Add(ByVal clsSteel As SteelClass)
        Dim ii As Integer
        Dim tmpSteel As SteelClass

        For ii = 0 To ArrBeamSteel.Count - 1
            tmpSteel = CType(ArrBeamSteel.Item(ii), SteelClass)
            If tmpSteel.blnCompSteelAddEqual(clsSteel) Then
                tmpSteel.iNum = tmpSteel.iNum + clsSteel.iNum
                Exit Sub
            End If
        Next
        ArrBeamSteel.Add(clsSteel)
    End Sub
    Public Function Count() As Integer
        Count = ArrBeamSteel.Count
    End Function
    ''' <summary>
    ''' Valid indexes are 0 to Count - 1. Anything else shows an error box and returns Nothing, so
    ''' callers must check the result. For example, with Count = 3, i = 3 gives 4 &gt; 3, so the
    ''' method returns Nothing.
    ''' </summary>
    Public Function GetclsSteel(ByVal i As Integer) As SteelClass
        If i + 1 > Count() Or i < 0 Then
            MsgBox("超出数据索引范围", MsgBoxStyle.Critical, "错误")
            GetclsSteel = Nothing
        Else
            GetclsSteel = CType(ArrBeamSteel.Item(i), SteelClass)
        End If
    End Function
    ''' <summary>
    ''' Empties the list but keeps the same `ArrayList` instance.
    ''' </summary>
    Public Sub Clear()
        ArrBeamSteel.Clear()
    End Sub

End Class
