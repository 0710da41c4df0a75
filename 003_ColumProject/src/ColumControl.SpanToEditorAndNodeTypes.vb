' Fills the column editor's controls from span data, writes node-type choices from the two node
' combo boxes back into the spans, and then redraws the column. SetSpanDataToDlg takes a span
' number. With 0 it shows the values shared by every span and blanks any field whose equality flag
' on clsColumInfor is false. With a positive number it shows that one span and moves ctlTabColum
' next to the span's drawn rectangle. The two SelectedValueChanged handlers read CurSelSpanID,
' which SetSpanDataToDlg sets, to decide whether a choice applies to every span or to one span and
' its neighbour. Spans are linked so that the top node of span k is the bottom node of span k+1.
Option Strict Off
Option Explicit On

Imports System.Math
Imports SteelProject
Imports ClassGraphics
Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shows span i in the editor, or with i = 0 the values common to all spans. In summary mode
    ''' fields are read from span 1, because a true equality flag means every span holds the same
    ''' value. When a flag is false the field is left blank, so one span's value is not shown as if
    ''' it applied to all.
    ''' </summary>
    Public Sub SetSpanDataToDlg(ByVal i As Integer)
        ' Offsets added to the selected span's RectSpan to place ctlTabColum. For example, a span
        ' rectangle at (50, 300) puts the tab at (250, 310).
        Dim tmpCtlLeft As Long = 200
        Dim tmpCtlTop As Long = 10
        ' Saves the change flag so it can be restored at the end. Setting combo box Text below can
        ' raise the node handlers, which set byeChange to 1, and the restore keeps filling the
        ' dialog from counting as an edit.
        Dim blnTmpSuccess As Byte = byeChange


        ' Unmarks the previously selected span before switching. When the show-all menu item is
        ' checked, the old span stays marked. The Contains test skips an ID that is no longer in
        ' the collection.
        If CurSelSpanID > 0 And (conMenShowAllData.Checked = False) And clsColumInfor.clsColumSpans.Contains(CurSelSpanID) Then     '取消前一个选择
            CType(clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).blnSelColumSpan = False
        End If
        CurSelSpanID = i
        Panel1.BackgroundImage = Nothing

        If i = 0 Then
            lbTiShiSteel.Text = "当前为集中标注：对钢筋数据的修改全层柱都有效"
            lbTiShiJiHe.Text = "当前为集中标注：对尺寸数据的修改全层柱都有效"
            lbTiShiHook.Text = "当前为集中标注：对箍筋、截面数据的修改全层柱都有效"
            lbTiShiCK.Text = "当前为集中标注：对以上数据的修改全层柱都有效"

            ' In summary mode the tab sits against the control's right edge, just left of the
            ' vertical scroll bar, with its top at 0.
            ctlTabColum.Left = Me.Width - ctlTabColum.Width - VScrollBar1.Width
            ctlTabColum.Top = 0

            ' These end-steel fields are cleared and disabled here, then re-enabled and refilled
            ' further down. In summary mode they therefore end up enabled, and blank unless the
            ' matching equality flag holds.
            txtTDuanSteel.Text = ""
            txtBDuanSteel.Text = ""
            txtADuanSteel.Text = ""
            txtBDuanSteel.Enabled = False
            txtADuanSteel.Enabled = False
            txtTDuanSteel.Enabled = False

            ' Summary mode offers only node types 1 to 3 in both lists; the other types are added
            ' only for the top or bottom span in the per-span branch. Items are rebuilt before
            ' Text is set so that Text can match a listed entry.
            ComBoxTNode.Items.Clear()
            ComBoxDNode.Items.Clear()
            ComBoxTNode.Items.Add(GetNodeTypeString((1)))    '0集中标注 
            ComBoxTNode.Items.Add(GetNodeTypeString((2)))
            ComBoxTNode.Items.Add(GetNodeTypeString((3)))
            ComBoxDNode.Items.Add(GetNodeTypeString((1)))
            ComBoxDNode.Items.Add(GetNodeTypeString((2)))
            ComBoxDNode.Items.Add(GetNodeTypeString((3)))
            ' When spans disagree on node types, both boxes get empty text, which the handlers
            ' ignore because they exit on blank text.
            If clsColumInfor.blnNodeTypeEqual() Then
                ComBoxTNode.Text = GetNodeTypeString(CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).iTopNodeType)
                ComBoxDNode.Text = GetNodeTypeString(CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).iDownNodeType)
            Else
                ComBoxTNode.Text = ""
                ComBoxDNode.Text = ""
            End If
            
            If clsColumInfor.blnSpanLengEqual Then txtSpanLen.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lSpanLen Else txtSpanLen.Text = ""
            If clsColumInfor.blnCornerSteelEqual Then txtCornerSteel.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sCornerSteel Else txtCornerSteel.Text = ""
            If clsColumInfor.blnBSteelEqual Then txtBSteel.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sBSteel Else txtBSteel.Text = ""
            If clsColumInfor.blnHSteelEqual Then txtHSteel.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sHSteel Else txtHSteel.Text = ""
            If clsColumInfor.blnOtherSteelEqual Then txtOtherSteel.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sOtherSteel Else txtOtherSteel.Text = ""
            txtDownDaJieDis.Enabled = True
            If clsColumInfor.blnDownDaJieDisEqual Then txtDownDaJieDis.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sDownDaJieDis Else txtDownDaJieDis.Text = ""
            txtDownDaJieLen.Enabled = True
            If clsColumInfor.blnDownDaJieLenEqual Then txtDownDaJieLen.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lDownDaJieLen Else txtDownDaJieLen.Text = ""
            ' In summary mode the lap fields at both ends are always enabled. In the per-span
            ' branch, a top node type of 4 disables the top ones instead.
            txtTopDaJieDis.Enabled = True
            If clsColumInfor.blnTopDaJieDisEqual Then txtTopDaJieDis.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTopDaJieDis Else txtTopDaJieDis.Text = ""
            txtTopDaJieLen.Enabled = True
            If clsColumInfor.blnTopDaJieLenEqual Then txtTopDaJieLen.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lTopDaJieLen Else txtTopDaJieLen.Text = ""
            If clsColumInfor.blnTopJMLenEqual Then txtTopHookJMLen.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lTopHookJMLen Else txtTopHookJMLen.Text = ""
            If clsColumInfor.blnDownJMLenEqual Then txtDownHookJMLen.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lDownHookJMLen Else txtDownHookJMLen.Text = ""
            txtTDuanSteel.Enabled = True
            If clsColumInfor.blnTDuanSteelEqual Then txtTDuanSteel.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTDuanSteel Else txtTDuanSteel.Text = ""
            txtBDuanSteel.Enabled = True
            If clsColumInfor.blnDDuanSteelEqual Then txtBDuanSteel.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sBDuanSteel Else txtBDuanSteel.Text = ""
            txtADuanSteel.Enabled = True
            If clsColumInfor.blnADuanSteelEqual Then txtADuanSteel.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sADuanSteel Else txtADuanSteel.Text = ""
            If clsColumInfor.blnTBoardHEqual Then txtTopBoardDeep.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lTopBoardH Else txtTopBoardDeep.Text = ""
            If clsColumInfor.blnSpanWEqual Then txtSectW.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lSpanW Else txtSectW.Text = ""
            If clsColumInfor.blnSpanHEqual Then txtSectH.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lSpanH Else txtSectH.Text = ""
            ' Top anchor length is read from span iSpanNos, because the per-span list offers type
            ' 4 only when that span is selected.
            If CType(clsColumInfor.clsColumSpans.Item(cls_ParentColum.iSpanNos), cls_ColumSpan).iTopNodeType = 4 Then
                txtTopAnchorLen.Text = CType(clsColumInfor.clsColumSpans.Item(cls_ParentColum.iSpanNos), cls_ColumSpan).sTopNodeAnchorLen
                txtTopAnchorLen.Enabled = True
            Else
                txtTopAnchorLen.Text = ""
                txtTopAnchorLen.Enabled = False
            End If
            ' Base anchor length and lower board depth come from span 1, the only span whose list
            ' offers type 5. For any other type they are blanked and locked.
            If CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).iDownNodeType = 5 Then
                txtBaseAnchorLen.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sDownBaseAnchorLen
                txtBaseAnchorLen.Enabled = True
                txtDownBoardDeep.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lDownBoardH
                txtDownBoardDeep.Enabled = True
            Else
                txtBaseAnchorLen.Text = ""
                txtBaseAnchorLen.Enabled = False
                txtDownBoardDeep.Text = ""
                txtDownBoardDeep.Enabled = False
            End If

            ' The lap count list (1 to 3) is editable only here; the per-span branch disables it,
            ' so a count applies to the whole column. The spacing field opens only for two or more
            ' laps; a count of 1 leaves it blank and disabled.
            ComBoxDJNum.Items.Clear()
            ComBoxDJNum.Items.Add(1) : ComBoxDJNum.Items.Add(2) : ComBoxDJNum.Items.Add(3)
            ComBoxDJNum.Enabled = True
            ComBoxDJNum.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).iDaJieNum
            If CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).iDaJieNum >= 2 Then
                txtDaJieDis.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).lDaJieJianDis
                txtDaJieDis.Enabled = True
            Else
                txtDaJieDis.Text = ""
                txtDaJieDis.Enabled = False
            End If


            ' Check boxes have no blank state, so they fall back to unchecked when the spans
            ' disagree.
            If clsColumInfor.blnHookALLJMEqual Then CBoxHookAllJM.Checked = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).blnHookAllJM Else CBoxHookAllJM.Checked = False
            If clsColumInfor.blnCountBoardHookEqual Then CountBoardHook.Checked = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).blnCountBoardHook Else CountBoardHook.Checked = False
            ' Rebuilds the hook scroll bar for the current selection and loads hook data at the
            ' bar's minimum position.
            SetHookVBar(i)
            SetHookInFor(i, HookVBar.Minimum)
            ' The type-10 panels replace Pancel2 and pancel21 in summary mode only when the column
            ' has a single span whose top node is 10. Type 10 is offered only for the top span, so
            ' with more spans the standard panels are shown.
            If cls_ParentColum.iSpanNos = 1 And CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).iTopNodeType = 10 Then
                Pancel10.Show()
                Pancel101.Show()
                pancel21.Hide()
                Pancel2.Hide()
                txtMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTMaoGuSteel
                txtMaoGuYanChang.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTMaoGuAppendSteel
                txtXiangXiaWZ.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTWanGouSteel
                txtMaoGuQiTa.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTQiTaSteel
                txtMaoGuBMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTMaoGuBMaoGuSteel
                txtMaoGuYanChangBMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTMaoGuAppendBMaoGuSteel
                txtXiangXiaBMaoGuWZ.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTWanGouBMaoGuSteel
                txtMaoGuQiTaBMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(1), cls_ColumSpan).sTQiTaBMaoGuSteel
                txtMaoGuQiTaBMaoGu.Enabled = True
                txtXiangXiaBMaoGuWZ.Enabled = True
                txtMaoGuYanChangBMaoGu.Enabled = True
                txtMaoGuBMaoGu.Enabled = True
            Else
                Pancel10.Hide()
                Pancel101.Hide()
                pancel21.Show()
                Pancel2.Show()
            End If

        Else
            ' The per-span prompt labels include the span number i.
            lbTiShiSteel.Text = "当前标注显示柱第 " & i & " 层数据：对数据的修改只对该层有效"
            lbTiShiJiHe.Text = "当前标注显示柱第 " & i & " 层数据：对尺寸数据的修改只对该层有效"
            lbTiShiHook.Text = "当前标注显示柱第 " & i & " 层数据：对箍筋、截面数据的修改只对该层有效"
            lbTiShiCK.Text = "当前标注显示柱第 " & i & " 层数据：对以上数据的修改只对该层都有效"
            ' Lap count and spacing are locked per span, so they can only be changed from summary
            ' mode.
            ComBoxDJNum.Enabled = False
            txtDaJieDis.Enabled = False
            ' Places the tab beside the selected span's drawn rectangle, using the offsets
            ' declared at the start.
            ctlTabColum.Left = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).RectSpan.X + tmpCtlLeft
            ctlTabColum.Top = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).RectSpan.Y + tmpCtlTop
            txtSectH.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lSpanH
            txtSectW.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lSpanW
            txtTopBoardDeep.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lTopBoardH
            ' A top node of type 10 swaps in its own panels. The lower four fields are filled only
            ' when the down node is not 1; for example, top 10 with down 1 leaves them blank and
            ' disabled.
            If CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iTopNodeType = 10 Then
                Pancel10.Show()
                Pancel101.Show()
                Pancel2.Hide()
                pancel21.Hide()
                txtMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTMaoGuSteel
                txtMaoGuYanChang.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTMaoGuAppendSteel
                txtXiangXiaWZ.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTWanGouSteel
                txtMaoGuQiTa.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTQiTaSteel
                If CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType = 1 Then
                    txtMaoGuBMaoGu.Text = ""
                    txtMaoGuYanChangBMaoGu.Text = ""
                    txtXiangXiaBMaoGuWZ.Text = ""
                    txtMaoGuQiTaBMaoGu.Text = ""
                    txtMaoGuQiTaBMaoGu.Enabled = False
                    txtXiangXiaBMaoGuWZ.Enabled = False
                    txtMaoGuYanChangBMaoGu.Enabled = False
                    txtMaoGuBMaoGu.Enabled = False
                Else
                    txtMaoGuBMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTMaoGuBMaoGuSteel
                    txtMaoGuYanChangBMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTMaoGuAppendBMaoGuSteel
                    txtXiangXiaBMaoGuWZ.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTWanGouBMaoGuSteel
                    txtMaoGuQiTaBMaoGu.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTQiTaBMaoGuSteel
                    txtMaoGuQiTaBMaoGu.Enabled = True
                    txtXiangXiaBMaoGuWZ.Enabled = True
                    txtMaoGuYanChangBMaoGu.Enabled = True
                    txtMaoGuBMaoGu.Enabled = True
                End If
            Else
                Pancel10.Hide()
                Pancel101.Hide()
                Pancel2.Show()
                pancel21.Show()
            End If
            ' Board depth and base anchor length are used only for a down node of type 5.
            If CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType = 5 Then
                txtDownBoardDeep.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lDownBoardH
                txtBaseAnchorLen.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sDownBaseAnchorLen
                txtDownBoardDeep.Enabled = True
                txtBaseAnchorLen.Enabled = True
            Else
                txtDownBoardDeep.Text = ""
                txtBaseAnchorLen.Text = ""
                txtDownBoardDeep.Enabled = False
                txtBaseAnchorLen.Enabled = False
            End If
            txtSpanLen.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lSpanLen
            txtTopHookJMLen.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lTopHookJMLen
            txtDownHookJMLen.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lDownHookJMLen
            txtDownDaJieDis.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sDownDaJieDis
            txtDownDaJieLen.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lDownDaJieLen
            CBoxHookAllJM.Checked = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).blnHookAllJM
            CountBoardHook.Checked = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).blnCountBoardHook

            ' Top type 4 uses the anchor length instead of the top lap fields. In this branch
            ' exactly one of the two groups is enabled.
            If CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iTopNodeType = 4 Then
                txtTopAnchorLen.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTopNodeAnchorLen
                txtTopDaJieLen.Text = ""
                txtTopDaJieDis.Text = ""
                txtTopDaJieLen.Enabled = False
                txtTopDaJieDis.Enabled = False
                txtTopAnchorLen.Enabled = True
            Else
                txtTopAnchorLen.Text = ""
                txtTopDaJieLen.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).lTopDaJieLen
                txtTopDaJieDis.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTopDaJieDis
                txtTopAnchorLen.Enabled = False
                txtTopDaJieLen.Enabled = True
                txtTopDaJieDis.Enabled = True
            End If

            txtCornerSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sCornerSteel
            txtHSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sHSteel
            txtBSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sBSteel
            txtOtherSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sOtherSteel
            ' The TDuan and ADuan fields open only for top node types 2 or 3.
            If CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iTopNodeType = 2 Or CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iTopNodeType = 3 Then
                txtTDuanSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sTDuanSteel
                txtTDuanSteel.Enabled = True
                txtADuanSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sADuanSteel
                txtADuanSteel.Enabled = True
            Else
                txtADuanSteel.Text = ""
                txtTDuanSteel.Text = ""
                txtADuanSteel.Enabled = False
                txtTDuanSteel.Enabled = False
            End If
            ' BDuan opens for down types 2, 3, 5, 8 or 9. The else branch also clears and disables
            ' ADuan, so ADuan stays enabled only when both checks pass. For example, top 2 with
            ' down 1 leaves ADuan blank and disabled.
            If CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType = 2 Or _
                CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType = 3 Or _
                CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType = 5 Or _
                CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType = 8 Or _
                CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType = 9 Then
                txtBDuanSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sBDuanSteel
                txtBDuanSteel.Enabled = True
            Else
                txtBDuanSteel.Text = ""
                txtADuanSteel.Text = ""
                txtBDuanSteel.Enabled = False
                txtADuanSteel.Enabled = False
            End If

            If txtBDuanSteel.Enabled Then txtBDuanSteel.Text = CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).sBDuanSteel
            ' Marks the new span as selected, the counterpart of the unmark at the start of the
            ' method.
            CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).blnSelColumSpan = True
            ComBoxTNode.Items.Clear()
            ComBoxDNode.Items.Clear()

            ' Only the highest span, iSpanNos, is offered the extra top types 4, 6, 7 and 10;
            ' lower spans get types 1 to 3.
            If CurSelSpanID = cls_ParentColum.iSpanNos Then
                ComBoxTNode.Items.Add(GetNodeTypeString((1)))
                ComBoxTNode.Items.Add(GetNodeTypeString((2)))
                ComBoxTNode.Items.Add(GetNodeTypeString((3)))
                ComBoxTNode.Items.Add(GetNodeTypeString((4)))
                ComBoxTNode.Items.Add(GetNodeTypeString((6)))
                ComBoxTNode.Items.Add(GetNodeTypeString((7)))
                ComBoxTNode.Items.Add(GetNodeTypeString((10)))
            Else
                ComBoxTNode.Items.Add(GetNodeTypeString((1)))
                ComBoxTNode.Items.Add(GetNodeTypeString((2)))
                ComBoxTNode.Items.Add(GetNodeTypeString((3)))
            End If

            ' Only span 1 is offered the extra down types 5, 8 and 9; higher spans get types 1 to
            ' 3.
            If CurSelSpanID = 1 Then
                ComBoxDNode.Items.Add(GetNodeTypeString((1)))
                ComBoxDNode.Items.Add(GetNodeTypeString((2)))
                ComBoxDNode.Items.Add(GetNodeTypeString((3)))
                ComBoxDNode.Items.Add(GetNodeTypeString((5)))
                ComBoxDNode.Items.Add(GetNodeTypeString((8)))
                ComBoxDNode.Items.Add(GetNodeTypeString((9)))
            Else
                ComBoxDNode.Items.Add(GetNodeTypeString((1)))
                ComBoxDNode.Items.Add(GetNodeTypeString((2)))
                ComBoxDNode.Items.Add(GetNodeTypeString((3)))
            End If

            ' Set after the lists are rebuilt. Setting Text here can raise the
            ' SelectedValueChanged handlers below, which write the type back into the span and its
            ' neighbour and redraw; byeChange is restored afterwards.
            ComBoxTNode.Text = GetNodeTypeString(CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iTopNodeType)
            ComBoxDNode.Text = GetNodeTypeString(CType(clsColumInfor.clsColumSpans.Item(i), cls_ColumSpan).iDownNodeType)

            ' The hook bar value is reset to 1 before SetHookVBar rebuilds the bar for span i, and
            ' hook data is then loaded at the bar's Minimum.
            HookVBar.Value = 1
            SetHookVBar(i)
            SetHookInFor(i, HookVBar.Minimum)

        End If

        ' Restores the flag saved on entry, undoing any change made by handlers raised while the
        ' controls were filled.
        byeChange = blnTmpSuccess
    End Sub
    ''' <summary>
    ''' Writes the chosen top node type into the span data. Blank text exits at once, so clearing
    ''' the list or showing an empty summary value changes nothing.
    ''' </summary>
    Private Sub ComBoxTNode_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComBoxTNode.SelectedValueChanged
        Try
            If Me.ComBoxTNode.Text.Trim.Length <= 0 Then
                Exit Sub
            End If
            byeChange = 1
            ' In summary mode (CurSelSpanID 0) both the top and bottom types of every span are set
            ' to the choice, and the bottom box is made to match. That match can raise the
            ' ComBoxDNode handler, which repeats the same loop with the same text.
            If CurSelSpanID <= 0 Then
                For i As Object = 1 To cls_ParentColum.iSpanNos
                    CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).iDownNodeType = GetNodeTypeInteger(Me.ComBoxTNode.Text.Trim)
                    CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).iTopNodeType = GetNodeTypeInteger(Me.ComBoxTNode.Text.Trim)
                Next
                Me.ComBoxDNode.Text = Me.ComBoxTNode.Text
            Else
                ' The selected span's top node and the down node of span CurSelSpanID + 1 are one
                ' joint, so both change together. The highest span has no span above it, hence the
                ' bound check. For example, with 3 spans a choice for span 2 sets span 2's top and
                ' span 3's down, while a choice for span 3 sets only span 3's top.
                CType(clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).iTopNodeType = GetNodeTypeInteger(Me.ComBoxTNode.Text.Trim)
                If CurSelSpanID < cls_ParentColum.iSpanNos Then CType(clsColumInfor.clsColumSpans.Item(CurSelSpanID + 1), cls_ColumSpan).iDownNodeType = GetNodeTypeInteger(Me.ComBoxTNode.Text.Trim)
            End If


            ' Redraws after the data change. An exception before this point is caught silently,
            ' which skips the redraw and leaves byeChange at 1.
            DrawColumPic()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as the top-node handler, but for the bottom node.
    ''' </summary>
    Private Sub ComBoxDNode_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComBoxDNode.SelectedValueChanged
        Try
            If Me.ComBoxDNode.Text.Trim.Length <= 0 Then
                Exit Sub
            End If
            byeChange = 1
            ' In summary mode every span gets the choice as both its top and bottom type, and the
            ' top box is made to match, which can raise the other handler.
            If CurSelSpanID <= 0 Then
                For i As Object = 1 To cls_ParentColum.iSpanNos

                    CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).iDownNodeType = GetNodeTypeInteger(Me.ComBoxDNode.Text.Trim)
                    CType(clsColumInfor.clsColumSpans(i), cls_ColumSpan).iTopNodeType = GetNodeTypeInteger(Me.ComBoxDNode.Text.Trim)
                Next
                Me.ComBoxTNode.Text = Me.ComBoxDNode.Text
            Else
                ' The selected span's down node and the top node of span CurSelSpanID - 1 are one
                ' joint. Span 1 has no span below it. For example, a choice for span 2 sets span
                ' 2's down and span 1's top.
                CType(clsColumInfor.clsColumSpans.Item(CurSelSpanID), cls_ColumSpan).iDownNodeType = GetNodeTypeInteger(Me.ComBoxDNode.Text.Trim)
                If CurSelSpanID > 1 Then CType(clsColumInfor.clsColumSpans.Item(CurSelSpanID - 1), cls_ColumSpan).iTopNodeType = GetNodeTypeInteger(Me.ComBoxDNode.Text.Trim)
            End If
            ' Redraws the column with the new node types; as in the top-node handler, an exception
            ' skips this.
            DrawColumPic()
        Catch ex As Exception
        End Try
    End Sub
End Class
