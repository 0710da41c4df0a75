' Moves a selected wall span's data, or the shared "collective" data of all spans, into the wall
' editing tabs, and writes node-type and lap-count choices back into the span objects. A
' double-click is hit-tested against each span's rectangle by IsClickSpan, and SetSpanDataToDlg
' fills the tabs for that span or, for index 0, for the whole wall. It then refreshes the section
' library through SetSectLibInfor. All of these methods share CurSelSpanID, which the node-type
' and lap-count handlers read to decide whether a choice applies to one span and its neighbour or
' to every span. The byeChange flag is set by the handlers and saved and restored around the fill,
' so that loading the dialog does not itself count as an edit.
Imports WallProject.cls_WallSpan
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports AxFPDTCLib.AxFpdtcLib
Imports FPDTCLib
Imports WallProject.cls_ParentWall
Imports WallProject.cls_Hollow
Imports SteelProject.cls_steel
Imports SteelProject.ClsPublic
Imports MyClassLibrary.cls
Imports C1.Win.C1FlexGrid

Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

    '''<summary>
    '''显示墙指定标注的数据
    '''</summary>
    '''<param name="i">标注Index号</param>
    '''<remarks>0 代表集中标注</remarks>
    Public Sub SetSpanDataToDlg(ByVal i As Integer)
        ' The change flag is saved here and put back at the end, because assigning combo box text
        ' below can raise the SelectedValueChanged handlers, which set byeChange to 1.
        Dim tmpPrch As Byte = byeChange
        ' Pixel offsets added to the clicked span's rectangle when the tab control is placed next
        ' to that span in per-span mode.
        Dim lngLeftPic As Long = 200, lngTopPic As Long = 10
        If ctlTabWall.TabPages.Contains(TabPagePanel) Then ctlTabWall.TabPages.Remove(TabPagePanel)

        ' Clears the highlight on the previously selected span before the new index is stored,
        ' unless the show-all-data menu item keeps every span marked. Index 0 (collective mode)
        ' has no span object to clear.
        If CurSelSpanID > 0 And Not conMenShowAllData.Checked Then
            DirectCast(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).blnSelWallSpan = False
        End If
        CurSelSpanID = i

        ' Collective mode shows span 1 as the representative of all spans. For each field, the
        ' wall's matching "Equal" check decides whether span 1's value is shown, or the box is
        ' left blank because the spans disagree.
        If i = 0 Then
            lbTiShiSteel.Text = "当前为集中标注：对钢筋数据的修改全层墙都有效 " & _
            "(该页数据默认从截面页计算而来)"
            lbTiShiJiHe.Text = "当前为集中标注：对尺寸数据的修改全层墙都有效"
            lbTiShiSect.Text = "当前为集中标注：截面数据的修改全层墙都有效"

            ' In collective mode the tab control is pinned to the right edge, just left of the
            ' vertical scroll bar, instead of following a span.
            ctlTabWall.Left = Me.Width - ctlTabWall.Width - VScrollBar1.Width
            ctlTabWall.Top = 0

            ' Collective mode offers only the Still node type in both lists. Top and bottom joint
            ' types beyond that can only be chosen per span.
            ComBoxTNode.Items.Clear()
            ComBoxDNode.Items.Clear()

            ComBoxTNode.Items.Add(GetNodeTypeString(e_NodeType.Still))
            ComBoxDNode.Items.Add(GetNodeTypeString(e_NodeType.Still))

            ' Hollows are keyed 1 and 2 in each span's clsHollow collection. Here hollow 1's size
            ' and offsets are shown only when the wall reports it equal across spans.
            If clsWallInfor.blnclsHollowEqual(1) Then
                txtHollow1W.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngWidth
                txtHollow1H.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngHeigth
                txtHollow1DisL.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngX
                txtHollow1DisD.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngY

            Else
                txtHollow1W.Text = ""
                txtHollow1H.Text = ""
                txtHollow1DisL.Text = ""
                txtHollow1DisD.Text = ""
            End If

            If clsWallInfor.blnclsHollowEqual(2) Then
                txtHollow2W.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngWidth
                txtHollow2H.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngHeigth
                txtHollow2DisL.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngX
                txtHollow2DisD.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngY
            Else
                txtHollow2W.Text = ""
                txtHollow2H.Text = ""
                txtHollow2DisL.Text = ""
                txtHollow2DisD.Text = ""
            End If

            If clsWallInfor.blnNodeTypeEqual Then
                ComBoxTNode.Text = GetNodeTypeString(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iTopNodeType)
                ComBoxDNode.Text = GetNodeTypeString(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iDownNodeType)
            Else
                ComBoxTNode.Text = ""
                ComBoxDNode.Text = ""
            End If

            If clsWallInfor.blnSpanLengEqual Then
                txtSpanLen.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).lSpanLen
            Else
                txtSpanLen.Text = ""
            End If

            If clsWallInfor.blnLengthwaysSteelEqual Then
                txtLengthwaysSteel.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sLengthwaysSteel
            Else
                txtLengthwaysSteel.Text = ""
            End If

            If clsWallInfor.blnLevelSteelEqual Then
                txtLevelSteel.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sLevelSteel
            Else
                txtLevelSteel.Text = ""
            End If

            If clsWallInfor.blnLaSteelEqual Then
                txtLaSteel.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sLaSteel
            Else
                txtLaSteel.Text = ""
            End If

            If clsWallInfor.blnLengthwaysDisEqual Then
                txtLengthwaysDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iLengthwayDis
            Else
                txtLengthwaysDis.Text = ""
            End If

            If clsWallInfor.blnLevelDisEqual Then
                txtLevelDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iLevelDis
            Else
                txtLevelDis.Text = ""
            End If

           
            ' The lap fields are re-enabled unconditionally here, because per-span mode may have
            ' disabled the top ones for a HeChi top node.
            txtDownDaJieDis.Enabled = True
            If clsWallInfor.blnDownDaJieDisEqual Then
                txtDownDaJieDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sDownDaJieDis
            Else
                txtDownDaJieDis.Text = ""
            End If

            txtDownDaJieLen.Enabled = True
            If clsWallInfor.blnDownDaJieLenEqual Then
                txtDownDaJieLen.Text = GetDaJieFormat(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sDownDaJieLen)
            Else
                txtDownDaJieLen.Text = ""
            End If

            txtTopDaJieDis.Enabled = True
            If clsWallInfor.blnTopDaJieDisEqual Then
                txtTopDaJieDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sTopDaJieDis
            Else
                txtTopDaJieDis.Text = ""
            End If

            txtTopDaJieLen.Enabled = True
            If clsWallInfor.blnTopDaJieLenEqual Then
                txtTopDaJieLen.Text = GetDaJieFormat(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sTopDaJieLen)
            Else
                txtTopDaJieLen.Text = ""
            End If

            If clsWallInfor.blnTBoardHEqual Then
                txtTopBoardDeep.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).lTopBoardH
            Else
                txtTopBoardDeep.Text = ""
            End If

            If clsWallInfor.blnSpanWEqual Then
                txtSectW.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).lSpanW
            Else
                txtSectW.Text = ""
            End If

            If clsWallInfor.blnSpanHEqual Then
                txtSectH.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).lSpanH
            Else
                txtSectH.Text = ""
            End If

            If clsWallInfor.blnHideBeamHEqual Then
                txtHideBeamH.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iHideBeamH
            Else
                txtHideBeamH.Text = ""
            End If


            If clsWallInfor.blnHideColumWEqual Then
                txtHideColumW.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iHideColumW
            Else
                txtHideColumW.Text = ""
            End If


            ' The checkbox shows the inverse of blnCountHollowDSteel, so a span with the flag
            ' False appears checked. The per-span branch uses the same inversion.
            If clsWallInfor.blnCountHollwDSteelEqual Then
                Me.CountHollowDSteel.Checked = Not DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).blnCountHollowDSteel
            Else
                Me.CountHollowDSteel.Checked = False
            End If

            If clsWallInfor.blnCountBoardLevelSteelEqual Then
                Me.CountBoardLevelSteel.Checked = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).blnCountBoardLevelSteel
            Else
                Me.CountBoardLevelSteel.Checked = False
            End If

            ' Base steel counting uses a wall-level flag rather than span 1. The box is usable
            ' only when the wall reports a basement-type bottom node; otherwise it is unchecked
            ' and disabled.
            If clsWallInfor.blnBaseDownNode Then
                Me.CountBaseSteel.Enabled = True
                Me.CountBaseSteel.Checked = clsWallInfor.blnCountBaseSteel
            Else
                Me.CountBaseSteel.Enabled = False
                Me.CountBaseSteel.Checked = False
            End If

            ' The top anchor length is read from the last span (index iSpanNos), because only the
            ' top span can have a HeChi top node. That is the only span whose list offers it in
            ' per-span mode.
            If DirectCast(clsWallInfor.clsWallSpans.Item(cls_ParentWall.iSpanNos), cls_WallSpan).iTopNodeType = e_NodeType.HeChi Then
                txtTopAnchorLen.Text = DirectCast(clsWallInfor.clsWallSpans.Item(cls_ParentWall.iSpanNos), cls_WallSpan).sTopNodeAnchorLen
                txtTopAnchorLen.Enabled = True
            Else
                txtTopAnchorLen.Text = ""
                txtTopAnchorLen.Enabled = False
            End If


            ' The basement anchor length and lower slab depth come from span 1, the only span that
            ' can be given a Basement bottom node.
            If DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iDownNodeType = e_NodeType.Basement Then

                txtBaseAnchorLen.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sDownBaseAnchorLen
                txtBaseAnchorLen.Enabled = True

                txtDownBoardDeep.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).lDownBoardH
                txtDownBoardDeep.Enabled = True
            Else
                txtBaseAnchorLen.Text = ""
                txtBaseAnchorLen.Enabled = False
                txtDownBoardDeep.Text = ""
                txtDownBoardDeep.Enabled = False
            End If

            ' The lap count can only be 1 or 2, and only in collective mode. Span 1's value is
            ' shown as the wall's count.
            ComBoxDJNum.Items.Clear()
            ComBoxDJNum.Items.Add(1)
            ComBoxDJNum.Items.Add(2)
            ComBoxDJNum.Enabled = True
            ComBoxDJNum.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iDaJieNum

            ' A distance between laps only applies when there are at least two laps. With one lap
            ' the field is blanked and locked.
            If DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).iDaJieNum >= 2 Then
                txtDaJieJianDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sDaJieJianDis
                txtDaJieJianDis.Enabled = True
            Else
                txtDaJieJianDis.Text = ""
                txtDaJieJianDis.Enabled = False
            End If

            SetWallSteelInFor(i)


        Else
            ' Per-span mode labels each tab with the span index. Edits made in this mode affect
            ' only that span.
            lbTiShiSteel.Text = "当前标注显示墙第 " & i & " 层数据：" & _
            "对钢筋数据的修改只对该层墙都有效" & _
            "(该页数据默认从截面页计算而来)"
            lbTiShiJiHe.Text = "当前标注显示墙第 " & i & " 层数据：" & _
            "对尺寸数据的修改只对该层墙都有效"
            lbTiShiSect.Text = "当前标注显示墙第 " & i & " 层数据：" & _
            "截面数据的修改只对该层墙都有效"
            ' Lap count and the distance between laps stay locked per span. The lap-count handler
            ' below only writes data in collective mode.
            ComBoxDJNum.Enabled = False

            txtDaJieJianDis.Enabled = False

            ' The tabs float beside the clicked span. For example, a span whose rectangle starts
            ' at (50, 300) places the tab control at Left 250, Top 310.
            ctlTabWall.Left = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).RectSpan.X + lngLeftPic
            ctlTabWall.Top = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).RectSpan.Y + lngTopPic


            txtSectH.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).lSpanH
            txtSectW.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).lSpanW
            txtHideBeamH.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iHideBeamH
            txtHideColumW.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iHideColumW
            txtTopBoardDeep.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).lTopBoardH
            txtLengthwaysSteel.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sLengthwaysSteel
            txtLevelSteel.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sLevelSteel
            txtLaSteel.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sLaSteel
            txtLengthwaysDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iLengthwayDis
            txtLevelDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iLevelDis
            Me.CountBoardLevelSteel.Checked = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).blnCountBoardLevelSteel
            ' The same inverted mapping as in collective mode: a checked box means
            ' blnCountHollowDSteel is False for this span.
            Me.CountHollowDSteel.Checked = Not DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).blnCountHollowDSteel

            ' Base steel counting is editable only for a span whose bottom node is Basement; any
            ' other span shows it unchecked and disabled.
            If DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iDownNodeType = e_NodeType.Basement Then
                Me.CountBaseSteel.Enabled = True
                Me.CountBaseSteel.Checked = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).blnCountBaseSteel
            Else
                Me.CountBaseSteel.Enabled = False
                Me.CountBaseSteel.Checked = False
            End If

            ' Each hollow is shown only if this span's collection has that key; a missing hollow
            ' leaves its four boxes blank.
            If DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Contains(1) Then
                txtHollow1W.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngWidth
                txtHollow1H.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngHeigth
                txtHollow1DisL.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngX
                txtHollow1DisD.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngY
            Else
                txtHollow1W.Text = ""
                txtHollow1H.Text = ""
                txtHollow1DisL.Text = ""
                txtHollow1DisD.Text = ""
            End If

            If DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Contains(2) Then
                txtHollow2W.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngWidth
                txtHollow2H.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngHeigth
                txtHollow2DisL.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngX
                txtHollow2DisD.Text = DirectCast(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).clsHollow.Item(2), cls_Hollow).lngY
            Else
                txtHollow2W.Text = ""
                txtHollow2H.Text = ""
                txtHollow2DisL.Text = ""
                txtHollow2DisD.Text = ""
            End If

            ' Lower slab depth and basement anchor length only mean something for a Basement
            ' bottom node, so they are blanked and disabled for any other type.
            If DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iDownNodeType = e_NodeType.Basement Then
                txtDownBoardDeep.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).lDownBoardH
                txtBaseAnchorLen.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sDownBaseAnchorLen
                txtDownBoardDeep.Enabled = True
                txtBaseAnchorLen.Enabled = True

            Else

                txtDownBoardDeep.Text = ""
                txtBaseAnchorLen.Text = ""
                txtDownBoardDeep.Enabled = False
                txtBaseAnchorLen.Enabled = False

            End If
            txtSpanLen.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).lSpanLen
            txtDownDaJieDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sDownDaJieDis

            txtDownDaJieLen.Text = GetDaJieFormat(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sDownDaJieLen)

            ' A HeChi top node uses an anchor length instead of top laps. The anchor box is
            ' enabled and the top lap boxes are blanked and locked; any other top node type
            ' reverses this.
            If DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iTopNodeType = e_NodeType.HeChi Then
                txtTopAnchorLen.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sTopNodeAnchorLen
                txtTopDaJieLen.Text = ""
                txtTopDaJieDis.Text = ""
                txtTopDaJieLen.Enabled = False
                txtTopDaJieDis.Enabled = False
                txtTopAnchorLen.Enabled = True
            Else
                txtTopAnchorLen.Text = ""
                txtTopDaJieLen.Text = GetDaJieFormat(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sTopDaJieLen)
                txtTopDaJieDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).sTopDaJieDis
                txtTopAnchorLen.Enabled = False
                txtTopDaJieLen.Enabled = True
                txtTopDaJieDis.Enabled = True
            End If

            ' Marks the newly selected span, so it is drawn as selected. The mark is removed at
            ' the start of the next call unless all data is being shown.
            DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).blnSelWallSpan = True

            ' The node lists are rebuilt before their text is set, so that the text matches an
            ' entry in the list.
            ComBoxTNode.Items.Clear()
            ComBoxDNode.Items.Clear()
            ' Only the top span (index iSpanNos) may end in HeChi or PaoMaBoard; every other
            ' span's top joint is Still. For example, with 3 spans, span 3 gets three choices and
            ' spans 1 and 2 get one.
            If CurSelSpanID = cls_ParentWall.iSpanNos Then

                ComBoxTNode.Items.Add(GetNodeTypeString(e_NodeType.Still))
                ComBoxTNode.Items.Add(GetNodeTypeString(e_NodeType.HeChi))
                ComBoxTNode.Items.Add(GetNodeTypeString(e_NodeType.PaoMaBoard))
            Else

                ComBoxTNode.Items.Add(GetNodeTypeString(e_NodeType.Still))
            End If

            ' Only span 1 may rest on a Basement; every higher span's bottom joint is Still.
            If CurSelSpanID = 1 Then

                ComBoxDNode.Items.Add(GetNodeTypeString(e_NodeType.Still))
                ComBoxDNode.Items.Add(GetNodeTypeString(e_NodeType.Basement))
            Else

                ComBoxDNode.Items.Add(GetNodeTypeString(e_NodeType.Still))
            End If

            ComBoxTNode.Text = GetNodeTypeString(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iTopNodeType)
            ComBoxDNode.Text = GetNodeTypeString(DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iDownNodeType)
            SetWallSteelInFor(i)
        End If
        ' The section library is refreshed for both modes, after the tabs are filled. The change
        ' flag is then restored so that the fill leaves byeChange as it was on entry.
        SetSectLibInfor(i)
        byeChange = tmpPrch
        ctlTabWall.Show()
    End Sub

    ''' <summary>
    ''' Loads the section library view for one span, or for index 0 the values shared by all spans.
    ''' In collective mode the library is shown only when every span uses the same library name;
    ''' otherwise it is cleared.
    ''' </summary>
    Private Sub SetSectLibInfor(ByVal SpanNo As Integer)
        Dim strV As String, tmp As String
        Dim key As Object
        If SpanNo = 0 Then
            '集中标注
            If clsWallInfor.blnSectLibNameEqual() Then
                clsSectLib.ShowSectLib(DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sSectLibName)
                ' Walks span 1's dynamic section parameters. A value shared by every span is shown
                ' as is; when spans differ, the parameter's own key is passed as its value instead
                ' of a number.
                For Each key In DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).arrDyData.Keys
                    tmp = CStr(key)
                    strV = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).arrDyData.Item(key)
                    If clsWallInfor.blnSectDyDataEqual(tmp, strV) Then
                        clsSectLib.SetSectData(tmp, strV)
                    Else
                        clsSectLib.SetSectData(tmp, tmp)
                    End If
                Next
            Else
                clsSectLib.Clear()
            End If

        Else
            ' In per-span mode the span's whole parameter dictionary is handed over in one call,
            ' with no comparison against other spans.
            clsSectLib.ShowSectLib(DirectCast(clsWallInfor.clsWallSpans.Item(SpanNo), cls_WallSpan).sSectLibName)
            clsSectLib.SetSectData(DirectCast(clsWallInfor.clsWallSpans.Item(SpanNo), cls_WallSpan).arrDyData)
        End If
    End Sub

    ''' <summary>
    ''' A double-click opens the editor for the span under the stored ClickE mouse position. A
    ''' double-click outside every span yields 0, which opens collective mode.
    ''' </summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        Dim lngSpanNo As Integer

        lngSpanNo = IsClickSpan(ClickE)
        SetSpanDataToDlg(lngSpanNo)
    End Sub

    ''' <summary>
    ''' Returns the key of the first span, in collection order, whose rectangle contains the point;
    ''' 0 means no span was hit. For example, a span at (100, 50) with size 80×300 contains the
    ''' point (120, 200), so its key is returned.
    ''' </summary>
    Private Function IsClickSpan(ByVal e As MouseEventArgs) As Integer
        Dim key As Object
        For Each key In clsWallInfor.clsWallSpans.Keys
            If DirectCast(clsWallInfor.clsWallSpans.Item(key), cls_WallSpan).RectSpan.Contains(e.X, e.Y) Then
                Return CInt(key)
            End If
        Next
        Return 0
    End Function

    Private Sub ComBoxTNode_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComBoxTNode.SelectedValueChanged

        Dim i As Object
        Try

            ' An empty selection is ignored, so that clearing the lists or blanking the text
            ' during a dialog fill writes nothing back.
            If ComBoxTNode.Text.Trim.Length <= 0 Then
                Exit Sub
            End If
            byeChange = 1
            ' In collective mode the chosen type is written as both the top and bottom node of
            ' every span, and copied to the bottom list. That copy can raise the bottom-node
            ' handler, which writes the same value again.
            If CurSelSpanID <= 0 Then

                For i = 1 To cls_ParentWall.iSpanNos
                    DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iDownNodeType = GetNodeTypeInteger(ComBoxTNode.Text.Trim)
                    DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iTopNodeType = GetNodeTypeInteger(ComBoxTNode.Text.Trim)

                Next
                ComBoxDNode.Text = ComBoxTNode.Text
            Else

                ' In per-span mode a top joint is shared with the span above, so that span's
                ' bottom node is set to match. For example, changing span 2 of 3 also sets span
                ' 3's bottom node; the top span has no neighbour to update.
                DirectCast(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).iTopNodeType = GetNodeTypeInteger(ComBoxTNode.Text.Trim)
                If CurSelSpanID < cls_ParentWall.iSpanNos Then DirectCast(clsWallInfor.clsWallSpans.Item(CurSelSpanID + 1), cls_WallSpan).iDownNodeType = GetNodeTypeInteger(ComBoxTNode.Text.Trim)

            End If
            ' The wall drawing is redrawn after the node types change. An exception anywhere in
            ' the handler is caught with no action, so assignments already made stay in place and
            ' the redraw is skipped.
            DrawWallPic()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the top-node handler. In collective mode every span's top and bottom nodes take the
    ''' chosen type; in per-span mode the span's bottom joint is also written as the top node of the
    ''' span below.
    ''' </summary>
    Private Sub ComBoxDNode_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComBoxDNode.SelectedValueChanged
        Dim i As Object
        Try
            If ComBoxDNode.Text.Trim.Length <= 0 Then
                Exit Sub
            End If
            byeChange = 1
            If CurSelSpanID <= 0 Then
                For i = 1 To cls_ParentWall.iSpanNos
                    DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iDownNodeType = GetNodeTypeInteger(ComBoxDNode.Text.Trim)
                    DirectCast(clsWallInfor.clsWallSpans.Item(i), cls_WallSpan).iTopNodeType = GetNodeTypeInteger(ComBoxDNode.Text.Trim)
                Next
                ComBoxTNode.Text = ComBoxDNode.Text
            Else
                DirectCast(clsWallInfor.clsWallSpans.Item(CurSelSpanID), cls_WallSpan).iDownNodeType = GetNodeTypeInteger(ComBoxDNode.Text.Trim)
                ' Span 1 has no span below it, so only spans from 2 upward update a neighbour. For
                ' example, changing span 3's bottom node also sets span 2's top node.
                If CurSelSpanID > 1 Then DirectCast(clsWallInfor.clsWallSpans.Item(CurSelSpanID - 1), cls_WallSpan).iTopNodeType = GetNodeTypeInteger(ComBoxDNode.Text.Trim)
            End If
            DrawWallPic()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ComBoxDJNum_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComBoxDJNum.SelectedValueChanged
        Dim tmp
        ' Non-numeric text raises a warning box and changes nothing. Numeric text sets byeChange
        ' even in per-span mode, though the count is only stored in collective mode.
        If IsNumeric(ComBoxDJNum.Text.Trim) = True Then
            tmp = Val(ComBoxDJNum.Text)
            byeChange = 1
            If CurSelSpanID <= 0 Then
                ' The count is stored only when it is 1 or 2; any other number falls back to 1.
                ' For example, 3 is stored as 1, and 2 is kept.
                clsWallInfor.iDaJieNum = IIf(tmp >= 1 And tmp <= 2, tmp, 1)
                ' With more than one lap, the distance between laps is enabled and loaded from
                ' span 1; with one lap it is cleared and locked.
                If clsWallInfor.iDaJieNum > 1 Then
                    txtDaJieJianDis.Enabled = True
                    txtDaJieJianDis.Text = DirectCast(clsWallInfor.clsWallSpans.Item(1), cls_WallSpan).sDaJieJianDis
                Else
                    txtDaJieJianDis.Enabled = False
                    txtDaJieJianDis.Text = ""

                End If

            End If
        Else
            MsgBox("搭接次数输入错误", MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class
