' Edits a list of hook steel records (clsHook) for one section, showing them two at a time on
' pages chosen by HookVBar. It sits next to a section-type editor (SectEditType) and a
' name-to-value store of dynamic texts (arrDyData). Counting runs SectEditType.CountSteelData, and
' SetHookData turns its arrSteelExpData into cls_Steel items; SetHookVBar then sizes the scroll
' bar and SetHookInFor loads the pair for a page into HkSteelControl1 and HkSteelControl2.
' CurShowHookID1 and CurShowHookID2 hold the clsHook indices of the displayed pair, or -1 for an
' empty slot, and every edit handler checks them before writing back into clsHook. After a change,
' SetSectLibSteel refreshes the browse panel and DataChange tells the host.
Imports SteelProject

Partial Public Class SectEditTypeB
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Keeps the control and clsHookLib on the same library directory. ButSelHookLib_Click appends
    ''' a file name straight onto a non-empty value, so such a value needs a trailing path
    ''' separator.
    ''' </summary>
    Property sLibDir() As String
        Get
            sLibDir = LibDir
        End Get

        Set(ByVal Value As String)
            LibDir = Value
            clsHookLib.sLibDir = Value
        End Set
    End Property


    ''' <summary>
    ''' Resets hooks, dynamic text values and the chosen library name without redrawing; the display
    ''' keeps its old content until SetHookInFor runs again, as it does in Refursh.
    ''' </summary>
    Public Sub Clear()
        Me.clsHook.Clear()
        Me.arrDyData.Clear()
        Me.sHookLibName = ""

    End Sub

    ''' <summary>
    ''' Gives clsHookLib the section editor it works with, before SetHookInFor starts calling
    ''' ShowHookLib and SetHookData on it.
    ''' </summary>
    Private Sub SectEditTypeB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.clsHookLib.SetCtlCompEdit(Me.SectEditType)
    End Sub

    ''' <summary>
    ''' Builds a name-to-debug-text table from the section editor's dynamic texts. When two texts
    ''' share a name the first one is kept, unlike SetAllDytxtData, where the last one wins.
    ''' </summary>
    Public Function GetHookArrDyTxt() As Hashtable
        Dim arrDyTxt As New ArrayList
        arrDyTxt = Me.SectEditType.GetDynamicArrayList()
        Dim hashDyTxt As New Hashtable
        Dim CurDyTxt As ClassGraphics.ClassGraphics.CDynamicText
        For Each CurDyTxt In arrDyTxt
            If Not hashDyTxt.Contains(CurDyTxt.sName) Then
                hashDyTxt.Add(CurDyTxt.sName, CurDyTxt.sDebugText)
            End If
        Next
        Return hashDyTxt
    End Function

    Private Sub SetAllDytxtData()
        ' Copies only when the editor reports a change through blnChang; otherwise arrDyData keeps
        ' what earlier entries stored.
        If Me.SectEditType.blnChang Then
            Dim arrDyTxt As ArrayList = Me.SectEditType.GetDynamicArrayList()
            Dim CurDyTxt As ClassGraphics.ClassGraphics.CDynamicText
            Dim i As Integer
            Dim sDyName As String
            ' Walking in list order through SetDytxtData means a later text with a repeated name
            ' overwrites the earlier one.
            For i = 0 To arrDyTxt.Count - 1
                CurDyTxt = arrDyTxt(i)
                sDyName = CurDyTxt.sName
                Me.SetDytxtData(sDyName, CurDyTxt.sDebugText)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Upsert: an existing name gets the new value and a new name is added, so arrDyData never
    ''' holds a name twice.
    ''' </summary>
    Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String)
        If Me.arrDyData.Contains(sDyName) Then
            Me.arrDyData(sDyName) = sDyData
        Else
            Me.arrDyData.Add(sDyName, sDyData)
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. The editor is refreshed first, and the scroll bar is resized for the
    ''' current hook count and forced back to page 1. That page is then shown explicitly, because
    ''' assigning an unchanged Value raises no ValueChanged.
    ''' </summary>
    Public Sub Refursh()
        Me.SectEditType.Refursh()
        Me.SetHookVBar()
        Me.HookVBar.Value = Me.HookVBar.Minimum
        Me.SetHookInFor(Me.HookVBar.Minimum)
        Me.SetSectLibSteel()
    End Sub

    ''' <summary>
    ''' Each page shows two hooks, so Maximum is the number of filled pages plus one extra page of
    ''' empty slots for adding hooks. With 5 hooks, Ceiling(5/2)+1 = 4: pages 1 to 3 hold indices
    ''' 0-1, 2-3 and 4, and page 4 is empty. With 0 hooks only page 1 exists. A LargeChange of 1
    ''' lets the user scroll all the way to Maximum.
    ''' </summary>
    Private Sub SetHookVBar()
        Dim oCurHook As Integer
        oCurHook = Me.HookVBar.Value
        Me.HookVBar.Maximum = Math.Ceiling(Me.clsHook.Count / 2) + 1
        Me.HookVBar.Minimum = 1
        Me.HookVBar.SmallChange = 1
        Me.HookVBar.LargeChange = 1
        ' The page the user was on is kept if it still exists after a delete or recount; otherwise
        ' it falls back to page 1.
        If oCurHook > Me.HookVBar.Maximum Or oCurHook < Me.HookVBar.Minimum Then
            Me.HookVBar.Value = 1
        Else
            Me.HookVBar.Value = oCurHook
        End If
    End Sub

    ''' <summary>
    ''' Enter applies the typed grade, diameter and spacings, in the format the MouseMove hint
    ''' describes, to the hook in slot 1. DataChange is raised for every key press, except when
    ''' Enter is pressed on an empty box.
    ''' </summary>
    Private Sub TBoxHookSteel1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxHookSteel1.KeyDown
        Dim sHookData As String
        Dim CurHook As cls_Steel
        If e.KeyCode = Keys.Enter Then
            sHookData = Trim(Me.TBoxHookSteel1.Text)
            If (sHookData.Length <= 0) Then
                MsgBox("箍筋数据类型信息不能为空!", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            ' Each part is applied only when its parser returns a usable value (grade and diameter
            ' above 0, spacings 0 or more), so a part that fails leaves the hook's old value.
            ' Every applied value also becomes the default that SetHookSteelControl and
            ' SetHookData give to new hooks.
            If blnCheckSteelData(sHookData) Then
                Me.TBoxHookSteel1.Text = sHookData
                ' With slot 1 empty (ID -1), the text is checked but stored nowhere, and the
                ' defaults stay unchanged.
                If Me.CurShowHookID1 >= 0 And Me.clsHook.Count > Me.CurShowHookID1 Then
                    CurHook = Me.clsHook(Me.CurShowHookID1)
                    If Me.GetHookGrade(sHookData) > 0 Then
                        CurHook.iGrade = Me.GetHookGrade(sHookData)
                        Me.iHookGrade = CurHook.iGrade
                    End If
                    If Me.GetHookDiameter(sHookData) > 0 Then
                        CurHook.sngDiameter = Me.GetHookDiameter(sHookData)
                        Me.sngHookDiameter = CurHook.sngDiameter
                    End If
                    If Me.GetHookJMDis(sHookData) >= 0 Then
                        CurHook.iJMDis = Me.GetHookJMDis(sHookData)
                        Me.iHookJMDis = CurHook.iJMDis
                    End If
                    If Me.GetHookDis(sHookData) >= 0 Then
                        CurHook.iDis = Me.GetHookDis(sHookData)
                        Me.iHookDis = CurHook.iDis
                    End If
                End If
                Me.SetSectLibSteel()
            End If
            ' Focus moves on to the count box even when the check failed.
            Me.HK1NumTxt.Focus()
        End If
        RaiseEvent DataChange(Me)
    End Sub

    ''' <summary>
    ''' Same steps as TBoxHookSteel1_KeyDown, but for slot 2 and CurShowHookID2; focus then moves to
    ''' HK2NumTxt.
    ''' </summary>
    Private Sub TBoxHookSteel2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxHookSteel2.KeyDown
        Dim sHookData As String
        Dim CurHook As cls_Steel
        If e.KeyCode = Keys.Enter Then
            sHookData = Trim(Me.TBoxHookSteel2.Text)
            If (sHookData.Length <= 0) Then
                MsgBox("箍筋数据类型信息不能为空!", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            If blnCheckSteelData(sHookData) Then
                Me.TBoxHookSteel2.Text = sHookData
                If Me.CurShowHookID2 >= 0 And Me.clsHook.Count > Me.CurShowHookID2 Then
                    CurHook = Me.clsHook(Me.CurShowHookID2)
                    If Me.GetHookGrade(sHookData) > 0 Then
                        CurHook.iGrade = Me.GetHookGrade(sHookData)
                        Me.iHookGrade = CurHook.iGrade
                    End If
                    If Me.GetHookDiameter(sHookData) > 0 Then
                        CurHook.sngDiameter = Me.GetHookDiameter(sHookData)
                        Me.sngHookDiameter = CurHook.sngDiameter
                    End If
                    If Me.GetHookJMDis(sHookData) >= 0 Then
                        CurHook.iJMDis = Me.GetHookJMDis(sHookData)
                        Me.iHookJMDis = CurHook.iJMDis
                    End If
                    If Me.GetHookDis(sHookData) >= 0 Then
                        CurHook.iDis = Me.GetHookDis(sHookData)
                        Me.iHookDis = CurHook.iDis
                    End If
                End If
                Me.SetSectLibSteel()
            End If
            Me.HK2NumTxt.Focus()
        End If
        RaiseEvent DataChange(Me)
    End Sub

    ''' <summary>
    ''' Enter passes the trimmed text to SetHookSteelControl, which either changes the count of the
    ''' shown hook or adds a new one. The text is selected first so the next entry replaces it.
    ''' </summary>
    Private Sub HK1NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.HK1NumTxt.SelectAll()
            Me.SetHookSteelControl(Me.HkSteelControl1, Me.CurShowHookID1, Trim(Me.HK1NumTxt.Text))
        End If
        RaiseEvent DataChange(Me)
    End Sub

    ''' <summary>
    ''' Slot-2 twin of HK1NumTxt_KeyDown.
    ''' </summary>
    Private Sub HK2NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK2NumTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.HK2NumTxt.SelectAll()
            Me.SetHookSteelControl(Me.HkSteelControl2, Me.CurShowHookID2, Trim(Me.HK2NumTxt.Text))
        End If
        RaiseEvent DataChange(Me)
    End Sub

    Private Sub HkSteelControl1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HkSteelControl1.DoubleClick
        Dim CurHook As New cls_Steel
        If MsgBox("你确定删除该箍筋?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.Yes Then
            ' Removal happens only when the slot draws a steel and its index is in range. Later
            ' hooks move down one index, so redisplaying the same page shows the next hook in this
            ' slot. The current page stays in range after a delete, because SetHookVBar keeps one
            ' page beyond the last filled one.
            If Len(Trim(Me.HkSteelControl1.CSteel.SteelsCode)) > 0 And Me.CurShowHookID1 >= 0 And Me.clsHook.Count > Me.CurShowHookID1 Then
                Me.clsHook.RemoveAt(Me.CurShowHookID1)
                Me.SetHookVBar()
                Me.SetHookInFor(Me.HookVBar.Value)
                SetSectLibSteel()
                RaiseEvent DataChange(Me)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Slot-2 twin of HkSteelControl1_DoubleClick, removing the hook at CurShowHookID2.
    ''' </summary>
    Private Sub HkSteelControl2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl2.DoubleClick
        Dim CurHook As New cls_Steel
        If MsgBox("你确定删除该箍筋?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.Yes Then
            If Len(Trim(Me.HkSteelControl2.CSteel.SteelsCode)) > 0 And Me.CurShowHookID2 >= 0 And Me.clsHook.Count > Me.CurShowHookID2 Then
                Me.clsHook.RemoveAt(Me.CurShowHookID2)
                Me.SetHookVBar()
                Me.SetHookInFor(Me.HookVBar.Value)
                SetSectLibSteel()
                RaiseEvent DataChange(Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the L values edited in the control back into the stored hook. Only keys the hook
    ''' already has are written, so the control cannot add new L keys. Once PreEditL has reached the
    ''' control's iLTxtNo, focus passes to the slot-2 count box so input flows on to the next hook.
    ''' </summary>
    Private Sub HkSteelControl1_LDataEditStart(ByVal Sender As System.Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles HkSteelControl1.LDataEditStart
        Dim sLKey As Object
        If Me.CurShowHookID1 >= 0 And Me.clsHook.Count > Me.CurShowHookID1 Then
            For Each sLKey In Me.HkSteelControl1.CSteel.lLs.Keys
                If CType(Me.clsHook(Me.CurShowHookID1), cls_Steel).lLs.Contains(CStr(sLKey)) Then
                    CType(Me.clsHook(Me.CurShowHookID1), cls_Steel).lLs(CStr(sLKey)) = Me.HkSteelControl1.CSteel.lLs(CStr(sLKey))
                End If
            Next
            If Me.HkSteelControl1.CSteel.iLTxtNo <= PreEditL Then
                Me.HK2NumTxt.Focus()
            End If
            Me.SetSectLibSteel()
            RaiseEvent DataChange(Me)
        End If
    End Sub

    ''' <summary>
    ''' Same write-back for slot 2. When its L inputs run out, it advances HookVBar one page, which
    ''' loads the next pair through HookVBar_ValueChanged, and focuses the slot-1 count box. On the
    ''' last page, focus is left where it is.
    ''' </summary>
    Private Sub HkSteelControl2_LDataEditStart(ByVal Sender As System.Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles HkSteelControl2.LDataEditStart
        Dim sLKey As Object
        If Me.CurShowHookID2 >= 0 And Me.clsHook.Count > Me.CurShowHookID2 Then
            For Each sLKey In Me.HkSteelControl2.CSteel.lLs.Keys
                If CType(Me.clsHook(Me.CurShowHookID2), cls_Steel).lLs.Contains(CStr(sLKey)) Then
                    CType(Me.clsHook(Me.CurShowHookID2), cls_Steel).lLs(CStr(sLKey)) = Me.HkSteelControl2.CSteel.lLs(CStr(sLKey))
                End If
            Next
            If Me.HkSteelControl2.CSteel.iLTxtNo <= PreEditL Then
                If Me.HookVBar.Value < Me.HookVBar.Maximum Then
                    Me.HookVBar.Value = Me.HookVBar.Value + 1
                    Me.HK1NumTxt.Focus()
                End If
            End If
            Me.SetSectLibSteel()
            RaiseEvent DataChange(Me)
        End If
    End Sub
    Private Sub ButSelHookLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSelHookLib.Click
        Call Me.ButSelHookLib_Click()
    End Sub

    ''' <summary>
    ''' On OK, the library file path is built from a directory and the chosen name. With sLibDir
    ''' empty, the directory is the CompLib folder under the one GetDirOrFile returns for
    ''' sCurExeDir; otherwise sLibDir is used as is. For example, the name KZ and an sLibDir of
    ''' C:\Lib\ give C:\Lib\KZ_7.CLIB.
    ''' </summary>
    Private Sub ButSelHookLib_Click()
        Dim Frm_SelSectLib1 As New Frm_SelSectLib
        Dim sTmpLibDir As String
        Frm_SelSectLib1.sLibDir = Me.sLibDir
        If Frm_SelSectLib1.ShowDialog = DialogResult.OK Then
            '选择箍筋库
            If Me.sLibDir.Length <= 0 Then
                sTmpLibDir = Frm_SelSectLib1.GetDirOrFile(Me.sCurExeDir, Frm_SelSectLib.DirOrFile.iDir)
                sTmpLibDir = sTmpLibDir & "\CompLib\"
            Else
                sTmpLibDir = Me.sLibDir
            End If
            sTmpLibDir = sTmpLibDir & Frm_SelSectLib1.sSelSectLibName & "_7.CLIB"
            Me.SectEditType.ShowCompDebug(sTmpLibDir)
            ' Dynamic values are dropped only when a different library is chosen; reselecting the
            ' same one keeps them.
            If Me.sHookLibName <> Frm_SelSectLib1.sSelSectLibName Then
                Me.sHookLibName = Frm_SelSectLib1.sSelSectLibName
                Me.arrDyData.Clear()
            End If
            RaiseEvent DataChange(Me)
        Else
            ' On cancel, the pair for the first page is redrawn.
            Me.SetHookInFor(Me.HookVBar.Minimum)
        End If
        ' The modally shown dialog is disposed on both paths.
        Frm_SelSectLib1.Dispose()
    End Sub

    Private Sub SectEditType_DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs) Handles SectEditType.DouClk_DrawBoard
        ' Removing the section type always forgets the library name and dynamic values. Hooks are
        ' cleared only after a second confirmation, and the display is then redrawn from page 1
        ' with the emptied name.
        If MsgBox("你真的要删除该跨截面类型?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then Exit Sub
        Me.sHookLibName = ""
        Me.arrDyData.Clear()
        If MsgBox("你是否需要删除该跨所有的箍筋数据?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.Yes Then
            Me.clsHook.Clear()
            Me.SetHookVBar()
            Me.SetSectLibSteel()
        End If
        Me.SetHookInFor(Me.HookVBar.Minimum)
        RaiseEvent DataChange(Me)
    End Sub

    ''' <summary>
    ''' Counting order: current dynamic texts are captured first. SetHookHNTBHC then lets the host
    ''' set byeComBaoHuCengDeep, byeComHunNiTuNo, blnkDisturb and blnKCoat, which are pushed into
    ''' the editor before CountSteelData runs. The event is raised synchronously, so handlers finish
    ''' before the Set calls read those fields.
    ''' </summary>
    Private Sub SectEditType_clk_CountSteel(ByVal sender As Object) Handles SectEditType.clk_CountSteel
        Me.SetAllDytxtData()
        RaiseEvent SetHookHNTBHC(Me)
        Me.SectEditType.SetSYSBaoHuCeng(Me.byeComBaoHuCengDeep)
        Me.SectEditType.SetSYSHuNiTu(Me.byeComHunNiTuNo)
        Me.SectEditType.SetSYSKDisturb(Me.blnkDisturb)
        Me.SectEditType.SetSYSKCoat(Me.blnKCoat)
        Me.SectEditType.CountSteelData()
        ' If the user declines overwriting in SetHookData, the hooks stay as they were, but the
        ' page reset, redraw and DataChange below still run.
        Me.SetHookData()
        Me.HookVBar.Value = Me.HookVBar.Minimum
        Me.SetHookInFor(Me.HookVBar.Minimum)
        SetSectLibSteel()
        RaiseEvent DataChange(Me)
    End Sub

    ''' <summary>
    ''' Same sequence as SectEditType_clk_CountSteel, started from the button.
    ''' </summary>
    Private Sub ButCountHook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCountHook.Click
        Me.SetAllDytxtData()
        RaiseEvent SetHookHNTBHC(Me)
        Me.SectEditType.SetSYSBaoHuCeng(Me.byeComBaoHuCengDeep)
        Me.SectEditType.SetSYSHuNiTu(Me.byeComHunNiTuNo)
        Me.SectEditType.SetSYSKDisturb(Me.blnkDisturb)
        Me.SectEditType.SetSYSKCoat(Me.blnKCoat)
        Me.SectEditType.CountSteelData()
        Me.SetHookData()
        Me.HookVBar.Value = Me.HookVBar.Minimum
        Me.SetHookInFor(Me.HookVBar.Minimum)
        SetSectLibSteel()
        RaiseEvent DataChange(Me)
    End Sub

    ''' <summary>
    ''' Turns every clsSteelData of every entry in arrSteelExpData into a new cls_Steel, in that
    ''' order, and adds it through SetHookSteel. Existing hooks are replaced only after
    ''' confirmation; declining exits before anything changes, including the scroll bar.
    ''' </summary>
    Private Sub SetHookData()
        Dim CurCompDatas As clsSteelExpData
        Dim CurSteelData As clsSteelData
        Dim i, count As Integer
        Dim CurHook As cls_Steel
        If Me.clsHook.Count >= 1 Then
            If MsgBox("你确定从新计算，并且覆盖当前跨箍筋数据？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then Exit Sub
            Me.clsHook.Clear()
        End If
        For count = 0 To Me.SectEditType.arrSteelExpData.Count - 1
            CurCompDatas = Me.SectEditType.arrSteelExpData(count)
            For i = 0 To CurCompDatas.arrSteelData.Count - 1
                CurSteelData = CurCompDatas.arrSteelData(i)
                CurHook = New cls_Steel
                CurHook.iHookNum = CurSteelData.iSteelNum
                CurHook.sSteelCode = CurSteelData.sSteelCode
                ' The edit-text count is taken from HkSteelControl1 for every hook, whichever slot
                ' will show it.
                CurHook.iTextNum = Me.HkSteelControl1.GetEditTxtCount(CurHook.sSteelCode)
                CurHook.iSteelType = 0
                ' Zero or negative computed values fall back to the defaults last set from the
                ' steel text boxes; for example, iSteelGrade 0 with iHookGrade 2 yields grade 2.
                If CurSteelData.iSteelGrade > 0 Then
                    CurHook.iGrade = CurSteelData.iSteelGrade
                Else
                    CurHook.iGrade = Me.iHookGrade
                End If
                If CurSteelData.sngSteelDia > 0 Then
                    CurHook.sngDiameter = CurSteelData.sngSteelDia
                Else
                    CurHook.sngDiameter = Me.sngHookDiameter
                End If
                If CurSteelData.iSteelJ > 0 Then
                    CurHook.iJMDis = CurSteelData.iSteelJ
                Else
                    CurHook.iJMDis = Me.iHookJMDis
                End If
                ' Unlike the fields above, iDis falls back to 0 rather than to iHookDis.
                If CurSteelData.iSteelJ1 > 0 Then
                    CurHook.iDis = CurSteelData.iSteelJ1
                Else
                    CurHook.iDis = 0
                End If
                ' L1 to L9 are always written, so every generated hook has all nine L keys.
                ' LDataEditStart needs them, since it only updates keys that already exist.
                CurHook.lLs("L1") = CurSteelData.lngL1
                CurHook.lLs("L2") = CurSteelData.lngL2
                CurHook.lLs("L3") = CurSteelData.lngL3
                CurHook.lLs("L4") = CurSteelData.lngL4
                CurHook.lLs("L5") = CurSteelData.lngL5
                CurHook.lLs("L6") = CurSteelData.lngL6
                CurHook.lLs("L7") = CurSteelData.lngL7
                CurHook.lLs("L8") = CurSteelData.lngL8
                CurHook.lLs("L9") = CurSteelData.lngL9

                Me.SetHookSteel(CurHook)

                CurHook = Nothing
            Next
        Next
        Me.SetHookVBar()
    End Sub

    ''' <summary>
    ''' A single dynamic text confirmed in the editor is stored at once, so arrDyData stays current
    ''' without waiting for a recount.
    ''' </summary>
    Private Sub SectEditType_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles SectEditType.clk_clsDyTxtEnter
        Me.SetDytxtData(clsDyName, CStr(clsDyData))
        RaiseEvent DataChange(Me)
    End Sub
    ''' <summary>
    ''' Switching data groups recaptures all dynamic texts, provided the editor reports a change.
    ''' </summary>
    Private Sub SectEditType_clk_ChangeDataGroup(ByVal sender As Object) Handles SectEditType.clk_ChangeDataGroup
        Me.SetAllDytxtData()
        RaiseEvent DataChange(Me)
    End Sub
    ''' <summary>
    ''' A Value of 0 is mapped to Minimum, guarding against a moment when Minimum is still below 1.
    ''' </summary>
    Private Sub HookVBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HookVBar.ValueChanged
        If Me.HookVBar.Value > 0 Then
            Me.SetHookInFor(Me.HookVBar.Value)
        Else
            Me.SetHookInFor(Me.HookVBar.Minimum)
        End If
    End Sub

    ''' <summary>
    ''' Interprets the count-box text for one slot. A number for a slot that already shows a steel
    ''' only changes that hook's iHookNum. For an empty slot with text, GetHookCode and GetHookNum
    ''' split the text, for example 3,3001 in the format the hint shows, into count 3 and code 3001.
    ''' The code must exist in CLTInfos, and a new hook with the current defaults is then added and
    ''' the page is redrawn.
    ''' </summary>
    Private Sub SetHookSteelControl(ByRef SteelControl As SteelControl, ByVal CurSteelID As Integer, ByVal SteelNumOrCode As String)
        Dim clsSteel As cls_Steel
        If IsNumeric(Trim(SteelNumOrCode)) And Len(Trim(SteelControl.CSteel.SteelsCode)) > 0 Then
            ' The count check keeps CurSteelID within clsHook before the item is read.
            If Me.clsHook.Count >= CurSteelID + 1 Then
                CType(Me.clsHook.Item(CurSteelID), cls_Steel).iHookNum = CInt(Trim(SteelNumOrCode))
            End If
        Else
            ' A non-numeric text for a slot that already shows a steel leads only to the redraw
            ' below, which puts the stored count back in the box.
            If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 And Len(Trim(SteelNumOrCode)) > 0 Then
                If CForebearClass.CSteelLib.CLTInfos.Contains(Me.GetHookCode(SteelNumOrCode)) Then
                    clsSteel = New cls_Steel
                    clsSteel.iHookNum = Me.GetHookNum(SteelNumOrCode)
                    clsSteel.sngDiameter = Me.sngHookDiameter
                    clsSteel.iDis = iHookDis
                    clsSteel.iJMDis = Me.iHookJMDis
                    clsSteel.iSteelType = 0
                    clsSteel.sSteelCode = Me.GetHookCode(SteelNumOrCode)
                    clsSteel.iGrade = Me.iHookGrade
                    clsSteel.iTextNum = SteelControl.GetEditTxtCount(clsSteel.sSteelCode)
                    Me.SetHookSteel(clsSteel)
                Else
                    MsgBox("输入的钢筋编号错误", MsgBoxStyle.Critical, "错误")
                End If
            End If
            Me.SetHookVBar()
            Me.SetHookInFor(Me.HookVBar.Value)
        End If
        Me.SetSectLibSteel()
        ' Focus goes to the control's first L input so the L values can be typed next, which feeds
        ' LDataEditStart.
        SteelControl.Focus()
        SteelControl.GetLEditFocus(1)
    End Sub


    ''' <summary>
    ''' Shows page BarNum. Slot 1 gets index 2*BarNum-2 and slot 2 gets index 2*BarNum-1, so BarNum
    ''' 2 shows indices 2 and 3, needing Count &gt;= 3 for slot 1 and Count &gt;= 4 for slot 2. The
    ''' hook library is reloaded with the current dynamic values first on every call.
    ''' </summary>
    Private Sub SetHookInFor(ByVal BarNum As Integer)
        Dim CurHook As New cls_Steel
        Dim iBeamCompType As Integer
        Dim lngL1, lngL2 As Long
        Dim sngDia As Single
        Dim blnJLoop As Boolean
        lngL1 = 0 : lngL2 = 0 : iBeamCompType = 0 : sngDia = 0 : blnJLoop = False


        '//显示第一个箍筋
        Me.clsHookLib.ShowHookLib(Me.sHookLibName)
        Me.clsHookLib.SetHookData(Me.arrDyData)
        If Me.clsHook.Count >= BarNum * 2 - 1 Then
            CurHook = Me.clsHook(BarNum * 2 - 1 - 1)
            Me.CurShowHookID1 = BarNum * 2 - 2
            Me.HK1NumTxt.Text = CurHook.iHookNum
            Me.GenShu1Lab.Text = "根数="
            Me.SetHKSteelControlData(Me.TBoxHookSteel1, Me.HkSteelControl1, CurHook, blnJLoop)
        Else
            ' An empty slot clears the control's drawing and sets its ID to -1, which the key,
            ' double-click and L-edit handlers check before touching clsHook. The label switches
            ' to the new-entry text so that typing a count and code adds a hook.
            Me.HkSteelControl1.CSteel.SteelsCode = ""
            Me.HkSteelControl1.CSteel.CLines.Clear()
            Me.HkSteelControl1.CSteel.CTexts.Clear()
            Me.HkSteelControl1.Refresh()
            Me.GenShu1Lab.Text = "新箍筋="
            Me.HK1NumTxt.Text = ""
            Me.CurShowHookID1 = -1
            Me.TBoxHookSteel1.Text = ""
        End If
        CurHook = Nothing
        If Me.clsHook.Count >= BarNum * 2 Then
            CurHook = Me.clsHook(BarNum * 2 - 1)
            Me.CurShowHookID2 = BarNum * 2 - 1
            Me.HK2NumTxt.Text = CurHook.iHookNum
            Me.GenShu2Lab.Text = "根数="
            Me.SetHKSteelControlData(Me.TBoxHookSteel2, Me.HkSteelControl2, CurHook, blnJLoop)

        Else
            Me.HkSteelControl2.CSteel.SteelsCode = ""
            Me.HkSteelControl2.CSteel.CLines.Clear()
            Me.HkSteelControl2.CSteel.CTexts.Clear()
            Me.HkSteelControl2.Refresh()
            Me.GenShu2Lab.Text = "新箍筋="
            Me.HK2NumTxt.Text = ""
            Me.CurShowHookID2 = -1
            Me.TBoxHookSteel2.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' This and the mouse-move handlers below only send hint text to the host through
    ''' DrawPromptTxt.
    ''' </summary>
    Private Sub TBoxHookSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TBoxHookSteel1.MouseMove, TBoxHookSteel2.MouseMove
        RaiseEvent DrawPromptTxt(Me, "输入箍筋，格式为A10-100/200：等级一 直径10 加密间距100 非加密间距200")
    End Sub

    Private Sub HK1NumTxt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK1NumTxt.MouseMove
        RaiseEvent DrawPromptTxt(Me, "输入箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub

    Private Sub HK2NumTxt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK2NumTxt.MouseMove
        RaiseEvent DrawPromptTxt(Me, "输入箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub
    Private Sub HkSteelControl2_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl2.CtlMouseMove
        RaiseEvent DrawPromptTxt(Me, "双击删除该箍筋样式,对于梁悬挑端的递增(减)L数据清0，系统自动计算其L数据")
    End Sub

    Private Sub HkSteelControl1_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl1.CtlMouseMove
        RaiseEvent DrawPromptTxt(Me, "双击删除该箍筋样式,对于梁悬挑端的递增(减)L数据清0，系统自动计算其L数据")
    End Sub

    Private Sub SectEditType_MouseMove_DrawBoard(ByVal sender As Object) Handles SectEditType.MouseMove_DrawBoard
        RaiseEvent DrawPromptTxt(Me, "双击删除该截面类型！")
    End Sub

    ''' <summary>
    ''' One handler covers all twelve HK1NumTxt boxes with the same hint.
    ''' </summary>
    Private Sub HKNumTxt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK1NumTxt5.MouseMove, HK1NumTxt12.MouseMove, HK1NumTxt11.MouseMove, HK1NumTxt10.MouseMove, HK1NumTxt9.MouseMove, HK1NumTxt8.MouseMove, HK1NumTxt7.MouseMove, HK1NumTxt6.MouseMove, HK1NumTxt4.MouseMove, HK1NumTxt3.MouseMove, HK1NumTxt2.MouseMove, HK1NumTxt1.MouseMove
        RaiseEvent DrawPromptTxt(Me, "输入箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub

    ''' <summary>
    ''' Toggles the browse panel; it is refreshed only when shown. The control's height is set to
    ''' the editor alone or to the editor plus the panel, each with a 10-pixel margin.
    ''' </summary>
    Private Sub ButBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButBrowse.Click
        GBoxBrowse.Visible() = Not GBoxBrowse.Visible
        If Me.GBoxBrowse.Visible = True Then
            Me.SetSectLibSteel()
            Me.Height = Me.SectEditType.Height + Me.GBoxBrowse.Height + 10
        Else
            Me.Height = Me.SectEditType.Height + 10

        End If
    End Sub

End Class
