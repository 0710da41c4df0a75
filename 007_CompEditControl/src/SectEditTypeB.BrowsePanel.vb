' Keeps twelve fixed hoop-steel slots in step with the clsHook list, where slot n shows list item
' n-1. Each slot has a SteelControl drawing, a count text box and a type text box. SetSectLibSteel
' clears every slot and then refills the slots in list order. The key handlers and the drawing's
' edit event write the user's input back to the matching list item, then SetHookVBar and
' SetHookInFor refresh the scroll-driven view and DataChange notifies the owner. Every handler
' finds its slot from the sender's Tag, so each control's Tag must equal its number from 1 to 12.
' blnCheckSteelData separately checks a "+"-joined steel expression one segment at a time.
Imports SteelProject
Partial Public Class SectEditTypeB
    Inherits System.Windows.Forms.UserControl
    '描述:多个箍筋

#Region "设置断面箍筋库"
    ''' <summary>
    ''' Rebuilds all twelve slots from clsHook by clearing each slot and then writing the first
    ''' twelve items into slots 1 to 12 in list order. With 3 items, slots 1–3 show them and slots
    ''' 4–12 stay blank with the "新箍筋=" label. Items past the twelfth match no Case and are not
    ''' shown.
    ''' </summary>
    Private Sub SetSectLibSteel()
        Dim i As Integer
        Dim cHook As cls_Steel
        ' Clearing every slot first matters when the list has shrunk, for example after a delete.
        ' Without it, slots past the new count would keep their old drawing and text.
        For i = 1 To 12
            Call InitHKSteelContorl(i)
        Next
        ' i is reused here as the 1-based slot counter for the loop below.
        i = 1
        If clsHook.Count >= 1 Then
            For Each cHook In clsHook
                Select Case i
                    Case 1
                        HK1NumTxt1.Text = CStr(cHook.iHookNum)
                        GenShu1Lab1.Text = "根数="
                        ' False makes the type text show both distances as "a/b" when both are
                        ' positive, instead of only the first.
                        Call SetHKSteelControlData(txtHKType1, SteelControl1, cHook, False)

                    Case 2
                        HK1NumTxt2.Text = CStr(cHook.iHookNum)
                        GenShu1Lab2.Text = "根数="
                        Call SetHKSteelControlData(txtHKType2, SteelControl2, cHook, False)

                    Case 3
                        HK1NumTxt3.Text = CStr(cHook.iHookNum)
                        GenShu1Lab3.Text = "根数="
                        Call SetHKSteelControlData(txtHKType3, SteelControl3, cHook, False)

                    Case 4
                        HK1NumTxt4.Text = CStr(cHook.iHookNum)
                        GenShu1Lab4.Text = "根数="
                        Call SetHKSteelControlData(txtHKType4, SteelControl4, cHook, False)

                    Case 5
                        HK1NumTxt5.Text = CStr(cHook.iHookNum)
                        GenShu1Lab5.Text = "根数="
                        Call SetHKSteelControlData(txtHKType5, SteelControl5, cHook, False)

                    Case 6
                        HK1NumTxt6.Text = CStr(cHook.iHookNum)
                        GenShu1Lab6.Text = "根数="
                        Call SetHKSteelControlData(txtHKType6, SteelControl6, cHook, False)

                    Case 7
                        HK1NumTxt7.Text = CStr(cHook.iHookNum)
                        GenShu1Lab7.Text = "根数="
                        Call SetHKSteelControlData(txtHKType7, SteelControl7, cHook, False)

                    Case 8
                        HK1NumTxt8.Text = CStr(cHook.iHookNum)
                        GenShu1Lab8.Text = "根数="
                        Call SetHKSteelControlData(txtHKType8, SteelControl8, cHook, False)

                    Case 9
                        HK1NumTxt9.Text = CStr(cHook.iHookNum)
                        GenShu1Lab9.Text = "根数="
                        Call SetHKSteelControlData(txtHKType9, SteelControl9, cHook, False)

                    Case 10
                        HK1NumTxt10.Text = CStr(cHook.iHookNum)
                        GenShu1Lab10.Text = "根数="
                        Call SetHKSteelControlData(txtHKType10, SteelControl10, cHook, False)

                    Case 11
                        HK1NumTxt11.Text = CStr(cHook.iHookNum)
                        GenShu1Lab11.Text = "根数="
                        Call SetHKSteelControlData(txtHKType11, SteelControl11, cHook, False)

                    Case 12
                        HK1NumTxt12.Text = CStr(cHook.iHookNum)
                        GenShu1Lab12.Text = "根数="
                        Call SetHKSteelControlData(txtHKType12, SteelControl12, cHook, False)

                End Select
                ' The counter advances for every item, so items past the twelfth fall outside
                ' every Case.
                i = i + 1
            Next
        End If
    End Sub
    '描述：根据根数设置箍筋库的内容
    Private Sub InitHKSteelContorl(ByVal i As Integer)
        ' Resets one slot to its empty state: a blank steel code, no lines or texts in the
        ' drawing, the "新箍筋=" label, and empty count and type boxes. The double-click and edit
        ' handlers test for a blank SteelsCode to ignore a slot, so it must be cleared here.
        ' Values of i outside 1–12 do nothing.
        Select Case i
            Case 1
                SteelControl1.CSteel.SteelsCode = ""
                SteelControl1.CSteel.CLines.Clear()
                SteelControl1.CSteel.CTexts.Clear()
                ' Repaints the drawing now that its lines and texts are gone.
                SteelControl1.Refresh()
                GenShu1Lab1.Text = "新箍筋="
                HK1NumTxt1.Text = ""
                txtHKType1.Text = ""

            Case 2
                SteelControl2.CSteel.SteelsCode = ""
                SteelControl2.CSteel.CLines.Clear()
                SteelControl2.CSteel.CTexts.Clear()
                SteelControl2.Refresh()
                GenShu1Lab2.Text = "新箍筋="
                HK1NumTxt2.Text = ""
                txtHKType2.Text = ""

            Case 3
                SteelControl3.CSteel.SteelsCode = ""
                SteelControl3.CSteel.CLines.Clear()
                SteelControl3.CSteel.CTexts.Clear()
                SteelControl3.Refresh()
                GenShu1Lab3.Text = "新箍筋="
                HK1NumTxt3.Text = ""
                txtHKType3.Text = ""

            Case 4
                SteelControl4.CSteel.SteelsCode = ""
                SteelControl4.CSteel.CLines.Clear()
                SteelControl4.CSteel.CTexts.Clear()
                SteelControl4.Refresh()
                GenShu1Lab4.Text = "新箍筋="
                HK1NumTxt4.Text = ""
                txtHKType4.Text = ""

            Case 5
                SteelControl5.CSteel.SteelsCode = ""
                SteelControl5.CSteel.CLines.Clear()
                SteelControl5.CSteel.CTexts.Clear()
                SteelControl5.Refresh()
                GenShu1Lab5.Text = "新箍筋="
                HK1NumTxt5.Text = ""
                txtHKType5.Text = ""

            Case 6
                SteelControl6.CSteel.SteelsCode = ""
                SteelControl6.CSteel.CLines.Clear()
                SteelControl6.CSteel.CTexts.Clear()
                SteelControl6.Refresh()
                GenShu1Lab6.Text = "新箍筋="
                HK1NumTxt6.Text = ""
                txtHKType6.Text = ""

            Case 7
                SteelControl7.CSteel.SteelsCode = ""
                SteelControl7.CSteel.CLines.Clear()
                SteelControl7.CSteel.CTexts.Clear()
                SteelControl7.Refresh()
                GenShu1Lab7.Text = "新箍筋="
                HK1NumTxt7.Text = ""
                txtHKType7.Text = ""

            Case 8
                SteelControl8.CSteel.SteelsCode = ""
                SteelControl8.CSteel.CLines.Clear()
                SteelControl8.CSteel.CTexts.Clear()
                SteelControl8.Refresh()
                GenShu1Lab8.Text = "新箍筋="
                HK1NumTxt8.Text = ""
                txtHKType8.Text = ""

            Case 9
                SteelControl9.CSteel.SteelsCode = ""
                SteelControl9.CSteel.CLines.Clear()
                SteelControl9.CSteel.CTexts.Clear()
                SteelControl9.Refresh()
                GenShu1Lab9.Text = "新箍筋="
                HK1NumTxt9.Text = ""
                txtHKType9.Text = ""

            Case 10
                SteelControl10.CSteel.SteelsCode = ""
                SteelControl10.CSteel.CLines.Clear()
                SteelControl10.CSteel.CTexts.Clear()
                SteelControl10.Refresh()
                GenShu1Lab10.Text = "新箍筋="
                HK1NumTxt10.Text = ""
                txtHKType10.Text = ""

            Case 11
                SteelControl11.CSteel.SteelsCode = ""
                SteelControl11.CSteel.CLines.Clear()
                SteelControl11.CSteel.CTexts.Clear()
                SteelControl11.Refresh()
                GenShu1Lab11.Text = "新箍筋="
                HK1NumTxt11.Text = ""
                txtHKType11.Text = ""


            Case 12
                SteelControl12.CSteel.SteelsCode = ""
                SteelControl12.CSteel.CLines.Clear()
                SteelControl12.CSteel.CTexts.Clear()
                SteelControl12.Refresh()
                GenShu1Lab12.Text = "新箍筋="
                HK1NumTxt12.Text = ""
                txtHKType12.Text = ""

        End Select
    End Sub
    '改变根数的响应事件
    Private Sub HKNumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt5.KeyDown, HK1NumTxt12.KeyDown, HK1NumTxt11.KeyDown, HK1NumTxt10.KeyDown, HK1NumTxt9.KeyDown, HK1NumTxt8.KeyDown, HK1NumTxt7.KeyDown, HK1NumTxt6.KeyDown, HK1NumTxt4.KeyDown, HK1NumTxt3.KeyDown, HK1NumTxt2.KeyDown, HK1NumTxt1.KeyDown
        ' Only Enter commits the count; other keys edit the box normally.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim CurHkNumTxt As TextBox
        CurHkNumTxt = sender
        ' Tag holds the 1-based slot number, while the second argument is the 0-based list index,
        ' so slot 3 passes index 2. The count text is trimmed before it is passed on.
        Select Case CurHkNumTxt.Tag
            Case 1
                Call SetHookSteelControl(SteelControl1, 0, Trim(HK1NumTxt1.Text))
            Case 2
                Call SetHookSteelControl(SteelControl2, 1, Trim(HK1NumTxt2.Text))
            Case 3
                Call SetHookSteelControl(SteelControl3, 2, Trim(HK1NumTxt3.Text))
            Case 4
                Call SetHookSteelControl(SteelControl4, 3, Trim(HK1NumTxt4.Text))
            Case 5
                Call SetHookSteelControl(SteelControl5, 4, Trim(HK1NumTxt5.Text))
            Case 6
                Call SetHookSteelControl(SteelControl6, 5, Trim(HK1NumTxt6.Text))
            Case 7
                Call SetHookSteelControl(SteelControl7, 6, Trim(HK1NumTxt7.Text))
            Case 8
                Call SetHookSteelControl(SteelControl8, 7, Trim(HK1NumTxt8.Text))
            Case 9
                Call SetHookSteelControl(SteelControl9, 8, Trim(HK1NumTxt9.Text))
            Case 10
                Call SetHookSteelControl(SteelControl10, 9, Trim(HK1NumTxt10.Text))
            Case 11
                Call SetHookSteelControl(SteelControl11, 10, Trim(HK1NumTxt11.Text))
            Case 12
                Call SetHookSteelControl(SteelControl12, 11, Trim(HK1NumTxt12.Text))
        End Select
        ' The scroll bar is recalculated before the view is redrawn, because SetHookInFor reads
        ' HookVBar.Value.
        Call SetHookVBar()
        Call SetHookInFor(HookVBar.Value)
        RaiseEvent DataChange(Me)
    End Sub
    '显示箍筋库的提示
    Private Sub SteelControl1_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SteelControl12.CtlMouseMove, SteelControl11.CtlMouseMove, SteelControl10.CtlMouseMove, SteelControl9.CtlMouseMove, SteelControl8.CtlMouseMove, SteelControl7.CtlMouseMove, SteelControl6.CtlMouseMove, SteelControl4.CtlMouseMove, SteelControl3.CtlMouseMove, SteelControl2.CtlMouseMove, SteelControl5.CtlMouseMove, SteelControl1.CtlMouseMove
        ' The hover hint is raised for every slot, whether or not it holds a hoop.
        RaiseEvent DrawPromptTxt(Me, " [双击删除该箍筋]")
    End Sub
    '双击事件:删除该日按钮对应的箍筋
    Private Sub SteelControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SteelControl12.DoubleClick, SteelControl11.DoubleClick, SteelControl10.DoubleClick, SteelControl9.DoubleClick, SteelControl8.DoubleClick, SteelControl7.DoubleClick, SteelControl6.DoubleClick, SteelControl4.DoubleClick, SteelControl3.DoubleClick, SteelControl2.DoubleClick, SteelControl5.DoubleClick, SteelControl1.DoubleClick
        Dim CurSteelCt As SteelControl
        Dim i As Integer
        CurSteelCt = sender
        ' An empty slot has a blank steel code (set by InitHKSteelContorl), so double-clicking it
        ' does nothing.
        If Len(Trim(CurSteelCt.CSteel.SteelsCode)) <= 0 Then Exit Sub
        i = CType(CurSteelCt.Tag, Integer)
        If MsgBox("你确定删除该箍筋?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.Yes Then
            ' The Tag is 1-based, hence i - 1, and the count check stops a stale slot from
            ' indexing past the end of the list. Removing an item shifts every later item down one
            ' place.
            If i <= clsHook.Count Then clsHook.RemoveAt(i - 1)
            Call SetHookVBar()
            Call SetHookInFor(HookVBar.Value)
        End If
        ' Slots are rebuilt whether or not the user confirmed, so after a delete item n+1 now
        ' shows in slot n. DataChange is also raised in both cases.
        Call SetSectLibSteel()
        RaiseEvent DataChange(Me)
    End Sub
    'DataEditStart:为了避免修改了其中一端的筋号和起始断面编号而不用通过文本的回车，直接跳去修改另一端的筋号和起始断面编号
    Private Sub SteelControl_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles SteelControl12.LDataEditStart, SteelControl11.LDataEditStart, SteelControl10.LDataEditStart, SteelControl9.LDataEditStart, SteelControl8.LDataEditStart, SteelControl7.LDataEditStart, SteelControl6.LDataEditStart, SteelControl4.LDataEditStart, SteelControl3.LDataEditStart, SteelControl2.LDataEditStart, SteelControl5.LDataEditStart, SteelControl1.LDataEditStart
        Dim CurSpSteelCt As SteelControl
        Dim i As Integer
        Dim key As Object
        CurSpSteelCt = Sender
        ' Only a slot holding a drawn hoop passes this check.
        If Len(Trim(CurSpSteelCt.CSteel.SteelsCode)) <= 0 Then Exit Sub
        i = CType(CurSpSteelCt.Tag, Integer)
        If i >= 1 Then
            ' Copies only those entries of the drawing's lLs whose keys already exist in the list
            ' item's lLs; keys found only in the drawing are not added. The item at i - 1 is read
            ' without a count check, so a slot with a non-blank code is expected to have a
            ' matching item.
            For Each key In CurSpSteelCt.CSteel.lLs.Keys
                If CType(clsHook(i - 1), cls_Steel).lLs.Contains(CStr(key)) Then
                    CType(clsHook(i - 1), cls_Steel).lLs(CStr(key)) = CurSpSteelCt.CSteel.lLs(CStr(key))
                End If
            Next
            ' When either edit position is -1, focus jumps to the slot's type box with all its
            ' text selected.
            If CurEdItL = -1 Or PreEditL = -1 Then
                '选中所有文字
                Select Case i
                    Case 1
                        txtHKType1.SelectAll()
                        txtHKType1.Focus()
                    Case 2
                        txtHKType2.SelectAll()
                        txtHKType2.Focus()
                    Case 3
                        txtHKType3.SelectAll()
                        txtHKType3.Focus()
                    Case 4
                        txtHKType4.SelectAll()
                        txtHKType4.Focus()
                    Case 5
                        txtHKType5.SelectAll()
                        txtHKType5.Focus()
                    Case 6
                        txtHKType6.SelectAll()
                        txtHKType6.Focus()
                    Case 7
                        txtHKType7.SelectAll()
                        txtHKType7.Focus()
                    Case 8
                        txtHKType8.SelectAll()
                        txtHKType8.Focus()
                    Case 9
                        txtHKType9.SelectAll()
                        txtHKType9.Focus()
                    Case 10
                        txtHKType10.SelectAll()
                        txtHKType10.Focus()
                    Case 11
                        txtHKType11.SelectAll()
                        txtHKType11.Focus()
                    Case 12
                        txtHKType12.SelectAll()
                        txtHKType12.Focus()

                End Select

            End If
            ' Redraws the view at the current scroll position so the copied values show.
            Call SetHookInFor(HookVBar.Value)
        End If
        RaiseEvent DataChange(Me)
    End Sub
    ''' <summary>
    ''' 功能：记下的断面的数据
    '''   参数：记下的断面的数据
    ''' </summary>
    ''' <param name="txtBox">文本中显示箍筋的名称</param>
    ''' <param name="HkControl">显示箍筋图形的箍筋库</param>
    ''' <param name="Hook">断面的数据</param>
    ''' <param name="blnHookAllJm">是否全为绝对尺寸</param>
    Private Sub SetHKSteelControlData(ByRef txtBox As TextBox, ByRef HkControl As SteelControl, ByVal Hook As cls_Steel, ByVal blnHookAllJM As Boolean)
        Dim key As Object

        ' Loads the code, count, grade and diameter into the drawing's steel; the constant 2 is
        ' passed through as given.
        HkControl.CSteel.SetSteelInfoData(Hook.sSteelCode, 2, Hook.iHookNum, Hook.iGrade, Hook.sngDiameter)
        ' Each lLs entry of the hook is assigned into the drawing's lLs by key, overwriting any
        ' value already stored under that key.
        For Each key In Hook.lLs.Keys
            HkControl.CSteel.lLs(key) = Hook.lLs(key)
        Next
        ' The type text is filled before Refresh repaints the drawing.
        Call SetHookTypeDataInfo(txtBox, Hook.iGrade, Hook.sngDiameter, Hook.iJMDis, Hook.iDis, blnHookAllJM)
        HkControl.Refresh()
    End Sub
    '获取筋型的数据在文本中设置
    Private Sub SetHookTypeDataInfo(ByRef TBoxHookSteel As TextBox, ByVal iGrade As Integer, ByVal sngDia As Single, ByVal lJMDis As Integer, ByVal lDis As Integer, ByVal blnHookAllJM As Boolean)
        Dim strData As String
        ' A grade or diameter of zero or below leaves the box blank, and no spacing is shown.
        If iGrade <= 0 Or sngDia <= 0 Then
            TBoxHookSteel.Text = ""
        Else
            ' Builds the grade text followed by the diameter, then an optional "-" and spacing.
            ' With diameter 8, lJMDis 100 and lDis 200 give "…8-100/200", or "…8-100" when
            ' blnHookAllJM is True. lJMDis 0 with lDis 150 gives "…8-150", and both 0 give "…8".
            strData = GetGradeString(iGrade)
            strData = strData & sngDia
            If lJMDis > 0 Or lDis > 0 Then
                strData = strData & "-"
                If lJMDis > 0 And lDis > 0 Then
                    If blnHookAllJM Then
                        strData = strData & lJMDis
                    Else
                        strData = strData & lJMDis & "/" & lDis
                    End If
                Else
                    ' Exactly one of the two is positive here, so the larger of them is that
                    ' positive value.
                    strData = strData & IIf(lDis > lJMDis, lDis, lJMDis)
                End If
            End If
            TBoxHookSteel.Text = strData
        End If
    End Sub
    '回车响应事件
    Private Sub TxtHKType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHKType1.KeyDown, txtHKType12.KeyDown, txtHKType11.KeyDown, txtHKType10.KeyDown, txtHKType9.KeyDown, txtHKType8.KeyDown, txtHKType7.KeyDown, txtHKType6.KeyDown, txtHKType5.KeyDown, txtHKType4.KeyDown, txtHKType3.KeyDown, txtHKType2.KeyDown
        ' Enter commits the typed hoop type; other keys edit the box normally.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim i As Integer
        Dim strHkType As String
        Dim CurTextBox As TextBox
        Dim clsHk As cls_Steel
        CurTextBox = sender
        strHkType = Trim(CurTextBox.Text)
        ' Blank text is ignored and leaves the hook unchanged.
        If strHkType.Length <= 0 Then Exit Sub
        i = CType(CurTextBox.Tag, Integer)
        If i >= 1 Then
            ' A slot with no list item behind it has nothing to update.
            If clsHook.Count < i Then Exit Sub
            clsHk = clsHook(i - 1)
            ' A field is overwritten only when its parser returns a usable value: positive for
            ' grade and diameter, zero or more for the two distances. Otherwise the stored value
            ' is kept. Each parser is called twice, once to test and once to assign.
            If GetHookGrade(strHkType) > 0 Then clsHk.iGrade = GetHookGrade(strHkType)
            If GetHookDiameter(strHkType) > 0 Then clsHk.sngDiameter = GetHookDiameter(strHkType)
            If GetHookJMDis(strHkType) >= 0 Then clsHk.iJMDis = GetHookJMDis(strHkType)
            If GetHookDis(strHkType) >= 0 Then clsHk.iDis = GetHookDis(strHkType)

            ' Unlike the other handlers, this redraw uses HookVBar.Minimum rather than the current
            ' Value.
            Call SetHookInFor(HookVBar.Minimum)
            ' Focus moves to the same slot's count box with its text selected, so the count can be
            ' entered next and committed with Enter.
            Select Case i
                Case 1
                    HK1NumTxt1.SelectAll()
                    HK1NumTxt1.Focus()
                Case 2
                    HK1NumTxt2.SelectAll()
                    HK1NumTxt2.Focus()
                Case 3
                    HK1NumTxt3.SelectAll()
                    HK1NumTxt3.Focus()
                Case 4
                    HK1NumTxt4.SelectAll()
                    HK1NumTxt4.Focus()
                Case 5
                    HK1NumTxt5.SelectAll()
                    HK1NumTxt5.Focus()
                Case 6
                    HK1NumTxt6.SelectAll()
                    HK1NumTxt6.Focus()
                Case 7
                    HK1NumTxt7.SelectAll()
                    HK1NumTxt7.Focus()
                Case 8
                    HK1NumTxt8.SelectAll()
                    HK1NumTxt8.Focus()
                Case 9
                    HK1NumTxt9.SelectAll()
                    HK1NumTxt9.Focus()
                Case 10
                    HK1NumTxt10.SelectAll()
                    HK1NumTxt10.Focus()
                Case 11
                    HK1NumTxt11.SelectAll()
                    HK1NumTxt11.Focus()
                Case 12
                    HK1NumTxt12.SelectAll()
                    HK1NumTxt12.Focus()
            End Select
        End If
        ' DataChange is also raised when the Tag is below 1 and nothing was updated.
        RaiseEvent DataChange(Me)
    End Sub

    ''' <summary>
    ''' 功能：检查钢筋表达式
    '''   参数：要检查的钢筋表达式
    '''   返回：表达式内容是否合法
    '''   说明：运行结果与输入b相同，只是整理表达式的顺序（将断面编号从小到大）
    ''' </summary>
    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean
        '处理 "+", '处理没个断面内容
        Dim sFmark As String
        ' Receives the segments that GetSteelTypeNum splits out of the expression.
        Dim strSgs As ArrayList
        Dim sData As String
        sData = ""
        sFmark = ""
        strSgs = New ArrayList
        ' If the expression cannot be split, the function returns False and the caller's string
        ' is left as it was.
        If GetSteelTypeNum(sSteelData, strSgs) Then
            ' Every segment must pass blnSteelDataFormat, and the first failing segment returns
            ' False with sSteelData untouched. Passing segments are rejoined with "+" in the order
            ' GetSteelTypeNum returned them, so segments s1, s2 and s3 give "s1+s2+s3".
            For Each sFmark In strSgs
                If blnSteelDataFormat(sFmark) Then
                    sData = IIf(sData.Length = 0, sFmark, sData & "+" & sFmark)
                Else
                    Return False
                End If
            Next
        Else
            Return False
        End If
        ' The caller's string is replaced only after all segments pass. If the split yields no
        ' segments, sSteelData becomes an empty string and the function returns True.
        sSteelData = sData
        Return True
    End Function

#End Region
End Class
