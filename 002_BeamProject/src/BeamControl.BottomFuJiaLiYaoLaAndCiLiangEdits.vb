' Key handlers that take reinforcement text typed into the beam control, check and normalise it,
' and write it into the span objects held in clsBeamInfor.clsBeamSpans. Boxes named txt… edit only
' the span given by CurShowSpanLabID and move on with a Tab. The other editors use CurSelSpanID,
' where 0 means every span (or, for some values, the beam-level field), and Up or Down passes
' control to MoveNextEditSpan. Steel strings go through blnCheckSteelData, which rewrites its
' ByRef argument, so the normalised text is what gets stored and usually shown again. The first
' and last spans follow the shared flags BeamSpanClass.blnAXBSpan and blnZXBSpan.
Option Strict Off
Option Explicit On
Imports SteelProject
Partial Public Class BeamControl
	Inherits System.Windows.Forms.UserControl

    '******************************************************************
    '函数名：Private Sub txtBFuJin_KeyDown
    '
    '功能描述: 负筋钢筋数据的改变
    Private Sub txtBFuJin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBFuJin.KeyDown
        ' The box holds both halves as "left/right": "A/B" gives left A and right B, while "A"
        ' gives left A and an empty right. Any text after a second slash is ignored. Split always
        ' returns at least one element, so arrSteel(0) exists even when the box is empty.
        Dim sSteel As String = txtBFuJin.Text.Trim
        Dim arrSteel() As String = sSteel.Split("/")
        Dim sLSteel, sRSteel As String
        sLSteel = arrSteel(0)
        sRSteel = ""
        If arrSteel.GetLength(0) >= 2 Then
            sRSteel = arrSteel(1)
        End If


        ' Only Enter, Up and Down commit, and here Up and Down just Tab onward instead of calling
        ' MoveNextEditSpan. byeChange is raised before the data is checked, so a rejected entry
        ' still marks the control as changed.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            byeChange = 1
            If CurShowSpanLabID > 0 Then
                '检查数据
                If blnCheckSteelData(sLSteel) = True Or sLSteel.Length <= 0 Then
                    ' On span 1, a set blnAXBSpan flag clears the left value instead of storing
                    ' it. There is no earlier span to mirror into.
                    If CurShowSpanLabID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sLBotSteel = sLSteel
                        Else '坐标为 0
                            '负筋置为 空   
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sLBotSteel = ""
                        End If
                    Else
                        CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sLBotSteel = sLSteel
                        ' The left end of span N and the right end of span N-1 describe one
                        ' support, so the value is copied there too. Example with three spans,
                        ' span 2 shown and "A/B": span 2 left = A, span 1 right = A, span 2 right
                        ' = B, span 3 left = B.
                        If CurShowSpanLabID - 1 >= 1 Then
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID - 1), BeamSpanClass).sRBotSteel = sLSteel
                        End If
                    End If
                Else
                    '转到该控件
                    txtBFuJin.SelectAll()
                    ' A bad left half returns before the right half is handled, so neither side is
                    ' stored.
                    txtBFuJin.Focus()
                    Exit Sub
                End If
                '检查数据
                If blnCheckSteelData(sRSteel) = True Or sRSteel.Length <= 0 Then
                    If CurShowSpanLabID = clsBeamInfor.iBeamSpans Then
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sRBotSteel = sRSteel
                        Else '坐标为最后 x
                            '负筋置为 空   
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sRBotSteel = ""
                        End If
                    Else
                        CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sRBotSteel = sRSteel
                        If CurShowSpanLabID + 1 <= clsBeamInfor.iBeamSpans Then
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID + 1), BeamSpanClass).sLBotSteel = sRSteel
                        End If
                    End If
                Else
                    '转到该控件
                    txtBFuJin.SelectAll()
                    txtBFuJin.Focus()
                    ' The left half has already been stored at this point, so a bad right half
                    ' leaves it in place and only keeps the cursor in this box.
                    Exit Sub
                End If
                ' The normalised halves are not written back to the box, unlike most other
                ' handlers here.
                SendKeys.Send("{Tab}")
            End If
        End If

    End Sub
    '在完成编辑左负筋数据后
    '检查数据	
    '把数据放到编辑框
    '根据正确的数据设置  CurSelSpanID 跨左右配筋数据
    Private Sub LBFuSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBFuSteel.KeyDown
        '如果按上下箭头移动编辑框
        Dim sSteel As String
        ' Edits the left value of span CurSelSpanID, where 0 means all spans. Unlike txtBFuJin
        ' there is no explicit allowance for empty text, so whether empty input passes rests on
        ' blnCheckSteelData alone.
        sSteel = LBFuSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sSteel) = True Then
                byeChange = 1
                ' sSteel has been rewritten by blnCheckSteelData, so the box now shows the
                ' normalised form.
                LBFuSteel.Text = sSteel
                If CurSelSpanID = 0 Then
                    '所有跨设置
                    Dim k
                    ' When setting all spans, every inner span gets the value at both ends,
                    ' because each support must match on both sides. Only the outer ends of span 1
                    ' and span iBeamSpans follow the end flags.
                    For Each k In clsBeamInfor.clsBeamSpans.Keys
                        ' Span 1 is tested before the last span. With a single span (1 =
                        ' iBeamSpans), its right end is therefore set without consulting
                        ' blnZXBSpan.
                        If CInt(k) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = sSteel
                            Else
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = ""
                            End If
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = sSteel

                        ElseIf CInt(k) = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = sSteel
                            Else
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = ""
                            End If
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = sSteel
                        Else
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = sSteel
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = sSteel

                        End If

                    Next
                Else
                    ' For one span, only its left end and the previous span's right end change.
                    ' Span 1 has no span to its left to copy into.
                    If CurSelSpanID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then '不是XB
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sLBotSteel = sSteel
                        Else
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sLBotSteel = ""
                        End If

                    Else
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sLBotSteel = sSteel
                        If CurSelSpanID - 1 >= 1 Then '复制
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID - 1), BeamSpanClass).sRBotSteel = sSteel
                        End If
                    End If

                End If
                ' Up or Down hands the key event and current span to MoveNextEditSpan; Enter just
                ' tabs to the next control. A rejected value only gets SelectAll, since the box
                ' already has focus.
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If


            Else
                '转到该控件
                LBFuSteel.SelectAll()
            End If
        End If


    End Sub

    Private Sub RBFuSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RBFuSteel.KeyDown
        Dim sSteel As String
        ' Right-hand counterpart of LBFuSteel: it writes sRBotSteel and copies the value into the
        ' next span's sLBotSteel.
        sSteel = RBFuSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sSteel) = True Then
                byeChange = 1
                RBFuSteel.Text = sSteel
                If CurSelSpanID = 0 Then
                    '所有跨设置
                    Dim k
                    For Each k In clsBeamInfor.clsBeamSpans.Keys
                        ' Here the last span is tested before span 1. With a single span,
                        ' blnZXBSpan therefore governs its right end, and its left end is set
                        ' without checking blnAXBSpan, the reverse of LBFuSteel.
                        If CInt(k) = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = sSteel
                            Else
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = ""
                            End If
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = sSteel
                        ElseIf CInt(k) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = sSteel
                            Else
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = ""
                            End If
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = sSteel
                        Else
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sLBotSteel = sSteel
                            CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sRBotSteel = sSteel
                        End If
                    Next
                Else
                    ' On the last span a set blnZXBSpan clears the right value. Any other span
                    ' also passes the value to the next span's left end; the last span has no next
                    ' span.
                    If CurSelSpanID = clsBeamInfor.iBeamSpans Then
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sRBotSteel = sSteel
                        Else
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sRBotSteel = ""
                        End If
                    Else
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sRBotSteel = sSteel
                        If CurSelSpanID + 1 <= clsBeamInfor.iBeamSpans Then '复制
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID + 1), BeamSpanClass).sLBotSteel = sSteel
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                RBFuSteel.SelectAll()
            End If
        End If

    End Sub

    '******************************************************************
    '函数名：Private Sub txtBAnSteel_KeyDown
    '
    '功能描述: 下部锚筋数据的改变
    Private Sub txtBAnSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBAnSteel.KeyDown
        ' Bottom anchor steel has no neighbour or end-span rules, so only the shown span gets the
        ' value. Empty text is accepted, and nothing happens while CurShowSpanLabID is 0.
        Dim sSteel As String = txtBAnSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If CurShowSpanLabID > 0 Then
                '检查数据
                If blnCheckSteelData(sSteel) = True Or sSteel.Length <= 0 Then
                    byeChange = 1
                    txtBAnSteel.Text = sSteel
                    CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sBotAnchorSteel = sSteel
                    SendKeys.Send("{Tab}")
                Else
                    '转到该控件
                    txtBAnSteel.Focus()
                    txtBAnSteel.SelectAll()
                End If
            End If
        End If

    End Sub


    Private Sub BotAnchorSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BotAnchorSteel.KeyDown
        Dim sSteel As String
        ' With CurSelSpanID 0 every span gets the same sBotAnchorSteel; otherwise only the
        ' selected span does.
        sSteel = BotAnchorSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sSteel) = True Then
                byeChange = 1
                BotAnchorSteel.Text = sSteel
                If CurSelSpanID = 0 Then
                    '所有跨设置
                    Dim k
                    For Each k In clsBeamInfor.clsBeamSpans.Keys

                        CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sBotAnchorSteel = sSteel

                    Next
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sBotAnchorSteel = sSteel

                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                BotAnchorSteel.SelectAll()
            End If
        End If

    End Sub



    '******************************************************************
    '函数名：Private Sub txtLCiLiangW_KeyDown
    '
    '功能描述: 搭接长度数据的改变

    ''设置左右搭接长度

    Private Sub txtLCiLiangW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLCiLiangW.KeyDown
        Dim sDaJieLen As String
        sDaJieLen = txtLCiLiangW.Text.Trim
        ' This runs on every KeyDown, not only on Enter: text whose Val is not positive is cleared
        ' from the box and treated as "0". Val reads only a leading number, so "abc" and "-5" both
        ' become "0" and then pass IsNumeric.
        If Val(sDaJieLen) <= 0 Then
            txtLCiLiangW.Text = ""
            sDaJieLen = "0"
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If IsNumeric(sDaJieLen) Then
                byeChange = 1
                txtLCiLiangW.Text = sDaJieLen
                ' With CurSelSpanID 0 the width goes to the beam-level clsBeamInfor.iLCiLiangW
                ' instead of being copied into each span.
                If CurSelSpanID = 0 Then
                    ' CInt rounds Val's result half to even: "12.6" stores 13 and "12.5" stores
                    ' 12.
                    clsBeamInfor.iLCiLiangW = CInt(Val(sDaJieLen))
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iLCiLiangW = CInt(Val(sDaJieLen))
                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误!", MsgBoxStyle.Critical, "错误")
                txtLCiLiangW.SelectAll()
            End If
        End If

    End Sub

    Private Sub txtRCiLiangW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRCiLiangW.KeyDown
        Dim sDaJieLen As String
        ' Same rules as txtLCiLiangW, applied to the right side: non-positive text becomes "0" on
        ' any key, and the value is stored in iRCiLiangW on the beam or on the selected span.
        sDaJieLen = txtRCiLiangW.Text.Trim
        If Val(sDaJieLen) <= 0 Then
            txtRCiLiangW.Text = ""
            sDaJieLen = "0"
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If IsNumeric(sDaJieLen) Then
                byeChange = 1
                txtRCiLiangW.Text = sDaJieLen
                If CurSelSpanID = 0 Then
                    clsBeamInfor.iRCiLiangW = CInt(Val(sDaJieLen))
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iRCiLiangW = CInt(Val(sDaJieLen))
                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误!", MsgBoxStyle.Critical, "错误")
                txtRCiLiangW.SelectAll()
            End If
        End If


    End Sub
    '******************************************************************
    '函数名：Private Sub txtLDiaoJin_KeyDown
    '
    '功能描述: 左吊筋数据的改变

    Private Sub txtLDiaoJin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLDiaoJin.KeyDown
        ' With CurSelSpanID 0 the value goes to the beam-level sLDiaoJin and is not copied into
        ' spans; otherwise only the selected span changes. The value must pass blnCheckSteelData,
        ' with no separate allowance for empty text.
        Dim sDiaoJin As String = txtLDiaoJin.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sDiaoJin) = True Then
                byeChange = 1
                txtLDiaoJin.Text = sDiaoJin
                If CurSelSpanID = 0 Then
                    clsBeamInfor.sLDiaoJin = sDiaoJin
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sLDiaoJin = sDiaoJin
                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                txtLDiaoJin.SelectAll()
            End If
        End If

    End Sub

    Private Sub txtRDiaoJin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRDiaoJin.KeyDown
        ' Right-hand twin of txtLDiaoJin: beam-level sRDiaoJin when CurSelSpanID is 0, otherwise
        ' the selected span's field.
        Dim sDiaoJin As String = txtRDiaoJin.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sDiaoJin) = True Then
                byeChange = 1
                txtRDiaoJin.Text = sDiaoJin
                If CurSelSpanID = 0 Then
                    clsBeamInfor.sRDiaoJin = sDiaoJin
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sRDiaoJin = sDiaoJin
                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                txtRDiaoJin.SelectAll()
            End If
        End If
    End Sub
    '******************************************************************
    '函数名：Private Sub txtJiaLi_KeyDown
    '
    '功能描述: 架立钢筋数据的改变
    Private Sub txtJiaLi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJiaLi.KeyDown
        Dim sSteel As String = txtJiaLi.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sSteel) = True Or sSteel.Length <= 0 Then
                ' byeChange and the box text are updated even when CurShowSpanLabID is 0, although
                ' in that case nothing is stored and no Tab is sent.
                byeChange = 1
                txtJiaLi.Text = sSteel
                If CurShowSpanLabID > 0 Then
                    ' On span 1 with blnAXBSpan set, or on the last span with blnZXBSpan set, the
                    ' value is skipped and the span keeps its old sJiaLiSteel. txtBFuJin instead
                    ' clears the value in these cases.
                    If CurShowSpanLabID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sJiaLiSteel = sSteel
                        End If
                    Else
                        If CurShowSpanLabID = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sJiaLiSteel = sSteel
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sJiaLiSteel = sSteel
                        End If
                    End If

                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                txtJiaLi.Focus()
                txtJiaLi.SelectAll()
            End If
        End If

    End Sub

    Private Sub JiaLiSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles JiaLiSteel.KeyDown
        Dim sSteel As String
        sSteel = JiaLiSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sSteel) = True Then
                byeChange = 1
                JiaLiSteel.Text = sSteel
                If CurSelSpanID = 0 Then
                    '所有跨设置
                    Dim k
                    ' Same end-span skips as txtJiaLi, applied to every span. A single span
                    ' matches the span-1 test first, so only blnAXBSpan decides for it.
                    For Each k In clsBeamInfor.clsBeamSpans.Keys
                        If CInt(k) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sJiaLiSteel = sSteel
                            End If
                        Else
                            If CInt(k) = clsBeamInfor.iBeamSpans Then
                                If BeamSpanClass.blnZXBSpan = False Then
                                    CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sJiaLiSteel = sSteel
                                End If
                            Else
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sJiaLiSteel = sSteel
                            End If
                        End If
                    Next
                Else
                    ' For one selected span the same rule applies: the first and last spans are
                    ' left unchanged while their flag is set.
                    If CurSelSpanID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sJiaLiSteel = sSteel
                        End If
                    Else
                        If CurSelSpanID = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sJiaLiSteel = sSteel
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sJiaLiSteel = sSteel
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                JiaLiSteel.SelectAll()
            End If
        End If

    End Sub

    '******************************************************************
    '函数名：Private Sub txtBSteel_KeyDown
    '
    '功能描述: 下部通长筋数据的改变
    Private Sub txtBSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSteel.KeyDown
        ' Same flow as txtJiaLi for sBotSteel, but here everything, including byeChange, sits
        ' inside the CurShowSpanLabID > 0 check.
        Dim sSteel As String = txtBSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If CurShowSpanLabID > 0 Then
                '检查数据
                If blnCheckSteelData(sSteel) = True Or sSteel.Length <= 0 Then
                    byeChange = 1
                    txtBSteel.Text = sSteel
                    ' The flagged end spans keep their previous sBotSteel rather than being
                    ' cleared.
                    If CurShowSpanLabID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sBotSteel = sSteel
                        End If
                    Else
                        If CurShowSpanLabID = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sBotSteel = sSteel
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sBotSteel = sSteel
                        End If
                    End If

                    SendKeys.Send("{Tab}")
                Else
                    '转到该控件
                    txtBSteel.Focus()
                    txtBSteel.SelectAll()
                End If
            End If
        End If

    End Sub

    Private Sub BotSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BotSteel.KeyDown
        Dim sSteel As String
        sSteel = BotSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            '检查数据
            If blnCheckSteelData(sSteel) = True Then
                byeChange = 1
                BotSteel.Text = sSteel
                If CurSelSpanID = 0 Then
                    '所有跨设置
                    Dim k
                    ' Writes sBotSteel to every span except a flagged first or last span. Span 1
                    ' is tested first, so a lone span depends only on blnAXBSpan.
                    For Each k In clsBeamInfor.clsBeamSpans.Keys
                        If CInt(k) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sBotSteel = sSteel
                            End If
                        Else
                            If CInt(k) = clsBeamInfor.iBeamSpans Then
                                If BeamSpanClass.blnZXBSpan = False Then
                                    CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sBotSteel = sSteel
                                End If
                            Else
                                CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sBotSteel = sSteel
                            End If
                        End If

                    Next
                Else

                    ' For a single selected span the same end-flag skips apply as in the all-spans
                    ' loop.
                    If CurSelSpanID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sBotSteel = sSteel
                        End If
                    Else
                        If CurSelSpanID = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sBotSteel = sSteel
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sBotSteel = sSteel
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                BotSteel.SelectAll()
            End If
        End If
    End Sub


    Private Sub txtYaoLa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYaoLa.KeyDown
        ' sMYaoLaSteel is stored on the shown span with no end-span or neighbour rules. Empty text
        ' is accepted, and Up or Down only tab onward.
        Dim sSteel As String = txtYaoLa.Text.Trim
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            If CurShowSpanLabID > 0 Then
                '检查数据
                If blnCheckSteelData(sSteel) = True Or sSteel.Length <= 0 Then
                    byeChange = 1
                    txtYaoLa.Text = sSteel
                    CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).sMYaoLaSteel = sSteel
                    SendKeys.Send("{Tab}")
                Else
                    '转到该控件
                    txtYaoLa.Focus()
                    txtYaoLa.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub YaoLaSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles YaoLaSteel.KeyDown
        Dim sSteel As String
        sSteel = YaoLaSteel.Text.Trim
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            '检查数据
            If blnCheckSteelData(sSteel) = True Then
                byeChange = 1
                YaoLaSteel.Text = sSteel
                ' With CurSelSpanID 0 every span gets the same sMYaoLaSteel; otherwise only the
                ' selected span does.
                If CurSelSpanID = 0 Then
                    '所有跨设置
                    Dim k
                    For Each k In clsBeamInfor.clsBeamSpans.Keys
                        CType(clsBeamInfor.clsBeamSpans(k), BeamSpanClass).sMYaoLaSteel = sSteel
                    Next
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).sMYaoLaSteel = sSteel

                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                '转到该控件
                YaoLaSteel.SelectAll()
            End If
        End If

    End Sub

    '******************************************************************
    '函数名：Public Function blnCheckSteelData
    '
    '功能描述: 检查钢筋数据
    '
    '参数说明：sSteelData  传入输入的字符串
    '          
    '返回值: Boolean
    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean
        ' Splits the input into pieces with clsBeamInfor.GetSteelTypeNum, checks each piece with
        ' blnSteelDataFormat, and rejoins the accepted pieces with "+". For example, pieces A and
        ' B become "A+B".
        Dim sReturnStr As String
        Dim sSingleData As String = ""
        Dim arrSteelType As New ArrayList()
        sReturnStr = ""
        ' If GetSteelTypeNum returns False the loop is skipped, sSteelData is set to empty and the
        ' function still returns True, so callers store an empty value.
        If clsBeamInfor.GetSteelTypeNum(sSteelData, arrSteelType) = True Then
            For Each sSingleData In arrSteelType

                If blnSteelDataFormat(sSingleData) = True Then
                    ' The first piece starts the string and each later piece is appended after a
                    ' "+".
                    sReturnStr = IIf(sReturnStr.Length = 0, sSingleData, sReturnStr & "+" & sSingleData)
                Else
                    ' A failing piece returns before sSteelData is reassigned, so the caller's
                    ' string stays as it was typed.
                    Return False
                End If
            Next
        End If

        ' Callers depend on this ByRef write-back to store and show the normalised text.
        sSteelData = sReturnStr
        Return True
    End Function
End Class
