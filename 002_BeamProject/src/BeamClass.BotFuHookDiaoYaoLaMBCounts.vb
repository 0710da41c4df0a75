' Builds reinforcement takeoff entries for a multi-span beam. Each public routine walks the
' 1-based span collection clsBeamSpans, or a beam-wide notation, and splits a bar notation string
' into tokens with GetSteelTypeNum. GetSteelGsDjZj then reads each token into count, grade and
' diameter, and the routine fills a SteelClass with lengths keyed "L1" to "L3", a name, a type
' number and usually a shape code before appending it to clsBeamSteel. All routines share the
' cover depth byeComBaoHuCengDeep, the shared cantilever flags BeamSpanClass.blnAXBSpan and
' blnZXBSpan, and length lookups through GetDaJieLen. The routines do not depend on each other,
' but each one only appends, so calling one twice adds its entries twice.
Option Strict Off
Option Explicit On
Imports SteelProject
Imports CompEditControl
Imports ClassGraphics

Partial Public Class BeamClass
    Inherits ParentBeamClass
    '梁构件.一类截面的梁及其相关模型构件


#Region "export method"

    ''' <summary>
    ''' Collects the support bars named "梁负筋" for each span in three cases. The first is the left
    ''' end of span 1 when there is no start cantilever. The second is the right support of every
    ''' span before the last. The third is the right end of the last span when there is no end
    ''' cantilever. Each token in the notation becomes its own entry.
    ''' </summary>
    Public Sub CountBotFuSteel()
        Dim BeamSpan As New BeamSpanClass
        Dim steel As SteelClass
        Dim i, iNum As Integer
        Dim iDia As Integer = 0

        Dim iGrade As Integer = 0
        Dim lL1, lL2 As Long

        Dim aryStr As New ArrayList
        Dim sTemp As String = ""

        steel = New SteelClass
        For i = 1 To iBeamSpans
            BeamSpan = clsBeamSpans.Item(i)

            ' Outer end of the first span. The bar covers the span-side extension plus the full
            ' support width, less one cover. Example: extension 1500, widths 250 and 250, cover 25
            ' give L1 = 1975.
            If BeamSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan = False Then
                If GetSteelTypeNum(BeamSpan.sLBotSteel, aryStr) Then
                    For Each sTemp In aryStr
                        If Me.GetSteelGsDjZj(sTemp, iNum, iGrade, iDia) Then
                            steel.iGrade = iGrade
                            steel.iNum = iNum
                            steel.sngDiameter = iDia
                            steel.sSteelName = "梁负筋"
                            steel.iSteelType = 1

                            lL1 = BeamSpan.lLBDuanDianLenght + BeamSpan.iLLWidth + BeamSpan.iLRWidth - byeComBaoHuCengDeep
                            ' L2 is the hook or bend length looked up for this grade and diameter.
                            lL2 = GetDaJieLen(sComWanGouLeng, iGrade, iDia)
                            steel.lLs.Item("L1") = lL1
                            steel.lLs.Item("L2") = lL2

                            steel.sSteelCode = "1003.2"

                            ' After each Add a new SteelClass is started, so the next token is not
                            ' written into the entry just stored.
                            clsBeamSteel.Add(steel)
                            steel = Nothing
                            steel = New SteelClass
                        End If
                    Next
                End If
            End If

            ' Interior support between span iSpanID and the next one. The last span fails this
            ' test, so its right end is handled only by the block further down.
            If BeamSpan.iSpanID < BeamSpans Then
                If GetSteelTypeNum(BeamSpan.sRBotSteel, aryStr) Then
                    For Each sTemp In aryStr
                        If Me.GetSteelGsDjZj(sTemp, iNum, iGrade, iDia) Then
                            steel.iGrade = iGrade
                            steel.iNum = iNum
                            steel.sngDiameter = iDia
                            steel.sSteelName = "梁负筋"
                            steel.iSteelType = 1

                            '如果是末跨或末端为悬臂，则需要判断悬臂净宽是不短于1/5的（跨度+悬臂跨度）
                            If (BeamSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan = True) Or _
                                (BeamSpan.iSpanID = BeamSpans - 1 And BeamSpanClass.blnZXBSpan = True) Then
                                ' A cantilever sits next to this support, so the bar is not made
                                ' symmetric. It runs this span's right extension, the support
                                ' width and the next span's left extension.
                                lL1 = BeamSpan.lRBDuanDianLenght + BeamSpan.iRLWidth + BeamSpan.iRRWidth + _
                                    CType(clsBeamSpans.Item(BeamSpan.iSpanID + 1), BeamSpanClass).lLBDuanDianLenght
                            Else
                                ' Ordinary interior support: twice the longer of the two
                                ' extensions, plus the support width. Example: 1200 and 1500 with
                                ' widths 250 and 250 give 2*1500+500 = 3500. IIf returns Object,
                                ' and Option Strict Off converts it back to Long.
                                lL1 = 2 * IIf(BeamSpan.lRBDuanDianLenght > CType(clsBeamSpans.Item(BeamSpan.iSpanID + 1), BeamSpanClass).lLBDuanDianLenght, _
                                                  BeamSpan.lRBDuanDianLenght, CType(clsBeamSpans.Item(BeamSpan.iSpanID + 1), BeamSpanClass).lLBDuanDianLenght) + _
                                BeamSpan.iRLWidth + BeamSpan.iRRWidth

                            End If

                            ' Only L1 is set for this shape.
                            steel.lLs.Item("L1") = lL1

                            steel.sSteelCode = "0001"

                            clsBeamSteel.Add(steel)
                            steel = Nothing
                            steel = New SteelClass
                        End If
                    Next
                End If
            End If

            ' Mirror of the first-span case, using the right-end extension and support widths of
            ' the last span.
            If BeamSpan.iSpanID = BeamSpans And BeamSpanClass.blnZXBSpan = False Then
                If GetSteelTypeNum(BeamSpan.sRBotSteel, aryStr) Then
                    For Each sTemp In aryStr
                        If Me.GetSteelGsDjZj(sTemp, iNum, iGrade, iDia) Then
                            steel.iGrade = iGrade
                            steel.iNum = iNum
                            steel.sngDiameter = iDia
                            steel.sSteelName = "梁负筋"
                            steel.iSteelType = 1

                            lL1 = BeamSpan.lRBDuanDianLenght + BeamSpan.iRRWidth + BeamSpan.iRLWidth - byeComBaoHuCengDeep
                            lL2 = GetDaJieLen(sComWanGouLeng, iGrade, iDia)

                            steel.lLs.Item("L1") = lL1
                            steel.lLs.Item("L2") = lL2
                            steel.sSteelCode = "1003.3"

                            clsBeamSteel.Add(steel)
                            steel = Nothing
                            steel = New SteelClass
                        End If

                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts stirrups named "箍筋" per span. Cantilever spans may taper, so their stirrup height is
    ''' either stepped per stirrup or averaged. Other spans get a count from the dense and normal
    ''' spacing zones. Each stirrup template in clsHook is copied into a new entry.
    ''' </summary>
    Public Sub CountHookSteel()
        Dim BeamSpan As BeamSpanClass
        Dim steel As SteelClass
        Dim iTempHeiht As Integer
        Dim i As Integer
        Dim iDia As Integer = 0
        Dim iGrade As Integer = 0
        Dim j, k, m As Object
        Dim iNum As Integer = 0

        Dim sZJ As String = ""
        Dim lL1, lL2 As Long

        Dim aryStr As New ArrayList
        Dim sTemp As String = ""

        steel = New SteelClass
        ' An exception is shown to the user and stops the remaining spans. Entries added before
        ' it stay in clsBeamSteel.
        Try

            For i = 1 To iBeamSpans
                BeamSpan = clsBeamSpans.Item(i)

                ' Only the first span with a start cantilever, or the last span with an end
                ' cantilever, takes the cantilever path.
                If (BeamSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan = True) Or (BeamSpan.iSpanID = iBeamSpans And BeamSpanClass.blnZXBSpan = True) Then
                    '作业计算

                    iNum = CountGJNum(BeamSpan.lSpanLength - iComHookToKuaDis - iComXuanBiDuanDeep, BeamSpan.lSpanHookJMDis)
                    ' When blnHookAvg is False, each stirrup position gets its own entry with its
                    ' own height.
                    If blnHookAvg = False Then
                        ' Height step between adjacent stirrups along the taper. Example: heights
                        ' 600 and 400 with iNum 11 give 200/10 = 20. Math.Max keeps the divisor at
                        ' 1 or more when iNum is 0 or 1. Assigning to Integer rounds the quotient.
                        iTempHeiht = Math.Abs(BeamSpan.iSectHeight - BeamSpan.iXBSectHeight) / Math.Max(iNum - 1, 1)

                        For j = 0 To (BeamSpan.clsHook.Count - 1)
                            For k = 1 To iNum
                                CType(BeamSpan.clsHook.Item(j), SteelClass).CopySteelData(steel)
                                For m = 1 To steel.iTextNum
                                    ' Only lengths still unset, that is 0 or less, in the copied
                                    ' template are filled. Preset lengths are kept. Example:
                                    ' iXBSectHeight 400, cover 25 and a step of 20 give 350 for
                                    ' k=1 and 550 for k=11.
                                    If steel.lLs.Item(GetLString(m)) <= 0 Then
                                        steel.lLs.Item(GetLString(m)) = (BeamSpan.iXBSectHeight - 2 * byeComBaoHuCengDeep) + iTempHeiht * (k - 1)
                                    End If
                                Next
                                ' Each per-position entry carries the template's iHookNum as its
                                ' count.
                                steel.iNum = steel.iHookNum
                                steel.sSteelName = "箍筋"
                                steel.iSteelType = 0

                                clsBeamSteel.Add(steel)
                                steel = Nothing
                                steel = New SteelClass

                            Next
                        Next
                    Else
                        Dim str As String = "箍筋"
                        For j = 0 To (BeamSpan.clsHook.Count - 1)
                            str = "箍筋"
                            CType(BeamSpan.clsHook.Item(j), SteelClass).CopySteelData(steel)
                            Dim iTH As Integer

                            ' Average clear height of the two ends. Example: heights 400 and 600
                            ' with cover 25 give (1000-100)/2 = 450.
                            iTH = (BeamSpan.iXBSectHeight + BeamSpan.iSectHeight - 4 * byeComBaoHuCengDeep) / 2
                            For m = 1 To steel.iTextNum
                                If steel.lLs.Item(GetLString(m)) <= 0 Then
                                    steel.lLs.Item(GetLString(m)) = iTH
                                    ' The name changes only when at least one length was filled
                                    ' with the average, which marks the entry as averaged.
                                    str = "箍筋(均值)"
                                End If
                            Next
                            ' A single entry stands for all iNum positions.
                            steel.iNum = steel.iHookNum * iNum
                            steel.sSteelName = str
                            steel.iSteelType = 0

                            clsBeamSteel.Add(steel)
                            steel = Nothing
                            steel = New SteelClass
                        Next

                    End If

                Else
                    ' When the span has dense end zones and a positive normal spacing, it gets two
                    ' dense zones at lSpanHookJMDis plus a middle zone. Otherwise the whole span
                    ' is counted at the dense spacing. Example: span 6000, zone 900 and offset 50
                    ' give two zones of 850 at the dense spacing and a middle length of 4200 at
                    ' lSpanHookDis.
                    If BeamSpan.blnHookAllJM = False And BeamSpan.lSpanHookDis > 0 Then
                        iNum = 2 * CountGJNum(BeamSpan.lSpanHookJMLen - iComHookToKuaDis, BeamSpan.lSpanHookJMDis)
                        If BeamSpan.lSpanHookDis > 0 Then
                            iNum = iNum + CountGJNum(BeamSpan.lSpanLength - 2 * BeamSpan.lSpanHookJMLen, BeamSpan.lSpanHookDis)
                        Else
                            iNum = iNum + CountGJNum(BeamSpan.lSpanLength - 2 * BeamSpan.lSpanHookJMLen, BeamSpan.lSpanHookJMDis)
                        End If
                    Else
                        iNum = CountGJNum(BeamSpan.lSpanLength - iComHookToKuaDis, BeamSpan.lSpanHookJMDis)
                    End If
                    For j = 0 To (BeamSpan.clsHook.Count - 1)
                        CType(BeamSpan.clsHook.Item(j), SteelClass).CopySteelData(steel)
                        steel.iNum = steel.iHookNum * iNum

                        ' iHookAddNum is added once for each template entry, on top of the
                        ' spacing-based count.
                        steel.iNum = steel.iNum + BeamSpan.iHookAddNum
                        steel.sSteelName = "箍筋"
                        steel.iSteelType = 0

                        clsBeamSteel.Add(steel)
                        steel = Nothing
                        steel = New SteelClass
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try


    End Sub

    ''' <summary>
    ''' Collects hanger bars named "次梁吊筋" at the left and right secondary beams of each span. Both
    ''' sides use the same shape, code "4002", with three lengths.
    ''' </summary>
    Public Sub CountDiaoSteel()
        Dim BeamSpan As BeamSpanClass
        Dim steel As SteelClass
        Dim i As Integer
        Dim iDia As Integer = 0
        Dim iNum, iGrade As Integer
        Dim lL1, lL2, lL3 As Long

        Dim aryStr As New ArrayList
        Dim sTemp As String = ""

        steel = New SteelClass
        For i = 1 To iBeamSpans
            BeamSpan = clsBeamSpans.Item(i)

            If GetSteelTypeNum(BeamSpan.sLDiaoJin, aryStr) Then '如果包括有“12-12mm”等型号钢筋在内
                For Each sTemp In aryStr
                    If Me.GetSteelGsDjZj(sTemp, iNum, iGrade, iDia) Then
                        steel.iGrade = iGrade
                        steel.iNum = iNum
                        steel.sngDiameter = iDia
                        steel.sSteelName = "次梁吊筋"
                        steel.iSteelType = 3

                        ' L3 is a lookup by grade and diameter from sComDiaoJinShuPingChang.
                        lL3 = GetDaJieLen(sComDiaoJinShuPingChang, iGrade, iDia)
                        ' Vertical rise: section height less a looked-up allowance and one cover.
                        lL2 = BeamSpan.iSectHeight - (GetDaJieLen(sComDiaoJinToBeam, iGrade, iDia) + byeComBaoHuCengDeep) '详图查表
                        ' The rise becomes a sloped length by dividing by sin 45° for beams no
                        ' taller than iComDiaoJiaoDuToBuBeam, or by sin 60° otherwise. Example: a
                        ' rise of 625 gives about 884 at 45° and about 722 at 60°. The Long
                        ' assignment rounds the result.
                        If BeamSpan.iSectHeight <= iComDiaoJiaoDuToBuBeam Then
                            lL2 = lL2 / Math.Sin(45 * Math.PI / 180)  '计算角度为四十五度
                        Else
                            lL2 = lL2 / Math.Sin(60 * Math.PI / 180)  '编号 四十五度为0，六十度为1
                        End If
                        ' Bottom length is the secondary beam width plus iComDiaoJinAddLen on each
                        ' side. Example: width 250 and 50 give 350.
                        lL1 = iComDiaoJinAddLen * 2 + BeamSpan.iLCiLiangW
                        steel.lLs.Item("L1") = lL1
                        steel.lLs.Item("L2") = lL2
                        steel.lLs.Item("L3") = lL3

                        steel.sSteelCode = "4002"

                        clsBeamSteel.Add(steel)
                        steel = Nothing
                        steel = New SteelClass
                    End If
                Next
            End If
            ' Right-side secondary beam, computed the same way with iRCiLiangW.
            If GetSteelTypeNum(BeamSpan.sRDiaoJin, aryStr) Then
                For Each sTemp In aryStr
                    If Me.GetSteelGsDjZj(sTemp, iNum, iGrade, iDia) Then
                        steel.iGrade = iGrade
                        steel.iNum = iNum
                        steel.sngDiameter = iDia
                        steel.sSteelName = "次梁吊筋"
                        steel.iSteelType = 3

                        lL3 = GetDaJieLen(sComDiaoJinShuPingChang, iGrade, iDia)
                        lL2 = BeamSpan.iSectHeight - (GetDaJieLen(sComDiaoJinToBeam, iGrade, iDia) + byeComBaoHuCengDeep) '详图查表
                        If BeamSpan.iSectHeight <= iComDiaoJiaoDuToBuBeam Then
                            lL2 = lL2 / Math.Sin(45 * Math.PI / 180)  '计算角度为四十五度
                        Else
                            lL2 = lL2 / Math.Sin(60 * Math.PI / 180)  '编号 四十五度为0，六十度为1
                        End If

                        lL1 = iComDiaoJinAddLen * 2 + BeamSpan.iRCiLiangW
                        steel.lLs.Item("L1") = lL1
                        steel.lLs.Item("L2") = lL2
                        steel.lLs.Item("L3") = lL3

                        steel.sSteelCode = "4002"

                        clsBeamSteel.Add(steel)
                        steel = Nothing
                        steel = New SteelClass
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects tie bars named "腰拉筋" per span. Each token carries a spacing, and the count grows
    ''' with span length divided by that spacing.
    ''' </summary>
    Public Sub CountYaoLaSteel()
        Dim BeamSpan As BeamSpanClass
        Dim steel As SteelClass
        Dim i, iDis As Integer
        Dim iDia As Integer = 0
        Dim iGrade, iNum As Integer
        Dim lL1 As Long

        Dim aryStr As New ArrayList
        Dim sTemp As String = ""

        steel = New SteelClass
        For i = 1 To iBeamSpans
            BeamSpan = clsBeamSpans.Item(i)
            If GetSteelTypeNum(BeamSpan.sMYaoLaSteel, aryStr) Then
                For Each sTemp In aryStr
                    ' GetYaoLaSteelDis splits the spacing off the token into iDis and returns the
                    ' rest for parsing. Tokens whose spacing does not come out positive are
                    ' skipped by the test below.
                    sTemp = GetYaoLaSteelDis(sTemp, iDis)
                    If Me.GetSteelGsDjZj(sTemp, iNum, iGrade, iDia) And iDis > 0 Then
                        steel.iGrade = iGrade
                        ' Bars per row times the number of positions CountGJNum finds along
                        ' lSpanLength at spacing iDis.
                        steel.iNum = iNum * CountGJNum(BeamSpan.lSpanLength, iDis)
                        steel.sngDiameter = iDia
                        steel.sSteelName = "腰拉筋"
                        steel.iSteelType = 2

                        ' The tie spans the beam width inside the cover on both faces. Example:
                        ' width 250 and cover 25 give 200.
                        lL1 = BeamSpan.iSectWidth - 2 * byeComBaoHuCengDeep
                        steel.lLs.Item("L1") = lL1

                        steel.sSteelCode = "0004"

                        clsBeamSteel.Add(steel)
                        steel = Nothing
                        steel = New SteelClass
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds one side-bar entry named "梁腰筋" per token of the beam-wide notation from GetMBSteel.
    ''' Its L1 comes from the total span length, adjusted at each end by support width, anchorage
    ''' and cover. The three tests on sMBFullSteel of the first and last spans cover every
    ''' combination, so iTempLenth is set for each token. How the ends are adjusted depends on the
    ''' cantilever flags and on whether sClass is "框支梁".
    ''' </summary>
    Public Sub CountMBSteel()
        Dim iNum, iGrade As Integer
        Dim lL1, lL2, lL3 As Long
        Dim i, iDia As Integer
        Dim iTempLenth As Long
        Dim steel As SteelClass

        Dim lLeft, lRight, lLeftTemp, lRightTemp As Long     '梁端头钢筋超出柱边距离

        Dim aryStr As New ArrayList
        Dim sTemp As String = ""

        steel = New SteelClass
        Try

            ' If the notation yields no tokens, nothing is added.
            If GetSteelTypeNum(GetMBSteel(), aryStr) = False Then Exit Sub

            For Each sTemp In aryStr
                '1cells腰筋钢筋组合配筋"1003.2";"1003.3";"4002";"2001" 
                If Me.GetSteelGsDjZj(sTemp, iNum, iGrade, iDia) Then

                    steel.iGrade = iGrade
                    steel.iNum = iNum
                    steel.sngDiameter = iDia
                    steel.sSteelName = "梁腰筋"
                    steel.iSteelType = 1
                    ' Neither end span has sMBFullSteel: the length gets two anchorage lengths and
                    ' loses the first span's right support and the last span's left support.
                    If CType(clsBeamSpans(1), BeamSpanClass).sMBFullSteel.Length = 0 And CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMBFullSteel.Length = 0 Then
                        iTempLenth = GetSpanLength(1, False, BeamSpans, False) + 2 * GetDaJieLen(sComMAnchorSteelLen, iGrade, iDia) - (CType(clsBeamSpans(1), BeamSpanClass).iRLWidth + CType(clsBeamSpans(1), BeamSpanClass).iRRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLRWidth)
                    End If

                    ' Both end spans have sMBFullSteel. The base length loses the outer support
                    ' widths, and the ends are then adjusted by the cantilever flags below.
                    If CType(clsBeamSpans(1), BeamSpanClass).sMBFullSteel.Length > 0 And CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMBFullSteel.Length > 0 Then   '有通长筋
                        iTempLenth = GetSpanLength(1, True, BeamSpans, True) - (CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth)
                        If BeamSpanClass.blnAXBSpan And BeamSpanClass.blnZXBSpan Then
                            ' Both ends are cantilevers, so only cover is taken off at each free
                            ' end.
                            iTempLenth = iTempLenth - 2 * byeComBaoHuCengDeep
                        End If
                        ' Neither end is a cantilever, so each end adds back part of its support.
                        ' For "框支梁" the full support width less cover is added, minus two more
                        ' covers. Otherwise each end adds the smaller of that width and the
                        ' anchorage length. Example: support 500 and cover 25 give 475, and with
                        ' anchorage 400 the end adds 400.
                        If BeamSpanClass.blnAXBSpan = False And BeamSpanClass.blnZXBSpan = False Then  '两边都不是悬臂 
                            lLeft = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
                            lRight = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
                            If sClass.Trim = "框支梁" Then
                                iTempLenth = iTempLenth + lLeft + lRight - 2 * byeComBaoHuCengDeep
                            Else
                                lLeftTemp = GetDaJieLen(sComMAnchorSteelLen, iGrade, iDia)
                                iTempLenth = iTempLenth + IIf(lLeft < lLeftTemp, lLeft, lLeftTemp)
                                iTempLenth = iTempLenth + IIf(lRight < lLeftTemp, lRight, lLeftTemp)
                            End If
                        End If
                        ' Exactly one end is a cantilever. The supported end gets the same choice
                        ' as above, and one cover is taken off for the free end.
                        If BeamSpanClass.blnAXBSpan Xor BeamSpanClass.blnZXBSpan Then
                            lLeftTemp = GetDaJieLen(sComMAnchorSteelLen, iGrade, iDia)
                            If BeamSpanClass.blnAXBSpan = False Then
                                lLeft = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
                                If sClass.Trim = "框支梁" Then
                                    iTempLenth = iTempLenth + lLeft - 2 * byeComBaoHuCengDeep
                                Else
                                    iTempLenth = iTempLenth - byeComBaoHuCengDeep + IIf(lLeft < lLeftTemp, lLeft, lLeftTemp)
                                End If
                            ElseIf BeamSpanClass.blnZXBSpan = False Then
                                lRight = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
                                If sClass.Trim = "框支梁" Then
                                    iTempLenth = iTempLenth + lRight - 2 * byeComBaoHuCengDeep
                                Else
                                    iTempLenth = iTempLenth - byeComBaoHuCengDeep + IIf(lRight < lLeftTemp, lRight, lLeftTemp)
                                End If
                            End If
                        End If
                    End If
                    ' Exactly one end span has sMBFullSteel. One anchorage length is added, and
                    ' the end without a cantilever flag gets the support or anchorage addition,
                    ' less one cover.
                    If CType(clsBeamSpans(1), BeamSpanClass).sMBFullSteel.Length = 0 Xor CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMBFullSteel.Length = 0 Then '端头有一个是悬臂 有通长筋
                        If CType(clsBeamSpans(1), BeamSpanClass).sMBFullSteel.Length = 0 Then  '两端有一头有柱 另一头有悬臂
                            ' The first span lacks sMBFullSteel, so the end support of the last
                            ' span is handled here.
                            iTempLenth = GetSpanLength(1, False, BeamSpans, True) + GetDaJieLen(sComMAnchorSteelLen, iGrade, iDia) - (CType(clsBeamSpans(1), BeamSpanClass).iRRWidth + CType(clsBeamSpans(1), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth)
                            If BeamSpanClass.blnZXBSpan = True Then
                                iTempLenth = iTempLenth - byeComBaoHuCengDeep
                            Else
                                lRight = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
                                If sClass.Trim = "框支梁" Then
                                    iTempLenth = iTempLenth + lRight - byeComBaoHuCengDeep
                                Else
                                    lLeftTemp = GetDaJieLen(sComMAnchorSteelLen, iGrade, iDia)
                                    iTempLenth = iTempLenth + IIf(lRight < lLeftTemp, lRight, lLeftTemp) - byeComBaoHuCengDeep
                                End If
                            End If
                        End If
                        If CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMBFullSteel.Length = 0 Then
                            ' The last span lacks sMBFullSteel, so the start support of the first
                            ' span is handled here.
                            iTempLenth = GetSpanLength(1, True, BeamSpans, False) + GetDaJieLen(sComMAnchorSteelLen, iGrade, iDia) - (CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLRWidth)
                            If BeamSpanClass.blnAXBSpan = True Then
                                iTempLenth = iTempLenth - byeComBaoHuCengDeep
                            Else
                                lLeft = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
                                If sClass.Trim = "框支梁" Then
                                    iTempLenth = iTempLenth + lLeft - byeComBaoHuCengDeep
                                Else
                                    lLeftTemp = GetDaJieLen(sComMAnchorSteelLen, iGrade, iDia)
                                    iTempLenth = iTempLenth + IIf(lLeft < lLeftTemp, lLeft, lLeftTemp) - byeComBaoHuCengDeep
                                End If
                            End If
                        End If
                    End If
                    ' "框支梁" bars get shape "2001" with hook lengths from sComWanGouLeng at both
                    ' ends as L2 and L3. Other beams get "0001" with L1 only.
                    If sClass.Trim = "框支梁" Then
                        lL2 = GetDaJieLen(sComWanGouLeng, iGrade, iDia)
                        lL3 = lL2
                        steel.lLs.Item("L1") = iTempLenth
                        steel.lLs.Item("L2") = lL2
                        steel.lLs.Item("L3") = lL3
                        steel.sSteelCode = "2001"

                        clsBeamSteel.Add(steel)
                    Else
                        steel.lLs.Item("L1") = iTempLenth

                        steel.sSteelCode = "0001"

                        clsBeamSteel.Add(steel)
                    End If

                    steel = Nothing
                    steel = New SteelClass
                End If


            Next
        Catch ex As Exception
            ' An exception stops the remaining tokens. Entries already added stay in clsBeamSteel.
            MsgBox(Err.Description)
        End Try


    End Sub
#End Region

End Class
