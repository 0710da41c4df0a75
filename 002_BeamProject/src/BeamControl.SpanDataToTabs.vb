' Loads the beam editing tabs either from the whole-beam collective annotation (span number 0) or
' from one span i, and writes a few values back to clsBeamInfor. In collective mode, a field shows
' a value only when the matching Equal flag on clsBeamInfor is True; otherwise it is cleared. The
' value is read from a representative span, chosen by the Shared flags BeamSpanClass.blnAXBSpan
' and blnZXBSpan. In span mode, the tab and Panel1 move next to the span's RectSpan, fields are
' read straight from span i, and end-side fields are cleared and disabled for a flagged first or
' last span. Both paths record the selection first and finish by calling SetHookVBar and then
' SetHookInFor.
Imports ClassGraphics.SystemIni
Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' i is 0 for the collective annotation, or a span index for the span's own data. Spans are
    ''' read as clsBeamSpans.Item(1) through Item(iBeamSpans). i is used directly as an index with
    ''' no range check. Every control is written on each call, because the same controls serve both
    ''' modes and no state from an earlier call is kept on purpose.
    ''' </summary>
    Public Sub SetSpanDataToDlg(ByVal i As Integer)
        ' The & suffix makes these Long values. lofst is the horizontal offset of the tab from the
        ' span's rectangle. lofstButton is the vertical gap used for both the tab and Panel1 in
        ' span mode.
        Dim lofst& = 20
        Dim lofstButton& = 50
        ' The selection is stored both on the control and in clsBeamInfor before any field is
        ' filled, so the two copies always agree with the span being shown.
        CurSelSpanID = i
        clsBeamInfor.CurSelSpanNo = i

        ' A value of 0 selects collective mode, where edits apply to every span. Any other value
        ' shows span i alone. The hint labels set below tell the user which of these applies.
        If i = 0 Then
            lbTiShiSteel.Text = "当前为集中标注：对钢筋数据的修改全梁跨都有效"
            lbTiShiJiHe.Text = "当前为集中标注：对尺寸数据的修改全梁跨都有效"
            lbTiShiHook.Text = "当前为集中标注：对箍筋、截面数据的修改全梁跨都有效"
            lbTiShiCK.Text = "当前为集中标注：对以上数据的修改全梁跨都有效"

            ' In collective mode the tab is pinned at the control's top-left corner instead of
            ' being placed next to a span.
            BeamDataTab.Left = 0
            BeamDataTab.Top = 0
            '历史进坍一端进行设置
            txtLCiLiangW.Enabled = True
            txtRCiLiangW.Enabled = True
            txtLDiaoJin.Enabled = True
            txtRDiaoJin.Enabled = True

            ' Each field in this mode follows the same rule: show the beam-level or representative
            ' value only when its Equal flag is True, otherwise show an empty box. Numeric values
            ' such as iLCiLiangW are converted to text implicitly on assignment.
            If clsBeamInfor.blnSpanLCiLiangWEqual Then
                txtLCiLiangW.Text = clsBeamInfor.iLCiLiangW
            Else
                txtLCiLiangW.Text = ""
            End If
            If clsBeamInfor.blnSpanRCiLiangWEqual Then
                txtRCiLiangW.Text = clsBeamInfor.iRCiLiangW
            Else
                txtRCiLiangW.Text = ""
            End If
            If clsBeamInfor.blnSpanLDiaoJinEqual Then
                txtLDiaoJin.Text = clsBeamInfor.sLDiaoJin
            Else
                txtLDiaoJin.Text = ""
            End If
            If clsBeamInfor.blnSpanRDiaoJinEqual Then
                txtRDiaoJin.Text = clsBeamInfor.sRDiaoJin
            Else
                txtRDiaoJin.Text = ""
            End If

            ' These fields take span 1 as the representative span whatever the blnAXBSpan and
            ' blnZXBSpan flags are. Span 1 therefore must exist whenever the flag is True.
            If clsBeamInfor.blnHookAddNumEqual Then
                txtHookAdd.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iHookAddNum
            Else
                txtHookAdd.Text = ""
            End If
            txtHookAdd.Enabled = True
            If clsBeamInfor.blnSpanLengEqual Then
                SpanLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lSpanLength
            Else
                SpanLen.Text = ""
            End If
            SpanLen.Enabled = True

            If clsBeamInfor.blnSpanSectHEqual Then
                SectH.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iSectHeight
            Else
                SectH.Text = ""
            End If
            SectH.Enabled = True
            '截面宽
            If clsBeamInfor.blnSpanSectWEqual Then
                SectW.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iSectWidth
            Else
                SectW.Text = ""
            End If
            SectW.Enabled = True
            If clsBeamInfor.blnSpanLZZWEqual Then
                LZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iRLWidth
            Else
                LZZW.Text = ""
            End If
            LZZW.Enabled = True
            If clsBeamInfor.blnSpanRZZWEqual Then
                RZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iRRWidth
            Else
                RZZW.Text = ""
            End If
            RZZW.Enabled = True

            ' blnAXBSpan and blnZXBSpan are read through the class name, so they are Shared flags
            ' for all spans, not per-instance values. LXBH comes from the first span and RXBH from
            ' the last span, Item(iBeamSpans).
            If BeamSpanClass.blnAXBSpan Then
                LXBH.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iXBSectHeight
            Else
                LXBH.Text = ""
            End If
            LXBH.Enabled = True
            If BeamSpanClass.blnZXBSpan Then
                RXBH.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).iXBSectHeight
            Else
                RXBH.Text = ""
            End If
            RXBH.Enabled = True
            ' This cascade picks the representative span and is repeated for most fields below. If
            ' blnAXBSpan is off, span 1 is used. Otherwise, if blnZXBSpan is off, the last span is
            ' used. If both are on, span iBeamSpans - 1 is used. Example: with 4 spans and both
            ' flags set, the values come from span 3.
            If clsBeamInfor.blnBLDuanDianLenEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    LBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lLBDuanDianLenght
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        LBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lLBDuanDianLenght
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            LBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).lLBDuanDianLenght
                        Else
                            ' With both flags set and at most 2 spans, this field falls back to
                            ' Item(iBeamSpans). For 2 spans that is span 2.
                            LBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lLBDuanDianLenght
                        End If
                    End If
                End If
            Else
                LBDuanDianLen.Text = ""
            End If
            LBDuanDianLen.Enabled = True
            If clsBeamInfor.blnBRDuanDianLenEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    RBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lRBDuanDianLenght
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        RBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lRBDuanDianLenght
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            RBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).lRBDuanDianLenght
                        Else
                            ' In this cascade the same two-span case reads Item(1) instead. With 2
                            ' spans and both flags set, LBDuanDianLen shows span 2's value and
                            ' RBDuanDianLen shows span 1's value.
                            RBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lRBDuanDianLenght
                        End If
                    End If
                End If
            Else
                RBDuanDianLen.Text = ""
            End If
            RBDuanDianLen.Enabled = True
            If clsBeamInfor.blnTLDuanDianLenEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    LTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lLTDuanDianLenght
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        LTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lLTDuanDianLenght
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            LTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).lLTDuanDianLenght
                        Else
                            LTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lLTDuanDianLenght
                        End If
                    End If
                End If
            Else
                LTDuanDianLen.Text = ""
            End If
            LTDuanDianLen.Enabled = True
            If clsBeamInfor.blnTRDuanDianLenEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    RTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lRTDuanDianLenght
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        RTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lRTDuanDianLenght
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            RTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).lRTDuanDianLenght
                        Else
                            RTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lRTDuanDianLenght
                        End If
                    End If
                End If
            Else
                RTDuanDianLen.Text = ""
            End If
            RTDuanDianLen.Enabled = True
            ' Same representative-span cascade for the hook length, with the same fallback to span
            ' 1 used for the right-side lengths.
            If clsBeamInfor.blnGuJinJMLenEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    GJJiaMiLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lSpanHookJMLen
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        GJJiaMiLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lSpanHookJMLen
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            GJJiaMiLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).lSpanHookJMLen
                        Else
                            GJJiaMiLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lSpanHookJMLen
                        End If
                    End If
                End If
            Else
                GJJiaMiLen.Text = ""
            End If

            GJJiaMiLen.Enabled = True

            ' For the steel fields from here on, the two-span case with both flags set leaves the
            ' box empty instead of reading any span.
            If clsBeamInfor.blnBotSteelDisEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    BOTSteelZZDis.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).lBotSteelDis
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        BOTSteelZZDis.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).lBotSteelDis
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            BOTSteelZZDis.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).lBotSteelDis
                        Else
                            BOTSteelZZDis.Text = ""
                        End If
                    End If
                End If
            Else
                BOTSteelZZDis.Text = ""
            End If
            BOTSteelZZDis.Enabled = True

            '左边附加钢筋
            If clsBeamInfor.blnBotFuSteelEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    LBFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sLBotSteel
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        LBFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sLBotSteel
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            LBFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sLBotSteel
                        Else
                            LBFuSteel.Text = ""
                        End If
                    End If
                End If
                ' In collective mode the right bottom box mirrors the left one. Only sLBotSteel of
                ' the chosen span is read, so any separate right-side value is not shown here.
                RBFuSteel.Text = LBFuSteel.Text
            Else
                RBFuSteel.Text = ""
                LBFuSteel.Text = ""
            End If
            LBFuSteel.Enabled = True
            RBFuSteel.Enabled = True

            If clsBeamInfor.blnTopFuSteelEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    LTFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sLTopSteel
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        LTFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sLTopSteel
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            LTFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sLTopSteel
                        Else
                            LTFuSteel.Text = ""
                        End If
                    End If
                End If

                ' The top side uses the same mirroring: the right box copies whatever the left box
                ' received, including an empty string.
                RTFuSteel.Text = LTFuSteel.Text
            Else
                LTFuSteel.Text = ""
                RTFuSteel.Text = ""
            End If
            LTFuSteel.Enabled = True
            RTFuSteel.Enabled = True

            If clsBeamInfor.blnJiaLiSteelEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    JiaLiSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sJiaLiSteel
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        JiaLiSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sJiaLiSteel
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            JiaLiSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sJiaLiSteel
                        Else
                            JiaLiSteel.Text = ""
                        End If
                    End If
                End If
            Else
                JiaLiSteel.Text = ""
            End If
            JiaLiSteel.Enabled = True
            ' BotAnchorSteel skips the cascade and always reads span 1 when its Equal flag is
            ' True.
            If clsBeamInfor.blnBotAnchorSteelEqual = True Then
                BotAnchorSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sBotAnchorSteel
            Else
                BotAnchorSteel.Text = ""
            End If
            BotAnchorSteel.Enabled = True
            If clsBeamInfor.blnBotSteelEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    BotSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sBotSteel
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        BotSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sBotSteel
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            BotSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sBotSteel
                        Else
                            BotSteel.Text = ""
                        End If
                    End If
                End If
            Else
                BotSteel.Text = ""
            End If
            BotSteel.Enabled = True

            If clsBeamInfor.blnMYaoLaSteelEqual = True Then
                If Not BeamSpanClass.blnAXBSpan Then
                    YaoLaSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sMYaoLaSteel
                Else
                    If Not BeamSpanClass.blnZXBSpan Then
                        YaoLaSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sMYaoLaSteel
                    Else
                        If clsBeamInfor.iBeamSpans > 2 Then
                            YaoLaSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sMYaoLaSteel
                        Else
                            YaoLaSteel.Text = ""
                        End If
                    End If

                End If

            Else
                YaoLaSteel.Text = ""
            End If
            YaoLaSteel.Enabled = True

            TTFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sTTFullSteel
            TBFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sTBFullSteel
            clsBeamInfor.sTTFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sTTFullSteel
            clsBeamInfor.sTBFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sTBFullSteel

            ' MT and MB are gated by their Equal flags but, like TT and TB, read span 1 directly
            ' without the cascade.
            If clsBeamInfor.blnMTSteelEqual = True Then
                MTFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sMTFullSteel
            Else
                MTFullSteel.Text = ""
            End If
            If clsBeamInfor.blnMBSteelEqual = True Then
                MBFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sMBFullSteel
            Else
                MBFullSteel.Text = ""
            End If
            '先把左右断点筋部分隐藏，先不考虑单选情形
            If Not BeamSpanClass.blnAXBSpan Then
                BTFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sBTFullSteel
                BBFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sBBFullSteel
                clsBeamInfor.sBBFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sBBFullSteel
                clsBeamInfor.sBTFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).sBTFullSteel
            Else
                If Not BeamSpanClass.blnZXBSpan Then
                    BTFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sBTFullSteel
                    BBFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sBBFullSteel
                    clsBeamInfor.sBBFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sBBFullSteel
                    clsBeamInfor.sBTFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).sBTFullSteel
                Else
                    If clsBeamInfor.iBeamSpans > 2 Then
                        BTFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sBTFullSteel
                        BBFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sBBFullSteel
                        clsBeamInfor.sBBFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sBBFullSteel
                        clsBeamInfor.sBTFullSteel = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans - 1), BeamSpanClass).sBTFullSteel
                    Else
                        BTFullSteel.Text = ""
                        BBFullSteel.Text = ""
                        clsBeamInfor.sBBFullSteel = ""
                        clsBeamInfor.sBTFullSteel = ""
                    End If
                End If
            End If
            '显示的时候一律隐藏，逻辑上仍支持（如果行不满足）
            BTFullSteel.Text = ""
            BBFullSteel.Text = ""
            clsBeamInfor.sBBFullSteel = ""
            clsBeamInfor.sBTFullSteel = ""
            ' All six full-steel boxes are re-enabled here because an earlier span-mode call for a
            ' flagged end span disables BTFullSteel and BBFullSteel.
            TTFullSteel.Enabled = True
            TBFullSteel.Enabled = True
            BTFullSteel.Enabled = True
            BBFullSteel.Enabled = True
            MTFullSteel.Enabled = True
            MBFullSteel.Enabled = True

            ' In collective mode the display checkboxes come from clsBeamInfor's own flags, not
            ' from any span.
            CBoxShowTTFullSteel.Checked = clsBeamInfor.blnShowTTFullSteel
            CBoxShowTBFullSteel.Checked = clsBeamInfor.blnShowTBFullSteel

            '变量cboxShowCiLiang 以前曾经用做是否显示地脚，现在用做是否显示 锚固的数据
            cboxShowCiLiang.Checked = clsBeamInfor.blnShowCiLiang
            '底筋是第一排，面筋第二排，不可以修改
            CBoxMTFullSteel.Checked = clsBeamInfor.blnShowMTFullSteel
            CBoxMBFullSteel.Checked = clsBeamInfor.blnShowMBFullSteel
            CBoxBTFullSteel.Checked = clsBeamInfor.blnShowBTFullSteel
            CBoxBBFullSteel.Checked = clsBeamInfor.blnShowBBFullSteel
            CBoxTopFuSteel.Checked = clsBeamInfor.blnShowLTopSteel
            CBoxBotFuSteel.Checked = clsBeamInfor.blnShowLBotSteel
            CBoxClsHookSteel.Checked = clsBeamInfor.blnShowClsHook
            CBoxJiaLiSteel.Checked = clsBeamInfor.blnShowJiaLiSteel
            CBoxBotAnchorSteel.Checked = clsBeamInfor.blnShowBotAnchorSteel
            CBoxBotSteel.Checked = clsBeamInfor.blnShowBotSteel
            cboxHookAvg.Checked = clsBeamInfor.blnHookAvg
            ' These two checkboxes are enabled again because span mode disables them for a flagged
            ' end span.
            CBoxHookAllJM.Enabled = True
            CBoxLtoRConnect.Enabled = True
            ' The checkbox shows span 1's setting only when the Equal flag is True; otherwise it
            ' is shown unchecked rather than as an empty state.
            If clsBeamInfor.blnTtoRConnectEqual = True Then
                CBoxLtoRConnect.Checked = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).blnTtoRConnect
            Else
                CBoxLtoRConnect.Checked = False
            End If
            If clsBeamInfor.blnHookALLJMEqual = True Then
                CBoxHookAllJM.Checked = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).blnHookAllJM

            Else
                CBoxHookAllJM.Checked = False
            End If
            ' SetHookVBar runs before SetHookInFor. Wrapping HookVBar.Minimum in parentheses
            ' passes a copy of the value, so a ByRef parameter could not change the scroll bar.
            ' Unlike span mode, HookVBar.Value is not reset to 1 first.
            SetHookVBar(i)
            SetHookInFor(i, (HookVBar.Minimum))
            ' Panel1 is hidden only when blnShowSpanLab is False. Otherwise it keeps whatever
            ' visibility and position an earlier span-mode call gave it.
            If blnShowSpanLab = False Then
                Me.Panel1.Hide()
            End If
        Else
            ' The span number is joined into each hint with CStr, so the labels tell the user that
            ' edits affect only span i.
            lbTiShiSteel.Text = "当前标注显示梁第 " + CStr(i) + " 跨数据：对数据的修改只对该跨有效"
            lbTiShiJiHe.Text = "当前标注显示梁第 " + CStr(i) + " 跨数据：对尺寸数据的修改只对该跨有效"
            lbTiShiHook.Text = "当前标注显示梁第 " + CStr(i) + " 跨数据：对箍筋、截面数据的修改只对该跨有效"
            lbTiShiCK.Text = "当前标注显示梁第 " + CStr(i) + " 跨数据：对以上数据的修改只对该跨都有效"

            ' The tab sits lofst to the right of the span's rectangle and lofstButton above it.
            ' Example: RectSpan at (300, 400) with a tab height of 200 gives Left 320 and Top 400
            ' - 200 - 50 = 150.
            BeamDataTab.Left = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).RectSpan.X + lofst
            BeamDataTab.Top = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).RectSpan.Y - BeamDataTab.Height - lofstButton
            ' Panel1 shares the tab's left edge. Its bottom is placed lofstButton below the
            ' rectangle's top. Example: a panel height of 100 with RectSpan.Y 400 gives Top 350,
            ' and the panel is always shown in this mode.
            Panel1.Left = BeamDataTab.Left
            Panel1.Top = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).RectSpan.Y - Panel1.Height + lofstButton
            Panel1.Show()
            '集中标注什么都不用设 如果不是集中标注则需要
            '无论是不是轴标梁，都已将对话框初始化，都需要设置,如果是轴标梁，界面应禁止，但仍设置，这样利于进行轴标梁的二次标注

            SpanLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lSpanLength
            ' Length, height and width are read from span i with no Equal check and no Enabled
            ' change, so they stay editable for every span.
            SectH.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iSectHeight

            SectW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iSectWidth

            ' There are three cases for the support widths and the XB heights. A flagged first
            ' span reads iRLWidth and iRRWidth and enables only LXBH. A flagged last span reads
            ' iLLWidth and iLRWidth and enables only RXBH. Any other span disables both XB boxes.
            If BeamSpanClass.blnAXBSpan And i = 1 Then
                LZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iRLWidth
                RZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iRRWidth
                LXBH.Text = CType(clsBeamInfor.clsBeamSpans.Item(1), BeamSpanClass).iXBSectHeight
                LXBH.Enabled = True
                RXBH.Text = ""
                RXBH.Enabled = False
            Else
                LXBH.Text = ""
                ' Because LXBH was cleared just above and is cleared and disabled again here, a
                ' single span that matches both flags ends with only RXBH enabled.
                If BeamSpanClass.blnZXBSpan And i = clsBeamInfor.iBeamSpans Then
                    LZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iLLWidth
                    RZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iLRWidth
                    RXBH.Text = CType(clsBeamInfor.clsBeamSpans.Item(clsBeamInfor.iBeamSpans), BeamSpanClass).iXBSectHeight
                    RXBH.Enabled = True
                    LXBH.Text = ""
                    LXBH.Enabled = False
                Else
                    RXBH.Text = ""
                    RXBH.Enabled = False
                    LXBH.Text = ""
                    LXBH.Enabled = False
                    ' For an ordinary span, a width box shows a value only when the span's two
                    ' matching width fields agree. Example: iRLWidth 300 and iLLWidth 300 show
                    ' "300", while 300 and 250 leave LZZW empty.
                    If CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iRLWidth = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iLLWidth Then
                        LZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iRLWidth
                    Else
                        LZZW.Text = ""
                    End If
                    If CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iRRWidth = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iLRWidth Then
                        RZZW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iRRWidth
                    Else
                        RZZW.Text = ""
                    End If
                End If

            End If
            ' A flagged first span has its left-end lengths and steel cleared and disabled. Any
            ' other span reads its own left values and re-enables those boxes.
            If i = 1 And BeamSpanClass.blnAXBSpan Then
                LBDuanDianLen.Text = ""
                LTDuanDianLen.Text = ""
                LBFuSteel.Text = ""
                LTFuSteel.Text = ""
                LBDuanDianLen.Enabled = False
                LTDuanDianLen.Enabled = False
                LBFuSteel.Enabled = False
                LTFuSteel.Enabled = False
            Else
                LBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lLBDuanDianLenght
                LTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lLTDuanDianLenght
                LBFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sLBotSteel
                LTFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sLTopSteel

                LBDuanDianLen.Enabled = True
                LTDuanDianLen.Enabled = True
                LBFuSteel.Enabled = True
                LTFuSteel.Enabled = True
            End If
            ' The same rule applies to the right end for a flagged last span. Unlike collective
            ' mode, RBFuSteel and RTFuSteel read the span's own sRBotSteel and sRTopSteel.
            If i = clsBeamInfor.iBeamSpans And BeamSpanClass.blnZXBSpan Then
                RTDuanDianLen.Text = ""
                RBDuanDianLen.Text = ""
                RBFuSteel.Text = ""
                RTFuSteel.Text = ""
                RTDuanDianLen.Enabled = False
                RBDuanDianLen.Enabled = False
                RBFuSteel.Enabled = False
                RTFuSteel.Enabled = False
            Else
                RTDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lRTDuanDianLenght
                RBDuanDianLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lRBDuanDianLenght
                RBFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sRBotSteel
                RTFuSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sRTopSteel

                RTDuanDianLen.Enabled = True
                RBDuanDianLen.Enabled = True
                RBFuSteel.Enabled = True
                RTFuSteel.Enabled = True
            End If
            ' Either flagged end span has the general hook and steel fields cleared and disabled.
            ' For any other span the fields are filled from span i and enabled. A single-span beam
            ' with both flags set satisfies both tests.
            If (i = 1 And BeamSpanClass.blnAXBSpan) Or (i = clsBeamInfor.iBeamSpans And BeamSpanClass.blnZXBSpan) Then
                GJJiaMiLen.Text = ""
                BOTSteelZZDis.Text = ""
                JiaLiSteel.Text = ""
                BotSteel.Text = ""
                BTFullSteel.Text = ""
                BBFullSteel.Text = ""
                txtHookAdd.Text = ""
                ' All four side boxes are cleared and the two width boxes are disabled. The block
                ' below then restores exactly one width. When i is both 1 and the last span with
                ' both flags set, the If picks the left width, so the right one stays empty and
                ' disabled.
                txtLCiLiangW.Text = ""
                txtRCiLiangW.Text = ""

                txtLDiaoJin.Text = ""
                txtRDiaoJin.Text = ""

                txtLCiLiangW.Enabled = False
                txtRCiLiangW.Enabled = False

                If (i = 1 And BeamSpanClass.blnAXBSpan) Then
                    txtLCiLiangW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW
                    txtLCiLiangW.Enabled = True
                ElseIf (i = clsBeamInfor.iBeamSpans And BeamSpanClass.blnZXBSpan) Then
                    txtRCiLiangW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW
                    txtRCiLiangW.Enabled = True
                End If

                txtLDiaoJin.Enabled = False
                txtRDiaoJin.Enabled = False


                ' The two checkboxes are unchecked as well as disabled, so they do not keep the
                ' state left from the previously shown span.
                CBoxHookAllJM.Checked = False
                CBoxLtoRConnect.Checked = False

                GJJiaMiLen.Enabled = False
                BOTSteelZZDis.Enabled = False
                JiaLiSteel.Enabled = False
                BotSteel.Enabled = False
                BTFullSteel.Enabled = False
                BBFullSteel.Enabled = False
                CBoxHookAllJM.Enabled = False
                CBoxLtoRConnect.Enabled = False
                txtHookAdd.Enabled = False
            Else
                GJJiaMiLen.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lSpanHookJMLen
                BOTSteelZZDis.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lBotSteelDis
                JiaLiSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sJiaLiSteel
                BotSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sBotSteel
                YaoLaSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sMYaoLaSteel
                ' BT and BB stay empty for ordinary spans too, which matches the collective
                ' branch.
                BTFullSteel.Text = ""
                BBFullSteel.Text = ""
                txtHookAdd.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iHookAddNum
                CBoxHookAllJM.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnHookAllJM
                CBoxLtoRConnect.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnTtoRConnect

                '历史信息始终可显示，只是再消息修改的时候记录下
                txtLCiLiangW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW
                ' The two widths and the two DiaoJin values are shown for every ordinary span, and
                ' all four boxes are re-enabled after a possible end-span call.
                txtRCiLiangW.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW
                txtLDiaoJin.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin
                txtRDiaoJin.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sRDiaoJin

                txtLCiLiangW.Enabled = True
                txtRCiLiangW.Enabled = True
                txtLDiaoJin.Enabled = True
                txtRDiaoJin.Enabled = True

                ' Everything the end-span branch disabled is enabled again here, including
                ' YaoLaSteel, which the end-span branch leaves untouched.
                txtHookAdd.Enabled = True
                GJJiaMiLen.Enabled = True
                BOTSteelZZDis.Enabled = True
                JiaLiSteel.Enabled = True
                BotSteel.Enabled = True
                YaoLaSteel.Enabled = True
                BTFullSteel.Enabled = True
                BBFullSteel.Enabled = True
                CBoxHookAllJM.Enabled = True
                CBoxLtoRConnect.Enabled = True
            End If

            '设置贯通筋
            HookVBar.Value = 1
            ' HookVBar.Value is set to 1 just before this call, so the hook view always starts
            ' from the top for a newly selected span. SetHookInFor then receives a copy of the
            ' scroll bar's minimum.
            SetHookVBar(i)
            SetHookInFor(i, (HookVBar.Minimum))
            ' These lines run for every span, including flagged end spans. So YaoLaSteel and
            ' BotAnchorSteel keep a value even when most other fields are blanked, and YaoLaSteel
            ' keeps its previous Enabled state.
            BotAnchorSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sBotAnchorSteel
            YaoLaSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sMYaoLaSteel

            ' In span mode the full-steel boxes read span i only and, unlike collective mode,
            ' nothing is copied back into clsBeamInfor.
            TTFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sTTFullSteel
            TBFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sTBFullSteel
            MTFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sMTFullSteel
            MBFullSteel.Text = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sMBFullSteel

            ' Here cboxShowCiLiang reads the span's blnShowDiaoJin, while collective mode reads
            ' clsBeamInfor.blnShowCiLiang, so the same checkbox is bound to two differently named
            ' flags.
            cboxShowCiLiang.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowDiaoJin
            ' From here on every display checkbox reflects span i's own flags, which can differ
            ' from the beam-level flags shown in collective mode.
            CBoxShowTTFullSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowTTFullSteel
            CBoxShowTBFullSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowTBFullSteel

            CBoxMTFullSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowMTFullSteel
            CBoxMBFullSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowMBFullSteel


            CBoxBTFullSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowBTFullSteel
            CBoxBBFullSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowBBFullSteel

            CBoxTopFuSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowLTopSteel
            CBoxBotFuSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowLBotSteel

            CBoxClsHookSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowClsHook
            CBoxJiaLiSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowJiaLiSteel
            CBoxBotAnchorSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowBotAnchorSteel
            CBoxBotSteel.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnShowBotSteel
            ' The averaging checkbox is also taken per span, so switching between spans can change
            ' its state without any user edit.
            cboxHookAvg.Checked = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnHookAvg

        End If
    End Sub


End Class
