' Handles user edits in the beam control's append-steel panel and hook-library area, writing each
' change back into clsBeamInfor and setting byeChange to 1. Each of the two visible append-steel
' rows maps to a list entry through the Tag of txtAppSteel1 or txtAppSteel2. After an end-span
' change or a deletion, the rows are redrawn from the VbarAppend position with SetSteelAppend.
' Choosing a hook library reloads CtlCompEdit and resets the stored hook data of one span or of
' every span. The two count handlers push the parent beam's settings into CtlCompEdit before
' recomputing and refreshing the hook grid.
Option Strict Off
Option Explicit On

Imports SteelProject
Imports CompEditControl.ctlCompEdit

Imports System.Math


Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl



#Region " Windows 窗体设计器生成的代码 "


    '数据是否已经修改
    Private Sub CBoxEnd2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBoxEnd2.KeyDown
        ' Acts on Enter only. Combo index 0 sets blnEndSpan to False and any other index sets it
        ' to True. The entry is then recounted so its stored values follow the new flag before the
        ' rows are redrawn at the current scroll position.
        If e.KeyCode = Keys.Enter Then
            '回车
            If txtAppSteel2.Tag >= 0 And Not txtAppSteel2.Tag Is Nothing Then
                '支座信息
                CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).blnEndSpan = IIf(CBoxEnd2.SelectedIndex = 0, False, True)
                clsBeamInfor.CountAppendSteel(CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass))
                SetSteelAppend(VbarAppend.Value)
                byeChange = 1
            End If
            ' Focus moves on with Tab whether or not a row was bound, so Enter behaves like Tab in
            ' this field.
            SendKeys.Send("{tab}")

        End If
    End Sub
    '得到第一个端部支座
    Private Sub CBoxEnd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBoxEnd1.KeyDown
        ' Same sequence as CBoxEnd2_KeyDown, applied to the entry bound to the first row through
        ' txtAppSteel1.Tag.
        If e.KeyCode = Keys.Enter Then
            '回车
            If txtAppSteel1.Tag >= 0 And Not txtAppSteel1.Tag Is Nothing Then
                '第一跨
                CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).blnEndSpan = IIf(CBoxEnd1.SelectedIndex = 0, False, True)
                clsBeamInfor.CountAppendSteel(CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass))
                SetSteelAppend(VbarAppend.Value)
                byeChange = 1
            End If
            SendKeys.Send("{tab}")
        End If
    End Sub

    Private Sub ctlSteelAppend1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelAppend1.DoubleClick
        '双击删除钢筋
        If MsgBox("你确定要删除该附加筋", vbYesNo + vbInformation, "提示") = vbYes Then
            ' Deletion needs both a bound index and a non-empty SteelsCode in the editor, so an
            ' empty row cannot remove anything. After RemoveAt the later entries shift down by
            ' one, so the scrollbar range is rebuilt from the new count before redrawing; e.g.
            ' with 5 entries and Tag 2, entries 3 and 4 become 2 and 3 and the range is set for 4.
            If txtAppSteel1.Tag >= 0 And Not txtAppSteel1.Tag Is Nothing And ctlSteelAppend1.CSteel.SteelsCode.Length > 0 Then
                clsBeamInfor.clsAppendSteel.RemoveAt(txtAppSteel1.Tag)
                ParentBeamClass.clsPara.SetVBarValue(VbarAppend, clsBeamInfor.clsAppendSteel.Count)
                SetSteelAppend(VbarAppend.Value)
                byeChange = 1
            End If
        End If
    End Sub

    Private Sub ctlSteelAppend2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelAppend2.DoubleClick
        '双击删除钢筋
        If MsgBox("你确定要删除该附加筋", vbYesNo + vbInformation, "提示") = vbYes Then
            ' Same as the first row's deletion, using the index held in txtAppSteel2.Tag.
            If txtAppSteel2.Tag >= 0 And Not txtAppSteel2.Tag Is Nothing And ctlSteelAppend2.CSteel.SteelsCode.Length > 0 Then
                clsBeamInfor.clsAppendSteel.RemoveAt(txtAppSteel2.Tag)
                ParentBeamClass.clsPara.SetVBarValue(VbarAppend, clsBeamInfor.clsAppendSteel.Count)
                SetSteelAppend(VbarAppend.Value)
                byeChange = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only tab index 3 triggers a refresh. The scrollbar range is reset to the entry count first
    ''' so the rows are drawn from a valid position.
    ''' </summary>
    Private Sub BeamDataTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BeamDataTab.SelectedIndexChanged
        '切换页面
        If BeamDataTab.SelectedIndex = 3 Then
            '设置滑动条
            ParentBeamClass.clsPara.SetVBarValue(VbarAppend, clsBeamInfor.clsAppendSteel.Count)
            SetSteelAppend(VbarAppend.Value)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' When length editing ends, all nine length entries, keyed by GetLString(1) through
    ''' GetLString(9), are copied from the editor's steel into the stored entry, so the list matches
    ''' what the editor shows. The guard is the same as for deletion.
    ''' </summary>
    Private Sub ctlSteelAppend1_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelAppend1.LDataEditEnd
        '编辑原始数据尺寸信息(设置Langle的原始信息)
        If txtAppSteel1.Tag >= 0 And Not txtAppSteel1.Tag Is Nothing And ctlSteelAppend1.CSteel.SteelsCode.Length > 0 Then
            '设置钢筋的数据
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(1)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(1))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(2)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(2))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(3)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(3))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(4)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(4))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(5)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(5))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(6)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(6))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(7)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(7))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(8)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(8))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(9)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(9))
        End If
    End Sub

    ''' <summary>
    ''' Same nine-entry copy as the first row, into the entry bound through txtAppSteel2.Tag.
    ''' </summary>
    Private Sub ctlSteelAppend2_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelAppend2.LDataEditEnd
        '编辑原始数据尺寸信息(设置Langle的原始信息)
        If txtAppSteel2.Tag >= 0 And Not txtAppSteel2.Tag Is Nothing And ctlSteelAppend2.CSteel.SteelsCode.Length > 0 Then
            '设置钢筋的数据
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(1)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(1))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(2)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(2))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(3)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(3))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(4)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(4))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(5)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(5))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(6)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(6))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(7)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(7))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(8)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(8))
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(9)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(9))
        End If
    End Sub

    ''' <summary>
    ''' When the editor moves from one length field to another, only the field just left (PreEditL)
    ''' is copied back, so each finished value is saved without waiting for LDataEditEnd.
    ''' </summary>
    Private Sub ctlSteelAppend1_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles ctlSteelAppend1.LDataEditStart
        '原始尺寸编辑开始
        If txtAppSteel1.Tag >= 0 And Not txtAppSteel1.Tag Is Nothing And ctlSteelAppend1.CSteel.SteelsCode.Length > 0 Then
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel1.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(PreEditL)) = CType(ctlSteelAppend1.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(PreEditL))
        End If
    End Sub

    ''' <summary>
    ''' Same single-field copy as the first row, for the second row's entry.
    ''' </summary>
    Private Sub ctlSteelAppend2_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles ctlSteelAppend2.LDataEditStart
        '原始尺寸编辑开始
        If txtAppSteel2.Tag >= 0 And Not txtAppSteel2.Tag Is Nothing And ctlSteelAppend2.CSteel.SteelsCode.Length > 0 Then
            CType(clsBeamInfor.clsAppendSteel(txtAppSteel2.Tag), AppendSteelClass).lLs(clsBeamInfor.GetLString(PreEditL)) = CType(ctlSteelAppend2.CSteel, CSteelParentClass).lLs(clsBeamInfor.GetLString(PreEditL))
        End If
    End Sub

    ''' <summary>
    ''' Routes the button event to the parameterless overload.
    ''' </summary>
    Private Sub ButSelHookLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSelHookLib.Click
        ButSelHookLib_Click()
    End Sub

    Private Sub ButSelHookLib_Click()
        '选择弯钩数据库
        Dim frmSelSectLib As New Frm_SelBeamSectLib
        Dim sCompLibFileName As String


        ' Only OK applies a library; both outcomes end by disposing the dialog.
        If frmSelSectLib.ShowDialog = DialogResult.OK Then
            ' The library file is the CompLib folder under the directory returned for sCurExeDir,
            ' plus the chosen name with the suffix "_7.CLIB".
            sCompLibFileName = frmSelSectLib.GetDirOrFile(sCurExeDir, Frm_SelBeamSectLib.DirOrFile.iDir) & "\CompLib\" & frmSelSectLib.sSelSectLibName & "_7.CLIB"
            ' The editor is reloaded with the chosen file before any span data is touched.
            Me.CtlCompEdit.ShowCompDebug(sCompLibFileName)
            ' A CurSelSpanID above 0 limits the change to that span; 0 or less applies the library
            ' to every span in clsBeamSpans.
            If CurSelSpanID > 0 Then
                '是否发生二式主筋弯钩变化
                If CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sHookLibName <> frmSelSectLib.sSelSectLibName Then
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sHookLibName = frmSelSectLib.sSelSectLibName


                    ' arrDyData is cleared only when the library name actually changes, so
                    ' choosing the library a span already uses keeps its stored hook data.
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).arrDyData.Clear()
                End If
            Else
                '这种情况是所有的梁的弯钩数据发生变化
                Dim vKey As Object
                ' Each span is checked on its own, so spans already on the chosen library keep
                ' their arrDyData while the others are switched and cleared.
                For Each vKey In clsBeamInfor.clsBeamSpans.Keys
                    If CType(clsBeamInfor.clsBeamSpans(vKey), BeamSpanClass).sHookLibName <> frmSelSectLib.sSelSectLibName Then
                        CType(clsBeamInfor.clsBeamSpans(vKey), BeamSpanClass).sHookLibName = frmSelSectLib.sSelSectLibName

                        CType(clsBeamInfor.clsBeamSpans(vKey), BeamSpanClass).arrDyData.Clear()
                    End If
                Next
            End If


            ' byeChange is set after OK even when no span's name differed.
            byeChange = 1
        Else
            '取消的话，重新设置表格
            Me.SetHookInFor(CurSelSpanID, 1)
        End If
        frmSelSectLib.Dispose()
    End Sub

