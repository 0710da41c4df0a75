' Handles the file side of a component library editor: it loads the steel library, derives the
' component library folder, dispatches menu and toolbar commands, and creates, copies, pastes,
' deletes and saves component files. A component file is named after its tree node's text plus
' "_N.CLIB", where N (0 to 8) comes from the node's Tag. Type nodes carry Tag 0 to 8, component
' nodes 100 to 108, and -1 marks a node that no command here accepts. The state shared across
' these methods is the selected TVCompEdit node, sCurCompLibDir, sCurCompFile and TabControl3's
' selected tab. A new component flows NewCompLibFile → AddNewComp → SaveCompLibData, and pasting
' builds on that chain.
Imports System.io
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports System.Web

Imports ClassGraphics.ClassGraphics

Imports CompEditControl



Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '设置钢筋配置库,并取得钢筋的标配
    Private Sub SetLibDir()

        ' The steel library is loaded first, so it is loaded even when the directory derivation
        ' below exits early.
        SetSteelLib()
        Dim iPos As Integer
        ' Example: CurLibDir "D:\A\B\x.lib" gives sDir "D:\A\B". The last separator is at index 4,
        ' so sLibDir becomes "D:\A\CompLib\", a CompLib folder beside the one holding CurLibDir.
        Dim sDir As String = IO.Path.GetDirectoryName(CurLibDir)
        iPos = sDir.LastIndexOf(IO.Path.DirectorySeparatorChar)
        ' With no separator, or one only at position 0, sLibDir is left unchanged. The steel
        ' library is still loaded by the call above.
        If iPos <= 0 Then Exit Sub
        sDir = sDir.Substring(0, iPos) & "\CompLib\"
        CtlCompEdit.sLibDir = sDir

    End Sub
    '取库文件信息并赋予钢筋类
    Private Sub SetSteelLib()

        ' The steel library is always read from a "SteelLib" folder under the application's base
        ' directory, independent of CurLibDir.
        SteelProject.CForebearClass.CSteelLib.LoadSteelLib(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SteelLib"))

    End Sub

    '打开构件库文件
    Private Sub MenOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenOpen.Click
        OpenCompDir()
    End Sub
    ' 保存构件库文件
    Private Sub MenSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenSave.Click
        ' Saves to whatever sCurCompFile currently names; SaveCompLibData returns quietly when it
        ' is Nothing or blank.
        SaveCompLibData(sCurCompFile)
    End Sub

    '处理工具栏点击事件
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim oTag As Object = e.Button.Tag

        ' The button Tag is matched against string cases; a Tag matching none of them does
        ' nothing.
        Select Case oTag
            Case "Open" '打开工程
                OpenCompDir()
            Case "Save" '保存工程
                ' Saving depends on the visible tab: tab 1 hands off to the edit control's own
                ' save, tab 0 writes the library file, and any other tab saves nothing.
                If TabControl3.SelectedIndex = 1 Then
                    CtlCompEdit.conMenSaveData_Click()
                ElseIf TabControl3.SelectedIndex = 0 Then
                    SaveCompLibData(sCurCompFile)
                End If
            Case "New" '新建构件文件
                NewCompLibFile()
            Case "Count"
                CountDebugSteel()
            Case "Del"
                DelCompLibFile()
            Case "Exit" '退出
                Me.Dispose()
            Case "Help"
                OpenHelp()

        End Select

    End Sub
    
    Private Sub OpenHelp()
        Dim sFileName As String
        ' Any failure while opening the help file, such as the .chm being absent from the startup
        ' folder, is caught and ignored.
        Try

            sFileName = Application.StartupPath & "\构件编辑说明书.chm"
            Help.ShowHelp(Me, sFileName, HelpNavigator.TableOfContents)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CountDebugSteel()

        ' Counting runs only on tab 1 with a non-empty current file. The Nothing test must come
        ' first because the non-short-circuit And below reads Length.
        If TabControl3.SelectedIndex <> 1 Then Exit Sub
        If sCurCompFile Is Nothing Then Exit Sub
        If sCurCompFile.Length > 0 And TabControl3.SelectedIndex = 1 Then
            Me.Cursor = Cursors.WaitCursor
            CtlCompEdit.CountSteelData()
            Me.Cursor = Cursors.Default
        End If
    End Sub


    '删除构建库文件
    Private Sub DelCompLibFile()

        ' Deletion works only on the library tab (index 0).
        If TabControl3.SelectedIndex <> 0 Then Exit Sub
        Dim nodeCur As TreeNode = TVCompEdit.SelectedNode
        Dim sFileName As String
        Dim sExtName As String
        If nodeCur Is Nothing Then
            MsgBox("请选择要删除的构件的类型", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If
        ' Type nodes (Tag -1 and 0 to 8) are refused here, so only component nodes can be deleted.
        If nodeCur.Tag = -1 Or nodeCur.Tag < 100 Then
            MsgBox("请选择要删除构件的类型名称", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If

        Try

            ' Tag 100 to 108 maps to suffix "_0" to "_8". For example, Tag 103 with text "KL1"
            ' deletes sCurCompLibDir\KL1_3.CLIB. A Tag above 108 exits without deleting.
            If nodeCur.Tag = 100 Then
                sExtName = "_0.CLIB"
            ElseIf nodeCur.Tag = 101 Then
                sExtName = "_1.CLIB"
            ElseIf nodeCur.Tag = 102 Then
                sExtName = "_2.CLIB"
            ElseIf nodeCur.Tag = 103 Then
                sExtName = "_3.CLIB"
            ElseIf nodeCur.Tag = 104 Then
                sExtName = "_4.CLIB"
            ElseIf nodeCur.Tag = 105 Then
                sExtName = "_5.CLIB"
            ElseIf nodeCur.Tag = 106 Then
                sExtName = "_6.CLIB"
            ElseIf nodeCur.Tag = 107 Then
                sExtName = "_7.CLIB"
            ElseIf nodeCur.Tag = 108 Then
                sExtName = "_8.CLIB"
            Else

                Exit Sub
            End If

            If MsgBox("你确定删除构件 " & nodeCur.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提示") = MsgBoxResult.Yes Then
                sFileName = sCurCompLibDir & "\" & nodeCur.Text & sExtName
                ' The node leaves the tree before Kill runs. If the file cannot be deleted, the
                ' exception is swallowed and the tree no longer lists a file that is still on
                ' disk.
                nodeCur.Remove()
                Kill(sFileName)
            End If

        Catch ex As Exception

        End Try


    End Sub


    '另保存构件库文件
    Private Sub AsSaveCompLibFile()


        Dim blnSuccess As Boolean
        Dim nodeCur As TreeNode = TVCompEdit.SelectedNode
        Dim sCompName As String
        Dim sExtName As String
        Dim nodeNew As TreeNode
        Dim sFileName As String

        If nodeCur Is Nothing Then
            MsgBox("请选择要另保存的构件名称", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If
        ' Only component nodes (Tag 100 to 108) can be saved under a new name, since the copy
        ' takes the node's type.
        If nodeCur.Tag = -1 Or nodeCur.Tag < 100 Then
            MsgBox("请选择要另保存的构件名称", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If

        Try
            ' The name is trimmed and upper-cased. Cancelling the InputBox yields an empty string,
            ' which ends the command at the first check in the loop.
            sCompName = InputBox("请输入新构件类型的名称:", "新构件").Trim.ToUpper
            ' A name is refused if a file with that name exists under any of the nine suffixes, so
            ' component names stay unique across all types, not just the selected one. The loop
            ' only ends on a unique, non-reserved name or on empty input.
            Do While True

                If sCompName.Length <= 0 Then Exit Sub
                If Dir(sCurCompLibDir & "\" & sCompName & "_0.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_1.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_2.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_3.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_4.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_5.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_6.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_7.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_8.CLIB").Length > 0 Then
                    blnSuccess = False
                Else
                    blnSuccess = True
                End If

                If blnSuccess Then

                    ' These six names are reserved. Upper-casing leaves these characters
                    ' unchanged, so the comparison still matches.
                    If sCompName = "普通梁" Or sCompName = "普通柱" Or sCompName = "普通墙" Or _
                         sCompName = "普通板" Or sCompName = "普通楼梯" Or sCompName = "普通基础" Then

                        sCompName = InputBox(sCompName & " 构件类型为系统保留名称,请从新输入构件的名称:", "新构件").Trim.ToUpper
                    Else
                        Exit Do
                    End If

                Else
                    sCompName = InputBox(sCompName & " 构件类型名称重复,请从新输入构件的名称:", "新构件").Trim.ToUpper
                End If

            Loop

            ' The new node takes the same type as the selected one, with image index Tag − 92 (100
            ' → 8 … 108 → 16).
            nodeNew = New TreeNode
            If nodeCur.Tag = 100 Then
                sExtName = "_0.CLIB"
                nodeNew.Tag = 100
                nodeNew.SelectedImageIndex = 8
                nodeNew.ImageIndex = 8
            ElseIf nodeCur.Tag = 101 Then
                sExtName = "_1.CLIB"
                nodeNew.Tag = 101
                nodeNew.SelectedImageIndex = 9
                nodeNew.ImageIndex = 9
            ElseIf nodeCur.Tag = 102 Then
                sExtName = "_2.CLIB"
                nodeNew.Tag = 102
                nodeNew.SelectedImageIndex = 10
                nodeNew.ImageIndex = 10
            ElseIf nodeCur.Tag = 103 Then
                sExtName = "_3.CLIB"
                nodeNew.Tag = 103
                nodeNew.SelectedImageIndex = 11
                nodeNew.ImageIndex = 11
            ElseIf nodeCur.Tag = 104 Then
                sExtName = "_4.CLIB"
                nodeNew.Tag = 104
                nodeNew.SelectedImageIndex = 12
                nodeNew.ImageIndex = 12
            ElseIf nodeCur.Tag = 105 Then
                sExtName = "_5.CLIB"
                nodeNew.Tag = 105
                nodeNew.SelectedImageIndex = 13
                nodeNew.ImageIndex = 13
            ElseIf nodeCur.Tag = 106 Then
                sExtName = "_6.CLIB"
                nodeNew.Tag = 106
                nodeNew.SelectedImageIndex = 14
                nodeNew.ImageIndex = 14
            ElseIf nodeCur.Tag = 107 Then
                sExtName = "_7.CLIB"
                nodeNew.Tag = 107
                nodeNew.SelectedImageIndex = 15
                nodeNew.ImageIndex = 15
            ElseIf nodeCur.Tag = 108 Then
                sExtName = "_8.CLIB"
                nodeNew.Tag = 108
                nodeNew.SelectedImageIndex = 16
                nodeNew.ImageIndex = 16
            Else

                Exit Sub
            End If

            nodeNew.Text = sCompName

            ' Always true here, because the Tag was already limited to 100 to 108. The new node
            ' becomes a sibling under the selected node's parent.
            If nodeCur.Tag >= 100 Then
                nodeCur.Parent.Nodes.Add(nodeNew)
            Else

                Exit Sub
            End If

            sFileName = sCurCompLibDir & "\" & sCompName & sExtName
            ' Copies the file sCurCompFile names into the new name. File.Copy without overwrite
            ' would throw on an existing target, which the uniqueness loop has already ruled out.
            System.IO.File.Copy(sCurCompFile, sFileName)
            TVCompEdit.SelectedNode = nodeNew
            ' Selecting the new node after it is in the tree lets the editor switch to the copied
            ' component before the steel code list is refreshed.
            TVCompEditSelect(nodeNew)
            AddSteelCodeList()

        Catch ex As Exception

        End Try


    End Sub

    '粘贴构件库文件
    Private Sub PasteCompLibFile()
        Dim nodeCur As TreeNode = TVCompEdit.SelectedNode
        ' The source must be a non-empty path that Dir can find; Dir returns an empty string when
        ' nothing matches.
        If sCopyName.Length <= 0 OrElse Dir(sCopyName).Length <= 0 Then
            MsgBox("请选择要复制的构件名称", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If
        ' The name is asked and checked as for a new component, whose empty file then takes the
        ' copied one.
        NewCompLibFile()
        ' An unchanged selection means NewCompLibFile was cancelled or refused, so nothing is
        ' overwritten.
        If TVCompEdit.SelectedNode Is nodeCur Or sCurCompFile Is Nothing Then Exit Sub
        ' Overwrite is needed because AddNewComp has already created the target file by saving the
        ' editor state into it.
        System.IO.File.Copy(sCopyName, sCurCompFile, True)
        ' Re-selecting the node makes the editor load the copied contents rather than the ones
        ' just saved.
        TVCompEditSelect(TVCompEdit.SelectedNode)
        AddSteelCodeList()
    End Sub

    '新建构件库文件
    Private Sub NewCompLibFile()
        ' Creation works only on the library tab (index 0).
        If TabControl3.SelectedIndex <> 0 Then Exit Sub
        Dim blnSuccess As Boolean
        Dim nodeCur As TreeNode = TVCompEdit.SelectedNode
        Dim sCompName As String


        If nodeCur Is Nothing Then
            MsgBox("请选择要增加构件的类型", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If
        ' Unlike delete, both type nodes (0 to 8) and component nodes (100 to 108) are accepted
        ' here; AddNewComp resolves which type the new component gets.
        If nodeCur.Tag = -1 Then
            MsgBox("请选择要增加构件的类型", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "提示")
            Exit Sub
        End If

        Try
            ' Same naming rules as the save-as command: unique across all nine suffixes, not
            ' reserved, and empty input cancels.
            sCompName = InputBox("请输入新构件类型的名称:", "新构件").Trim.ToUpper
            Do While True

                If sCompName.Length <= 0 Then Exit Sub
                If Dir(sCurCompLibDir & "\" & sCompName & "_0.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_1.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_2.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_3.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_4.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_5.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_6.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_7.CLIB").Length > 0 Then
                    blnSuccess = False
                ElseIf Dir(sCurCompLibDir & "\" & sCompName & "_8.CLIB").Length > 0 Then
                    blnSuccess = False
                Else
                    blnSuccess = True
                End If

                If blnSuccess Then

                    If sCompName = "普通梁" Or sCompName = "普通柱" Or sCompName = "普通墙" Or _
                         sCompName = "普通板" Or sCompName = "普通楼梯" Or sCompName = "普通基础" Then

                        sCompName = InputBox(sCompName & " 构件类型为系统保留名称,请从新输入构件的名称:", "新构件").Trim.ToUpper
                    Else
                        Exit Do
                    End If

                Else
                    sCompName = InputBox(sCompName & " 构件类型名称重复,请从新输入构件的名称:", "新构件").Trim.ToUpper
                End If

            Loop

            AddNewComp(nodeCur, sCompName)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub AddNewComp(ByVal node As TreeNode, ByVal sCompName As String)
        Dim sExtName As String
        Dim nodeNew As New TreeNode
        Try
            If node Is Nothing Then Exit Sub
            If node.Tag = -1 Then Exit Sub
            ' Type node N and component node 100+N both give suffix "_N", Tag 100+N and image 8+N.
            ' For example, type node 2 adds a child with Tag 102, image 10 and file name_2.CLIB.
            ' Component 102 adds a sibling instead.
            If node.Tag = 0 Or node.Tag = 100 Then
                sExtName = "_0.CLIB"
                nodeNew.Tag = 100
                nodeNew.SelectedImageIndex = 8
                nodeNew.ImageIndex = 8
            ElseIf node.Tag = 1 Or node.Tag = 101 Then
                sExtName = "_1.CLIB"
                nodeNew.Tag = 101
                nodeNew.SelectedImageIndex = 9
                nodeNew.ImageIndex = 9
            ElseIf node.Tag = 2 Or node.Tag = 102 Then
                sExtName = "_2.CLIB"
                nodeNew.Tag = 102
                nodeNew.SelectedImageIndex = 10
                nodeNew.ImageIndex = 10
            ElseIf node.Tag = 3 Or node.Tag = 103 Then
                sExtName = "_3.CLIB"
                nodeNew.Tag = 103
                nodeNew.SelectedImageIndex = 11
                nodeNew.ImageIndex = 11
            ElseIf node.Tag = 4 Or node.Tag = 104 Then
                sExtName = "_4.CLIB"
                nodeNew.Tag = 104
                nodeNew.SelectedImageIndex = 12
                nodeNew.ImageIndex = 12
            ElseIf node.Tag = 5 Or node.Tag = 105 Then
                sExtName = "_5.CLIB"
                nodeNew.Tag = 105
                nodeNew.SelectedImageIndex = 13
                nodeNew.ImageIndex = 13
            ElseIf node.Tag = 6 Or node.Tag = 106 Then
                sExtName = "_6.CLIB"
                nodeNew.Tag = 106
                nodeNew.SelectedImageIndex = 14
                nodeNew.ImageIndex = 14
            ElseIf node.Tag = 7 Or node.Tag = 107 Then
                sExtName = "_7.CLIB"
                nodeNew.Tag = 107
                nodeNew.SelectedImageIndex = 15
                nodeNew.ImageIndex = 15
            ElseIf node.Tag = 8 Or node.Tag = 108 Then
                sExtName = "_8.CLIB"
                nodeNew.Tag = 108
                nodeNew.SelectedImageIndex = 16
                nodeNew.ImageIndex = 16
            Else

                Exit Sub
            End If

            nodeNew.Text = sCompName

            ' A selected component adds the new node under its parent, so the new component lands
            ' in the same type group as under a type node.
            If node.Tag >= 100 Then
                node.Parent.Nodes.Add(nodeNew)
            Else

                node.Nodes.Add(nodeNew)
            End If
            ' The node is selected and shown before sCurCompFile is set. The save then writes the
            ' editor's current contents to the new path, which creates the file on disk.
            TVCompEdit.SelectedNode = nodeNew
            TVCompEditSelect(nodeNew)

            sCurCompFile = sCurCompLibDir & "\" & sCompName & sExtName
            SaveCompLibData(sCurCompFile)
            AddSteelCodeList()


        Catch ex As Exception

        End Try

    End Sub

    '保存构件库文件
    Private Sub SaveCompLibData(ByVal sCompPath As String)



        ' The file is one serialized ArrayList in a fixed order: the "Var=1.0" marker, then each
        ' of CShared.NormalElements, then the steel expressions, then the scroll state, then
        ' clsCountPara and clsSectHookPara. Any reader must expect this layout.
        Dim arrCompLib As New ArrayList
        Dim comp As New CScrollBarValue()
        Dim fs As System.IO.FileStream, curObj, obj As System.Object, sTmp As String
        sTmp = "Var=1.0"
        Dim arrSortDyTxt() As ClassGraphics.ClassGraphics.CDynamicText
        Try

            ' Only tabs 0 and 1 save. A Nothing or blank path also returns, before the wait cursor
            ' is set.
            If TabControl3.SelectedIndex <> 0 And TabControl3.SelectedIndex <> 1 Then Exit Sub
            If sCompPath Is Nothing Then Exit Sub
            If sCompPath.Trim.Length <= 0 Then Exit Sub
            arrCompLib.Add(sTmp)

            Me.Cursor = Cursors.WaitCursor
            ' The scroll bar positions and desPosBar are stored so the view can be put back when
            ' the component is reopened.
            comp.preX = CShared.HScrollBar1.Value
            comp.preY = CShared.VScrollBar1.Value
            comp.desX = CShared.desPosBar.X
            comp.desY = CShared.desPosBar.Y
            arrSortDyTxt = Cad1.GetAllDynamicText
            InitDyTxtBackColor()
            If Not arrSortDyTxt Is Nothing Then

                ' After sorting, the dynamic texts are renumbered contiguously. Three texts get
                ' Index 0, 1 and 2, and MaxIndex is set to 3. With no texts, MaxIndex is 0.
                System.Array.Sort(arrSortDyTxt, New SortDynamicTxtIndex)
                For curObj = 0 To arrSortDyTxt.GetLength(0) - 1
                    arrSortDyTxt(curObj).Index = curObj
                Next
                comp.MaxIndex = arrSortDyTxt.GetLength(0)
            Else
                comp.MaxIndex = 0
            End If

            For curObj = 0 To CShared.NormalElements.Count - 1
                obj = CShared.NormalElements(curObj)
                arrCompLib.Add(obj)
                obj = Nothing
            Next

            ' Expressions whose steel code is still the placeholder "新钢筋" are left out of the
            ' file.
            For Each curObj In arrSteelCodeExp.Keys
                If CType(arrSteelCodeExp(curObj), CompEditControl.clsSteelExp).sSteelCode <> "新钢筋" Then
                    arrCompLib.Add(arrSteelCodeExp(curObj))
                End If
            Next

            arrCompLib.Add(comp)


            ' Missing parameter objects are replaced with new default instances. The following
            ' Nothing checks therefore always pass, and every file carries both objects.
            If clsCountPara Is Nothing Then clsCountPara = New CompEditControl.clsWallCoutPara

            If Not clsCountPara Is Nothing Then
                arrCompLib.Add(clsCountPara)
            End If

            If clsSectHookPara Is Nothing Then clsSectHookPara = New CompEditControl.clsSectCoutPara

            If Not clsSectHookPara Is Nothing Then
                arrCompLib.Add(clsSectHookPara)
            End If

           
            ' File.Create truncates an existing file, so a save fully replaces the previous
            ' contents of the path.
            fs = IO.File.Create(sCompPath)
            fs.Seek(0, IO.SeekOrigin.Begin)
            Dim bf As New BinaryFormatter
            bf.Serialize(fs, arrCompLib)
            fs.Close()
            fs = Nothing
            ' The three change flags are cleared only after the stream has been written and
            ' closed.
            Me.blnChange = False
            ClassGraphics.ClassGraphics.CShared.blnChange = False
            CtlCompEdit.blnChang = False
        Catch ex As Exception

            ' On any failure the error text is shown, the stream is closed if it was opened, and
            ' the change flags keep their values.
            MsgBox(Err.Description)
            If Not fs Is Nothing Then fs.Close()
        End Try
        ' The cursor is reset on both the success and the failure path.
        Me.Cursor = Cursors.Default

    End Sub


End Class
