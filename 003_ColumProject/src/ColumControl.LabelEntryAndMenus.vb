' Handles the column diagram's user input: context-menu commands, scrollbar moves, double-clicks
' on a span, and Enter in the in-place edit box txtEditColum. Each path writes into the
' cls_ColumSpan objects in clsColumInfor.clsColumSpans, which are keyed by span number from 1 to
' cls_ParentColum.iSpanNos. It then redraws through DrawColumPic, Refurbish or RefurbishInit, and
' the edit and copy/delete paths set byeChange to 1. After a value is stored, FindNextEditData
' advances CurEditType to the next field whose text rectangle on the current span has a nonzero
' position, and MovetxtEditColum moves the box there. Keyboard stepping therefore finds only
' fields whose rectangles have been positioned.
Imports System.Math
Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Reloads the dialog values for CurSelSpanID before redrawing with True, so the scale and zoom
    ''' paths refresh both the dialog and the picture in one call.
    ''' </summary>
    Public Sub Refurbish()
        SetSpanDataToDlg(CurSelSpanID)
        DrawColumPic(True)
    End Sub
    ''' <summary>
    ''' Shrinks the drawing scale by 0.1 per call, then refreshes through Refurbish. A scale of 0 is
    ''' reset to 1 instead of going further down, so repeated calls run 0.3, 0.2, 0.1, 0 and then
    ''' restart at 1.
    ''' </summary>
    Public Sub Reduce()
        If clsColumInfor.sngDrawScale = 0 Then
            clsColumInfor.sngDrawScale = 1
        Else
            ' The subtraction runs in Double, and rounding to one decimal stops repeated steps
            ' from drifting (0.9 minus 0.1 stays 0.8 rather than something like 0.7999999) before
            ' the value is narrowed back to Single.
            clsColumInfor.sngDrawScale = CSng(Round(clsColumInfor.sngDrawScale - 0.1, 1))
        End If
        Refurbish()
    End Sub
    ''' <summary>
    ''' Restores the default picture by going through RefurbishInit rather than Refurbish.
    ''' </summary>
    Public Sub PicDef()
        RefurbishInit()
    End Sub

    ''' <summary>
    ''' Copies the caller's flag into blnMoveL on SteelProject.SteelControl.
    ''' </summary>
    Public Sub SetMoveHookL(ByVal blnMove As Boolean)
        SteelProject.SteelControl.blnMoveL = blnMove
        SteelProject.SteelControl.blnMoveL = blnMove
    End Sub

    ''' <summary>
    ''' The two size menu items act as a pair: checking one unchecks the other. blnDrawDefault
    ''' records the choice (True for this item) before RefurbishInit rebuilds the picture with it.
    ''' </summary>
    Private Sub conMenDefSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDefSize.Click
        conMenDefSize.Checked = True
        conMenCiCunSize.Checked = False
        clsColumInfor.blnDrawDefault = True
        RefurbishInit()
    End Sub

    ''' <summary>
    ''' Mirror of conMenDefSize_Click: it checks this item, unchecks the default item and clears
    ''' blnDrawDefault before rebuilding.
    ''' </summary>
    Private Sub conMenCiCunSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenCiCunSize.Click
        conMenDefSize.Checked = False
        conMenCiCunSize.Checked = True
        clsColumInfor.blnDrawDefault = False
        RefurbishInit()
    End Sub

    ''' <summary>
    ''' Stores the box text into the current span's field when Enter is pressed, then steps
    ''' CurEditType onward and moves the box. Types in the first group keep their text as a string.
    ''' Every other type needs numeric text and can only reach the second branch, because the first
    ''' branch takes its own types even when their text is rejected. Non-Enter keys and span numbers
    ''' outside 1..iSpanNos store nothing.
    ''' </summary>
    Private Sub txtEditColum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditColum.KeyDown
        ' Set on every key press, including keys that store nothing, so the data is flagged as
        ' changed as soon as the user types in the box.
        byeChange = 1
        ' These edit types hold text and also accept an anchor expression, not only a number. A
        ' value is stored only on Enter and only when the span number is between 1
        ' and cls_ParentColum.iSpanNos.
        If (CurEditType = CurSelEditType.DownAnchorLen Or _
            CurEditType = CurSelEditType.TopAnchorLen Or _
            CurEditType = CurSelEditType.TopDaJieDis Or CurEditType = CurSelEditType.TopShuiPingWGLenB Or _
            CurEditType = CurSelEditType.TopShuZhiWGLenB Or _
            CurEditType = CurSelEditType.DownDaJieDis Or CurEditType = CurSelEditType.TopAncthorLenB Or _
            CurEditType = CurSelEditType.TopAncthorAppLenB Or CurEditType = CurSelEditType.DownWallLae) And e.KeyCode = Keys.Enter And CurEditSpanID > 0 And _
            CurEditSpanID <= cls_ParentColum.iSpanNos Then
            ' Text that is neither numeric nor an accepted anchor expression leaves the field and
            ' CurEditType unchanged. The box stays where it is so the user can correct the entry.
            If IsNumeric(Trim(txtEditColum.Text)) Or _
                blnCheckAnchorFormat(txtEditColum.Text) Then
                Select Case CurEditType
                    Case CurSelEditType.DownAnchorLen
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sDownBaseAnchorLen = txtEditColum.Text.Trim
                        ' The parameterless FindNextEditData always returns True, so every
                        ' successful store is followed by a move of the box.
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.TopAnchorLen
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopNodeAnchorLen = txtEditColum.Text.Trim
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.TopDaJieDis
                        ' Span N's top distance and span N+1's down distance are kept equal.
                        ' Entering at span 2 of 3 also writes span 3's sDownDaJieDis, while
                        ' entering at span 3 writes nothing further.
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopDaJieDis = Trim(txtEditColum.Text)
                        If CurEditSpanID < cls_ParentColum.iSpanNos Then _
                            CType(clsColumInfor.clsColumSpans(CurEditSpanID + 1), cls_ColumSpan).sDownDaJieDis = Trim(txtEditColum.Text)
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.DownDaJieDis
                        ' Reverse of the TopDaJieDis case: span N's down value is also written as
                        ' span N-1's sTopDaJieDis. This is skipped for span 1, which has no span
                        ' before it.
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sDownDaJieDis = Trim(txtEditColum.Text)
                        If CurEditSpanID > 1 Then _
                            CType(clsColumInfor.clsColumSpans(CurEditSpanID - 1), cls_ColumSpan).sTopDaJieDis = Trim(txtEditColum.Text)
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.DownWallLae
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sDownWallLaeLen = Trim(txtEditColum.Text)
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.TopAncthorAppLenB
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopAncthorAppLenB = Trim(txtEditColum.Text)
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.TopAncthorLenB
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopAncthorLenB = Trim(txtEditColum.Text)
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.TopShuiPingWGLenB
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopShuiPingWGLenB = Trim(txtEditColum.Text)
                        If FindNextEditData() = True Then MovetxtEditColum()
                    Case CurSelEditType.TopShuZhiWGLenB
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).sTopShuZhiWGLenB = Trim(txtEditColum.Text)
                        If FindNextEditData() = True Then MovetxtEditColum()
                End Select
            End If
        ElseIf IsNumeric(Trim(txtEditColum.Text)) And e.KeyCode = Keys.Enter And CurEditSpanID > 0 And _
            CurEditSpanID <= cls_ParentColum.iSpanNos Then
            Select Case CurEditType
                Case CurSelEditType.SpanLen
                    ' The trimmed string goes into the field through an implicit conversion from
                    ' String. It is reached only after IsNumeric has accepted the text.
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lSpanLen = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.TopBoardDeep
                    ' Board depth is shared at the boundary in the same way: span N's lTopBoardH
                    ' is also written as span N+1's lDownBoardH when N is below iSpanNos.
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lTopBoardH = Trim(txtEditColum.Text)
                    If CurEditSpanID < cls_ParentColum.iSpanNos Then _
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID + 1), cls_ColumSpan).lDownBoardH = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.DownAppHookNum
                    ' Uses Val, which reads the leading number of the text, instead of the
                    ' implicit string conversion the other cases use.
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).iAppHookNum = Val(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.TopDaJieLen
                    ' lTopDaJieLen of span N and lDownDaJieLen of span N+1 are kept equal, except
                    ' at the last span.
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lTopDaJieLen = Trim(txtEditColum.Text)
                    If CurEditSpanID < cls_ParentColum.iSpanNos Then _
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID + 1), cls_ColumSpan).lDownDaJieLen = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.TopJMLen
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lTopHookJMLen = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.DownJMLen
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lDownHookJMLen = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.DownDaJieLen
                    ' Mirrors the value into span N-1's lTopDaJieLen, skipped for span 1.
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lDownDaJieLen = Trim(txtEditColum.Text)
                    If CurEditSpanID > 1 Then _
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID - 1), cls_ColumSpan).lTopDaJieLen = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.DownBaseSteelDis
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).iDownBaseSteelDis = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
                Case CurSelEditType.DownBoardDeep
                    ' Mirrors the value into span N-1's lTopBoardH so both sides of the boundary
                    ' show the same depth, skipped for span 1.
                    CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).lDownBoardH = Trim(txtEditColum.Text)
                    If CurEditSpanID > 1 Then _
                        CType(clsColumInfor.clsColumSpans(CurEditSpanID - 1), cls_ColumSpan).lTopBoardH = Trim(txtEditColum.Text)
                    If FindNextEditData() = True Then MovetxtEditColum()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Returns the edit type after iEdit whose text rectangle on span CurEditSpanID has been given
    ''' a position. It recurses one value at a time and skips fields whose rectangle still sits at
    ''' X=0 and Y=0. The recursion ends because each call tests a larger value, and a value beyond
    ''' the listed cases falls to Case Else.
    ''' </summary>
    Public Function FindNextEditData(ByVal iEdit As Integer) As Integer
        ' The increment comes before the Select, so the type passed in is never returned itself;
        ' the search always starts at the value after it.
        iEdit = iEdit + 1
        Select Case iEdit
            Case CurSelEditType.SpanLen
                ' A rectangle at exactly 0,0 counts as unplaced, so a field drawn at the origin
                ' would be skipped. A rectangle with only X or only Y above zero is still
                ' accepted.
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectSpan.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectSpan.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If

            Case CurSelEditType.DownDaJieLen
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieLenDisTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieLenDisTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If

            Case CurSelEditType.DownDaJieDis
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieDisTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownDaJieDisTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If

            Case CurSelEditType.DownJMLen
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownJMLenTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownJMLenTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If

            Case CurSelEditType.DownBoardDeep
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBoardDeepTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBoardDeepTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.DownAnchorLen
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAnchorLenTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAnchorLenTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.DownBaseSteelDis
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBaseDisTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownBaseDisTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If

            Case CurSelEditType.TopBoardDeep
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopBoardDeepTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopBoardDeepTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.TopJMLen
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopJMLenTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopJMLenTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.TopDaJieDis
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieDisTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieDisTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If

            Case CurSelEditType.TopDaJieLen
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieLenDisTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopDaJieLenDisTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If

            Case CurSelEditType.TopAnchorLen
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxt.X > 0 Or _
                CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxt.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.DownAppHookNum
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAppHookNum.X > 0 Or _
                       CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownAppHookNum.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.DownWallLae
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownWallLaeText.X > 0 Or _
                       CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectDownWallLaeText.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.TopAncthorAppLenB
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorAppLenTxtB.X > 0 Or _
                       CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorAppLenTxtB.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.TopAncthorLenB
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxtB.X > 0 Or _
                       CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopAnchorLenTxtB.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.TopShuiPingWGLenB
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuiPinWGTxtB.X > 0 Or _
                       CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuiPinWGTxtB.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            Case CurSelEditType.TopShuZhiWGLenB
                If CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuZhiWGTxtB.X > 0 Or _
                       CType(clsColumInfor.clsColumSpans(CurEditSpanID), cls_ColumSpan).RectTopShuZhiWGTxtB.Y > 0 Then
                    Return iEdit
                Else
                    Return FindNextEditData(iEdit)
                End If
            ' Any value with no case, whether past the last listed type or falling between listed
            ' ones, restarts at 1 instead of continuing the search. The returned 1 is not itself
            ' checked against a rectangle.
            Case Else
                Return 1
        End Select
    End Function
    ''' <summary>
    ''' Advances CurEditType in place through the Integer overload, converting the enum value both
    ''' ways. It always reports True, so the callers' If checks always pass.
    ''' </summary>
    Public Function FindNextEditData() As Boolean
        CurEditType = FindNextEditData(CurEditType)
        Return True
    End Function

    Private Sub conMenShowAllData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenShowAllData.Click
        ' The check is toggled first, so the new state is what every span's blnSelColumSpan
        ' receives. Turning it off therefore deselects all spans, including any selected by other
        ' means.
        conMenShowAllData.Checked = Not conMenShowAllData.Checked
        For Each key As Object In clsColumInfor.clsColumSpans.Keys
            With CType(clsColumInfor.clsColumSpans(key), cls_ColumSpan)
                .blnSelColumSpan = conMenShowAllData.Checked
            End With
        Next
        ' Called without the Boolean argument that the other handlers pass explicitly.
        DrawColumPic()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Both scrollbars redraw on every Scroll event, passing False where the menu and edit
        ' paths pass True.
        DrawColumPic(False)
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        DrawColumPic(False)
    End Sub

    Private Sub conMenCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenCopy.Click
        ' Per the dialog's labels, the first box takes the span number to copy and the second the
        ' number of spans.
        Dim FC As New BeamProject.FrmEditSpan("请在下面输入将要拷贝插入跨跨号,及其跨数", "拷贝跨号", "跨数")
        If FC.ShowDialog = DialogResult.OK Then
            ' Both boxes must be numeric before byeChange is set and CopyColumSpan receives the
            ' trimmed text. Otherwise an error box is shown and nothing is copied.
            If IsNumeric(FC.TextBox1.Text.Trim) And IsNumeric(FC.TextBox2.Text.Trim) Then
                byeChange = 1
                clsColumInfor.CopyColumSpan(FC.TextBox1.Text.Trim, FC.TextBox2.Text.Trim)
            Else
                MsgBox("输入格式输入有误", MsgBoxStyle.Critical, "错误")
            End If
            ' Redraws after OK whether or not the copy ran; Cancel leaves the picture untouched.
            DrawColumPic(True)
        End If
    End Sub

    Private Sub conMenDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDel.Click
        ' The first box takes the starting span to delete and the second how many spans to remove.
        Dim FC As New BeamProject.FrmEditSpan("请在下面输入将要删除的柱起始跨跨号,及其删除的跨数", "起始跨号", "跨数")
        If FC.ShowDialog = DialogResult.OK Then
            If IsNumeric(FC.TextBox1.Text.Trim) And IsNumeric(FC.TextBox2.Text.Trim) Then
                byeChange = 1
                ' Only numeric input sets byeChange and reaches DeleColumSpans. Non-numeric input
                ' shows the same error box as the copy command.
                clsColumInfor.DeleColumSpans(FC.TextBox1.Text.Trim, FC.TextBox2.Text.Trim)
            Else
                MsgBox("输入格式输入有误", MsgBoxStyle.Critical, "错误")
            End If
            ' Redraws after OK even when the input was rejected.
            DrawColumPic(True)
        End If
    End Sub

    ''' <summary>
    ''' EventArgs carries no coordinates, so the hit test uses ClickE instead. A double-click
    ''' outside every span passes 0 to SetSpanDataToDlg.
    ''' </summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As System.EventArgs)
        SetSpanDataToDlg(IsClickSpan(ClickE))
    End Sub
    ''' <summary>
    ''' 返回点所击中的框号,0表示没有击中任何框,返回1表示击中第一框
    ''' </summary>
    Private Function IsClickSpan(ByVal e As MouseEventArgs) As Integer
        ' Scans the spans in key order and returns the first whose RectSpan contains the point, so
        ' overlapping rectangles resolve to the earlier key. The Object key is converted to
        ' Integer on return.
        Dim key As Object
        For Each key In clsColumInfor.clsColumSpans.Keys
            If CType(clsColumInfor.clsColumSpans(key), cls_ColumSpan).RectSpan.Contains(e.X, e.Y) Then
                Return key
            End If
        Next
        Return 0
    End Function

    Private Sub MoveNextEditSpan(ByVal KeyDown As System.Windows.Forms.KeyEventArgs, ByVal CurSpanNo As Integer)
        ' Down moves forward and any other key moves back, each wrapping at the ends. With 3
        ' spans, Down at span 3 gives span 1, and Up at span 1 gives span 3.
        If KeyDown.KeyCode = Keys.Down Then
            If CurSpanNo < cls_ParentColum.iSpanNos Then
                SetSpanDataToDlg(CurSpanNo + 1)
            Else
                SetSpanDataToDlg(1)
            End If
        Else
            If CurSpanNo > 1 Then
                SetSpanDataToDlg(CurSpanNo - 1)
            Else
                SetSpanDataToDlg(cls_ParentColum.iSpanNos)
            End If
        End If
    End Sub

End Class