#Region "计算主筋"

    ''' <summary>
    ''' Order matters here. SetAllDytxtData runs first, then the parent beam's four settings are
    ''' passed through the SetSYS calls so that CountSteelData uses them. SetHookData and
    ''' SetHookInFor(CurSelSpanID, 1) run after the count so the grid shows its results.
    ''' </summary>
    Private Sub ctlCompEdit_clk_CountSteel(ByVal sender As Object) Handles CtlCompEdit.clk_CountSteel
        '计算附加筋
        SetAllDytxtData()
        CtlCompEdit.SetSYSBaoHuCeng(ParentBeamClass.byeComBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(ParentBeamClass.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(ParentBeamClass.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(ParentBeamClass.blnKCoat)
        CtlCompEdit.CountSteelData()
        SetHookData()
        SetHookInFor(CurSelSpanID, 1)
        byeChange = 1
    End Sub
    ''' <summary>
    ''' Runs the same sequence as ctlCompEdit_clk_CountSteel, started from the button instead of the
    ''' editor's own event.
    ''' </summary>
    Private Sub ButCountHook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCountHook.Click

        '计算弯钩
        Me.SetAllDytxtData()
        CtlCompEdit.SetSYSBaoHuCeng(ParentBeamClass.byeComBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(ParentBeamClass.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(ParentBeamClass.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(ParentBeamClass.blnKCoat)
        CtlCompEdit.CountSteelData()

        Me.SetHookData()
        Me.SetHookInFor(Me.CurSelSpanID, 1)
        byeChange = 1
    End Sub

#End Region


End Class
