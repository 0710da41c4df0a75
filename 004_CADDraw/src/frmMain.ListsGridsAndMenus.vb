' Wires the main form's lists, grids and menus to the component library. It fills the steel-code
' list, the parameter grids and the dynamic-text name box, and passes each grid's AfterEdit to its
' helper object before setting blnChange so unsaved edits can be prompted for. Steel codes live in
' arrSteelCodeExp under keys 0 to n-1, where each key equals the item's ID and its position in
' LBoxSteelCode, and the list ends with a 新钢筋 placeholder; adding and deleting both keep that
' numbering. Dynamic texts are read afresh from the shared element list on every call.
' blnCBoxIndex is raised while code sets the name box so that the box's selection handler stays
' idle. TabControl3 keeps the tab being left in its Tag, which decides how to save before the next
' tab loads.
Option Strict Off
Option Explicit On 
Imports ClassGraphics.ClassGraphics
Imports CompEditControl
Imports CompEditControl.clsSteel
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the file name before the last "_N.", where N is CompType 0 to 8. "Well_0.CLIB" with
    ''' type 0 gives "Well". Returns empty for a name without a dot, a type outside 0–8, or no
    ''' matching suffix.
    ''' </summary>
    Private Function GetCompName(ByVal FileName As String, ByVal CompType As Integer) As String
        ' The dot test only rejects names with no dot at all. The suffix search below uses
        ' InStrRev, so the last "_N." wins: "A_0.B_0.CLIB" with type 0 gives "A_0.B".
        Dim iIndex As Integer = InStr(FileName, ".")
        If iIndex <= 0 Then Return ""
        Select Case CompType
            Case 0
                iIndex = InStrRev(FileName, "_0.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 1
                iIndex = InStrRev(FileName, "_1.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 2
                iIndex = InStrRev(FileName, "_2.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 3
                iIndex = InStrRev(FileName, "_3.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 4
                iIndex = InStrRev(FileName, "_4.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 5
                iIndex = InStrRev(FileName, "_5.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 6
                iIndex = InStrRev(FileName, "_6.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 7
                iIndex = InStrRev(FileName, "_7.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case 8
                iIndex = InStrRev(FileName, "_8.")
                If iIndex > 0 Then Return Mid(FileName, 1, iIndex - 1)
            Case Else
                Return ""
        End Select
        Return ""
    End Function

    Private Sub AddDyTextCombox()
        Try
            ' Rebuilds the box from the current shared elements, in element order, so duplicate
            ' names appear twice. The leading blank item lets the user pick no text. Errors are
            ' swallowed, leaving whatever items were already added.
            CBoxDyTxt.Items.Clear()
            Dim arrDyText As ArrayList = GetDynamicArrayList()
            '增加一个空的文字内容
            CBoxDyTxt.Items.Add("")
            Dim intLoop As Integer
            For intLoop = 0 To arrDyText.Count - 1
                CBoxDyTxt.Items.Add(CType(arrDyText(intLoop), CDynamicText).sName)
            Next

            CBoxDyTxt.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AddCountParaMGrid()
        ' Count parameters fill the grid only for component type 108 with parameters loaded.
        ' Otherwise the grid keeps just its header, and the hook grid follows the same rule for
        ' the hook page.
        If (Not (clsCountPara Is Nothing)) And iCurCompType = 108 Then
            clsMGridParaExp.InitMGrid(clsCountPara, Me.cfg_SectPara)
        Else
            clsMGridParaExp.SetMGridHead(Me.cfg_SectPara)
        End If
        If (Not (clsSectHookPara Is Nothing)) And Me.CtlTabPareExp.TabPages.Contains(pageHookExp) Then
            clsMGridParaExp.InitSectHookCFG(clsSectHookPara, Me.cfg_HookPara)
        Else
            clsMGridParaExp.SetSectHookCFGHead(Me.cfg_HookPara)
        End If
    End Sub

    Private Sub AddSteelCodeList()
        Dim i As Integer = 0
        Dim selSteelCodeExp As clsSteelExp
        Dim bllAddSteel As Boolean = False
        Try
            ' The list must end with one 新钢筋 placeholder, which the user edits into a new code. It
            ' is appended only when absent, so repeated calls don't stack placeholders. Its key
            ' and ID are the current count: three codes keyed 0–2 get a placeholder with key and
            ' ID 3.
            If arrSteelCodeExp.Count >= 1 Then
                '处理数据
                If CType(arrSteelCodeExp(arrSteelCodeExp.Count - 1), clsSteelExp).sSteelCode = "新钢筋" Then
                    bllAddSteel = False
                Else
                    bllAddSteel = True
                End If
            Else
                bllAddSteel = True
            End If
            If bllAddSteel Then
                Dim steelCodeExp As clsSteelExp = New clsSteelExp
                steelCodeExp.ID = arrSteelCodeExp.Count
                steelCodeExp.sSteelCode = "新钢筋"
                arrSteelCodeExp.Add(steelCodeExp.ID, steelCodeExp)
            End If
            '将钢筋列表显示到列表上
            LBoxSteelCode.Items.Clear()
            ' Inserting at ID puts each code at its own index. This depends on the keys running
            ' 0..n-1 with matching IDs, so a list index can serve directly as a dictionary key.
            For i = 0 To arrSteelCodeExp.Keys.Count - 1
                LBoxSteelCode.Items.Insert(CType(arrSteelCodeExp(i), clsSteelExp).ID, CType(arrSteelCodeExp(i), clsSteelExp).sSteelCode)
            Next
            ' After Clear the index is -1, so setting it to 0 raises SelectedIndexChanged, which
            ' builds the grid. The explicit call below builds it again for the same first code.
            Me.LBoxSteelCode.SelectedIndex = 0
            selSteelCodeExp = arrSteelCodeExp(LBoxSteelCode.SelectedIndex)
            clsMGridExp.InitMGrid(Me.cfg_SteelExp, selSteelCodeExp, ctlSteel, iCurCompType)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LBoxSteelCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBoxSteelCode.SelectedIndexChanged
        Dim selSteelCodeExp As clsSteelExp
        ' The list index is used directly as the key, relying on the contiguous numbering kept by
        ' AddSteelCodeList and conMenDelSteel_Click.
        selSteelCodeExp = arrSteelCodeExp(LBoxSteelCode.SelectedIndex)
        clsMGridExp.InitMGrid(Me.cfg_SteelExp, selSteelCodeExp, Me.ctlSteel, iCurCompType)
    End Sub

    Private Sub cfg_SteelExp_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_SteelExp.AfterEdit
        Dim sCode As String = LBoxSteelCode.Text
        clsMGridExp.cfg_SteelExp_AfterEdit(arrSteelCodeExp, LBoxSteelCode, cfg_SteelExp, ctlSteel)
        ' A new code replaces the selected list item, which on .NET raises SelectedIndexChanged
        ' and so redraws the preview; Mono's ListBox does not raise it.
        If LBoxSteelCode.Text <> sCode Then LBoxSteelCode_SelectedIndexChanged(LBoxSteelCode, e)
        Me.blnChange = True
    End Sub

    Private Sub cfg_SectPara_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_SectPara.AfterEdit
        clsMGridParaExp.cfg_SectPara_AfterEdit(clsCountPara, cfg_SectPara)
        Me.blnChange = True
    End Sub

    Private Sub cfg_HookPara_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_HookPara.AfterEdit
        clsMGridParaExp.cfg_SectHookPara_AfterEdit(clsSectHookPara, cfg_HookPara)
        Me.blnChange = True
    End Sub


    ''' <summary>
    ''' Raised by the drawing board when a dynamic text is picked. A sender of Nothing empties the
    ''' name box.
    ''' </summary>
    Private Sub Cad1_cadDyTxt(ByVal sender As ClassGraphics.ClassGraphics.CDynamicText) Handles Cad1.cadDyTxt
        Try
            Me.CurSelDynamicTxt = sender
            Me.clsDynamicTxtEdit.InitMGrid(Me.cfg_DyTxtEdit, Me.CurSelDynamicTxt)
            '显示当前检测到的对象
            Me.blnCBoxIndex = True
            If CurSelDynamicTxt Is Nothing Then
                Me.CBoxDyTxt.Text = ""
            Else
                Me.CBoxDyTxt.Text = CurSelDynamicTxt.sName
            End If
            Me.blnCBoxIndex = False
            InitDyTxtBackColor()
            Me.Cad1.BoardRefresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuCompHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCompHide.Click
        ' Checked marks the pane as hidden: the old state becomes the new visibility before it
        ' flips. An unchecked item hides the pane and becomes checked.
        Me.TabControl1.Visible = MenuCompHide.Checked
        MenuCompHide.Checked = Not MenuCompHide.Checked
    End Sub

    Private Sub MenExpHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenExpHide.Click
        Me.CtlTabPareExp.Visible = MenExpHide.Checked
        MenExpHide.Checked = Not MenExpHide.Checked
    End Sub


    Private Sub TabControl3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl3.SelectedIndexChanged
        Try
            ' The prompt runs only when leaving tab 0 or 1 with any of the three change flags set
            ' and a file open. Yes saves through the editor when leaving tab 1, or through
            ' SaveCompLibData when leaving tab 0. No discards the changes by clearing all three
            ' flags.
            If (TabControl3.Tag = 1 Or TabControl3.Tag = 0) And (Me.CtlCompEdit.blnChang Or Me.blnChange Or ClassGraphics.ClassGraphics.CShared.blnChange) And (Not (Me.sCurCompFile Is Nothing)) Then
                Dim iAnser As Integer
                iAnser = MsgBox("你是否保存更改的数据", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示保存")
                If iAnser = vbYes Then
                    If TabControl3.Tag = 1 Then
                        CtlCompEdit.conMenSaveData_Click()
                    Else
                        Me.SaveCompLibData((Me.sCurCompFile))
                    End If
                Else
                    Me.CtlCompEdit.blnChang = False
                    Me.blnChange = False
                    ClassGraphics.ClassGraphics.CShared.blnChange = False
                End If
            End If
            TabControl3.Tag = TabControl3.SelectedIndex
            ' Each tab rebuilds its view on entry, from the current file or from the steel
            ' controls. Any load or save exception ends up in the single error message.
            If TabControl3.SelectedIndex = 0 Then
                Call GetCompLibData(Me.sCurCompFile)
            ElseIf TabControl3.SelectedIndex = 1 Then
                Me.CtlCompEdit.ShowCompDebug(Me.sCurCompFile)
            ElseIf TabControl3.SelectedIndex = 2 Then
                clsMGridSteel.SetMGridText(Me.CtlCompEdit, MGridSteel, arrSteelCont)
            End If
            Me.CtlCompEdit.Refresh()
        Catch ex As Exception
            MsgBox("数据保存或加载失败：" & ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "错误")
        End Try

    End Sub

    Public Function GetDynamicArrayList() As ArrayList
        Dim arrList As ArrayList = New ArrayList
        Dim ele As CDynamicText
        Dim intLoop As Object
        ' Only elements whose exact type is CDynamicText are taken, so derived types are skipped.
        ' The list holds the shared element objects themselves, so a caller that changes BackColor
        ' changes what the board draws.
        For intLoop = 0 To ClassGraphics.ClassGraphics.CShared.NormalElements.Count - 1
            If ClassGraphics.ClassGraphics.CShared.NormalElements(intLoop).GetType Is GetType(CDynamicText) Then
                ele = New CDynamicText
                ele = CType(ClassGraphics.ClassGraphics.CShared.NormalElements(intLoop), CDynamicText)
                arrList.Add(ele)
                ele = Nothing
            End If
        Next
        Return arrList
    End Function

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Grid headers are set before the steel controls are registered and SetLibDir runs, and
        ' Cad1 then starts disabled.
        Me.clsMGridSteel.SetMGridHead(MGridSteel)
        clsDynamicTxtEdit.SetMGridHead(Me.cfg_DyTxtEdit)

        clsMGridExp.SetMGridHead(cfg_SteelExp, CStr(iCurCompType))

        '设置钢筋列表
        Me.arrSteelCont.Add(2, Me.SteelControl2)
        Me.arrSteelCont.Add(3, Me.SteelControl3)
        Me.arrSteelCont.Add(4, Me.SteelControl4)
        Me.arrSteelCont.Add(5, Me.SteelControl5)
        Me.arrSteelCont.Add(6, Me.SteelControl6)
        Me.arrSteelCont.Add(7, Me.SteelControl7)
        Me.arrSteelCont.Add(8, Me.SteelControl8)
        Me.arrSteelCont.Add(9, Me.SteelControl9)
        Me.arrSteelCont.Add(10, Me.SteelControl10)
        Me.arrSteelCont.Add(11, Me.SteelControl11)
        Me.arrSteelCont.Add(12, Me.SteelControl12)
        Me.arrSteelCont.Add(13, Me.SteelControl13)
        Me.arrSteelCont.Add(14, Me.SteelControl14)
        Me.arrSteelCont.Add(15, Me.SteelControl15)
        Me.arrSteelCont.Add(16, Me.SteelControl16)
        Me.arrSteelCont.Add(17, Me.SteelControl17)
        Me.arrSteelCont.Add(18, Me.SteelControl18)
        Me.arrSteelCont.Add(19, Me.SteelControl19)
        Me.arrSteelCont.Add(20, Me.SteelControl20)
        Me.arrSteelCont.Add(21, Me.SteelControl21)
        SetLibDir()
        '屏蔽编辑始功能
        Me.Cad1.Enabled = False

    End Sub

    Private Sub MGridSteel_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MGridSteel.Scroll
        clsMGridSteel.MoveSteelControlToMGrid(Me.MGridSteel, arrSteelCont)
    End Sub

    Private Sub conMenDelSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDelSteel.Click
        Dim steelEdit As clsSteelExp
        Dim i As Integer
        Dim selSteelExp As clsSteelExp
        selSteelExp = arrSteelCodeExp(LBoxSteelCode.SelectedIndex)
        If selSteelExp Is Nothing Then
            Exit Sub
        End If
        ' The placeholder can't be deleted, so the list keeps its slot for a new code.
        If selSteelExp.sSteelCode = "新钢筋" Then Exit Sub
        If MsgBox("你真的要删除钢筋 " & selSteelExp.sSteelCode & " 吗?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.Yes Then
            ' Removes the selected key, then shifts each later entry down one key and lowers its
            ' ID. With keys 0–3 and key 1 deleted, Keys.Count is now 3, so i runs 2 to 3, moving
            ' 2→1 and then 3→2 and leaving keys 0–2.
            arrSteelCodeExp.Remove(LBoxSteelCode.SelectedIndex)
            For i = LBoxSteelCode.SelectedIndex + 1 To arrSteelCodeExp.Keys.Count
                steelEdit = arrSteelCodeExp(i)
                steelEdit.ID = steelEdit.ID - 1
                arrSteelCodeExp.Add(i - 1, steelEdit)
                arrSteelCodeExp.Remove(i)
                steelEdit = Nothing
            Next
            LBoxSteelCode.Items.RemoveAt(LBoxSteelCode.SelectedIndex)
            Me.blnChange = True
        End If
    End Sub

    Private Sub conMenInsertComp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenInsertComp.Click
        Call NewCompLibFile()
    End Sub

    Private Sub conMenDelComp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDelComp.Click
        Call DelCompLibFile()
    End Sub

    Private Sub conMenAsSaveComp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenAsSaveComp.Click
        Call AsSaveCompLibFile()
    End Sub

    Private Sub conMenPlast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenPlast.Click
        Call PasteCompLibFile()
    End Sub

    Private Sub MenSetGird_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenSetGird.Click
        Cad1.SetGirdLine()
    End Sub

    ' The item reads 退出 (exit): it closes as the toolbar's Exit does.
    Private Sub MenAsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenAsSave.Click
        Me.Dispose()
    End Sub

    Private Sub CtlCompEdit_clk_CountSteel(ByVal sender As Object) Handles CtlCompEdit.clk_CountSteel
        CountDebugSteel()
    End Sub

    Private Sub cfg_DyTxtEdit_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_DyTxtEdit.AfterEdit
        If CurSelDynamicTxt Is Nothing Then Exit Sub
        clsDynamicTxtEdit.cfg_DyTxtEdit_After(Cad1, CurSelDynamicTxt, cfg_DyTxtEdit)
        Me.blnChange = True
        ' Row 1 is the name: a renamed text shows in the name list.
        If e.Row = 1 Then
            Me.blnCBoxIndex = True
            ' AddDyTextCombox resets the box text, so the flag keeps the selection handler quiet
            ' while the new name is put back.
            AddDyTextCombox()
            Me.CBoxDyTxt.Text = CurSelDynamicTxt.sName
            Me.blnCBoxIndex = False
        End If
        Me.Cad1.BoardRefresh()
    End Sub

    Private Sub CBoxDyTxt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxDyTxt.SelectedIndexChanged
        Try
            ' Skipped while code sets the text. A non-empty trimmed name highlights every text
            ' with that name and makes the last match current; every other text gets the board
            ' color.
            If Me.blnCBoxIndex Then Exit Sub
            Dim arrDyTxt As ArrayList = GetDynamicArrayList()
            Dim dytxt As CDynamicText
            Dim intLoop As Integer
            Dim strDyCurTxt As String = Me.CBoxDyTxt.Text.Trim
            If strDyCurTxt.Length > 0 Then
                For intLoop = 0 To arrDyTxt.Count - 1
                    If CType(arrDyTxt(intLoop), CDynamicText).sName = strDyCurTxt Then
                        dytxt = CType(arrDyTxt(intLoop), CDynamicText)
                        ' The highlight uses the bitwise Not of the line color's A, B and G bytes
                        ' as red, green and blue. Opaque black (A 255, R G B 0) gives (0, 255,
                        ' 255).
                        dytxt.BackColor = Color.FromArgb(Not dytxt.LineColor.A, Not dytxt.LineColor.B, Not dytxt.LineColor.G)
                        Me.CurSelDynamicTxt = CType(arrDyTxt(intLoop), CDynamicText)
                        Me.clsDynamicTxtEdit.InitMGrid(cfg_DyTxtEdit, Me.CurSelDynamicTxt)
                    Else
                        CType(arrDyTxt(intLoop), CDynamicText).BackColor = ClassGraphics.ClassGraphics.CShared.DrawBoard.BackColor
                    End If
                Next
            Else
                ' An empty name, which is the blank first item, drops the selection, unhighlights
                ' all texts and leaves the grid with only its header.
                Me.CurSelDynamicTxt = Nothing
                Me.InitDyTxtBackColor()
                Me.clsDynamicTxtEdit.SetMGridHead(cfg_DyTxtEdit)
            End If
            Me.Cad1.BoardRefresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitDyTxtBackColor()
        Dim arrDyTxt As ArrayList = GetDynamicArrayList()
        Dim intLoop As Integer
        Try
            For intLoop = 0 To arrDyTxt.Count - 1
                ' Sets every dynamic text back to the board's background, which removes any
                ' highlight.
                CType(arrDyTxt(intLoop), CDynamicText).BackColor = ClassGraphics.ClassGraphics.CShared.DrawBoard.BackColor
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub conMenCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenCopy.Click
        Dim selTreeNode As TreeNode = Me.TVCompEdit.SelectedNode
        Try
            ' Cleared first, so a rejected node or an unknown type leaves no copy source.
            Me.sCopyName = ""
            If selTreeNode Is Nothing Then
                MsgBox("请选择要复制的构件名称", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "提示")
                Exit Sub
            End If
            '如果不是文件
            If selTreeNode.Tag = -1 Or selTreeNode.Tag < 100 Then
                MsgBox("请选择要复制的构件名称", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "提示")
                Exit Sub
            End If

            '检测当前是什么类型的
            Select Case selTreeNode.Tag
                Case 100    '集水井
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_0.CLIB"
                Case 101    '盖板
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_1.CLIB"
                Case 102    '井筒
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_2.CLIB"
                Case 103    '垫层
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_3.CLIB"
                Case 104    '流槽
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_4.CLIB"
                Case 105    '雨水口
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_5.CLIB"
                Case 106    '排水沟
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_6.CLIB"
                Case 107    '合流井
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_7.CLIB"
                Case 108    '排水检查井
                    Me.sCopyName = Me.sCurCompLibDir & "\" & selTreeNode.Text & "_8.CLIB"
                Case Else
                    Me.sCopyName = ""
            End Select
        Catch ex As Exception

        End Try
    End Sub

End Class
