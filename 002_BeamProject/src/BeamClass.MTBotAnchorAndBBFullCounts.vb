' Computes cut lengths for a beam's longitudinal bars and records each bar as a SteelClass in
' clsBeamSteel. Each routine takes a bar spec string and splits it into entries with
' GetSteelTypeNum. The waist and full-length routines use one beam-wide string, and the bottom-bar
' routines use each span's string. GetSteelGsDjZj then parses each entry into count, grade and
' diameter. L1, and sometimes the hook legs L2 and L3, are built from span lengths, support
' widths, the cover byeComBaoHuCengDeep and lengths from GetDaJieLen. Branches depend on span
' position, the Shared flags BeamSpanClass.blnAXBSpan and blnZXBSpan, and the beam class text in
' sClass.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class BeamClass
	Inherits ParentBeamClass
	
	'计算面筋分布钢筋
	Public Sub CountMTSteel()
		Dim SteelNum As Integer '面筋根数
		Dim SteelDiameter As Integer '钢筋直径
		' Holds the bar length stored as L1. It is not reset between entries, but the three
		' end-span cases below (both ends with sMTFullSteel, neither, exactly one) each assign it,
		' so no value from a previous entry survives.
		Dim MTSpan5 As Long
		Dim SteelGrade As Integer '钢筋级别
		Dim L1, L2, L3 As Long
		' Each end support's two width halves less one cover. In the non-"框支梁" cases they are
		' capped by the anchorage length before being added.
		Dim KJBWGLL, KJBWGLR As Long '框架边梁两侧全跨跨度
		Dim MTArray As New ArrayList()
		Dim eachMT As String = ""
		' A new instance is created after each Add, so the next entry is built in a fresh object
		' instead of the one just stored.
		Dim aMTSteel As New SteelClass
		Try
			' When GetSteelTypeNum returns False nothing is added. Entries that GetSteelGsDjZj
			' rejects are skipped, so a partly valid spec still yields bars for its valid entries.
			If GetSteelTypeNum(GetMTSteel, MTArray) Then
				For Each eachMT In MTArray
					If GetSteelGsDjZj(eachMT, SteelNum, SteelGrade, SteelDiameter) Then
						aMTSteel.iGrade = SteelGrade
						aMTSteel.iNum = SteelNum
						aMTSteel.sngDiameter = SteelDiameter
						aMTSteel.sSteelName = "梁腰筋"
						aMTSteel.iSteelType = 1
						' Case where neither end span has sMTFullSteel. GetSpanLength is called
						' with both end flags False, one anchorage per end is added, and span 1's
						' right-support widths and the last span's left-support widths are
						' removed. VB's And evaluates both sides, so spans 1 and BeamSpans must
						' both exist in clsBeamSpans.
						If CType(clsBeamSpans(1), BeamSpanClass).sMTFullSteel.Length = 0 And CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMTFullSteel.Length = 0 Then
							'计算跨度
							MTSpan5 = GetSpanLength(1, False, BeamSpans, False) + 2 * GetDaJieLen(sComMAnchorSteelLen, SteelGrade, SteelDiameter) - (CType(clsBeamSpans(1), BeamSpanClass).iRLWidth + CType(clsBeamSpans(1), BeamSpanClass).iRRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLRWidth)
						End If
						' Case where both end spans have sMTFullSteel. GetSpanLength is called
						' with both end flags True and the two outer supports (span 1 left, last
						' span right) are subtracted. The blocks below then add back any extension
						' into those supports according to the Shared flags.
						If CType(clsBeamSpans(1), BeamSpanClass).sMTFullSteel.Length > 0 And CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMTFullSteel.Length > 0 Then
							MTSpan5 = GetSpanLength(1, True, BeamSpans, True) - (CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth)
							' With both flags set, neither end extends into its support; the bar
							' only loses one cover at each end.
							If BeamSpanClass.blnAXBSpan And BeamSpanClass.blnZXBSpan Then '轴线反边时长度应加两个保护层
								MTSpan5 = MTSpan5 - 2 * byeComBaoHuCengDeep
							End If
							' With neither flag set, both ends extend. A "框支梁" takes each full
							' width less cover (KJBWGLL and KJBWGLR already drop one cover each,
							' then two more come off). Other classes take the smaller of
							' width-less-cover and the anchorage length.
							If BeamSpanClass.blnAXBSpan = False And BeamSpanClass.blnZXBSpan = False Then '轴线侧边，如果没有大节点，那么加上大节点的长度
								KJBWGLL = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
								KJBWGLR = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
								If VB.StrComp(sClass.Trim, "框支梁") = 0 Then
									MTSpan5 = MTSpan5 + KJBWGLL + KJBWGLR - 2 * byeComBaoHuCengDeep
								Else
									L1 = GetDaJieLen(sComMAnchorSteelLen, SteelGrade, SteelDiameter)
									' Acts as Min(KJBWGLL, L1). Example: LL=LR=200 with cover 25
									' gives KJBWGLL=375, so L1=400 adds 375 and L1=300 adds 300.
									' IIf returns Object, and Option Strict Off lets it convert to
									' Long.
									MTSpan5 = MTSpan5 + IIf(KJBWGLL < L1, KJBWGLL, L1)
									MTSpan5 = MTSpan5 + IIf(KJBWGLR < L1, KJBWGLR, L1)
								End If
							End If
							' Exactly one flag is set, so only the end whose flag is False extends
							' into its support. The flagged end keeps just the outer-support
							' deduction made above.
							If BeamSpanClass.blnAXBSpan Xor BeamSpanClass.blnZXBSpan Then '一边是轴线边梁一边是测边梁//2005版系统中添加
								L1 = GetDaJieLen(sComMAnchorSteelLen, SteelGrade, SteelDiameter)
								' In the Else branch blnAXBSpan is True, so by the Xor blnZXBSpan
								' is False and the test that follows always passes.
								If BeamSpanClass.blnAXBSpan = False Then
									KJBWGLL = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
									If VB.StrComp(sClass.Trim, "框支梁") = 0 Then
										MTSpan5 = MTSpan5 + KJBWGLL - 2 * byeComBaoHuCengDeep
									Else
										' Unlike the two-ended case, the single extending end also
										' gives up one cover before the capped width or anchorage
										' is added.
										MTSpan5 = MTSpan5 - byeComBaoHuCengDeep + IIf(KJBWGLL < L1, KJBWGLL, L1)
									End If
								Else
									If BeamSpanClass.blnZXBSpan = False Then
										KJBWGLR = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
										If VB.StrComp(sClass.Trim, "框支梁") = 0 Then
											MTSpan5 = MTSpan5 + KJBWGLR - 2 * byeComBaoHuCengDeep
										Else
											KJBWGLR = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
											MTSpan5 = MTSpan5 - byeComBaoHuCengDeep + IIf(KJBWGLR < L1, KJBWGLR, L1)
										End If
									End If
								End If
							End If
						End If
						'2006.03.08增加,中间跨梁面筋不连通问题
						If CType(clsBeamSpans(1), BeamSpanClass).sMTFullSteel.Length = 0 Xor CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMTFullSteel.Length = 0 Then
							' Case where exactly one end span has sMTFullSteel; neither of the two
							' blocks above ran. When span 1 lacks it, GetSpanLength gets False for
							' span 1 and True for the last span. One anchorage covers the left
							' end, and the right end follows the blnZXBSpan rule.
							If CType(clsBeamSpans(1), BeamSpanClass).sMTFullSteel.Length = 0 Then
								MTSpan5 = GetSpanLength(1, False, BeamSpans, True) + GetDaJieLen(sComMAnchorSteelLen, SteelGrade, SteelDiameter) - (CType(clsBeamSpans(1), BeamSpanClass).iRRWidth + CType(clsBeamSpans(1), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth)
								' With blnZXBSpan set, the right end only loses one cover;
								' otherwise it extends into the right support as in the two-ended
								' case.
								If BeamSpanClass.blnZXBSpan Then
									MTSpan5 = MTSpan5 - byeComBaoHuCengDeep
								Else
									KJBWGLR = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
									If VB.StrComp(sClass.Trim, "框支梁") = 0 Then
										MTSpan5 = MTSpan5 + KJBWGLR - 2 * byeComBaoHuCengDeep
									Else
										L1 = GetDaJieLen(sComMAnchorSteelLen, SteelGrade, SteelDiameter)
										MTSpan5 = MTSpan5 + IIf(KJBWGLR < L1, KJBWGLR, L1)
									End If
								End If
							End If
							' Mirror of the block above for a last span without sMTFullSteel. The
							' left end is governed by blnAXBSpan, and both spans' left-support
							' widths are subtracted.
							If CType(clsBeamSpans(BeamSpans), BeamSpanClass).sMTFullSteel.Length = 0 Then
								MTSpan5 = GetSpanLength(1, True, BeamSpans, False) + GetDaJieLen(sComMAnchorSteelLen, SteelGrade, SteelDiameter) - (CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iLRWidth)
								If BeamSpanClass.blnAXBSpan Then
									MTSpan5 = MTSpan5 - byeComBaoHuCengDeep
								Else
									KJBWGLL = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
									If VB.StrComp(sClass.Trim, "框支梁") = 0 Then
										MTSpan5 = MTSpan5 + KJBWGLL - 2 * byeComBaoHuCengDeep
									Else
										L1 = GetDaJieLen(sComMAnchorSteelLen, SteelGrade, SteelDiameter)
										MTSpan5 = MTSpan5 + IIf(KJBWGLL < L1, KJBWGLL, L1)
									End If
								End If
							End If
						End If
						'2006.03.08 完
						If VB.StrComp(sClass.Trim, "框支梁") = 0 Then
							' A "框支梁" stores the hook length in both L2 and L3 under code "2001".
							' Other classes store only L1 under "0001".
							L1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter) '框支梁端支座中负筋长度
							L2 = L1
							L3 = L2
							aMTSteel.lLs("L1") = MTSpan5
							aMTSteel.lLs("L2") = L2
							aMTSteel.lLs("L3") = L3
							aMTSteel.sSteelCode = "2001"
							clsBeamSteel.Add(aMTSteel)
						Else
							aMTSteel.lLs("L1") = MTSpan5
							aMTSteel.sSteelCode = "0001"
							clsBeamSteel.Add(aMTSteel)
						End If
						aMTSteel = Nothing
						aMTSteel = New SteelClass
					End If
				Next
			End If
		Catch ex As Exception
			' An exception stops the remaining entries and only shows Err.Description. Bars
			' already added stay in clsBeamSteel.
			MsgBox(Err.Description)
		End Try
	End Sub
	
	'计算梁底标准筋的长度
	Public Sub CountBotSteel()
        ' Walks every span key in clsBeamSpans and splits each span's sBotSteel. Each valid entry
        ' becomes a straight bar (code "0001") with no anchorage. There is no Try block, so
        ' exceptions reach the caller.
        Dim SpanKey As Object
		Dim aSpan As BeamSpanClass
		Dim aMTSteel As New SteelClass
		Dim BotSteelNum As Integer
        Dim SteelDiameter As Integer
		Dim SteelGrade As Integer
		Dim BotSpan1, BotSpanN, BotSpan5 As Long
		Dim BotArray As New ArrayList()
		Dim eachBot As String = ""
		BotSteelNum = 0
        SteelDiameter = 0
		SteelGrade = 0
		BotSpan1 = 0
		BotSpanN = 0
		BotSpan5 = 0
		For Each SpanKey In Me.clsBeamSpans.Keys
			aSpan = CType(Me.clsBeamSpans.Item(SpanKey), BeamSpanClass)
			' BotArray is passed again for each span, and its contents come from GetSteelTypeNum
			' for that span's string.
			If GetSteelTypeNum(aSpan.sBotSteel, BotArray) Then
				For Each eachBot In BotArray
					If GetSteelGsDjZj(eachBot, BotSteelNum, SteelGrade, SteelDiameter) Then
						aMTSteel.iGrade = SteelGrade
						aMTSteel.iNum = BotSteelNum
						aMTSteel.sngDiameter = SteelDiameter
						aMTSteel.sSteelName = "梁底筋"
						aMTSteel.iSteelType = 1
						' The bar stops lBotSteelDis short of each support face. Example:
						' lSpanLength 6000 with lBotSteelDis 500 gives L1 = 6000 - 1000 = 5000.
						BotSpan5 = aSpan.lSpanLength - 2 * aSpan.lBotSteelDis
						aMTSteel.lLs("L1") = BotSpan5
						aMTSteel.sSteelCode = "0001"
						clsBeamSteel.Add(aMTSteel)
						' Same fresh-object step as in CountMTSteel, so each stored bar is a
						' separate instance.
						aMTSteel = Nothing
						aMTSteel = New SteelClass
					End If
				Next
			End If
		Next
	End Sub
	
	'计算底筋的锚固
	Public Sub CountBotAnchorSteel()
        ' Handles each span's sBotAnchorSteel, choosing each end's anchorage from span position,
        ' span count, the Shared flags and sClass. Frame-type ends anchor into the supports. A
        ' "非框架梁" instead adds sComFKBMaoGuLen per end. Some cases store a hook leg L2 or L2 and L3
        ' from sComWanGouLeng.
        Dim SpanKey As Object
		Dim aSpan As BeamSpanClass
		Dim aMTSteel As New SteelClass
		Dim BotSteelNum As Integer
        Dim SteelDiameter As Integer
		Dim SteelGrade As Integer
		Dim BotSpan4, BotSpan5, BotSpan6, BotSpanLR As Long
		Dim BotSpanLR1 As Long
		Dim BotSpanRR1, ZJ As Long
		Dim BotArray As New ArrayList()
		Dim eachBot As String = ""
		BotSteelNum = 0
        SteelDiameter = 0
		SteelGrade = 0
		BotSpan4 = 0
		BotSpan5 = 0
		BotSpan6 = 0
        ZJ = 0
		For Each SpanKey In Me.clsBeamSpans.Keys
			aSpan = CType(Me.clsBeamSpans.Item(SpanKey), BeamSpanClass)
			If GetSteelTypeNum(aSpan.sBotAnchorSteel, BotArray) Then
				For Each eachBot In BotArray
					If GetSteelGsDjZj(eachBot, BotSteelNum, SteelGrade, SteelDiameter) Then
						aMTSteel.iGrade = SteelGrade
						aMTSteel.iNum = BotSteelNum
						aMTSteel.sngDiameter = SteelDiameter
						aMTSteel.sSteelName = "梁底筋"
						aMTSteel.iSteelType = 1
						' ZJ is the anchorage length for this grade and diameter. BotSpanLR and
						' BotSpanRR1 are the left and right support widths. All three are
						' recomputed for each entry, so the later reuse of BotSpanRR1 as a hook
						' length does not leak into the next bar.
						ZJ = GetDaJieLen(sComBMaoGuLen, SteelGrade, SteelDiameter)
						BotSpanLR = aSpan.iLLWidth + aSpan.iLRWidth
						BotSpanRR1 = aSpan.iRRWidth + aSpan.iRLWidth
						' Branches are tried in order: first span (by flag and span count), last
						' span, then interior spans. The iSpanID tests keep them mutually
						' exclusive.
						If aSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan And BeamSpans > 1 Then
							' With blnAXBSpan set, span 1's bar length comes from GetSQRTaSqubSqu.
							' It receives the span length less one cover and the height difference
							' iSectHeight - iXBSectHeight. Only the right end then gets anchorage.
							BotSpan4 = GetSQRTaSqubSqu(aSpan.lSpanLength - byeComBaoHuCengDeep, aSpan.iSectHeight - aSpan.iXBSectHeight)
                            '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                            If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter)
                            Else
                                ' Right-end rule also used throughout below: a support wider than
                                ' ZJ takes its width less cover, otherwise ZJ. Example: ZJ=500,
                                ' cover 25, RR1=600 adds 575, RR1=450 adds 500.
                                BotSpan4 = BotSpan4 + IIf(BotSpanRR1 > ZJ, BotSpanRR1 - byeComBaoHuCengDeep, ZJ)
                            End If
							aMTSteel.lLs("L1") = BotSpan4
							aMTSteel.sSteelCode = "0001"
                        ElseIf aSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan And BeamSpans = 1 Then

                            BotSpan4 = GetSQRTaSqubSqu(aSpan.lSpanLength - byeComBaoHuCengDeep, aSpan.iSectHeight - aSpan.iXBSectHeight)
                            '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                            If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter)
                                aMTSteel.lLs("L1") = BotSpan4
                                aMTSteel.sSteelCode = "0001"
                            Else
                                ' For a single span the right end always runs through the support
                                ' less cover. When that width does not exceed ZJ, a hook leg L2 is
                                ' recorded under "1003.1".
                                BotSpan4 = BotSpan4 + BotSpanRR1 - byeComBaoHuCengDeep
                                If BotSpanRR1 > ZJ Then
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.sSteelCode = "0001"
                                Else
                                    BotSpanLR1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter)
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.lLs("L2") = BotSpanLR1
                                    ' Across this routine, "1003" appears where the left end runs
                                    ' through the full left support with a hook, and "1003.1"
                                    ' where the right end does.
                                    aMTSteel.sSteelCode = "1003.1"
                                End If
                            End If
                        ElseIf aSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan = False And BeamSpans = 1 Then
							If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
								BotSpan4 = aSpan.lSpanLength
								BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter) * 2
								aMTSteel.lLs("L1") = BotSpan4
								aMTSteel.sSteelCode = "0001"
							Else
								' A single span with no flag runs through both supports less two
								' covers and gets hooks at both ends (L2 and L3, code "2001").
								' BotSpanRR1 is reused for the hook only after L1 has used it.
								BotSpan4 = aSpan.lSpanLength + BotSpanLR + BotSpanRR1 - 2 * byeComBaoHuCengDeep
								BotSpanLR1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter)
								BotSpanRR1 = BotSpanLR1
								aMTSteel.lLs("L1") = BotSpan4
								aMTSteel.lLs("L2") = BotSpanLR1
								aMTSteel.lLs("L3") = BotSpanRR1
								aMTSteel.sSteelCode = "2001"
							End If
						ElseIf aSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan = False And BeamSpans > 1 Then
							If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                                BotSpan4 = aSpan.lSpanLength
                                BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter) * 2
                                aMTSteel.lLs("L1") = BotSpan4
                                aMTSteel.sSteelCode = "0001"
                            Else
                                ' First of several spans without blnAXBSpan: the left end runs
                                ' through its support with a hook. The right end follows the
                                ' width-or-ZJ rule, and one more cover comes off.
                                BotSpan4 = aSpan.lSpanLength + BotSpanLR + IIf(BotSpanRR1 > ZJ, BotSpanRR1 - byeComBaoHuCengDeep, ZJ) - byeComBaoHuCengDeep
                                BotSpanLR1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter)
                                aMTSteel.lLs("L1") = BotSpan4
                                aMTSteel.lLs("L2") = BotSpanLR1
                                aMTSteel.sSteelCode = "1003"
                            End If
                        ElseIf aSpan.iSpanID = BeamSpans And BeamSpans > 1 And BeamSpanClass.blnZXBSpan Then
							' Mirror of the sloped first-span case for the last span when
							' blnZXBSpan is set. Anchorage goes at the left end only.
							BotSpan4 = GetSQRTaSqubSqu(aSpan.lSpanLength - byeComBaoHuCengDeep, aSpan.iSectHeight - aSpan.iXBSectHeight)
                            '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                            If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter)
                                aMTSteel.lLs("L1") = BotSpan4
                                aMTSteel.sSteelCode = "0001"
                            Else
                                BotSpan4 = BotSpan4 + IIf(BotSpanLR > ZJ, BotSpanLR - byeComBaoHuCengDeep, ZJ)
                                aMTSteel.lLs("L1") = BotSpan4
                                aMTSteel.sSteelCode = "0001"
                            End If
                        ElseIf aSpan.iSpanID = BeamSpans And Not BeamSpanClass.blnZXBSpan And BeamSpans > 1 Then
                            If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                                BotSpan4 = aSpan.lSpanLength
                                BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter) * 2
                                aMTSteel.lLs("L1") = BotSpan4
                                aMTSteel.sSteelCode = "0001"
                            Else
                                ' Last span without blnZXBSpan: the right end runs through its
                                ' support with a hook ("1003.1"). The left end follows the
                                ' width-or-ZJ rule.
                                BotSpan4 = aSpan.lSpanLength + BotSpanRR1 + IIf(BotSpanLR > ZJ, BotSpanLR - byeComBaoHuCengDeep, ZJ) - byeComBaoHuCengDeep
                                BotSpanLR1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter)
                                aMTSteel.lLs("L1") = BotSpan4
                                aMTSteel.lLs("L2") = BotSpanLR1
                                aMTSteel.sSteelCode = "1003.1"
                            End If
                        ElseIf aSpan.iSpanID > 1 And aSpan.iSpanID < BeamSpans Then
							' This test must come before the span-2 test below. Otherwise span 2
							' of a three-span beam with both flags would get a single hook instead
							' of hooks at both ends.
							If BeamSpans = 3 And aSpan.iSpanID = 2 And BeamSpanClass.blnAXBSpan And BeamSpanClass.blnZXBSpan Then
								If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                    BotSpan4 = aSpan.lSpanLength
                                    BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter) * 2
                                    '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.sSteelCode = "0001"
                                Else
                                    BotSpan4 = aSpan.lSpanLength + BotSpanLR + BotSpanRR1 - 2 * byeComBaoHuCengDeep
                                    BotSpanLR1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter)
                                    BotSpanRR1 = BotSpanLR1
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.lLs("L2") = BotSpanLR1
                                    aMTSteel.lLs("L3") = BotSpanRR1
                                    aMTSteel.sSteelCode = "2001"
                                End If
                            ElseIf aSpan.iSpanID = 2 And BeamSpanClass.blnAXBSpan Then
                                If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                    BotSpan4 = aSpan.lSpanLength
                                    '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                                    BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter) * 2
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.sSteelCode = "0001"
                                Else
                                    BotSpan4 = aSpan.lSpanLength + BotSpanLR + IIf(BotSpanRR1 > ZJ, BotSpanRR1 - byeComBaoHuCengDeep, ZJ) - byeComBaoHuCengDeep
                                    BotSpanLR1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter)
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.lLs("L2") = BotSpanLR1
                                    aMTSteel.sSteelCode = "1003"
                                End If
                            ElseIf aSpan.iSpanID = BeamSpans - 1 And BeamSpanClass.blnZXBSpan Then
                                If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                    BotSpan4 = aSpan.lSpanLength
                                    '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                                    BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter) * 2
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.sSteelCode = "0001"
                                Else
                                    BotSpan4 = aSpan.lSpanLength + BotSpanRR1 + IIf(BotSpanLR > ZJ, BotSpanLR - byeComBaoHuCengDeep, ZJ) - byeComBaoHuCengDeep
                                    BotSpanLR1 = GetDaJieLen(sComWanGouLeng, SteelGrade, SteelDiameter)
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.lLs("L2") = BotSpanLR1
                                    aMTSteel.sSteelCode = "1003.1"
                                End If
                            Else

                                If VB.StrComp(sClass.Trim, "非框架梁") = 0 Then
                                    BotSpan4 = aSpan.lSpanLength
                                    '非框架梁底筋要加上锚固长度 梁翼板宽度的一半+0.4laE
                                    BotSpan4 = BotSpan4 + GetDaJieLen(sComFKBMaoGuLen, SteelGrade, SteelDiameter) * 2
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.sSteelCode = "0001"
                                Else
                                    ' Ordinary interior span: each end independently takes width
                                    ' less cover or ZJ, with no hook. Example: span 6000, LR=600,
                                    ' RR=400, ZJ=500, cover 25 gives 6000+575+500 = 7075.
                                    BotSpan4 = aSpan.lSpanLength + IIf(BotSpanLR > ZJ, BotSpanLR - byeComBaoHuCengDeep, ZJ) + IIf(BotSpanRR1 > ZJ, BotSpanRR1 - byeComBaoHuCengDeep, ZJ)
                                    aMTSteel.lLs("L1") = BotSpan4
                                    aMTSteel.sSteelCode = "0001"

                                End If
							End If
						End If
						' Each parsed entry is added with whatever lengths its branch assigned.
						clsBeamSteel.Add(aMTSteel)
						aMTSteel = Nothing
						aMTSteel = New SteelClass
					End If
				Next
			End If
		Next
	End Sub
	
	
	'计算全长筋的长度
	Public Sub CountBBFullSteel()
		' Handles the beam-wide Me.BBFullSteel string. Each entry runs the full beam length less
		' two covers, with hooks of length sComWanGouLeng at both ends, always under code "2001".
		Dim SteelNum As Integer
		Dim SteelDiameter As Integer
		Dim SteelGrade As Integer
        Dim FullSpanBB, FullSpanBotL, FullSpanBotR As Long '全长筋的三段长度
		Dim BBArray As New ArrayList()
		Dim eachBB As String = ""
		Dim aMTSteel As New SteelClass
		SteelNum = 0
		SteelDiameter = 0
		SteelGrade = 0
		FullSpanBB = 0
		FullSpanBotL = 0
		FullSpanBotR = 0
		If GetSteelTypeNum(Me.BBFullSteel, BBArray) Then
			For Each eachBB In BBArray
				If GetSteelGsDjZj(eachBB, SteelNum, SteelGrade, SteelDiameter) Then
					aMTSteel.iGrade = SteelGrade
					aMTSteel.iNum = SteelNum
					aMTSteel.sngDiameter = SteelDiameter
					aMTSteel.sSteelName = "梁底筋"
					aMTSteel.iSteelType = 1
					' The three blocks cover all four flag combinations without overlap, so each
					' entry is assigned once. They differ only in the GetSpanLength flags: the
					' span-1 flag is False exactly when blnAXBSpan is set, and the last-span flag
					' is False exactly when blnZXBSpan is set.
					If BeamSpanClass.blnAXBSpan And BeamSpanClass.blnZXBSpan Then
						FullSpanBB = GetSpanLength(1, False, BeamSpans, False) - 2 * byeComBaoHuCengDeep
						FullSpanBotL = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
						FullSpanBotR = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
						aMTSteel.lLs("L1") = FullSpanBB
						aMTSteel.lLs("L2") = FullSpanBotL
						aMTSteel.lLs("L3") = FullSpanBotR
						aMTSteel.sSteelCode = "2001"
					End If
					If BeamSpanClass.blnAXBSpan = False And BeamSpanClass.blnZXBSpan = False Then
						FullSpanBB = GetSpanLength(1, True, BeamSpans, True) - 2 * byeComBaoHuCengDeep
						FullSpanBotL = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
						FullSpanBotR = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
						aMTSteel.lLs("L1") = FullSpanBB
						aMTSteel.lLs("L2") = FullSpanBotL
						aMTSteel.lLs("L3") = FullSpanBotR
						aMTSteel.sSteelCode = "2001"
					End If
					' Exactly one flag set; the two inner tests pick which end passes False to
					' GetSpanLength.
					If BeamSpanClass.blnAXBSpan Xor BeamSpanClass.blnZXBSpan Then
						If BeamSpanClass.blnAXBSpan Then
							FullSpanBB = GetSpanLength(1, False, BeamSpans, True) - 2 * byeComBaoHuCengDeep
							FullSpanBotL = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
							FullSpanBotR = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
							aMTSteel.lLs("L1") = FullSpanBB
							aMTSteel.lLs("L2") = FullSpanBotL
							aMTSteel.lLs("L3") = FullSpanBotR
							aMTSteel.sSteelCode = "2001"
						End If
						If BeamSpanClass.blnZXBSpan Then
							FullSpanBB = GetSpanLength(1, True, BeamSpans, False) - 2 * byeComBaoHuCengDeep
							FullSpanBotL = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
							FullSpanBotR = GetDaJieLen(Me.sComWanGouLeng, SteelGrade, SteelDiameter)
							aMTSteel.lLs("L1") = FullSpanBB
							aMTSteel.lLs("L2") = FullSpanBotL
							aMTSteel.lLs("L3") = FullSpanBotR
							aMTSteel.sSteelCode = "2001"
						End If
					End If
					' Same fresh-object step as the other routines, so each entry is stored as its
					' own SteelClass.
					clsBeamSteel.Add(aMTSteel)
					aMTSteel = Nothing
					aMTSteel = New SteelClass
				End If
			Next
		End If
	End Sub
End Class
