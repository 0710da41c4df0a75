' Computes the segment lengths of appended reinforcing bars for several shape codes and stores
' them in each bar's lLs table under keys "L1" to "L9", and checks whether per-span settings agree
' across the beam. Each length routine reads the bar's start and end span numbers and its
' blnStartSpan/blnEndSpan flags. It looks up span geometry in clsBeamSpans by span number and
' combines it with the shared cover depth byeComBaoHuCengDeep, GetSpanLength and GetDaJieLen. None
' of the routines reads lLs back, so each one only overwrites the keys it sets. The equality
' checks compare every span with span 1, and the getters return the first non-empty full-length
' bar text in key order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class BeamClass
	Inherits ParentBeamClass
    ''' <summary>
    ''' Sets "L2" as the leg at the bar's start and "L1" as the straight run. L1 joins the length
    ''' inside the spans with either a break-point extension, used by single-span bars that reach
    ''' only one end, or the end anchorage lLenL3.
    ''' </summary>
    Private Sub Count1003AppSteel(ByRef clsAppSteel As AppendSteelClass)
        '直角弯
        Dim lLenL1, lLenL2 As Long
        ' The leg takes span 1's height minus two covers only when the bar starts in span 1,
        ' reaches the beam start and that span has a positive iXBSectHeight. Otherwise it uses
        ' GetDaJieLen with sComWanGouLeng. IIf evaluates both arguments, so GetDaJieLen runs even
        ' when the height is chosen. Example: height 600 and cover 25 give 550.
        If clsAppSteel.iStartSpanID = 1 And clsAppSteel.blnStartSpan Then
            '钢筋在第一跨开始端且到头, L2 为截面高度-2*保护层
            lLenL2 = IIf(CType(clsBeamSpans(1), BeamSpanClass).iXBSectHeight > 0, (CType(clsBeamSpans(1), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep), GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter))
        Else
            lLenL2 = GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter)
        End If
        Dim lLenL3 As Long

        '=========判断L1字段：
        If clsAppSteel.iEndSpanID = iBeamSpans And clsAppSteel.blnEndSpan Then
            '钢筋在结束跨且到头, 为右边支座宽-保护层
            lLenL3 = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
        End If
        ' This condition excludes the one above, so the right-support length is kept for any bar
        ' that reaches the end of the last span. If neither test matches, lLenL3 stays 0.
        If (clsAppSteel.iEndSpanID = iBeamSpans And clsAppSteel.blnEndSpan = False) Or clsAppSteel.iEndSpanID < iBeamSpans Then
            '钢筋在结束跨不到头的情况
            lLenL3 = GetDaJieLen(sComInsertLen, clsAppSteel.iGrade, clsAppSteel.sngDiameter)
        End If

        '=========设置L2字段,单跨情况使用(既是开始跨也是结束跨)
        Dim lLs2 As Long
        Dim lLenBDLen As Long
        ' With one span, the three flag branches exclude each other. If neither flag is set, lLs2
        ' and lLenBDLen both stay 0, so L1 becomes just lLenL3.
        If clsAppSteel.iStartSpanID = clsAppSteel.iEndSpanID Then
            '单跨的情况
            If clsAppSteel.blnStartSpan And clsAppSteel.blnEndSpan Then
                '既是开始跨,也是结束跨时,已到头情况
                '钢筋长度=跨长+L边支座宽+R边支座宽-(保护层厚度两个接头体的一端)
                lLs2 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth
                ' Example: span length 6000, left widths 200 and 200, cover 25 give
                ' 6000+200+200-25 = 6375. lLenBDLen stays 0 here, so lLenL3 is added when L1 is
                ' assembled.
                lLs2 = lLs2 - byeComBaoHuCengDeep
            End If
            ' lLs2 still holds its default 0 here, so it becomes minus one cover. The positive
            ' lLenBDLen (right break-point length plus right support widths) then replaces lLenL3
            ' in L1. Example: break point 1500, widths 200 and 200, cover 25 give L1 = -25 + 1900
            ' = 1875.
            If clsAppSteel.blnStartSpan = False And clsAppSteel.blnEndSpan Then
                '既是开始跨,也是结束跨时,没有到头的情况
                '钢筋长度=跨长+L边支座宽+R边支座宽+R边断点长度-(保护层厚度两个接头体的一端)
                lLs2 = lLs2 - byeComBaoHuCengDeep
                lLenBDLen = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lRBDuanDianLenght + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRLWidth
            End If
            ' Mirrors the previous branch with the left break-point length and left support
            ' widths, and lLenBDLen again replaces lLenL3.
            If clsAppSteel.blnStartSpan And clsAppSteel.blnEndSpan = False Then
                '是开始跨,不是结束跨时
                '钢筋长度=跨长+L边支座宽+R边支座宽+L边断点长度-(保护层厚度两个接头体的一端)
                lLs2 = lLs2 - byeComBaoHuCengDeep
                lLenBDLen = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lLBDuanDianLenght + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth
            End If

        End If

        ' For bars over several spans, lLenBDLen stays 0, so L1 always ends as lLs2 plus lLenL3.
        ' The start value is GetSpanLength from the start span to the end span, and parts of the
        ' two outer spans are then taken off.
        If clsAppSteel.iStartSpanID <> clsAppSteel.iEndSpanID Then
            '多跨的情况
            lLs2 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
            ' When the bar does not reach the beam start, the start span's length and left support
            ' widths are removed. Both branches subtract one cover for the start end.
            If clsAppSteel.blnStartSpan = False Then
                '不是开始跨时的情况,要加上开始跨,从跨长到右支座宽的长度，最后还要吧1个保护层崁入开始跨
                lLs2 = lLs2 - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth)
                lLs2 = lLs2 - byeComBaoHuCengDeep
            Else
                '是开始跨时, 最后要吧1个保护层崁入开始跨
                lLs2 = lLs2 - byeComBaoHuCengDeep
            End If
            ' A bar stopping short of the end loses the whole end span, meaning its length and all
            ' four support widths. A bar reaching the end loses only the right support widths, and
            ' when that span is the last one, lLenL3 adds those widths back minus one cover.
            If clsAppSteel.blnEndSpan = False Then
                '不是结束跨时的情况,要加上结束跨的长度+左右支座宽,最后还要吧1个保护层崁入结束跨
                lLs2 = lLs2 - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth)
            Else
                lLs2 = lLs2 - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth)
            End If
        End If

        '开始合成L1左右边支座宽度
        clsAppSteel.lLs("L1") = lLs2 + IIf(lLenBDLen > 0, lLenBDLen, lLenL3)
        clsAppSteel.lLs("L2") = lLenL2

    End Sub

    ''' <summary>
    ''' Mirror image of the start-hook routine. The leg "L2" sits at the bar's end, and the
    ''' anchorage lLenL3 sits at its start, taken from span 1's left supports or from the insert
    ''' length.
    ''' </summary>
    Private Sub Count10031AppSteel(ByRef clsAppSteel As AppendSteelClass)
        '增加的1003-1尾端直角弯
        Dim lLenL1, lLenL2 As Long
        ' Uses the last span's iXBSectHeight minus two covers only when the bar ends in the last
        ' span, reaches the beam end and that height is positive. Otherwise it uses GetDaJieLen
        ' with sComWanGouLeng, which IIf calls in either case.
        If clsAppSteel.iEndSpanID = iBeamSpans And clsAppSteel.blnEndSpan Then
            '钢筋在结束跨且到头, L2 为截面高度-2*保护层
            lLenL2 = IIf(CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iXBSectHeight > 0, (CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep), GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter))
        Else
            lLenL2 = GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter)
        End If
        Dim lLenL3 As Long

        '=========判断L2字段：
        If clsAppSteel.iStartSpanID = 1 And clsAppSteel.blnStartSpan Then
            '钢筋在第一跨且到头, 为左边支座宽-保护层
            lLenL3 = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
        End If
        ' Whenever iStartSpanID is at least 1, exactly one of the two tests holds. So lLenL3 is
        ' the left support widths minus cover only for a bar that starts in span 1 and reaches the
        ' beam start.
        If (clsAppSteel.iStartSpanID = 1 And clsAppSteel.blnStartSpan = False) Or clsAppSteel.iStartSpanID > 1 Then
            '钢筋在开始跨不到头的情况
            lLenL3 = GetDaJieLen(sComInsertLen, clsAppSteel.iGrade, clsAppSteel.sngDiameter)
        End If

        '=========设置L1字段,单跨情况使用(既是开始跨也是结束跨)
        Dim lLs1 As Long
        Dim lLenBDLen As Long
        ' Same single-span branches as the start-hook routine, but the full case adds the right
        ' support widths. When neither flag is set, lLs1 and lLenBDLen stay 0 and L1 equals
        ' lLenL3.
        If clsAppSteel.iStartSpanID = clsAppSteel.iEndSpanID Then
            '单跨的情况
            If clsAppSteel.blnStartSpan And clsAppSteel.blnEndSpan Then
                '既是开始跨,也是结束跨时,已到头情况
                '钢筋长度=跨长+L边支座宽+R边支座宽-(保护层厚度两个接头体的一端)
                lLs1 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRLWidth
                lLs1 = lLs1 - byeComBaoHuCengDeep
            End If
            If clsAppSteel.blnStartSpan = False And clsAppSteel.blnEndSpan Then
                '不是开始跨,是是结束跨时
                '钢筋长度=跨长+L边支座宽+R边支座宽+R边断点长度-(保护层厚度两个接头体的一端)
                lLs1 = lLs1 - byeComBaoHuCengDeep
                lLenBDLen = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lRBDuanDianLenght + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRLWidth
            End If
            If clsAppSteel.blnStartSpan And clsAppSteel.blnEndSpan = False Then
                '是开始跨,不是结束跨时
                '钢筋长度=跨长+L边支座宽+R边支座宽+L边断点长度-(保护层厚度两个接头体的一端)
                lLs1 = lLs1 - byeComBaoHuCengDeep
                lLenBDLen = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lLBDuanDianLenght + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth
            End If

        End If

        ' Over several spans, lLenBDLen is 0, so L1 is lLs1 plus lLenL3. On the start side, a bar
        ' not reaching the start loses the start span's length and four support widths. Otherwise
        ' it loses only that span's left widths, which lLenL3 restores minus cover when the span
        ' is span 1.
        If clsAppSteel.iStartSpanID <> clsAppSteel.iEndSpanID Then
            '多跨的情况
            lLs1 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
            If clsAppSteel.blnStartSpan = False Then
                '不是开始跨时的情况,要加上开始跨,从跨长到右支座宽的长度，最后还要吧1个保护层崁入开始跨
                lLs1 = lLs1 - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRLWidth)
            Else
                lLs1 = lLs1 - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth)
            End If
            ' On the end side, a bar stopping short loses the end span's length and right support
            ' widths. Both branches then subtract one cover for the end.
            If clsAppSteel.blnEndSpan = False Then
                '不是结束跨时的情况,要加上结束跨的长度+左右支座宽,最后还要吧1个保护层崁入结束跨
                lLs1 = lLs1 - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth)
                lLs1 = lLs1 - byeComBaoHuCengDeep
            Else
                lLs1 = lLs1 - byeComBaoHuCengDeep
            End If
        End If

        '开始合成L1左右边支座宽度
        clsAppSteel.lLs("L1") = lLs1 + IIf(lLenBDLen > 0, lLenBDLen, lLenL3)
        clsAppSteel.lLs("L2") = lLenL2

    End Sub

    ''' <summary>
    ''' Bent-up bar. "L2" is each sloped leg, "L1" the run between the bends and "L3" the anchorage
    ''' from GetDaJieLen with sComWanQiSteelAnchorlen. The slope is 60 degrees when the start span's
    ''' iSectHeight reaches iComWanQiSteelJiaoDu and 45 degrees otherwise, and the same test picks
    ''' the cosine used for L1.
    ''' </summary>
    Private Sub Count4002AppSteel(ByRef clsAppSteel As AppendSteelClass)
        '弯起式增强筋
        Dim lLenL1, lLenL2, lLenL3 As Long
        lLenL3 = GetDaJieLen(sComWanQiSteelAnchorlen, clsAppSteel.iGrade, clsAppSteel.sngDiameter)

        Dim lSpanHeight As Long
        ' Only the start span's height is used, even when the bar crosses several spans.
        lSpanHeight = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iSectHeight
        'L2=截面高度-2*保护层厚度
        lLenL2 = lSpanHeight - 2 * byeComBaoHuCengDeep

        ' Dividing by the sine turns the vertical rise into a sloped length, and assigning the
        ' Double to a Long rounds it. Example: height 700 and cover 25 give a rise of 650. At 60
        ' degrees, 650/0.866 = 750.6 is stored as 751; at 45 degrees, 919.2 is stored as 919.
        If lSpanHeight >= iComWanQiSteelJiaoDu Then
            'L2 设置为截面高度，
            lLenL2 = lLenL2 / Math.Sin(Math.PI / 3)
        Else
            lLenL2 = lLenL2 / Math.Sin(Math.PI / 4)
        End If

        Dim lSpanLen As Long
        ' Example: span length 6000 with iComWanQiSteelToKuaDis of 50 gives a run of 5900.
        If clsAppSteel.iStartSpanID = clsAppSteel.iEndSpanID Then
            '单跨的情况
            'L1 = 跨长-2*增强筋与梁侧面的距离(iComWanQiSteelToKuaDis)
            lSpanLen = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength - 2 * iComWanQiSteelToKuaDis
        End If

        ' Trims the outer spans the same way as the hook routines, without covers: the full start
        ' or end span when the bar stops short, otherwise only that span's outer support widths.
        ' The two side distances are then subtracted.
        If clsAppSteel.iStartSpanID <> clsAppSteel.iEndSpanID Then
            '多跨的情况
            lSpanLen = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
            If clsAppSteel.blnStartSpan = False Then
                '不是开始跨时的情况,要加上开始跨,从跨长到右支座宽的长度
                lSpanLen = lSpanLen - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRLWidth)
            Else
                lSpanLen = lSpanLen - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth)
            End If
            If clsAppSteel.blnEndSpan = False Then
                '不是结束跨时的情况,要加上结束跨的长度+左右支座宽
                lSpanLen = lSpanLen - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth)
            Else
                lSpanLen = lSpanLen - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth)
            End If
            'L1 = 跨长-2*增强筋与梁侧面的距离(iComWanQiSteelToKuaDis)
            lSpanLen = lSpanLen - 2 * iComWanQiSteelToKuaDis
        End If

        ' Each sloped leg covers L2 times the cosine horizontally, so two such widths come off the
        ' run; at 60 degrees that equals L2. Example: run 5900 and leg 751 give L1 = 5149.
        If lSpanHeight >= iComWanQiSteelJiaoDu Then
            lLenL1 = lSpanLen - 2 * (lLenL2) * Math.Cos(Math.PI / 3)
        Else
            lLenL1 = lSpanLen - 2 * (lLenL2) * Math.Cos(Math.PI / 4)
        End If

        clsAppSteel.lLs("L1") = lLenL1
        clsAppSteel.lLs("L2") = lLenL2
        clsAppSteel.lLs("L3") = lLenL3
    End Sub

    ''' <summary>
    ''' All lengths are held in Integer variables, so each Single or Double result is rounded when
    ''' stored. Start-side pieces come from the start span, and the end leg L6 comes from the end
    ''' span.
    ''' </summary>
    Private Sub Count5002AppSteel(ByRef clsAppSteel As AppendSteelClass)
        'L1钢筋长度 = 跨净长；
        Dim lngL1 As Integer
        lngL1 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
        'L2钢筋高度=截面高度 -2*保护层
        Dim lngL2 As Integer
        lngL2 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep
        'L3钢筋长度 = 20*钢筋直径
        Dim lngL3 As Integer
        ' sngDiameter is a Single; example: diameter 22 gives 440.
        lngL3 = 20 * clsAppSteel.sngDiameter
        'L4钢筋斜边 = (L2-钢筋间距) / sin(45度)
        Dim lngL4 As Integer
        ' Example: L2 of 550 and byeComSteelDis of 25 give 525 / 0.7071 = 742.46, stored as 742.
        lngL4 = ((lngL2 - byeComSteelDis) / Math.Sin(Math.PI / 4))
        'L5钢筋横边 = 主筋梁侧面距离＋50 (默认50)
        Dim lngL5 As Integer
        lngL5 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLCiLiangW + 50
        'L6钢筋 = 15*钢筋直径(结束跨没有支座时计算)
        Dim lngL6 As Integer
        ' Falls back to 15 times the diameter when the end span has no positive iXBSectHeight;
        ' example: diameter 22 gives 330.
        If CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight > 0 Then
            lngL6 = CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight - 2 * (byeComBaoHuCengDeep)
        Else
            lngL6 = 15 * clsAppSteel.sngDiameter
        End If
        clsAppSteel.lLs("L1") = lngL1
        clsAppSteel.lLs("L2") = lngL2
        clsAppSteel.lLs("L3") = lngL3
        clsAppSteel.lLs("L4") = lngL4
        clsAppSteel.lLs("L5") = lngL5
        clsAppSteel.lLs("L6") = lngL6
    End Sub
    ''' <summary>
    ''' Mirror of the previous routine. L2 and L5 come from the end span (using iRCiLiangW), while
    ''' L6 uses the start span's height, falling back to 15 times the diameter.
    ''' </summary>
    Private Sub Count50021AppSteel(ByRef clsAppSteel As AppendSteelClass)
        'L1钢筋长度 = 跨净长；
        Dim lngL1 As Integer
        lngL1 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
        'L2钢筋高度=截面高度 -2*保护层
        Dim lngL2 As Integer
        lngL2 = CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep
        'L3钢筋长度 = 20*钢筋直径
        Dim lngL3 As Integer
        lngL3 = 20 * clsAppSteel.sngDiameter
        'L4钢筋斜边 = (L2-钢筋间距) / sin(45度)
        Dim lngL4 As Integer
        lngL4 = ((lngL2 - byeComSteelDis) / Math.Sin(Math.PI / 4))
        'L5钢筋横边 = 主筋梁侧面距离＋50 (默认50)
        Dim lngL5 As Integer
        lngL5 = CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRCiLiangW + 50
        'L6钢筋 = 15*钢筋直径 (如果前一跨有支座则 = 前一跨支座宽度)
        Dim lngL6 As Integer
        If CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iXBSectHeight > 0 Then
            lngL6 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep
        Else
            lngL6 = 15 * clsAppSteel.sngDiameter
        End If
        clsAppSteel.lLs("L1") = lngL1
        clsAppSteel.lLs("L2") = lngL2
        clsAppSteel.lLs("L3") = lngL3
        clsAppSteel.lLs("L4") = lngL4
        clsAppSteel.lLs("L5") = lngL5
        clsAppSteel.lLs("L6") = lngL6
    End Sub
    ''' <summary>
    ''' Two-ended version. L2 to L5 describe the start end from the start span (height, iLCiLiangW +
    ''' 50, slope, 20d), and L6 to L9 the far end from the end span with iRCiLiangW. Neither height
    ''' has a fallback, so a span whose iXBSectHeight is 0 yields a height of -2 times the cover.
    ''' </summary>
    Private Sub Count8006AppSteel(ByRef clsAppSteel As AppendSteelClass)
        'L1钢筋长度 = 跨净长；
        Dim lngL1 As Integer
        lngL1 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
        'L2钢筋高度=截面高度 -2*保护层
        Dim lngL2 As Integer
        lngL2 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep
        'L3钢筋横边 = 主筋梁侧面距离＋50 (默认50)
        Dim lngL3 As Integer
        lngL3 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLCiLiangW + 50
        'L4钢筋斜边 = (L2-钢筋间距) / sin(45度)
        Dim lngL4 As Integer
        lngL4 = ((lngL2 - byeComSteelDis) / Math.Sin(Math.PI / 4))
        'L5钢筋长度 = 20*钢筋直径
        Dim lngL5 As Integer
        lngL5 = 20 * clsAppSteel.sngDiameter
        'L6钢筋高度=截面高度 -2*保护层
        Dim lngL6 As Integer
        lngL6 = CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep
        'L7钢筋横边 = 主筋梁侧面距离＋50 (默认50)
        Dim lngL7 As Integer
        lngL7 = CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRCiLiangW + 50
        'L8钢筋斜边 = (L6-钢筋间距) / sin(45度)
        Dim lngL8 As Integer
        ' L8 is derived from lngL6, so L6 must already hold the end-span height.
        lngL8 = ((lngL6 - byeComSteelDis) / Math.Sin(Math.PI / 4))
        'L9钢筋长度 = 20*钢筋直径
        Dim lngL9 As Integer
        lngL9 = 20 * clsAppSteel.sngDiameter
        clsAppSteel.lLs("L1") = lngL1
        clsAppSteel.lLs("L2") = lngL2
        clsAppSteel.lLs("L3") = lngL3
        clsAppSteel.lLs("L4") = lngL4
        clsAppSteel.lLs("L5") = lngL5
        clsAppSteel.lLs("L6") = lngL6
        clsAppSteel.lLs("L7") = lngL7
        clsAppSteel.lLs("L8") = lngL8
        clsAppSteel.lLs("L9") = lngL9
    End Sub

    ''' <summary>
    ''' The stored keys differ from the inline labels. "L1" is the straight run, "L2" the sloped leg
    ''' sized from the start span and "L3" the 10d tail.
    ''' </summary>
    Private Sub Count20232AppSteel(ByRef clsAppSteel As AppendSteelClass)
        '起始梁支座筋,从开始跨,到结束跨
        Dim lngL1 As Integer
        'Ln=单跨开始跨与所求跨中间的跨长之和-10d-H
        lngL1 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
        Dim lngL2 As Integer
        lngL2 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep '钢筋高度
        ' Must run before L2 is turned into its sloped length, because the run subtracts the
        ' vertical height. Example: span total 6000, diameter 20, height 600, cover 25 give
        ' vertical 550 and L1 = 6000-200-550 = 5250. L2 then becomes 550/0.7071 = 777.8, stored as
        ' 778, and L3 = 200.
        lngL1 = lngL1 - 10 * clsAppSteel.sngDiameter - lngL2 '钢筋长度
        'L1=(支座截面高度-2*保护层)/Sin(45度)
        lngL2 = lngL2 / Math.Sin(Math.PI / 4)
        'L2=10d
        Dim lngL3 As Integer
        lngL3 = 10 * clsAppSteel.sngDiameter
        clsAppSteel.lLs("L1") = lngL1
        clsAppSteel.lLs("L2") = lngL2
        clsAppSteel.lLs("L3") = lngL3
    End Sub
    Private Sub Count20233AppSteel(ByRef clsAppSteel As AppendSteelClass)
        '起始跨右支座筋,从开始跨,到结束跨
        Dim lngL1 As Integer
        'Ln=单跨开始跨与所求跨中间的跨长之和-10d-H
        lngL1 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
        Dim lngL2 As Integer
        ' Same as the start-span routine, except that the height comes from the end span.
        lngL2 = CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep '钢筋高度
        lngL1 = lngL1 - 10 * clsAppSteel.sngDiameter - lngL2 '钢筋长度
        'L1=(支座截面高度-2*保护层)/Sin(45度)
        lngL2 = lngL2 / Math.Sin(Math.PI / 4)
        'L2=10d
        Dim lngL3 As Integer
        lngL3 = 10 * clsAppSteel.sngDiameter
        clsAppSteel.lLs("L1") = lngL1
        clsAppSteel.lLs("L2") = lngL2
        clsAppSteel.lLs("L3") = lngL3
    End Sub

    ''' <summary>
    ''' Combines both ends. The run loses 10d and the vertical height once for the start span and
    ''' once for the end span, and each end gets its own sloped leg and 10d tail.
    ''' </summary>
    Private Sub Count40012AppSteel(ByRef clsAppSteel As AppendSteelClass)
        '起始梁支座筋,从开始跨,到结束跨
        Dim lngL1 As Integer
        'Ln=单跨开始跨与所求跨中间的跨长之和-10d-H
        lngL1 = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)
        Dim lngL2 As Integer
        lngL2 = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep '钢筋高度
        lngL1 = lngL1 - 10 * clsAppSteel.sngDiameter - lngL2 '钢筋长度
        'L1=(支座截面高度-2*保护层)/Sin(45度)
        lngL2 = lngL2 / Math.Sin(Math.PI / 4)
        'L2=10d
        Dim lngL3 As Integer
        lngL3 = 10 * clsAppSteel.sngDiameter
        '结束跨下脚
        Dim lngL4 As Integer
        lngL4 = CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep '钢筋高度
        ' Subtracts the vertical L4 before it is sloped. Example: run 6000 with two ends of 200
        ' and 550 gives L1 = 4500.
        lngL1 = lngL1 - 10 * clsAppSteel.sngDiameter - lngL4 '钢筋长度
        'L4=(支座截面高度-2*保护层)/Sin(45度)
        lngL4 = lngL4 / Math.Sin(Math.PI / 4)
        Dim lngL5 As Integer
        lngL5 = 10 * clsAppSteel.sngDiameter

        clsAppSteel.lLs("L1") = lngL1
        clsAppSteel.lLs("L2") = lngL2
        clsAppSteel.lLs("L3") = lngL3
        clsAppSteel.lLs("L4") = lngL4
        clsAppSteel.lLs("L5") = lngL5
    End Sub

    '判断全梁所有跨的弯勾设置(blnHookAllJM)是否相同
    Public Function blnHookALLJMEqual() As Boolean
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            ' Span 1 is the reference and is compared with itself. An empty clsBeamSpans returns
            ' True without the loop body running.
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).blnHookAllJM <> CType(clsBeamSpans(1), BeamSpanClass).blnHookAllJM Then Return False
        Next
        Return True
    End Function
    '判断全梁所有跨T型梁连接情况是否相同
    Public Function blnTtoRConnectEqual() As Boolean
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            ' Same rule as the hook check: the first span differing from span 1 ends the scan with
            ' False.
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).blnTtoRConnect <> CType(clsBeamSpans(1), BeamSpanClass).blnTtoRConnect Then Return False
        Next
        Return True

    End Function

    '判断下底筋是否全相同
    Public Function blnBotAnchorSteelEqual() As Boolean
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            ' Compares the sBotAnchorSteel text of each span with span 1's and stops at the first
            ' difference.
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).sBotAnchorSteel <> CType(clsBeamSpans(1), BeamSpanClass).sBotAnchorSteel Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Same span-1 comparison for sMTFullSteel.
    ''' </summary>
    Public Function blnMTSteelEqual() As Boolean
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).sMTFullSteel <> CType(clsBeamSpans(1), BeamSpanClass).sMTFullSteel Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Same span-1 comparison for sMBFullSteel.
    ''' </summary>
    Public Function blnMBSteelEqual() As Boolean
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).sMBFullSteel <> CType(clsBeamSpans(1), BeamSpanClass).sMBFullSteel Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the first non-empty sMBFullSteel in key enumeration order, or "" when every span's
    ''' value is empty or there are no spans.
    ''' </summary>
    Private Function GetMBSteel() As String
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).sMBFullSteel.Length > 0 Then
                Return CType(clsBeamSpans(SpanKey), BeamSpanClass).sMBFullSteel
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Same search for sMTFullSteel, with the same empty-string result when none is set.
    ''' </summary>
    Private Function GetMTSteel() As String
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).sMTFullSteel.Length > 0 Then
                Return CType(clsBeamSpans(SpanKey), BeamSpanClass).sMTFullSteel
            End If
        Next
        Return ""
    End Function
    '判断边断点长度设置是否相等
    Public Function blnBLDuanDianLenEqual() As Boolean
        Dim SpanKey As Object
        ' -1 means no reference has been taken yet; the first span not skipped supplies the
        ' reference value.
        Dim iBuf As Long = -1
        For Each SpanKey In clsBeamSpans.Keys()
            ' And binds tighter than Or, so span 1 is skipped when blnAXBSpan is set, and the span
            ' numbered BeamSpans is skipped when blnZXBSpan is set. If every span is skipped, the
            ' result is True.
            If BeamSpanClass.blnAXBSpan And CInt(SpanKey) = 1 Or BeamSpanClass.blnZXBSpan And CInt(SpanKey) = BeamSpans Then

            Else

                If iBuf = -1 Then
                    iBuf = CType(clsBeamSpans(SpanKey), BeamSpanClass).lLBDuanDianLenght
                End If
                ' Only lLBDuanDianLenght is compared; the right-side break-point length is not
                ' part of this check.
                If iBuf <> CType(clsBeamSpans(SpanKey), BeamSpanClass).lLBDuanDianLenght Then Return False
            End If
        Next
        Return True
    End Function
    '判断梁各跨的弯勾骨料名称是否相同
    Public Function blnHookLibNameEqual() As Boolean
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            ' Compares each span's sHookLibName with span 1's; an empty beam returns True.
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).sHookLibName <> CType(clsBeamSpans(1), BeamSpanClass).sHookLibName Then Return False
        Next
        Return True
    End Function

    '判断梁各跨的弯勾增加数量是否相同
    Public Function blnHookAddNumEqual() As Boolean
        Dim SpanKey As Object
        For Each SpanKey In clsBeamSpans.Keys()
            ' Compares each span's iHookAddNum with span 1's and returns False at the first
            ' mismatch.
            If CType(clsBeamSpans(SpanKey), BeamSpanClass).iHookAddNum <> CType(clsBeamSpans(1), BeamSpanClass).iHookAddNum Then Return False
        Next
        Return True
    End Function
End Class
