' A Windows Forms user control for editing the hooks (stirrups) of one span section. It wraps a
' section editor, SectEditType, and keeps the span's hooks as cls_Steel objects in clsHook. The
' hooks are shown two at a time in HkSteelControl1/2, paged by HookVBar, and up to twelve at a
' time in a collapsible panel of SteelControl1 to SteelControl12. Hooks come from the count flow,
' where SectEditType computes steel data that SetHookData turns into hooks, or from typed
' "count,code" entries. Shared grade, diameter and spacings set through the properties or the
' typed spec are pushed into every stored hook. After a change to clsHook, handlers rebuild the
' bar with SetHookVBar, redraw the page with SetHookInFor, redraw the panel with SetSectLibSteel,
' then raise DataChange.
Option Strict Off
Option Explicit On

Imports ClassGraphics.ClassGraphics
Imports System.Reflection
Imports System.Math
Imports SteelProject.CSteelParentClass
Imports SteelProject.CForebearClass
Public Class SectEditTypeA
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Assembly.Location is the full path of the executing assembly file, not a folder.
    ''' ButSelHookLib_Click passes it to GetDirOrFile to derive the default library directory.
    ''' </summary>
    Public sCurExeDir As String = Assembly.GetExecutingAssembly.Location
    ''' <summary>
    ''' Ordered list of cls_Steel hooks for this span. List order is display order: page n of
    ''' HookVBar shows indexes 2n-2 and 2n-1, and the panel shows the first twelve.
    ''' </summary>
    Public clsHook As New ArrayList
    Private clsHookLib As New cls_HookLib   '箍筋库
    Public sHookLibName As String = ""    '箍筋库文件名
    ''' <summary>
    ''' Maps a dynamic text name to its entered text. It is filled by SetDytxtData and handed to
    ''' clsHookLib each time a page is drawn.
    ''' </summary>
    Public arrDyData As New Hashtable
    ''' <summary>
    ''' Index in clsHook of the hook shown in each top slot, or -1 when that slot is empty. The
    ''' delete and L-edit handlers use these to reach the right list entry.
    ''' </summary>
    Private CurShowHookID1, CurShowHookID2 As Integer
    ''' <summary>
    ''' Public so that a handler of SetHookHNTBHC can set it before a count. The count handlers then
    ''' push it into SectEditType. As a Byte it holds 0 to 255.
    ''' </summary>
    Public byeComBaoHuCengDeep As Byte = 30 '计算时的保护层厚度
    Public byeComHunNiTuNo As Byte = 30     '计算时的混凝土标号
    Private blnkDisturb As Boolean = False   '是否考虑地震
    Private blnKCoat As Boolean = False     '是否考虑镀膜钢筋
    '箍筋信息
    Private HookGrade As Integer = 1    '箍筋级别
    ''' <summary>
    ''' Shared hook settings. The property setters copy a new value into every hook already in
    ''' clsHook, and new hooks take these values when created.
    ''' </summary>
    Private HookDiameter As Single = 12 '箍筋直径
    Private HookJMDis As Integer = 100  '箍筋加密区间距
    Private HookDis As Integer = 200    '箍筋非加密区间距
    Private LibDir As String = ""
    ''' <summary>
    ''' Setting the directory also forwards it to clsHookLib, so the library object and this control
    ''' always look in the same folder.
    ''' </summary>
    Public Property sLibDir() As String
        Get
            sLibDir = LibDir
        End Get
        Set(ByVal sDir As String)
            LibDir = sDir
            clsHookLib.sLibDir = sDir
        End Set
    End Property
    ''' <summary>
    ''' The order matters here. The section is refreshed first, and the bar range is rebuilt before
    ''' Value is set to Minimum. SetHookInFor is called explicitly because setting Value fires
    ''' ValueChanged only when the value actually changes, so a bar already on page 1 would
    ''' otherwise not be redrawn.
    ''' </summary>
    Public Sub Refursh()
        Me.SectEditType.Refursh()
        Call SetHookVBar()
        HookVBar.Value = HookVBar.Minimum
        Call SetHookInFor(HookVBar.Minimum)
        Call SetSectLibSteel()
    End Sub
    ''' <summary>
    ''' Empties hooks, dynamic data and library name but redraws nothing. Call Refursh afterwards to
    ''' update the slots and the bar.
    ''' </summary>
    Public Sub Clear()
        clsHook.Clear()
        arrDyData.Clear()
        sHookLibName = ""
    End Sub
    Public Property iHookGrade() As Integer
        Get
            iHookGrade = HookGrade
        End Get
        Set(ByVal iGrade As Integer)
            Dim i As Integer
            ' Only grades 1 to 4 are accepted, matching the letters A to D in GetGradeString.
            ' Other values are ignored silently, leaving stored hooks unchanged.
            If iGrade > 0 And iGrade < 5 Then
                HookGrade = iGrade
                For i = 0 To clsHook.Count - 1
                    CType(clsHook(i), cls_Steel).iGrade = iGrade
                Next i
            End If
        End Set
    End Property
    Public Property sngHookDiameter() As Single
        Get
            sngHookDiameter = HookDiameter
        End Get
        Set(ByVal sngDiameter As Single)
            Dim i As Integer
            ' A zero or negative diameter is ignored. GetHookDiameter returns 0 for unparsable
            ' text, so a bad spec never wipes the current diameter.
            If sngDiameter > 0 Then
                HookDiameter = sngDiameter
                For i = 0 To clsHook.Count - 1
                    CType(clsHook(i), cls_Steel).sngDiameter = sngDiameter
                Next i
            End If
        End Set
    End Property
    Public Property iHookJMDis() As Integer
        Get
            iHookJMDis = HookJMDis
        End Get
        Set(ByVal iHookJMDis As Integer)
            Dim i As Integer
            ' Unlike grade and diameter, any value is accepted here, including 0. The typed spec
            ' "A10" with no dash therefore sets both spacings to 0.
            HookJMDis = iHookJMDis
            For i = 0 To clsHook.Count - 1
                CType(clsHook(i), cls_Steel).iJMDis = iHookJMDis
            Next i
        End Set
    End Property
    Public Property iHookDis() As Integer
        Get
            iHookDis = HookDis
        End Get
        Set(ByVal iHookDis As Integer)
            Dim i As Integer
            HookDis = iHookDis
            For i = 0 To clsHook.Count - 1
                CType(clsHook(i), cls_Steel).iDis = iHookDis
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Builds a fresh name-to-text table from the section editor's current dynamic texts. When two
    ''' texts share a name, the first one wins, whereas SetDytxtData keeps the last.
    ''' </summary>
    Public Function GetHookArrDyTxt() As Hashtable
        Dim arr As New ArrayList
        Dim clsDyTxt As CDynamicText
        arr = Me.SectEditType.GetDynamicArrayList()
        Dim arrDy As New Hashtable
        For Each clsDyTxt In arr
            If Not arrDy.Contains(clsDyTxt.sName) Then
                arrDy.Add(clsDyTxt.sName, clsDyTxt.sDebugText)
            End If
        Next
        GetHookArrDyTxt = arrDy
    End Function
    '设置箍筋库内容选择条
    Private Sub SetHookVBar()
        Dim lOldBarV As Integer
        lOldBarV = HookVBar.Value
        ' Two hooks per page plus one extra page, so there is always a page with empty slots for
        ' adding. With 3 hooks, Ceiling(1.5)+1 = 3 pages: page 2 shows index 2 with an empty
        ' second slot, and page 3 is empty. With 0 hooks there is one empty page.
        HookVBar.Maximum = Ceiling(clsHook.Count / 2) + 1
        HookVBar.Minimum = 1
        HookVBar.SmallChange = 1
        HookVBar.LargeChange = 1
        ' Keeps the current page when it still falls inside the new range. Otherwise it falls back
        ' to page 1, for example after deletions shrink the list.
        If lOldBarV > HookVBar.Maximum Or lOldBarV < HookVBar.Minimum Then
            HookVBar.Value = 1
        Else
            HookVBar.Value = lOldBarV
        End If
    End Sub
    '设置箍筋基本数据
    Private Sub SetHookInFor(ByVal BarNum As Integer)
        'BarNum:选择条当前值
        Dim HkSteel As New cls_Steel     '存放现在筛选符合跨内容的跨数据
        Dim sngDia As Single = 0
        Dim lngJMDis As Long = 0, lngDis As Long = 0 '加密区间距和非加密区间距数据
        Dim blnAllJMDis As Boolean = False
        Dim iGrade As Integer = 0
        ' The hook library is reloaded with the current library name and dynamic values on every
        ' page draw, so both must be set before paging.
        clsHookLib.ShowHookLib(sHookLibName)
        clsHookLib.SetHookData(arrDyData)
        ' Page 2 with 3 hooks: the first slot needs Count >= 3 and shows index 2. The second slot
        ' needs Count >= 4, so it is cleared.
        If clsHook.Count >= (BarNum * 2 - 1) Then
            HkSteel = clsHook(BarNum * 2 - 1 - 1)
            CurShowHookID1 = BarNum * 2 - 2
            HK1NumTxt.Text = CStr(HkSteel.iHookNum)
            GenShu1Lab.Text = "根数="
            Call SetHKSteelControlData(HkSteelControl1, HkSteel)
        Else
            HkSteelControl1.CSteel.SteelsCode = ""
            HkSteelControl1.CSteel.CLines.Clear()
            HkSteelControl1.CSteel.CTexts.Clear()
            HkSteelControl1.Refresh()
            GenShu1Lab.Text = "新箍筋="
            HK1NumTxt.Text = ""
            CurShowHookID1 = -1
        End If
        HkSteel = Nothing
        If clsHook.Count >= (BarNum * 2) Then

            HkSteel = clsHook(BarNum * 2 - 1)
            CurShowHookID2 = BarNum * 2 - 1
            Call SetHKSteelControlData(HkSteelControl2, HkSteel)
            HK2NumTxt.Text = CStr(HkSteel.iHookNum)
            GenShu2Lab.Text = "根数="
        Else
            HkSteelControl2.CSteel.SteelsCode = ""
            HkSteelControl2.CSteel.CLines.Clear()
            HkSteelControl2.CSteel.CTexts.Clear()
            HkSteelControl2.Refresh()
            GenShu2Lab.Text = "新箍筋="
            HK2NumTxt.Text = ""
            CurShowHookID2 = -1
        End If
        iGrade = iHookGrade
        sngDia = sngHookDiameter
        lngJMDis = iHookJMDis
        lngDis = iHookDis
        ' blnAllJMDis starts False and stays False here, so SetHookDataInfo shows both spacings as
        ' "jm/dis" when both are positive.
        blnAllJMDis = blnAllJMDis
        Call SetHookDataInfo(TBoxHookSteel, iGrade, sngDia, lngJMDis, lngDis, blnAllJMDis)
    End Sub
    '设置箍筋控件数据
    Private Sub SetHKSteelControlData(ByRef HkControl As SteelProject.SteelControl, ByVal Hook As cls_Steel)
        Dim HKey As Object

        ' The control's steel is rebuilt from the hook's code, count, grade and diameter. Each L
        ' value in the hook is then copied over by key, so the drawing shows the stored lengths.
        Call HkControl.CSteel.SetSteelInfoData(Hook.sSteelCode, 2, Hook.iHookNum, Hook.iGrade, Hook.sngDiameter)
        For Each HKey In Hook.lLs.Keys
            HkControl.CSteel.lLs(HKey) = Hook.lLs(HKey)
        Next
        HkControl.Refresh()
    End Sub
    '设置筛选箍筋信息
    Private Sub SetHookDataInfo(ByRef TBoxHookSteel As Object, ByVal iGrade As Integer, ByVal sngDia As Single, _
                            ByVal lJMDis As Integer, ByVal lDis As Integer, ByVal blnHookAllJM As Boolean)
        ' A grade or diameter of 0 or less leaves the box empty rather than showing a partial
        ' spec.
        If iGrade <= 0 Or sngDia <= 0 Then
            TBoxHookSteel.Text = ""
            Exit Sub
        End If
        Dim sHookSteel As String = GetGradeString(iGrade)

        sHookSteel &= sngDia
        If lJMDis > 0 Or lDis > 0 Then
            sHookSteel &= "-"
            If lJMDis > 0 And lDis > 0 Then
                If blnHookAllJM Then
                    sHookSteel &= lJMDis
                Else
                    sHookSteel &= lJMDis & "/" & lDis
                End If
            Else
                sHookSteel &= IIf(lDis > lJMDis, lDis, lJMDis)
            End If
        End If
        TBoxHookSteel.Text = sHookSteel
    End Sub
    Private Sub TBoxHookSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxHookSteel.KeyDown
        ' Only Enter validates and applies the spec. DataChange is still raised at the end for
        ' every key press in this box.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Dim sHookSteel As String
            Dim iGrade As Integer
            Dim dia As Single
            Dim iJM As Integer, iNJM As Integer
            sHookSteel = Trim(TBoxHookSteel.Text)
            If sHookSteel.Length <= 0 Then
                MsgBox("箍筋数据类型信息不能为空!", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            ' blnCheckSteelData rewrites the text ByRef to its upper-case, trimmed form joined
            ' with "+". Only the part before the first "+" drives the shared settings.
            If blnCheckSteelData(sHookSteel) Then
                TBoxHookSteel.Text = sHookSteel
                iGrade = GetHookGrade(Split(sHookSteel, "+")(0))
                dia = GetHookDiameter(Split(sHookSteel, "+")(0))
                iJM = GetHookJMDis(Split(sHookSteel, "+")(0))
                iNJM = GetHookDis(Split(sHookSteel, "+")(0))
                ' Values are applied through the properties, so they reach every stored hook.
                ' Grade and diameter change only when parsed as positive. Spacings also accept 0:
                ' "A10-100" sets JM spacing 100 and the other spacing 0, because GetHookDis finds
                ' no "/".
                If iGrade > 0 Then
                    iHookGrade = iGrade
                End If
                If dia > 0 Then
                    sngHookDiameter = dia
                End If
                If iJM >= 0 Then
                    iHookJMDis = iJM
                End If
                If iNJM >= 0 Then
                    iHookDis = iNJM
                End If
                ' Moving focus on success is what ends editing of the box. On failure the text is
                ' selected so it can be retyped.
                ButBrowse.Focus()
            Else
                TBoxHookSteel.SelectAll()
            End If
        End If
        RaiseEvent DataChange(Me)

    End Sub
    Private Sub HK1NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt.KeyDown
        ' Enter applies the typed count or "count,code" to the hook in the first top slot.
        ' DataChange is raised for every key, not only Enter.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            HK1NumTxt.SelectAll()
            Call SetHookSteelControl(HkSteelControl1, CurShowHookID1, Trim(HK1NumTxt.Text))
        End If
        RaiseEvent DataChange(Me)

    End Sub
    Private Sub HK2NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK2NumTxt.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            HK2NumTxt.SelectAll()
            Call SetHookSteelControl(HkSteelControl2, CurShowHookID2, Trim(HK2NumTxt.Text))
        End If
        RaiseEvent DataChange(Me)

    End Sub
    Private Sub HkSteelControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl1.DoubleClick
        Dim HkSteel As New cls_Steel        '存放现在筛选符合跨内容的跨数据
        If MsgBox("你确定删除该箍筋?", vbYesNo Or vbQuestion, "提示") = vbYes Then
            ' The delete proceeds only when the slot shows a hook and its ID is still a valid
            ' index. An empty "new" slot has ID -1 and is skipped.
            If Len(Trim(HkSteelControl1.CSteel.SteelsCode)) > 0 And CurShowHookID1 >= 0 And clsHook.Count > CurShowHookID1 Then
                clsHook.RemoveAt(CurShowHookID1)
                ' Removing an entry shifts later hooks down one index, so the bar range, the
                ' current page and the panel are all rebuilt from the list.
                Call SetHookVBar()
                Call SetHookInFor(HookVBar.Value)
                Call SetSectLibSteel()
                RaiseEvent DataChange(Me)
            End If
        End If
    End Sub
    Private Sub HkSteelControl2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl2.DoubleClick
        Dim HkSteel As New cls_Steel        '存放现在筛选符合跨内容的跨数据
        If MsgBox("你确定删除该箍筋?", vbYesNo Or vbQuestion, "提示") = vbYes Then
            If Len(Trim(HkSteelControl2.CSteel.SteelsCode)) > 0 And CurShowHookID2 >= 0 And clsHook.Count > CurShowHookID2 Then
                clsHook.RemoveAt(CurShowHookID2)
                Call SetHookVBar()
                Call SetHookInFor(HookVBar.Value)
                Call SetSectLibSteel()
                RaiseEvent DataChange(Me)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the L values edited in the control back into the stored hook. Only keys the stored
    ''' hook already has are copied, so the control cannot add new L entries.
    ''' </summary>
    Private Sub HkSteelControl1_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles HkSteelControl1.LDataEditStart
        Dim cKey As Object
        If CurShowHookID1 >= 0 And clsHook.Count > CurShowHookID1 Then
            For Each cKey In HkSteelControl1.CSteel.lLs.Keys
                If CType(clsHook(CurShowHookID1), cls_Steel).lLs.Contains(CStr(cKey)) Then
                    CType(clsHook(CurShowHookID1), cls_Steel).lLs.Item(CStr(cKey)) = HkSteelControl1.CSteel.lLs.Item(CStr(cKey))
                End If
            Next
            ' When the edit position has reached the last L text of the first slot, focus jumps to
            ' the second slot's count box so entry can continue.
            If HkSteelControl1.CSteel.iLTxtNo <= PreEditL Then
                HK2NumTxt.Focus()
            End If
            Call SetSectLibSteel()
            RaiseEvent DataChange(Me)
        End If
    End Sub
    Private Sub HkSteelControl2_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles HkSteelControl2.LDataEditStart
        Dim cKey As Object

        If CurShowHookID2 >= 0 And clsHook.Count > CurShowHookID2 Then
            For Each cKey In HkSteelControl2.CSteel.lLs.Keys
                If CType(clsHook(CurShowHookID2), cls_Steel).lLs.Contains(CStr(cKey)) Then
                    CType(clsHook(CurShowHookID2), cls_Steel).lLs.Item(CStr(cKey)) = HkSteelControl2.CSteel.lLs.Item(CStr(cKey))
                End If
            Next
            ' On the second slot's last L text the bar advances one page, unless it is already on
            ' the last page. That redraws through ValueChanged, and focus goes to the first slot
            ' of the new page.
            If HkSteelControl2.CSteel.iLTxtNo <= PreEditL AndAlso HookVBar.Value < HookVBar.Maximum Then
                HookVBar.Value += 1
                HK1NumTxt.Focus()
            End If
            Call SetSectLibSteel()
            RaiseEvent DataChange(Me)
        End If
    End Sub
    Private Sub ButSelHookLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSelHookLib.Click
        ' The button handler only forwards to the parameterless overload below.
        Call ButSelHookLib_Click()
    End Sub
    ''' <summary>
    ''' With no library directory set, CompLib under the directory GetDirOrFile takes from the
    ''' executable path is used. The section file name is the chosen library name plus "_7.CLIB".
    ''' Dynamic data is cleared only when a different library is chosen, so reselecting the same one
    ''' keeps entered values. Cancel only redraws page 1.
    ''' </summary>
    Private Sub ButSelHookLib_Click()
        Dim sSelSectFile As String, sDir As String
        Dim Frm_SelSectLib1 As New Frm_SelSectLib   '选择截面库窗体
        Frm_SelSectLib1.sLibDir = sLibDir
        If Frm_SelSectLib1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If sLibDir.Length <= 0 Then
                sDir = Frm_SelSectLib1.GetDirOrFile(sCurExeDir, Frm_SelSectLib.DirOrFile.iDir)
                sDir &= "\CompLib\"
            Else
                sDir = sLibDir
            End If

            sSelSectFile = sDir & "\" & Frm_SelSectLib1.sSelSectLibName & "_7.CLIB"
            Me.SectEditType.ShowCompDebug(sSelSectFile)
            If sHookLibName <> Frm_SelSectLib1.sSelSectLibName Then
                sHookLibName = Frm_SelSectLib1.sSelSectLibName
                arrDyData.Clear()
            End If
            RaiseEvent DataChange(Me)

        Else
            Call SetHookInFor(HookVBar.Minimum)
        End If
        Frm_SelSectLib1.Dispose()
    End Sub
    Private Sub SectEditType_DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs) Handles SectEditType.DouClk_DrawBoard
        ' Deleting the section type always drops the library name and dynamic values. Hooks are
        ' kept unless the second prompt is confirmed.
        If MsgBox("你真的要删除该跨截面类型?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then
            Exit Sub
        End If
        sHookLibName = ""
        arrDyData.Clear()
        If MsgBox("你是否需要删除该跨所有的箍筋数据?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.Yes Then
            clsHook.Clear()
        End If
        Call SetHookVBar()
        Call SetHookInFor(HookVBar.Value)
        Call SetSectLibSteel()
        RaiseEvent DataChange(Me)

    End Sub
    ''' <summary>
    ''' The steps run in order. Dynamic values are collected first. SetHookHNTBHC lets a host update
    ''' the public cover and concrete fields, which are then pushed into SectEditType before
    ''' CountSteelData runs. SetHookData reads the results, and page 1 and the panel are redrawn.
    ''' </summary>
    Private Sub SectEditType_clk_CountSteel(ByVal sender As Object) Handles SectEditType.clk_CountSteel
        Call SetAllDytxtData()
        RaiseEvent SetHookHNTBHC(Me)
        Me.SectEditType.SetSYSBaoHuCeng(byeComBaoHuCengDeep)
        Me.SectEditType.SetSYSHuNiTu(byeComHunNiTuNo)
        Me.SectEditType.SetSYSKDisturb(blnkDisturb)
        Me.SectEditType.SetSYSKCoat(blnKCoat)
        Me.SectEditType.CountSteelData()
        Call SetHookData()
        HookVBar.Value = HookVBar.Minimum
        Call SetHookInFor(HookVBar.Minimum)
        Call SetSectLibSteel()
        RaiseEvent DataChange(Me)
    End Sub
    ''' <summary>
    ''' Same sequence as the section editor's count click, started from this control's own button.
    ''' </summary>
    Private Sub ButCountHook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCountHook.Click
        Call SetAllDytxtData()
        RaiseEvent SetHookHNTBHC(Me)
        Me.SectEditType.SetSYSBaoHuCeng(byeComBaoHuCengDeep)
        Me.SectEditType.SetSYSHuNiTu(byeComHunNiTuNo)
        Me.SectEditType.SetSYSKDisturb(blnkDisturb)
        Me.SectEditType.SetSYSKCoat(blnKCoat)
        Me.SectEditType.CountSteelData()
        Call SetHookData()
        HookVBar.Value = HookVBar.Minimum
        Call SetHookInFor(HookVBar.Minimum)
        Call SetSectLibSteel()
        RaiseEvent DataChange(Me)

    End Sub
    ''' <summary>
    ''' Rebuilds clsHook from SectEditType.arrSteelExpData. If hooks already exist, the user must
    ''' confirm the overwrite, and answering No keeps the list untouched. The first pass sets the
    ''' shared grade, diameter and spacings from the results; the second creates one hook per result
    ''' entry.
    ''' </summary>
    Private Sub SetHookData()
        Dim SteelsExpData As clsSteelExpData
        Dim SteelData As clsSteelData
        Dim HkSteel As cls_Steel
        Dim i As Integer, j As Integer


        '设置第一个箍筋的信息
        If clsHook.Count >= 1 Then
            If MsgBox("你确定从新计算，并且覆盖当前跨箍筋数据？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then
                Exit Sub
            Else
                clsHook.Clear()
            End If
        End If
        For i = 0 To Me.SectEditType.arrSteelExpData.Count - 1
            SteelsExpData = Me.SectEditType.arrSteelExpData(i)
            For j = 0 To SteelsExpData.arrSteelData.Count - 1
                SteelData = SteelsExpData.arrSteelData(j)
                ' Each result entry overwrites the shared values, so the last entry with a
                ' positive value decides each setting. iHookDis is reset to 0 by any entry without
                ' a second spacing, so only the last entry decides it.
                If SteelData.iSteelGrade > 0 Then
                    iHookGrade = SteelData.iSteelGrade
                End If
                If SteelData.sngSteelDia > 0 Then
                    sngHookDiameter = SteelData.sngSteelDia

                End If
                If SteelData.iSteelJ > 0 Then
                    iHookJMDis = SteelData.iSteelJ

                End If
                If SteelData.iSteelJ1 > 0 Then
                    iHookDis = SteelData.iSteelJ1

                Else
                    iHookDis = 0
                End If
            Next j
        Next i
        '将计算数组插入筛选数组
        For i = 0 To Me.SectEditType.arrSteelExpData.Count - 1
            SteelsExpData = Me.SectEditType.arrSteelExpData(i)
            For j = 0 To SteelsExpData.arrSteelData.Count - 1
                SteelData = SteelsExpData.arrSteelData(j)

                ' Every new hook gets the shared grade, diameter and spacings from the first pass,
                ' not its own entry's values. Only count, code and L1 to L9 come from the entry
                ' itself.
                HkSteel = New cls_Steel
                HkSteel.iHookNum = SteelData.iSteelNum
                HkSteel.sngDiameter = sngHookDiameter
                HkSteel.sSteelCode = SteelData.sSteelCode
                HkSteel.iGrade = iHookGrade
                ' The number of editable texts is looked up through HkSteelControl1 for the hook's
                ' code, whichever slot later shows the hook.
                HkSteel.iTextNum = HkSteelControl1.GetEditTxtCount(HkSteel.sSteelCode)
                HkSteel.iSteelType = 0

                HkSteel.lLs("L1") = SteelData.lngL1
                HkSteel.lLs("L2") = SteelData.lngL2
                HkSteel.lLs("L3") = SteelData.lngL3
                HkSteel.lLs("L4") = SteelData.lngL4
                HkSteel.lLs("L5") = SteelData.lngL5
                HkSteel.lLs("L6") = SteelData.lngL6
                HkSteel.lLs("L7") = SteelData.lngL7
                HkSteel.lLs("L8") = SteelData.lngL8
                HkSteel.lLs("L9") = SteelData.lngL9
                HkSteel.iDis = iHookDis
                HkSteel.iJMDis = iHookJMDis
                ' SetHookSteel merges a hook equal to an existing one by adding counts, so the
                ' list can end up shorter than the number of result entries.
                Call SetHookSteel(HkSteel)

                HkSteel = Nothing

            Next
        Next
        Call SetHookVBar()
    End Sub
    Private Sub SectEditType_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles SectEditType.clk_clsDyTxtEnter
        Call SetDytxtData(clsDyName, clsDyData)
        RaiseEvent DataChange(Me)
    End Sub
    Private Sub SectEditType_clk_ChangeDataGroup(ByVal sender As Object) Handles SectEditType.clk_ChangeDataGroup
        Call SetAllDytxtData()
        RaiseEvent DataChange(Me)
    End Sub
    ''' <summary>
    ''' Copies every dynamic text of the section editor into arrDyData, overwriting existing names.
    ''' Nothing is copied when the editor reports no change through blnChang.
    ''' </summary>
    Private Sub SetAllDytxtData()
        Dim clsDyTxtName As String, clsDyTxtData As String
        Dim arrDyTxt As ArrayList
        Dim dytx As CDynamicText
        Dim i As Integer
        If Me.SectEditType.blnChang = False Then Exit Sub
        arrDyTxt = Me.SectEditType.GetDynamicArrayList()
        For i = 0 To arrDyTxt.Count - 1
            dytx = arrDyTxt(i)

            clsDyTxtName = dytx.sName
            clsDyTxtData = dytx.sDebugText
            Call SetDytxtData(clsDyTxtName, clsDyTxtData)
        Next
    End Sub
    ''' <summary>
    ''' Insert-or-update, so a name appears at most once and the last value written wins.
    ''' </summary>
    Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String)

        If arrDyData.Contains(sDyName) Then
            arrDyData(sDyName) = sDyData
        Else
            arrDyData.Add(sDyName, sDyData)

        End If
    End Sub
    ''' <summary>
    ''' The slot's text means two things. Numeric text on a slot that shows a hook sets that hook's
    ''' count. Any non-empty text on an empty slot is read as "count,code" and adds a new hook. For
    ''' example, "3,3001" adds 3 of code 3001, and "3001" adds 1 of code 3001.
    ''' </summary>
    Private Sub SetHookSteelControl(ByRef SteelControl As SteelProject.SteelControl, ByVal CurSteelID As Integer, ByVal SteelNumOrCode As String)
        If IsNumeric(Trim(SteelNumOrCode)) And Len(Trim(SteelControl.CSteel.SteelsCode)) > 0 Then

            ' CurSteelID is -1 for an empty slot, which passes this test, but such a slot has no
            ' code and never reaches this branch.
            If clsHook.Count >= (CurSteelID + 1) Then
                CType(clsHook(CurSteelID), cls_Steel).iHookNum = CInt(Trim(SteelNumOrCode))
            End If
        Else
            If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 And Len(Trim(SteelNumOrCode)) > 0 Then
                ' A new hook is added only when its code is a key of CSteelLib.CLTInfos. It takes
                ' the current shared grade, diameter and spacings.
                If CSteelLib.CLTInfos.Contains(GetHookCode(SteelNumOrCode)) Then
                    Dim HkSteel As New cls_Steel
                    HkSteel.iHookNum = GetHookNum(SteelNumOrCode)
                    HkSteel.sngDiameter = sngHookDiameter
                    HkSteel.sSteelCode = GetHookCode(SteelNumOrCode)
                    HkSteel.iGrade = iHookGrade
                    HkSteel.iSteelType = 0
                    HkSteel.iTextNum = SteelControl.GetEditTxtCount(HkSteel.sSteelCode)

                    HkSteel.iDis = iHookDis
                    HkSteel.iJMDis = iHookJMDis
                    Call SetHookSteel(HkSteel)
                Else
                    MsgBox("输入的钢筋编号错误", MsgBoxStyle.Critical, "错误")
                End If
            End If
            ' The bar and page are redrawn only in this branch. A plain count change is shown
            ' through SetSectLibSteel below.
            Call SetHookVBar()
            Call SetHookInFor(HookVBar.Value)
        End If
        Call SetSectLibSteel()
        SteelControl.Focus()
        ' Focus moves to the first L text of the slot, so entry can go straight from the count to
        ' the lengths.
        SteelControl.GetLEditFocus(1)
        RaiseEvent DataChange(Me)

    End Sub
    ''' <summary>
    ''' Reads the count before the first "," or, if there is none, the first "+". "3,3001" and
    ''' "3+3001" both give 3. With no separator, or a non-numeric prefix, the count defaults to 1.
    ''' </summary>
    Private Function GetHookNum(ByVal sHook As String) As Integer
        Dim i As Integer
        sHook.Trim()
        i = InStr(sHook, ",", CompareMethod.Text)
        If i <= 0 Then
            i = InStr(sHook, "+", CompareMethod.Text)
        End If
        Dim sNum As String
        If (i > 0) Then
            sNum = Mid(sHook, 1, i - 1)
            If IsNumeric(sNum) Then
                GetHookNum = CInt(sNum)
                Exit Function
            End If
        End If
        GetHookNum = 1
    End Function
    ''' <summary>
    ''' Returns the text after the first "," or "+" when it is numeric: "3,3001" gives "3001".
    ''' Otherwise the whole string is returned, so "3001" is its own code.
    ''' </summary>
    Private Function GetHookCode(ByVal sHook As String) As String
        Dim i As Integer
        sHook.Trim()
        i = InStr(sHook, ",", CompareMethod.Text)
        If i <= 0 Then
            i = InStr(sHook, "+", CompareMethod.Text)
        End If
        Dim sCode As String
        If (i > 0) Then
            sCode = Mid(sHook, i + 1, sHook.Length - i)
            If IsNumeric(sCode) Then
                GetHookCode = sCode
                Exit Function
            End If
        End If
        GetHookCode = sHook
    End Function
    ''' <summary>
    ''' Adds a hook or merges it into an equal one. When blnCompSteelAddEqual matches an existing
    ''' hook, that hook's count grows by the new count (2 + 3 = 5) and the new object is not stored.
    ''' </summary>
    Public Sub SetHookSteel(ByVal clsSteel As cls_Steel)
        Dim i As Integer

        '设置筛选第一个箍筋
        For i = 0 To clsHook.Count - 1
            If CType(clsHook(i), cls_Steel).blnCompSteelAddEqual(clsSteel) = True Then
                CType(clsHook(i), cls_Steel).iHookNum = CType(clsHook(i), cls_Steel).iHookNum + clsSteel.iHookNum
                Exit Sub
            End If
        Next
        clsHook.Add(clsSteel)
    End Sub
    Private Sub HookVBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HookVBar.ValueChanged
        ' The bar can report a value below 1 while its range is being changed. Page 1 is drawn in
        ' that case, so BarNum*2-1 never drops below 1.
        If HookVBar.Value > 0 Then
            Call SetHookInFor(HookVBar.Value)
        Else
            Call SetHookInFor(HookVBar.Minimum)
        End If
    End Sub
    ''' <summary>
    ''' Splits the input on "+", checks each part with blnSteelDataFormat, and joins the normalized
    ''' parts with "+". On the first bad part it returns False, the default of the function, and
    ''' leaves the argument unchanged. An empty input becomes "" with True, but the Enter handler
    ''' rejects empty text first.
    ''' </summary>
    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean
        Dim SteelType As String = ""
        Dim SteelTypes As New ArrayList, sSteelDatas As String
        sSteelDatas = ""
        If GetSteelTypeNum(sSteelData, SteelTypes) = True Then
            Dim m As Object
            For Each m In SteelTypes
                SteelType = CStr(m)
                If blnSteelDataFormat(SteelType) Then
                    sSteelDatas &= IIf(sSteelDatas.Length = 0, SteelType, "+" & SteelType)
                Else
                    Exit Function
                End If
            Next
        End If
        sSteelData = sSteelDatas
        Return True
    End Function
    ''' <summary>
    ''' Validates one spec and rewrites it in upper case. A leading digit starts a form of digits,
    ''' one grade character and a diameter, with no spacings. A leading grade character needs
    ''' diameter, "-", a spacing and an optional "/" spacing; "a10-100/200" becomes "A10-100/200".
    ''' </summary>
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        Dim SDs As String, SDNs As String, SDias As String
        Dim sGrade As String
        Dim First As Integer
        Dim Countch As Integer
        Dim p As Integer, start1 As Integer, lent1 As Integer
        Dim l As Integer
        Dim strTemp() As Char
        Dim ch(7) As Char
        Try
            sSteelData = sSteelData.Trim().ToUpper
            ch(0) = "A"
            ch(1) = "B"
            ch(2) = "C"
            ch(3) = "D"
            ch(4) = "."
            ch(5) = "+"
            ch(6) = "-"
            ch(7) = "*"

            p = 0
            Countch = 0
            If sSteelData.Length <= 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                Return False
            End If
            strTemp = sSteelData.ToCharArray()
            If IsNumeric(strTemp(p)) Then
                sGrade = strTemp(p)
                Countch += 1
                p += 1
                Do
                    If p >= strTemp.GetLength(0) Then
                        Return False
                    End If
                    If Not IsNumeric(strTemp(p)) Then
                        For First = 0 To 7
                            If strTemp(p) = ch(First) Then
                                Exit For
                            End If
                        Next
                        If First = 8 Then
                            MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                            Return False
                        End If

                        ' The symbols ".", "+", "-" and "*" sit four places after A, B, C and D in
                        ' ch. A symbol is therefore stored as its letter, so a leading "." becomes
                        ' "A".
                        If First >= 4 Then
                            First = First - 4
                        End If
                        sGrade &= ch(First)
                        Countch += 1

                        p += 1
                        Exit Do
                    End If
                    sGrade &= strTemp(p)
                    Countch += 1

                    p += 1
                Loop

                First = 0

                ' In the digit-first form everything after the grade character must be digits or
                ' "." and forms the diameter, which must exist in the steel table.
                For l = p To strTemp.GetLength(0) - 1
                    If Not IsNumeric(strTemp(l)) And Not strTemp(l) = "." Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    sGrade &= strTemp(l)
                    Countch += 1

                    SDias &= CStr(strTemp(l))

                Next
                If Not blnCheckSteelDia(SDias) Then
                    Return False
                End If
                sSteelData = sGrade
                Return True
            Else

                For First = 0 To 7
                    If strTemp(p) = ch(First) Then
                        Exit For
                    End If
                Next
                If First = 8 Then
                    MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If

                If First >= 4 Then
                    First = First - 4
                End If
                sGrade &= ch(First)
                Countch += 1
                p += 1
                First = 0

                For l = p To strTemp.GetLength(0) - 1
                    If IsNumeric(strTemp(l)) Or strTemp(l) = "." Then
                        sGrade &= strTemp(l)
                        SDias &= CStr(strTemp(l))

                        Countch += 1
                        First += 1
                        Continue For
                    End If
                    Exit For
                Next
                start1 = l
                lent1 = Countch
                ' A letter form must have at least one diameter digit and must continue after it.
                ' "A10" alone fails here because the "-" and spacing are required.
                If l >= strTemp.GetLength(0) Or First = 0 Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If

                If Not blnCheckSteelDia(SDias) Then
                    Return False
                End If
                If strTemp(l) <> "-" Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                sGrade &= strTemp(l)
                Countch += 1

                p = l + 1
                First = 0
                For l = p To strTemp.GetLength(0) - 1

                    If Not IsNumeric(strTemp(l)) Then Exit For
                    sGrade &= strTemp(l)
                    SDs &= CStr(strTemp(l))
                    Countch += 1
                    First += 1
                Next
                ' After the first spacing only "/" may follow. "A10-100" ends cleanly and is
                ' accepted without a second spacing.
                If l < strTemp.GetLength(0) AndAlso strTemp(l) <> "/" Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                If First = 0 Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                lent1 = Countch
                If l < strTemp.GetLength(0) Then
                    sGrade &= strTemp(l)

                    p = l + 1
                    First = 0
                    For l = p To strTemp.GetLength(0) - 1
                        If Not IsNumeric(strTemp(l)) Then Exit For
                        sGrade &= strTemp(l)
                        SDNs &= strTemp(l)
                        Countch += 1
                        First += 1
                    Next
                    If l < strTemp.GetLength(0) Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    lent1 = Countch
                    If Not SDs Is Nothing And Not SDNs Is Nothing Then
                        ' Both spacings are compared as integers, and the first must be strictly
                        ' smaller. "A10-100/200" passes, while "A10-200/200" and "A10-200/100"
                        ' fail.
                        If CInt(SDs) >= CInt(SDNs) Then
                            MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.Critical, "错误")
                            Return False
                        End If
                    Else
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                End If
                sSteelData = sGrade
                Return True
            End If
        Catch ex As Exception

            Return False
        End Try
    End Function
    ''' <summary>
    ''' The diameter must equal, as a Single, the sngDia of an entry in CSteelLib.ArrSteelRouW, so
    ''' "10" and "10.0" match the same entry. Both the no-match path and the exception path show the
    ''' same message and return False.
    ''' </summary>
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        Dim sngDia As Single
        Dim i As Integer
        sngDia = CSng(sSteelDia)
        Try
            For i = 0 To CSteelLib.ArrSteelRouW.Count
                If CType(CSteelLib.ArrSteelRouW(i), SteelProject.CRouW).sngDia = sngDia Then
                    Return True
                End If
            Next
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            Return False
        Catch ex As Exception
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works on the upper-cased, trimmed input. Splitting on "+" happens only when it is longer
    ''' than 4 characters: "A8+B10" gives "A8" and "B10", while "A+B" stays one part. The last piece
    ''' is always added, so a non-empty input gives at least one part.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        Dim temp As Integer

        steels.Clear()
        Steel = UCase(Trim(Steel))
        If Len(Steel) > 0 Then
            If Len(Steel) > 4 Then
                temp = InStr(Steel, "+", CompareMethod.Text)
                While temp > 0
                    steels.Add(Mid(Steel, 1, temp - 1))
                    Steel = Mid(Steel, temp + 1, Len(Steel))
                    temp = InStr(Steel, "+", CompareMethod.Text)
                End While
            End If
            steels.Add(Steel)
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' A digit in the first position means the count-prefixed form, and 0 is returned so the caller
    ''' keeps the current grade. Any other first character goes through GetGradeInteger, which maps
    ''' unknown letters to 1.
    ''' </summary>
    Public Function GetHookGrade(ByVal sHookType As String) As Integer
        Dim sGrade As String
        sGrade = Mid(sHookType, 1, 1)
        If IsNumeric(sGrade) Then
            Return 0
        Else
            Return GetGradeInteger(sGrade)
        End If
    End Function
    ''' <summary>
    ''' Reads from the second character up to the "-", or to the end when there is none.
    ''' "A10-100/200" gives "10" and "A10" gives "10", while "2A10" gives "A10", which is not
    ''' numeric, so 0.
    ''' </summary>
    Public Function GetHookDiameter(ByVal sHookType As String) As Single
        Dim i As Integer
        Dim sDia As String
        sHookType = sHookType.Trim()
        i = InStr(sHookType, "-", CompareMethod.Text)
        If i > 0 Then
            sDia = Mid(sHookType, 2, i - 2)
            If Not IsNumeric(sDia) Then
                Return 0
            Else
                Return CSng(sDia)
            End If
        Else
            sDia = Mid(sHookType, 2, sHookType.Length - 1)
            If Not IsNumeric(sDia) Then
                Return 0
            Else
                Return CSng(sDia)
            End If
        End If

    End Function
    ''' <summary>
    ''' Reads everything after the first "/": "A10-100/200" gives 200. With no "/" or a non-numeric
    ''' tail the result is 0, which the Enter handler still applies.
    ''' </summary>
    Public Function GetHookDis(ByVal sHookType As String) As Integer
        Dim i As Integer
        Dim sDis As String
        sHookType.Trim()

        i = InStr(sHookType, "/", CompareMethod.Text)
        If i > 0 Then
            sDis = Mid(sHookType, i + 1, sHookType.Length - i)
            If Not IsNumeric(sDis) Then
                Return 0
            Else
                Return CInt(sDis)
            End If
        Else

            Return 0
        End If
    End Function
    ''' <summary>
    ''' With both "-" and "/", the text between them is used: "A10-100/200" gives 100. With only
    ''' "-", the rest of the string is used: "A10-100" gives 100. Without "-" it returns 0.
    ''' </summary>
    Public Function GetHookJMDis(ByVal sHookType As String) As Integer
        Dim i, j As Integer
        Dim sDis As String
        sHookType.Trim()
        i = InStr(sHookType, "-", CompareMethod.Text)
        j = InStr(sHookType, "/", CompareMethod.Text)
        If i > 0 And j > 0 Then
            sDis = Mid(sHookType, i + 1, j - i - 1)
            If Not IsNumeric(sDis) Then
                Return 0
            Else
                Return CInt(sDis)
            End If
        ElseIf i > 0 Then
            sDis = Mid(sHookType, i + 1, sHookType.Length - i)
            If Not IsNumeric(sDis) Then
                Return 0
            Else
                Return CInt(sDis)
            End If
        Else
            Return 0
        End If
    End Function
    '返回箍筋级别数字表示的字符
    Private Function GetGradeString(ByVal iGrade As Integer) As String
        Select Case iGrade
            Case 1
                Return "A"
            Case 2
                Return "B"
            Case 3
                Return "C"
            Case 4
                Return "D"
        End Select
        ' Grades outside 1 to 4 fall back to "A", so the formatted spec never lacks a grade
        ' letter.
        Return "A"
    End Function
    '返回箍筋级别 
    Private Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "A", "a"
                Return 1
            Case "B", "b"
                Return 2
            Case "C", "c"
                Return 3
            Case "D", "d"
                Return 4
        End Select
        ' Unknown grade letters fall back to grade 1.
        Return 1
    End Function
    Private Sub TBoxHookSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TBoxHookSteel.MouseMove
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
    Private Sub HKNumTxt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK1NumTxt5.MouseMove, HK1NumTxt12.MouseMove, HK1NumTxt11.MouseMove, HK1NumTxt10.MouseMove, HK1NumTxt9.MouseMove, HK1NumTxt8.MouseMove, HK1NumTxt7.MouseMove, HK1NumTxt6.MouseMove, HK1NumTxt4.MouseMove, HK1NumTxt3.MouseMove, HK1NumTxt2.MouseMove, HK1NumTxt1.MouseMove
        RaiseEvent DrawPromptTxt(Me, "输入箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub
    Private Sub ButBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButBrowse.Click
        ' Toggles the twelve-slot panel. The control's height is recalculated from the section
        ' editor's height so the panel is shown or hidden without extra space.
        GBoxSteel.Visible = Not GBoxSteel.Visible
        If GBoxSteel.Visible Then
            Call SetSectLibSteel()
            Me.Height = Me.SectEditType.Height + GBoxSteel.Height + 10
        Else
            Me.Height = Me.SectEditType.Height + 10
        End If
    End Sub
    ''' <summary>
    ''' Clears all twelve panel slots, then fills them from clsHook in list order. Hooks beyond the
    ''' twelfth have no case and are not shown in the panel.
    ''' </summary>
    Private Sub SetSectLibSteel()
        Dim hkData As cls_Steel
        Dim i As Integer

        For i = 1 To 12
            Call InitHKSteelContorl(i)
        Next
        i = 1
        If clsHook.Count >= 1 Then
            For Each hkData In clsHook
                Select Case i
                    Case 1
                        HK1NumTxt1.Text = CStr(hkData.iHookNum)
                        GenShu1Lab1.Text = "根数="
                        Call SetHKSteelControlData(SteelControl1, hkData)
                    Case 2
                        HK1NumTxt2.Text = CStr(hkData.iHookNum)
                        GenShu1Lab2.Text = "根数="
                        Call SetHKSteelControlData(SteelControl2, hkData)
                    Case 3
                        HK1NumTxt3.Text = CStr(hkData.iHookNum)
                        GenShu1Lab3.Text = "根数="
                        Call SetHKSteelControlData(SteelControl3, hkData)
                    Case 4
                        HK1NumTxt4.Text = CStr(hkData.iHookNum)
                        GenShu1Lab4.Text = "根数="
                        Call SetHKSteelControlData(SteelControl4, hkData)
                    Case 5
                        HK1NumTxt5.Text = CStr(hkData.iHookNum)
                        GenShu1Lab5.Text = "根数="
                        Call SetHKSteelControlData(SteelControl5, hkData)
                    Case 6
                        HK1NumTxt6.Text = CStr(hkData.iHookNum)
                        GenShu1Lab6.Text = "根数="
                        Call SetHKSteelControlData(SteelControl6, hkData)
                    Case 7
                        HK1NumTxt7.Text = CStr(hkData.iHookNum)
                        GenShu1Lab7.Text = "根数="
                        Call SetHKSteelControlData(SteelControl7, hkData)
                    Case 8
                        HK1NumTxt8.Text = CStr(hkData.iHookNum)
                        GenShu1Lab8.Text = "根数="
                        Call SetHKSteelControlData(SteelControl8, hkData)
                    Case 9
                        HK1NumTxt9.Text = CStr(hkData.iHookNum)
                        GenShu1Lab9.Text = "根数="
                        Call SetHKSteelControlData(SteelControl9, hkData)
                    Case 10
                        HK1NumTxt10.Text = CStr(hkData.iHookNum)
                        GenShu1Lab10.Text = "根数="
                        Call SetHKSteelControlData(SteelControl10, hkData)
                    Case 11
                        HK1NumTxt11.Text = CStr(hkData.iHookNum)
                        GenShu1Lab11.Text = "根数="
                        Call SetHKSteelControlData(SteelControl11, hkData)
                    Case 12
                        HK1NumTxt12.Text = CStr(hkData.iHookNum)
                        GenShu1Lab12.Text = "根数="
                        Call SetHKSteelControlData(SteelControl12, hkData)
                End Select
                i += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Resets one panel slot to the empty "new hook" state: no code, no lines or texts, and a blank
    ''' count. Values outside 1 to 12 do nothing.
    ''' </summary>
    Private Sub InitHKSteelContorl(ByVal i As Integer)
        Select Case i
            Case 1
                SteelControl1.CSteel.SteelsCode = ""
                SteelControl1.CSteel.CLines.Clear()
                SteelControl1.CSteel.CTexts.Clear()
                SteelControl1.Refresh()
                GenShu1Lab1.Text = "新箍筋="
                HK1NumTxt1.Text = ""
            Case 2
                SteelControl2.CSteel.SteelsCode = ""
                SteelControl2.CSteel.CLines.Clear()
                SteelControl2.CSteel.CTexts.Clear()
                SteelControl2.Refresh()
                GenShu1Lab2.Text = "新箍筋="
                HK1NumTxt2.Text = ""
            Case 3
                SteelControl3.CSteel.SteelsCode = ""
                SteelControl3.CSteel.CLines.Clear()
                SteelControl3.CSteel.CTexts.Clear()
                SteelControl3.Refresh()
                GenShu1Lab3.Text = "新箍筋="
                HK1NumTxt3.Text = ""
            Case 4
                SteelControl4.CSteel.SteelsCode = ""
                SteelControl4.CSteel.CLines.Clear()
                SteelControl4.CSteel.CTexts.Clear()
                SteelControl4.Refresh()
                GenShu1Lab4.Text = "新箍筋="
                HK1NumTxt4.Text = ""
            Case 5
                SteelControl5.CSteel.SteelsCode = ""
                SteelControl5.CSteel.CLines.Clear()
                SteelControl5.CSteel.CTexts.Clear()
                SteelControl5.Refresh()
                GenShu1Lab5.Text = "新箍筋="
                HK1NumTxt5.Text = ""
            Case 6
                SteelControl6.CSteel.SteelsCode = ""
                SteelControl6.CSteel.CLines.Clear()
                SteelControl6.CSteel.CTexts.Clear()
                SteelControl6.Refresh()
                GenShu1Lab6.Text = "新箍筋="
                HK1NumTxt6.Text = ""
            Case 7
                SteelControl7.CSteel.SteelsCode = ""
                SteelControl7.CSteel.CLines.Clear()
                SteelControl7.CSteel.CTexts.Clear()
                SteelControl7.Refresh()
                GenShu1Lab7.Text = "新箍筋="
                HK1NumTxt7.Text = ""
            Case 8
                SteelControl8.CSteel.SteelsCode = ""
                SteelControl8.CSteel.CLines.Clear()
                SteelControl8.CSteel.CTexts.Clear()
                SteelControl8.Refresh()
                GenShu1Lab8.Text = "新箍筋="
                HK1NumTxt8.Text = ""
            Case 9
                SteelControl9.CSteel.SteelsCode = ""
                SteelControl9.CSteel.CLines.Clear()
                SteelControl9.CSteel.CTexts.Clear()
                SteelControl9.Refresh()
                GenShu1Lab9.Text = "新箍筋="
                HK1NumTxt9.Text = ""
            Case 10
                SteelControl10.CSteel.SteelsCode = ""
                SteelControl10.CSteel.CLines.Clear()
                SteelControl10.CSteel.CTexts.Clear()
                SteelControl10.Refresh()
                GenShu1Lab10.Text = "新箍筋="
                HK1NumTxt10.Text = ""
            Case 11
                SteelControl11.CSteel.SteelsCode = ""
                SteelControl11.CSteel.CLines.Clear()
                SteelControl11.CSteel.CTexts.Clear()
                SteelControl11.Refresh()
                GenShu1Lab11.Text = "新箍筋="
                HK1NumTxt11.Text = ""
            Case 12
                SteelControl12.CSteel.SteelsCode = ""
                SteelControl12.CSteel.CLines.Clear()
                SteelControl12.CSteel.CTexts.Clear()
                SteelControl12.Refresh()
                GenShu1Lab12.Text = "新箍筋="
                HK1NumTxt12.Text = ""
        End Select

    End Sub
    ''' <summary>
    ''' Each panel text box's Tag gives its slot number n. Slot n edits SteelControl n and list
    ''' index n-1, so the Tags must match the designer layout.
    ''' </summary>
    Private Sub HKNumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt5.KeyDown, HK1NumTxt12.KeyDown, HK1NumTxt11.KeyDown, HK1NumTxt10.KeyDown, HK1NumTxt9.KeyDown, HK1NumTxt8.KeyDown, HK1NumTxt7.KeyDown, HK1NumTxt6.KeyDown, HK1NumTxt4.KeyDown, HK1NumTxt3.KeyDown, HK1NumTxt2.KeyDown, HK1NumTxt1.KeyDown
        If e.KeyCode <> System.Windows.Forms.Keys.Enter Then
            Exit Sub
        End If
        Dim txt As TextBox
        Dim oTag As Object
        txt = sender
        oTag = txt.Tag
        Select Case oTag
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
        ' The panel slot may have added or changed a hook also shown in the top slots, so the bar
        ' and current page are refreshed too.
        Call SetHookVBar()
        Call SetHookInFor(HookVBar.Value)
        RaiseEvent DataChange(Me)

    End Sub
    Private Sub SteelControl1_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SteelControl1.CtlMouseMove, SteelControl12.CtlMouseMove, SteelControl11.CtlMouseMove, SteelControl10.CtlMouseMove, SteelControl9.CtlMouseMove, SteelControl8.CtlMouseMove, SteelControl7.CtlMouseMove, SteelControl6.CtlMouseMove, SteelControl5.CtlMouseMove, SteelControl4.CtlMouseMove, SteelControl3.CtlMouseMove, SteelControl2.CtlMouseMove
        RaiseEvent DrawPromptTxt(Me, " [双击删除该箍筋]")
    End Sub
    ''' <summary>
    ''' The control's Tag is its 1-based slot number, and index Tag-1 is removed when it exists. The
    ''' panel is redrawn and DataChange raised even when the user declines.
    ''' </summary>
    Private Sub SteelControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SteelControl1.DoubleClick, SteelControl12.DoubleClick, SteelControl11.DoubleClick, SteelControl10.DoubleClick, SteelControl9.DoubleClick, SteelControl8.DoubleClick, SteelControl7.DoubleClick, SteelControl6.DoubleClick, SteelControl5.DoubleClick, SteelControl4.DoubleClick, SteelControl3.DoubleClick, SteelControl2.DoubleClick
        Dim Control1 As SteelProject.SteelControl
        Dim j As Integer
        Control1 = sender

        If Len(Trim(Control1.CSteel.SteelsCode)) <= 0 Then Exit Sub
        j = CInt(Control1.Tag)
        If MsgBox("你确定删除该箍筋", vbYesNo Or vbInformation, "提示") = vbYes Then

            If j <= clsHook.Count Then
                clsHook.RemoveAt(j - 1)
            End If

            Call SetHookVBar()
            Call SetHookInFor(HookVBar.Value)


        End If
        Call SetSectLibSteel()
        RaiseEvent DataChange(Me)
    End Sub
    Private Sub SteelControl_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles SteelControl1.LDataEditStart, SteelControl12.LDataEditStart, SteelControl11.LDataEditStart, SteelControl10.LDataEditStart, SteelControl9.LDataEditStart, SteelControl8.LDataEditStart, SteelControl7.LDataEditStart, SteelControl6.LDataEditStart, SteelControl5.LDataEditStart, SteelControl4.LDataEditStart, SteelControl3.LDataEditStart, SteelControl2.LDataEditStart
        Dim cKey As Object
        Dim Control1 As SteelProject.SteelControl
        Dim j As Integer
        Control1 = Sender

        ' Empty slots are skipped. For a filled slot the Tag must be at least 1, and the L values
        ' are copied back only for keys the stored hook already has.
        If Len(Trim(Control1.CSteel.SteelsCode)) <= 0 Then Exit Sub
        j = CInt(Control1.Tag)
        If j >= 1 Then
            For Each cKey In Control1.CSteel.lLs.Keys
                If CType(clsHook(j - 1), cls_Steel).lLs.Contains(CStr(cKey)) Then
                    CType(clsHook(j - 1), cls_Steel).lLs.Item(CStr(cKey)) = Control1.CSteel.lLs.Item(CStr(cKey))
                End If
            Next
            '将焦点设置到下一个可编剧控件上
            If CurEdItL = -1 Or PreEditL = -1 Then
                Select Case j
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
            ' The top slots may show the same hook, so the current page is redrawn to show the new
            ' L values.
            Call SetHookInFor(HookVBar.Value)

        End If
        RaiseEvent DataChange(Me)
    End Sub

    Private Sub SectEditTypeA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the hook library the section editor once the control loads, before any page draw
        ' calls clsHookLib.
        clsHookLib.SetCtlCompEdit(Me.SectEditType)
    End Sub

    ''' <summary>
    ''' Raised with a hint text when the mouse moves over an input or drawing, for a host to
    ''' display.
    ''' </summary>
    Public Event DrawPromptTxt(ByVal sender As Object, ByVal sExplian As String)
    ''' <summary>
    ''' Raised just before a steel count so a host can set the public cover and concrete fields,
    ''' which are read right afterwards.
    ''' </summary>
    Public Event SetHookHNTBHC(ByRef sender As Object)
    ''' <summary>
    ''' Raised after edits that may change hooks, dynamic data or the chosen library. Some key
    ''' handlers raise it on every key.
    ''' </summary>
    Public Event DataChange(ByRef sender As Object)

    Private Sub HkSteelControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                        Handles HkSteelControl1.MouseWheel, HkSteelControl2.MouseWheel
        Dim lBarV As Long
        '向下滚动，向下为负，向上为正
        If e.Delta < 0 Then
            lBarV = HookVBar.Value + 1
            If lBarV <= HookVBar.Maximum Then

                HookVBar.Value = lBarV
            Else
                HookVBar.Value = HookVBar.Maximum
            End If
        Else
            lBarV = HookVBar.Value - 1
            If lBarV >= HookVBar.Minimum Then
                HookVBar.Value = lBarV
            Else
                HookVBar.Value = HookVBar.Minimum
            End If
        End If
    End Sub
    '保证点击箍筋区域时，该区域的箍筋控件仍能获得焦点
    Private Sub HkSteelControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl1.Click, HkSteelControl2.Click
        Dim control As SteelProject.SteelControl
        control = CType(sender, SteelProject.SteelControl)
        control.Focus()
    End Sub
End Class
