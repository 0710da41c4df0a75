'梁控件
Imports System.Math
Imports SteelProject

Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

    '对输入的箍筋数据格式进行检查
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        Dim sGS, saHouzui As String '箍筋根数
        Dim sJS, sjiabzj, sfiajbzj, sjinamda As String   '加密间数 加密钢筋间距 非加密钢筋钢筋间距
        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim h As Integer
        Dim sText As String
        Dim ch() As Char
        ' Grade lookup table. Slots 0-3 hold the letters A-D. Slots 4-7 hold ".", "+", "-" and
        ' "*", which are accepted as alternate keys for A-D in that order.
        Dim ch1() As Char = New Char(7) {}
        Dim k As Integer

        Try
            ' sSteelData is ByRef, so the caller's string is trimmed and upper-cased here even
            ' when a later check fails. Upper-casing lets lower-case grade letters match the
            ' table.
            sSteelData = sSteelData.Trim.ToUpper
            ch1(0) = Chr(Asc("A"))
            ch1(1) = Chr(Asc("B"))
            ch1(2) = Chr(Asc("C"))
            ch1(3) = Chr(Asc("D"))
            ch1(4) = Chr(Asc("."))
            ch1(5) = Chr(Asc("+"))
            ch1(6) = Chr(Asc("-"))
            ch1(7) = Chr(Asc("*"))

            i = 0
            j = 0

            ' An entry that is empty or only spaces is rejected before ch(0) is read.
            If sSteelData.Length <= 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                blnSteelDataFormat = False
                Exit Function
            End If

            ch = sSteelData.ToCharArray

            ' Count form. The leading digits are the bar count. The grade symbol must come right
            ' after them and ends this loop.
            If IsNumeric(ch(i)) Then
                '第一个字符为数字
                sGS = ch(i)
                j = j + 1
                i = i + 1
                Do While True
                    ' Running out of characters before any grade symbol is found returns False
                    ' without a message box.
                    If i >= ch.GetLength(0) Then
                        blnSteelDataFormat = False
                        Exit Function
                    End If
                    If Not IsNumeric(ch(i)) Then
                        '如果下一个字符不是数字
                        m = 0
                        Do While m <= 7
                            If ch(i) = ch1(m) Then
                                Exit Do
                            End If
                            m = m + 1
                        Loop

                        ' m reached 8, so the character matched none of the eight table entries.
                        If m = 8 Then
                            '不是钢筋等级
                            MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                            blnSteelDataFormat = False
                            Exit Function
                        Else
                            ' Folds an alternate key onto its letter. For example "+" is found at
                            ' m=5, becomes 1, and is stored as "B". So "3+16" is returned as
                            ' "3B16".
                            If m >= 4 Then
                                m = m - 4
                            End If
                            sGS = sGS & ch1(m)
                            j = j + 1
                            i = i + 1
                            Exit Do
                        End If
                    Else
                        sGS = sGS & ch(i)
                        j = j + 1
                        i = i + 1
                    End If
                Loop
                '取非加密钢筋间距
                m = 0
                ' Everything after the grade must be digits or a decimal point. This text becomes
                ' the diameter, which is then looked up in the steel table.
                For i = i To ch.GetLength(0) - 1
                    If Not IsNumeric(ch(i)) And Not ch(i) = "." Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        blnSteelDataFormat = False
                        Exit Function
                    Else
                        sGS = sGS & ch(i)
                        j = j + 1
                        sjinamda = sjinamda & ch(i)
                    End If
                Next

                If Not blnCheckSteelDia(sjinamda) Then
                    blnSteelDataFormat = False
                    Exit Function
                End If

                ' Count form accepted. The caller gets the count, the folded grade letter and the
                ' diameter, with nothing after the diameter.
                sSteelData = sGS
                blnSteelDataFormat = True
                Exit Function
            End If

            '第一个字符不是数字时
            Dim m0 As Integer

            m0 = 0
            Do While m0 <= 7
                If ch(i) = ch1(m0) Then
                    Exit Do
                End If
                m0 = m0 + 1
            Loop
            If m0 = 8 Then
                '不是钢筋等级
                MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                blnSteelDataFormat = False
                Exit Function
            Else
                '是钢筋等级，未指定根数
                If m0 >= 4 Then
                    m0 = m0 - 4
                End If
                sGS = sGS & ch1(m0)
                j = j + 1
                i = i + 1
            End If

            '取非加密钢筋间距
            m0 = 0
            ' Collects the diameter (digits and "."). This stops at the first other character,
            ' which must be the "-" separator.
            For i = i To ch.GetLength(0) - 1
                If Not IsNumeric(ch(i)) And Not ch(i) = "." Then
                    Exit For
                Else
                    sGS = sGS & ch(i)
                    sjinamda = sjinamda & ch(i)
                    j = j + 1
                    m0 = m0 + 1
                End If
            Next

            h = i
            k = j
            ' Rejects input that ends right after the diameter, or has no diameter digits at all.
            ' For example "A8" and "A-100" both fail here.
            If i >= ch.GetLength(0) Or m0 = 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                blnSteelDataFormat = False
                Exit Function
            End If

            ' The diameter must exist in the steel library before the separator is checked.
            If Not blnCheckSteelDia(sjinamda) Then
                blnSteelDataFormat = False
                Exit Function
            End If

            If Not ch(i) = "-" Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                blnSteelDataFormat = False
                Exit Function

            End If
            sGS = sGS & ch(i)

            j = j + 1
            i = i + 1
            '取加密钢筋间距
            m0 = 0
            ' Collects the first spacing after "-". Only whole digits are accepted, so no decimal
            ' point is allowed here.
            For i = i To ch.GetLength(0) - 1
                If Not IsNumeric(ch(i)) Then
                    '如果不是数字
                    Exit For
                Else
                    sGS = sGS & ch(i)
                    sfiajbzj = sfiajbzj & ch(i)
                    j = j + 1
                    m0 = m0 + 1
                End If
            Next

            '取加密间数
            If i < ch.GetLength(0) Then

                If Not ch(i) = "/" Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    blnSteelDataFormat = False
                    Exit Function
                End If
            End If

            ' A "-" with no digits after it, such as "A8-" or "A8-/200", is rejected.
            If m0 = 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                blnSteelDataFormat = False
                Exit Function
            End If
            k = j
            ' No "/" part: for example "a8-150" is returned as "A8-150".
            If i > ch.GetLength(0) - 1 Then
                sSteelData = sGS
                blnSteelDataFormat = True
                Exit Function
            Else
                sGS = sGS & ch(i)
                i = i + 1
                m0 = 0
                ' Collects the second spacing after "/". Any trailing character that is not a
                ' digit fails the check at the next step.
                For i = i To ch.GetLength(0) - 1
                    If Not IsNumeric(ch(i)) Then
                        '如果不是数字
                        Exit For
                    Else
                        sGS = sGS & ch(i)
                        saHouzui = saHouzui & ch(i)
                        j = j + 1
                        m0 = m0 + 1
                    End If
                Next

                If i < ch.GetLength(0) Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    blnSteelDataFormat = False
                    Exit Function
                End If

                k = j

                ' Both spacings must be present, and the one after "-" must be smaller than the
                ' one after "/". "A8-100/200" passes (100 < 200). "A8-200/100" and "A8-100/100"
                ' are rejected, and so is "A8-100/" because it has no digits after the slash.
                If Not sfiajbzj Is Nothing And Not saHouzui Is Nothing Then
                    If CInt(sfiajbzj) >= CInt(saHouzui) Then
                        MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        blnSteelDataFormat = False
                        Exit Function
                    End If
                Else
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    blnSteelDataFormat = False
                    Exit Function
                End If
            End If

            sSteelData = sGS
            blnSteelDataFormat = True
        Catch ex As Exception
            blnSteelDataFormat = False
        End Try
    End Function

    '检查直径在钢筋表中是否存在
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        Dim rou As CRouW
        Dim sngTmpRou As Single
        Dim i As Integer
        sngTmpRou = CSng(sSteelDia)
        Try
            ' Any exception raised while reading the library entries is caught below. The user
            ' then sees the same "wrong diameter" message, and the function returns False.
            For i = 0 To CForebearClass.CSteelLib.ArrSteelRouW.Count
                rou = CForebearClass.CSteelLib.ArrSteelRouW(i)
                If rou.sngDia = sngTmpRou Then
                    blnCheckSteelDia = True
                    Exit Function
                End If
            Next
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            blnCheckSteelDia = False
        Catch ex As Exception
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            blnCheckSteelDia = False
        End Try
    End Function


    '编辑输入的框中按回车为输入完成
    Private Sub TxtEditJH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtEditJH.KeyDown
        If IsNumeric(Trim(TxtEditJH.Text)) And e.KeyCode = Keys.Return And CurEditSpanID > 0 And CurEditSpanID <= clsBeamInfor.iBeamSpans Then
            ' byeChange = 1 marks the beam data as modified.
            byeChange = 1
            ' Each case writes the value to one field of the current span. It then asks
            ' FindNextEditData for the next field and moves the editor there, so the user can type
            ' a run of values with Enter.
            Select Case CurEditType
                Case CurSelEditType.SpanLen '跨段长度
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lSpanLength = CLng(Trim(TxtEditJH.Text))
                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.LLW '左梁段
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iLLWidth = CLng(Trim(TxtEditJH.Text))

                    ' A width on the left side is shared with the previous span's right-side
                    ' field. Span n's iLLWidth also sets span n-1's iRLWidth, so both spans hold
                    ' the same boundary value. Span 1 has no left neighbour.
                    If CurEditSpanID > 1 Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID - 1), BeamSpanClass).iRLWidth = CLng(Trim(TxtEditJH.Text))
                    End If

                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.LRW '左右柱宽
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iLRWidth = CLng(Trim(TxtEditJH.Text))

                    ' Same sharing for the other left width: span n's iLRWidth also becomes span
                    ' n-1's iRRWidth.
                    If CurEditSpanID > 1 Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID - 1), BeamSpanClass).iRRWidth = CLng(Trim(TxtEditJH.Text))
                    End If

                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.RLW '右梁段
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iRLWidth = CLng(Trim(TxtEditJH.Text))

                    If CurEditSpanID < clsBeamInfor.iBeamSpans Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID + 1), BeamSpanClass).iLLWidth = CLng(Trim(TxtEditJH.Text))
                    End If

                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.RRW '左右柱宽
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iRRWidth = CLng(Trim(TxtEditJH.Text))
                    ' Span n's iRRWidth is copied to span n+1's iLRWidth, so the shared boundary
                    ' stays consistent.
                    If CurEditSpanID < clsBeamInfor.iBeamSpans Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID + 1), BeamSpanClass).iLRWidth = CLng(Trim(TxtEditJH.Text))
                    End If
                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If

                Case CurSelEditType.HOOK '箍筋加密距离
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lSpanHookJMLen = CLng(Trim(TxtEditJH.Text))
                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.LD '左边近端头距离
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lLTDuanDianLenght = CLng(Trim(TxtEditJH.Text))
                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.LB '左边下部近端头距离
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lLBDuanDianLenght = CLng(Trim(TxtEditJH.Text))
                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.RD '右边近端头距离
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lRTDuanDianLenght = CLng(Trim(TxtEditJH.Text))
                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
                Case CurSelEditType.RB '右边下部近端头距离
                    CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lRBDuanDianLenght = CLng(Trim(TxtEditJH.Text))
                    If FindNextEditData() Then
                        MoveTxtEditJH()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' State machine that advances CurEditType and CurEditSpanID to the next field. The dimension
    ''' cycle runs LLW, LRW, SpanLen, RLW, RRW, then the next span's SpanLen. With 3 spans and no
    ''' flags set: LLW1, LRW1, Span1, RLW1, RRW1, Span2, RLW2, RRW2, Span3, RLW3, RRW3, then back to
    ''' span 1. It returns False for a type it does not handle, and the caller then leaves the
    ''' editor where it is.
    ''' </summary>
    Private Function FindNextEditData() As Boolean
        '寻找下一个可编辑梁跨段尺寸数据  错误，完成false
        Select Case CurEditType
            Case CurSelEditType.SpanLen
                '跨度
                If CurEditSpanID > 0 And CurEditSpanID < clsBeamInfor.iBeamSpans Then
                    CurEditType = CurSelEditType.RLW
                ElseIf CurEditSpanID >= clsBeamInfor.iBeamSpans Then
                    '到最后了 
                    If BeamSpanClass.blnZXBSpan Then
                        CurEditSpanID = 1
                        If BeamSpanClass.blnAXBSpan Then
                            CurEditType = CurSelEditType.SpanLen
                        Else
                            CurEditType = CurSelEditType.LLW
                        End If
                    Else
                        CurEditType = CurSelEditType.RLW
                    End If

                End If
            Case CurSelEditType.LLW
                '左梁段宽度
                CurEditType = CurSelEditType.LRW
            Case CurSelEditType.LRW
                '左柱宽度
                CurEditType = CurSelEditType.SpanLen
            Case CurSelEditType.RLW
                '右柱长度
                CurEditType = CurSelEditType.RRW
            Case CurSelEditType.RRW
                '右梁段宽度
                CurEditType = CurSelEditType.SpanLen
                ' After the right widths, editing moves to the next span's length. On the last
                ' span it wraps to span 1, using the same blnAXBSpan choice as above.
                If CurEditSpanID >= clsBeamInfor.iBeamSpans Then
                    '最后一个了得到第一个跨度
                    CurEditSpanID = 1
                    If BeamSpanClass.blnAXBSpan Then
                        '如果第一个与第二个跨度一样
                        CurEditType = CurSelEditType.SpanLen
                    Else
                        CurEditType = CurSelEditType.LLW
                    End If
                Else
                    CurEditSpanID = CurEditSpanID + 1
                End If
            ' Second cycle, for end distances and the densified-zone length: LD, LB, RD, RB, HOOK,
            ' then LD of the next span.
            Case CurSelEditType.LD, CurSelEditType.LB, CurSelEditType.RD, CurSelEditType.RB
                '左边近端头距离 左边下部近端头距离 右边近端头距离 右边下部近端头距离
                Select Case CurEditType
                    Case CurSelEditType.LD
                        CurEditType = CurSelEditType.LB
                    Case CurSelEditType.LB
                        ' On the last span with blnZXBSpan set, the right-side distances are
                        ' skipped after LB and editing wraps to span 1. It starts at RB when
                        ' blnAXBSpan is set, otherwise at LD.
                        If CurEditSpanID >= clsBeamInfor.iBeamSpans And BeamSpanClass.blnZXBSpan Then

                            CurEditSpanID = 1
                            If BeamSpanClass.blnAXBSpan Then
                                CurEditType = CurSelEditType.RB
                            Else
                                CurEditType = CurSelEditType.LD
                            End If

                        Else
                            CurEditType = CurSelEditType.RD
                        End If
                    Case CurSelEditType.RD
                        CurEditType = CurSelEditType.RB
                    Case CurSelEditType.RB
                        ' On span 1 with blnAXBSpan set, HOOK is skipped and editing jumps to LD
                        ' of span 2. For example, with 3 spans: LD1, LB1, RD1, RB1, LD2, ...
                        ' HOOK2, LD3, and so on.
                        If CurEditSpanID = 1 And BeamSpanClass.blnAXBSpan Then
                            CurEditSpanID = CurEditSpanID + 1
                            CurEditType = CurSelEditType.LD
                        Else
                            CurEditType = CurSelEditType.HOOK
                        End If

                End Select
            Case CurSelEditType.HOOK
                '加密区长度  
                If CurEditSpanID >= clsBeamInfor.iBeamSpans Then
                    '到最后了
                    CurEditSpanID = 1
                    If BeamSpanClass.blnAXBSpan Then
                        CurEditType = CurSelEditType.RB
                    Else
                        CurEditType = CurSelEditType.LD
                    End If
                Else
                    CurEditSpanID = CurEditSpanID + 1
                    '如果是正反对称
                    If CurEditSpanID >= clsBeamInfor.iBeamSpans And BeamSpanClass.blnZXBSpan Then
                        CurEditType = CurSelEditType.LB
                    Else
                        CurEditType = CurSelEditType.LD
                    End If

                End If


            Case Else
                '失败了
                FindNextEditData = False
                Exit Function
        End Select
        FindNextEditData = True



    End Function

    ''' <summary>
    ''' Places TxtEditJH over the drawn rectangle that the current span stores for the field chosen
    ''' by CurEditType, and loads that field's current value. It relies on FindNextEditData having
    ''' already set CurEditType and CurEditSpanID.
    ''' </summary>
    Private Sub MoveTxtEditJH()
        '将输入框移动到相应位置
        Select Case CurEditType
            Case CurSelEditType.SpanLen
                '跨度
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).SpanLengthRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).SpanLengthRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lSpanLength
                TxtEditJH.Visible = True
            Case CurSelEditType.LLW
                '左梁段宽度
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LLWidthRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LLWidthRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iLLWidth
                TxtEditJH.Visible = True
            Case CurSelEditType.LRW
                '左柱宽度
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LRWidthRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LRWidthRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iLRWidth
                TxtEditJH.Visible = True
            Case CurSelEditType.RLW
                '右梁段长度
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RLWidthRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RLWidthRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iRLWidth
                TxtEditJH.Visible = True
            Case CurSelEditType.RRW
                '右柱宽度
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RRWidthRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RRWidthRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).iRRWidth
                TxtEditJH.Visible = True
            Case CurSelEditType.LD
                '左边近端头距离
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LDFuJinDuanDianRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LDFuJinDuanDianRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lLTDuanDianLenght
                TxtEditJH.Visible = True
            Case CurSelEditType.LB
                '左边下部近端头距离
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LBFuJinDuanDianRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).LBFuJinDuanDianRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lLBDuanDianLenght
                TxtEditJH.Visible = True
            Case CurSelEditType.RD
                '右边近端头距离
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RDFuJinDuanDianRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RDFuJinDuanDianRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lRTDuanDianLenght
                TxtEditJH.Visible = True
            Case CurSelEditType.RB
                '右边下部近端头距离
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RBFuJinDuanDianRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).RBFuJinDuanDianRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lRBDuanDianLenght
                TxtEditJH.Visible = True
            Case CurSelEditType.HOOK
                '加密区长度
                TxtEditJH.Left = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).HookJMRect.X
                TxtEditJH.Top = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).HookJMRect.Y
                TxtEditJH.Text = CType(clsBeamInfor.clsBeamSpans.Item(CurEditSpanID), BeamSpanClass).lSpanHookJMLen
                TxtEditJH.Visible = True
        End Select
        ' Focus and SelectAll are run for every type, so the next keystrokes replace the shown
        ' value. For a type with no case above, the box is focused where it already is.
        TxtEditJH.Focus()
        TxtEditJH.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter commits the count typed for the first stirrup panel. The data is changed through
    ''' SetHookSteelControl for the selected span and the stirrup index shown in panel 1.
    ''' </summary>
    Private Sub HK1NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt.KeyDown
        If e.KeyCode = Keys.Return Then
            byeChange = 1
            HK1NumTxt.SelectAll()
            '改变数据
            Call SetHookSteelControl(HkSteelControl1, CurSelSpanID, CurShowHookID1, Trim(HK1NumTxt.Text))
        End If

    End Sub

    ''' <summary>
    ''' Same as the first panel, but for HkSteelControl2 and the stirrup index shown in panel 2.
    ''' </summary>
    Private Sub HK2NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK2NumTxt.KeyDown
        If e.KeyCode = Keys.Return Then
            byeChange = 1
            HK2NumTxt.SelectAll()
            '改变数据
            Call SetHookSteelControl(HkSteelControl2, CurSelSpanID, CurShowHookID2, Trim(HK2NumTxt.Text))
        End If
    End Sub

    ''' <summary>
    ''' Sets the stirrup scroll bar's range to half the number of stirrups, using integer division,
    ''' plus one. For i &gt; 0 the count comes from span i. Otherwise ArrHookEqual is rebuilt first
    ''' and its count is used. Example: 5 stirrups give 5 \ 2 = 2, so Maximum is 3.
    ''' </summary>
    Private Sub SetHookVBar(ByVal i As Integer)
        Dim iold As Integer
        iold = HookVBar.Value
        Try
            If i > 0 Then
                HookVBar.Maximum = CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).clsHook.Count \ 2
            Else
                clsBeamInfor.ArrListGetHookEqual()
                HookVBar.Maximum = clsBeamInfor.ArrHookEqual.Count \ 2
            End If
        Catch ex As Exception
            '错了
        End Try

        HookVBar.Maximum = HookVBar.Maximum + 1
        HookVBar.Minimum = 1
        HookVBar.SmallChange = 1
        ' With LargeChange at 1, the user can scroll all the way to Maximum, one step at a time.
        HookVBar.LargeChange = 1
        ' Keeps the current position when it still fits the new range, otherwise resets to 1. A
        ' Value that changes raises ValueChanged, which refreshes the stirrup panels.
        If iold > HookVBar.Maximum Or iold < HookVBar.Minimum Then
            HookVBar.Value = 1
        Else
            HookVBar.Value = iold
        End If

    End Sub

    Private Sub HookVBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HookVBar.ValueChanged
        ' Before Minimum is raised to 1 the bar can report 0, which is passed on as 1. Mono raises
        ' this already while the designer sets Minimum, before any span exists.
        If clsBeamInfor.clsBeamSpans.Count = 0 Then Exit Sub
        If HookVBar.Value > 0 Then
            ' The scroll position is passed to SetHookInFor as the stirrup page to show for the
            ' selected span.
            SetHookInFor(CurSelSpanID, HookVBar.Value)
        Else
            SetHookInFor(CurSelSpanID, 1)
        End If
    End Sub

    ''' <summary>
    ''' Enter applies a stirrup specification to the selected span, or to every span when
    ''' CurSelSpanID is not positive. blnCheckSteelData validates sha, and the checked text is
    ''' written back to the box.
    ''' </summary>
    Private Sub TBoxHookSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxHookSteel.KeyDown
        If e.KeyCode = Keys.Return Then
            Dim sha As String
            Dim i As Object
            sha = Trim(TBoxHookSteel.Text)
            If sha.Length <= 0 Then
                MsgBox("箍筋数据类型信息不能为空!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            If blnCheckSteelData(sha) Then
                '检查通过
                TBoxHookSteel.Text = sha
                byeChange = 1
                '设置数据
                If CurSelSpanID > 0 Then
                    ' Each part is applied only when its parser gives a usable result: above 0 for
                    ' grade and diameter, 0 or more for the two spacings. Any part that is absent
                    ' keeps the span's existing value.
                    If GetHookGrade(sha) > 0 Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurSelSpanID), BeamSpanClass).iHookGrade = GetHookGrade(sha)
                    End If
                    If GetHookDiameter(sha) > 0 Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurSelSpanID), BeamSpanClass).sngHookDiameter = GetHookDiameter(sha)
                    End If
                    If GetHookJMDis(sha) >= 0 Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurSelSpanID), BeamSpanClass).lSpanHookJMDis = GetHookJMDis(sha)
                    End If
                    If GetHookDis(sha) >= 0 Then
                        CType(clsBeamInfor.clsBeamSpans.Item(CurSelSpanID), BeamSpanClass).lSpanHookDis = GetHookDis(sha)
                    End If
                Else
                    ' CurSelSpanID of 0 or less means the whole beam is selected, so every span in
                    ' clsBeamSpans gets the same values. The loop variable is an Object because it
                    ' walks the collection's keys.
                    For Each i In clsBeamInfor.clsBeamSpans.Keys
                        If GetHookGrade(sha) > 0 Then
                            CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).iHookGrade = GetHookGrade(sha)
                        End If
                        If GetHookDiameter(sha) > 0 Then
                            CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).sngHookDiameter = GetHookDiameter(sha)
                        End If
                        If GetHookJMDis(sha) >= 0 Then
                            CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lSpanHookJMDis = GetHookJMDis(sha)
                        End If
                        If GetHookDis(sha) >= 0 Then
                            CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).lSpanHookDis = GetHookDis(sha)
                        End If
                    Next
                End If
                ' After success, focus moves on to txtHookAdd. On failure the text is selected so
                ' the user can retype it.
                txtHookAdd.Focus()
            Else
                '检查不通过
                TBoxHookSteel.SelectAll()

            End If
        End If

    End Sub

End Class
