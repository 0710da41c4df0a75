' Works out segment lengths for a beam's full-length bottom and top bars and for appended bars,
' writing them into each bar's lLs under "L1", "L2" and "L3" together with a sSteelCode. Each
' Count…FullSteel method asks GetSteelTypeNum for the entries of one bar group and parses each
' entry with GetSteelGsDjZj. It then picks a layout from the flags blnAXBSpan and blnZXBSpan read
' through BeamSpanClass and from the support widths of the first and last span in clsBeamSpans,
' and appends one SteelClass per entry to clsBeamSteel. CountAppendSteel checks an
' AppendSteelClass's span range and hands it to a handler chosen by its sSteelCode, which fills
' its lLs in place.
Option Explicit On

Imports System.Math
Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic

Partial Public Class BeamClass
    Inherits ParentBeamClass


    ''' <summary>
    ''' Builds one bottom bar named "梁底筋" per entry of the BTFullSteel group; nothing is added when
    ''' GetSteelTypeNum returns False, and an entry that fails to parse is skipped. The three
    ''' cantilever tests below cover each combination of blnAXBSpan and blnZXBSpan exactly once, so
    ''' every bar gets one layout: code "2001", with L1 as the run and L2 and L3 as sComWanGouLeng
    ''' lengths from GetDaJieLen.
    ''' </summary>
    Public Sub CountBTFullSteel()
        Dim objSteel As SteelClass
        Dim iNum As Integer
        Dim iSngDiameter As Integer = 0
        Dim iGrade As Integer = 0
        Dim iSteelGs As Integer = 0
        Dim iSteelDj As Integer = 0
        Dim iSteelZj As Integer = 0
        Dim L1, L2, L3 As Long
        Dim strSteelGsDjZj As String
        Dim SteelDjArray As ArrayList
        Dim strSteelGs As String '0,1,2,3,4,5
        Dim strSteelDj As String '12,14,16,18,20,22,25,28,32,36,40,50
        Dim strSteelZj As String '8,10,12,14,16,18,20,22,25,28,32,36,40,50

        iSngDiameter = 0
        iGrade = 0
        iSteelGs = 0
        iSteelDj = 0
        iSteelZj = 0

        L1 = 0
        L2 = 0
        L3 = 0
        SteelDjArray = New ArrayList
        strSteelGsDjZj = ""
        strSteelGs = ""
        strSteelDj = ""
        strSteelZj = ""

        objSteel = New SteelClass

        If GetSteelTypeNum(BTFullSteel, SteelDjArray) Then
            For Each strSteelGsDjZj In SteelDjArray
                If GetSteelGsDjZj(strSteelGsDjZj, iSteelGs, iSteelDj, iSngDiameter) Then
                    ' iSteelDj is stored as iGrade and iSteelGs as iNum, and iSngDiameter feeds
                    ' both sngDiameter and every GetDaJieLen call below.
                    objSteel.iGrade = iSteelDj
                    objSteel.iNum = iSteelGs
                    objSteel.sngDiameter = iSngDiameter
                    objSteel.sSteelName = "梁底筋"
                    objSteel.iSteelType = 1
                    ' Only the flags passed to GetSpanLength differ between the cases: both
                    ' cantilevers pass False, False; neither passes True, True; and a single
                    ' cantilever passes False on its own side and True on the other. L1 then loses
                    ' byeComBaoHuCengDeep and byeComSteelDis twice each, so a 9000 span result
                    ' with values 25 and 10 gives 9000 - 50 - 20 = 8930.
                    If BeamSpanClass.blnAXBSpan And BeamSpanClass.blnZXBSpan Then
                        '两端有悬臂梁                    '满通长筋 梁底筋 1 跨内段
                        L1 = GetSpanLength(1, False, BeamSpans, False) - 2 * byeComBaoHuCengDeep - 2 * byeComSteelDis
                        L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                        L3 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                        objSteel.lLs("L1") = L1
                        objSteel.lLs("L2") = L2
                        objSteel.lLs("L3") = L3
                        objSteel.sSteelCode = "2001"
                    End If
                    If BeamSpanClass.blnAXBSpan = False And BeamSpanClass.blnZXBSpan = False Then
                        '两端无悬臂梁                    '满通长筋 梁底筋 1 跨内段
                        L1 = GetSpanLength(1, True, BeamSpans, True) - 2 * byeComBaoHuCengDeep - 2 * byeComSteelDis
                        L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                        L3 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                        objSteel.lLs("L1") = L1
                        objSteel.lLs("L2") = L2
                        objSteel.lLs("L3") = L3
                        objSteel.sSteelCode = "2001"
                    End If
                    If BeamSpanClass.blnAXBSpan Xor BeamSpanClass.blnZXBSpan Then
                        '满通长筋 梁底筋 1 跨内段
                        If BeamSpanClass.blnAXBSpan Then
                            L1 = GetSpanLength(1, False, BeamSpans, True) - 2 * byeComBaoHuCengDeep - 2 * byeComSteelDis
                            L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            L3 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            objSteel.lLs("L1") = L1
                            objSteel.lLs("L2") = L2
                            objSteel.lLs("L3") = L3
                            objSteel.sSteelCode = "2001"
                        End If
                        If BeamSpanClass.blnZXBSpan Then
                            L1 = GetSpanLength(1, True, BeamSpans, False) - 2 * byeComBaoHuCengDeep - 2 * byeComSteelDis
                            L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            L3 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            objSteel.lLs("L1") = L1
                            objSteel.lLs("L2") = L2
                            objSteel.lLs("L3") = L3
                            objSteel.sSteelCode = "2001"
                        End If
                    End If
                    ' A new SteelClass is started after each Add, so the next entry's fields are
                    ' not written onto the bar already placed in clsBeamSteel.
                    clsBeamSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New SteelClass
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds one top bar named "梁顶筋" per entry of the TBFullSteel group. Each end is finished by
    ''' comparing L4, the "Lae" length, with L5, the first span's two left widths, and with L6, the
    ''' last span's two right widths. An end whose support width exceeds L4 gets no separate segment
    ''' and is trimmed back from L1 instead, which is why some branches store only L1, or only L1
    ''' and L2.
    ''' </summary>
    Public Sub CountTBFullSteel()
        Dim objSteel As SteelClass
        Dim iNum As Integer
        Dim iSngDiameter As Integer = 0
        Dim iGrade As Integer = 0
        Dim iSteelGs As Integer = 0
        Dim iSteelDj As Integer = 0
        Dim iSteelZj As Integer = 0
        Dim L1, L2, L3, L4, L5, L6 As Long
        Dim strSteelGsDjZj As String
        Dim SteelDjArray As ArrayList
        Dim strSteelGs As String '0,1,2,3,4,5
        Dim strSteelDj As String '12,14,16,18,20,22,25,28,32,36,40,50
        Dim strSteelZj As String '8,10,12,14,16,18,20,22,25,28,32,36,40,50

        iSngDiameter = 0
        iGrade = 0
        iSteelGs = 0
        iSteelDj = 0
        iSteelZj = 0
        L1 = 0
        L2 = 0
        L3 = 0
        SteelDjArray = New ArrayList
        strSteelGsDjZj = ""
        strSteelGs = ""
        strSteelDj = ""
        strSteelZj = ""

        objSteel = New SteelClass

        If GetSteelTypeNum(TBFullSteel, SteelDjArray) Then
            For Each strSteelGsDjZj In SteelDjArray
                If GetSteelGsDjZj(strSteelGsDjZj, iSteelGs, iSteelDj, iSngDiameter) Then
                    objSteel.iGrade = iSteelDj
                    objSteel.iNum = iSteelGs
                    objSteel.sngDiameter = iSngDiameter
                    objSteel.sSteelName = "梁顶筋"
                    objSteel.iSteelType = 1
                    ' L4 is recomputed per entry because it depends on that entry's grade and
                    ' diameter. L5 and L6 read clsBeamSpans(1) and clsBeamSpans(BeamSpans), so
                    ' both indexes must be present.
                    L4 = GetDaJieLen("Lae", iSteelDj, iSngDiameter)
                    L5 = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth
                    L6 = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth
                    ' With both cantilevers, L1 is the GetSpanLength result extended by the first
                    ' span's lRBDuanDianLenght and the last span's lLBDuanDianLenght, coded "0001"
                    ' with no end segments; L4 to L6 play no part here.
                    If BeamSpanClass.blnAXBSpan And BeamSpanClass.blnZXBSpan Then
                        '满通长筋 梁顶筋 1 跨内段+1跨 悬臂长度 + n跨悬臂段长度
                        L1 = GetSpanLength(1, False, BeamSpans, False)
                        L1 = L1 + CType(clsBeamSpans(1), BeamSpanClass).lRBDuanDianLenght
                        L1 = L1 + CType(clsBeamSpans(BeamSpans), BeamSpanClass).lLBDuanDianLenght
                        objSteel.lLs("L1") = L1
                        objSteel.sSteelCode = "0001"
                    End If
                    If BeamSpanClass.blnAXBSpan = False And BeamSpanClass.blnZXBSpan = False Then
                        ' Without cantilevers, the four branches split on L4 against L5 and L6 and
                        ' together cover every case. When L4 reaches both widths, both hooks are
                        ' kept, each raised to at least L4 minus its support width plus
                        ' byeComBaoHuCengDeep; L4 = 800, L5 = 500 and 25 give L2 a floor of 800 -
                        ' 475 = 325.
                        If L4 >= L5 And L4 >= L6 Then
                            '无悬臂梁
                            '第一跨左支座筋长+第一跨上部钢筋长+最后一跨上部钢筋长+右支座短跨长+1.2La

                            '满通长筋 梁顶筋 1 跨内段
                            L1 = GetSpanLength(1, True, BeamSpans, True) - 2 * byeComBaoHuCengDeep - 2 * byeComSteelDis
                            L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            L3 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            If L2 < L4 - (L5 - byeComBaoHuCengDeep) Then L2 = L4 - (L5 - byeComBaoHuCengDeep)
                            If L3 < L4 - (L6 - byeComBaoHuCengDeep) Then L3 = L4 - (L6 - byeComBaoHuCengDeep)
                            objSteel.lLs("L1") = L1
                            objSteel.lLs("L2") = L2
                            objSteel.lLs("L3") = L3
                            objSteel.sSteelCode = "2001.2"
                        ElseIf L4 < L5 And L4 >= L6 Then
                            '用于有支座 Lae>左宽 右宽-保护层-钢筋直径
                            '右支座筋长+上滑动长度+最后一跨上部钢筋长
                            L1 = GetSpanLength(1, True, BeamSpans, True) - byeComBaoHuCengDeep - byeComSteelDis
                            L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            ' Only the right end keeps a hook here, so L2 is floored against L6
                            ' and the bar is coded "1003.3".
                            If L2 < L4 - (L6 - byeComBaoHuCengDeep) Then L2 = L4 - (L6 - byeComBaoHuCengDeep)
                            ' L1 keeps one end's deductions and is shortened at the left instead:
                            ' by L5 - L4 when L4 reaches half of L5 plus five diameters, otherwise
                            ' by that threshold itself. With L5 = 1000 and diameter 20 the
                            ' threshold is 600, so L4 = 700 shortens L1 by 300, while L4 = 500
                            ' shortens it by 600. The mixed arithmetic gives a Double, which is
                            ' rounded when stored back in the Long L1.
                            If L4 >= 0.5 * L5 + 5 * iSngDiameter Then
                                L1 = L1 - (L5 - L4)
                            Else
                                L1 = L1 - (0.5 * L5 + 5 * iSngDiameter)
                            End If
                            objSteel.lLs("L1") = L1
                            objSteel.lLs("L2") = L2
                            objSteel.sSteelCode = "1003.3"
                        ElseIf L4 >= L5 And L4 < L6 Then
                            '用于有支座 Lae>左宽+上滑动长度
                            '第一跨左支座筋长+上部滑动段
                            L1 = GetSpanLength(1, True, BeamSpans, True) - byeComBaoHuCengDeep - byeComSteelDis
                            L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                            ' This mirrors the branch above: the only hook, L2, is floored against
                            ' L5, L1 is shortened at the right using L6 with the same threshold
                            ' rule, and the code is "1003.2".
                            If L2 < L4 - (L5 - byeComBaoHuCengDeep) Then L2 = L4 - (L5 - byeComBaoHuCengDeep)
                            If L4 >= 0.5 * L6 + 5 * iSngDiameter Then
                                L1 = L1 - (L6 - L4)
                            Else
                                L1 = L1 - (0.5 * L6 + 5 * iSngDiameter)
                            End If
                            objSteel.lLs("L1") = L1
                            objSteel.lLs("L2") = L2
                            objSteel.sSteelCode = "1003.2"
                        ElseIf L4 < L5 And L4 < L6 Then
                            '满通长筋 梁顶筋 1 跨内段 
                            L1 = GetSpanLength(1, True, BeamSpans, True)
                            ' Both supports exceed L4, so no end segment is stored. L1 starts from
                            ' the untrimmed GetSpanLength result, is shortened at each end by the
                            ' threshold rule, and is coded "0001".
                            If L4 >= 0.5 * L5 + 5 * iSngDiameter Then
                                L1 = L1 - (L5 - L4)
                            Else
                                L1 = L1 - (0.5 * L5 + 5 * iSngDiameter)
                            End If
                            If L4 >= 0.5 * L6 + 5 * iSngDiameter Then
                                L1 = L1 - (L6 - L4)
                            Else
                                L1 = L1 - (0.5 * L6 + 5 * iSngDiameter)
                            End If
                            objSteel.lLs("L1") = L1
                            objSteel.sSteelCode = "0001"
                        End If
                    End If
                    If BeamSpanClass.blnAXBSpan Xor BeamSpanClass.blnZXBSpan Then
                        '满通长筋 梁顶筋 1 跨内段
                        If BeamSpanClass.blnAXBSpan Then
                            ' With only blnAXBSpan set and the right end within L4, L1 loses
                            ' byeComBaoHuCengDeep once and gains the first span's
                            ' lRBDuanDianLenght, and the right hook L2 is floored against L6,
                            ' coded "1003.3". Otherwise the right end is folded into L1 with the
                            ' threshold rule and the code is "0001".
                            If L4 >= L6 Then
                                L1 = GetSpanLength(1, False, BeamSpans, True) - byeComBaoHuCengDeep
                                L1 = L1 + CType(clsBeamSpans(1), BeamSpanClass).lRBDuanDianLenght
                                L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                                If L2 < L4 - (L6 - byeComBaoHuCengDeep) Then L2 = L4 - (L6 - byeComBaoHuCengDeep)
                                objSteel.lLs("L1") = L1
                                objSteel.lLs("L2") = L2
                                objSteel.sSteelCode = "1003.3"
                            Else
                                L1 = GetSpanLength(1, False, BeamSpans, True)
                                L1 = L1 + CType(clsBeamSpans(1), BeamSpanClass).lRBDuanDianLenght
                                If L4 >= 0.5 * L6 + 5 * iSngDiameter Then
                                    L1 = L1 - (L6 - L4)
                                Else
                                    L1 = L1 - (0.5 * L6 + 5 * iSngDiameter)
                                End If
                                objSteel.lLs("L1") = L1
                                objSteel.sSteelCode = "0001"
                            End If
                        End If

                        If BeamSpanClass.blnZXBSpan Then
                            ' Mirror for blnZXBSpan: the last span's lLBDuanDianLenght extends L1,
                            ' the left end is judged against L5, and the codes are "1003.2" or
                            ' "0001".
                            If L4 >= L5 Then
                                L1 = GetSpanLength(1, True, BeamSpans, False) - byeComBaoHuCengDeep
                                L1 = L1 + CType(clsBeamSpans(BeamSpans), BeamSpanClass).lLBDuanDianLenght
                                L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                                If L2 < L4 - (L5 - byeComBaoHuCengDeep) Then L2 = L4 - (L5 - byeComBaoHuCengDeep)
                                objSteel.lLs("L1") = L1
                                objSteel.lLs("L2") = L2
                                objSteel.sSteelCode = "1003.2"
                            Else
                                L1 = GetSpanLength(1, True, BeamSpans, False)
                                L1 = L1 + CType(clsBeamSpans(BeamSpans), BeamSpanClass).lLBDuanDianLenght
                                If L4 >= 0.5 * L5 + 5 * iSngDiameter Then
                                    L1 = L1 - (L5 - L4)
                                Else
                                    L1 = L1 - (0.5 * L5 + 5 * iSngDiameter)
                                End If
                                objSteel.lLs("L1") = L1
                                objSteel.sSteelCode = "0001"
                            End If
                        End If
                    End If

                    clsBeamSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New SteelClass
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds one top bar per entry of the TTFullSteel group. It first gives each end a signed
    ''' value, L2 for the left and L3 for the right, then picks the layout from their signs. A
    ''' positive value is an end segment to keep; a negative one is an amount taken off L1, which
    ''' starts as the full GetSpanLength(1, True, BeamSpans, True) result.
    ''' </summary>
    Public Sub CountTTFullsteel()
        Dim objSteel As SteelClass
        Dim iNum As Integer
        Dim iSngDiameter As Integer = 0
        Dim iGrade As Integer = 0
        Dim iSteelGs As Integer = 0
        Dim iSteelDj As Integer = 0
        Dim iSteelZj As Integer = 0
        Dim L1, L2, L3, L4, L5, L6 As Long
        Dim strSteelGsDjZj As String
        Dim SteelDjArray As ArrayList
        Dim strSteelGs As String '0,1,2,3,4,5
        Dim strSteelDj As String '12,14,16,18,20,22,25,28,32,36,40,50
        Dim strSteelZj As String '8,10,12,14,16,18,20,22,25,28,32,36,40,50

        iSngDiameter = 0
        iGrade = 0
        iSteelGs = 0
        iSteelDj = 0
        iSteelZj = 0

        L1 = 0
        L2 = 0
        L3 = 0
        SteelDjArray = New ArrayList
        strSteelGsDjZj = ""
        strSteelGs = ""
        strSteelDj = ""
        strSteelZj = ""

        objSteel = New SteelClass
        If GetSteelTypeNum(TTFullSteel, SteelDjArray) Then
            For Each strSteelGsDjZj In SteelDjArray
                If GetSteelGsDjZj(strSteelGsDjZj, iSteelGs, iSteelDj, iSngDiameter) Then
                    objSteel.iGrade = iSteelDj
                    objSteel.iNum = iSteelGs
                    objSteel.sngDiameter = iSngDiameter
                    objSteel.sSteelName = "梁顶筋"
                    objSteel.iSteelType = 1
                    L4 = GetDaJieLen("Lae", iSteelDj, iSngDiameter)
                    L5 = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth
                    L6 = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(BeamSpans), BeamSpanClass).iRRWidth

                    L1 = GetSpanLength(1, True, BeamSpans, True)
                    ' With a left cantilever, the left end is the first span's iXBSectHeight less
                    ' byeComBaoHuCengDeep twice. Otherwise, when sClass trimmed equals "框支梁", it
                    ' is the first span's iSectHeight plus the "Lae" length less
                    ' byeComBaoHuCengDeep once.
                    If BeamSpanClass.blnAXBSpan Then
                        L2 = CType(clsBeamSpans(1), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep
                    Else
                        If sClass.Trim = "框支梁" Then
                            L2 = CType(clsBeamSpans(1), BeamSpanClass).iSectHeight + GetDaJieLen("Lae", iSteelDj, iSngDiameter) - byeComBaoHuCengDeep
                        Else
                            '第一跨左支座筋长
                            If L4 >= L5 Then
                                ' When L4 reaches the support width, the left end is a positive
                                ' hook length floored the same way as in CountTBFullSteel.
                                L2 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                                If L2 < L4 - (L5 - byeComBaoHuCengDeep) Then L2 = L4 - (L5 - byeComBaoHuCengDeep)
                            Else
                                ' Below the support width the value is negative: L4 - L5 once L4
                                ' reaches half of L5 plus five diameters, otherwise -(L5 - (0.5 *
                                ' L5 + 5 * diameter)). With L5 = 1000 and diameter 20, L4 = 700
                                ' gives -300 and L4 = 500 gives -400, so the take-off is capped at
                                ' half of L5 less five diameters.
                                If L4 >= 0.5 * L5 + 5 * iSngDiameter Then '第一跨左支座筋长
                                    L2 = L4 - L5
                                Else
                                    L2 = -((L5 - (0.5 * L5 + 5 * iSngDiameter)))
                                End If
                            End If

                        End If
                    End If
                    ' The right end follows the same rules, using blnZXBSpan, the last span's
                    ' iXBSectHeight or iSectHeight, and L6.
                    If BeamSpanClass.blnZXBSpan Then
                        L3 = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep
                    Else
                        If sClass.Trim = "框支梁" Then
                            L3 = CType(clsBeamSpans(BeamSpans), BeamSpanClass).iSectHeight + GetDaJieLen("Lae", iSteelDj, iSngDiameter) - byeComBaoHuCengDeep
                        Else
                            '右支座筋长
                            If L4 >= L6 Then
                                L3 = GetDaJieLen(sComWanGouLeng, iSteelDj, iSngDiameter)
                                If L3 < L4 - (L6 - byeComBaoHuCengDeep) Then L3 = L4 - (L6 - byeComBaoHuCengDeep)
                            Else
                                If L4 >= 0.5 * L6 + 5 * iSngDiameter Then
                                    L3 = L4 - L6
                                Else
                                    L3 = -((L6 - (0.5 * L6 + 5 * iSngDiameter)))
                                End If
                            End If

                        End If
                    End If

                    ' With both ends positive, L1 loses byeComBaoHuCengDeep at each end. The code
                    ' records whether the left and right segments are equal, the left is shorter,
                    ' or the left is longer.
                    If L2 > 0 And L3 > 0 Then
                        objSteel.lLs("L1") = L1 - 2 * byeComBaoHuCengDeep
                        objSteel.lLs("L2") = L2
                        objSteel.lLs("L3") = L3

                        If L2 = L3 Then objSteel.sSteelCode = "2001.2"
                        If L2 < L3 Then objSteel.sSteelCode = "2002.2"
                        If L2 > L3 Then objSteel.sSteelCode = "2002.3"
                    ElseIf L2 < 0 And L3 > 0 Then
                        ' With the left end negative, its take-off and one byeComBaoHuCengDeep
                        ' come off L1, and the right segment goes under "L2", so the "L2" key does
                        ' not always hold the left end. For example, L1 = 10000, L2 = -300 and 25
                        ' give 9675.
                        objSteel.lLs("L1") = L1 + L2 - byeComBaoHuCengDeep
                        objSteel.lLs("L2") = L3
                        objSteel.sSteelCode = "1003.3"
                    ElseIf L2 > 0 And L3 < 0 Then
                        ' Mirror case: the right take-off shortens L1 and the left segment keeps
                        ' the "L2" key.
                        objSteel.lLs("L1") = L1 + L3 - byeComBaoHuCengDeep
                        objSteel.lLs("L2") = L2
                        objSteel.sSteelCode = "1003.2"
                    ElseIf L2 < 0 And L3 < 0 Then
                        ' With both ends negative, both take-offs and a single byeComBaoHuCengDeep
                        ' come off L1, and no end segment is stored.
                        objSteel.lLs("L1") = L1 + L2 + L3 - byeComBaoHuCengDeep
                        objSteel.sSteelCode = "0001"
                    End If

                    clsBeamSteel.Add(objSteel)
                    objSteel = Nothing
                    objSteel = New SteelClass
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Returns at once for Nothing, or when iStartSpanID is below 1 or iEndSpanID is above
    ''' iBeamSpans; only those two bounds are checked. It then dispatches on sSteelCode, with
    ''' several codes sharing one handler. A code not listed, including "2001" and "2002.3" produced
    ''' above, leaves the object unchanged.
    ''' </summary>
    Public Function CountAppendSteel(ByRef clsAppSteel As AppendSteelClass)
        '计算附加钢筋信息
        If clsAppSteel Is Nothing Then Exit Function
        If clsAppSteel.iStartSpanID < 1 Or clsAppSteel.iEndSpanID > iBeamSpans Then Exit Function

        Select Case clsAppSteel.sSteelCode
            Case "0001" '全通长筋
                Count0001AppSteel(clsAppSteel)
            Case "2002" '上通长筋加右支座筋
                Count2002AppSteel(clsAppSteel)
            Case "2002.2" '上通长筋加右支座筋
                Count2002AppSteel(clsAppSteel)
            Case "1003" '右支座筋
                Count1003AppSteel(clsAppSteel)
            Case "1003.2" '右支座筋
                Count1003AppSteel(clsAppSteel)
            Case "1003.1" '上部钢筋，支座插入长度计入跨内段长度
                Count10031AppSteel(clsAppSteel)
            Case "1003.3" '上部钢筋，支座插入长度计入跨内段长度
                Count10031AppSteel(clsAppSteel)
            Case "4002" '侧面钢筋，支座插入长度计入支座段钢筋
                Count4002AppSteel(clsAppSteel)
            Case "5002" '吊筋
                Count5002AppSteel(clsAppSteel)
            Case "5002.1" '吊筋
                Count50021AppSteel(clsAppSteel)
            Case "8006" '箍筋
                Count8006AppSteel(clsAppSteel)
            Case "2023.3"
                Count20233AppSteel(clsAppSteel)
            Case "2023.2"
                Count20232AppSteel(clsAppSteel)
            Case "4001.2"
                Count40012AppSteel(clsAppSteel)
        End Select
    End Function

    ''' <summary>
    ''' Stores a single length, L1 = L0 + Ls + L2, where L0 is the start piece, Ls the run and L2
    ''' the end piece. Given the range check in CountAppendSteel, the two tests at each end are
    ''' complementary, so L0 and L2 are always assigned.
    ''' </summary>
    Private Sub Count0001AppSteel(ByRef clsAppSteel As AppendSteelClass)
        Dim L0, Ls, L1 As Long
        ' A bar starting at span 1 with blnStartSpan set takes the first span's two left widths
        ' less byeComBaoHuCengDeep. Every other start uses the sComInsertLen length from
        ' GetDaJieLen.
        If clsAppSteel.iStartSpanID = 1 And clsAppSteel.blnStartSpan Then
            L0 = CType(clsBeamSpans(1), BeamSpanClass).iLLWidth + CType(clsBeamSpans(1), BeamSpanClass).iLRWidth - byeComBaoHuCengDeep
        End If
        If (clsAppSteel.iStartSpanID = 1 And clsAppSteel.blnStartSpan = False) Or clsAppSteel.iStartSpanID > 1 Then
            L0 = GetDaJieLen(sComInsertLen, clsAppSteel.iGrade, clsAppSteel.sngDiameter)
        End If

        Dim L2 As Long
        ' The end piece uses the same choice, with the last span's two right widths or the
        ' sComInsertLen length.
        If clsAppSteel.iEndSpanID = iBeamSpans And clsAppSteel.blnEndSpan Then
            L2 = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep
        End If
        If (clsAppSteel.iEndSpanID = iBeamSpans And clsAppSteel.blnEndSpan = False) Or clsAppSteel.iEndSpanID < iBeamSpans Then
            L2 = GetDaJieLen(sComInsertLen, clsAppSteel.iGrade, clsAppSteel.sngDiameter)
        End If

        ' Within one span the run is that span's lSpanLength alone, whatever blnStartSpan and
        ' blnEndSpan hold.
        If clsAppSteel.iStartSpanID = clsAppSteel.iEndSpanID Then
            Ls = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength

        End If
        ' Across spans the run starts from GetSpanLength over the whole range. A start or end span
        ' whose flag is False is removed completely, length and all four widths, while a flagged
        ' one loses only its outer widths. A 20000 result with a 6000 start span and four 250
        ' widths becomes 13000 when blnStartSpan is False, or 19500 when it is True.
        If clsAppSteel.iStartSpanID <> clsAppSteel.iEndSpanID Then
            Ls = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)

            If clsAppSteel.blnStartSpan = False Then
                Ls = Ls - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRLWidth)
            Else
                Ls = Ls - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth)
            End If

            If clsAppSteel.blnEndSpan = False Then
                Ls = Ls - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth)
            Else
                Ls = Ls - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth)
            End If
        End If
        clsAppSteel.lLs("L1") = L0 + Ls + L2
    End Sub

    ''' <summary>
    ''' Stores the run Ls under "L1", the start piece L0 under "L2" and the end piece under "L3".
    ''' Unlike Count0001AppSteel, the pieces are kept separate rather than summed.
    ''' </summary>
    Private Sub Count2002AppSteel(ByRef clsAppSteel As AppendSteelClass)
        Dim L0, Ls, L1 As Long
        Dim L2, L3 As Long

        ' Within one span the run is the span length plus all four widths, less
        ' byeComBaoHuCengDeep at each end; 6000 + 4 * 250 - 2 * 25 = 6950.
        If clsAppSteel.iStartSpanID = clsAppSteel.iEndSpanID Then
            Ls = CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iRLWidth
            Ls = Ls - (2 * byeComBaoHuCengDeep)
        End If
        If clsAppSteel.iStartSpanID <> clsAppSteel.iEndSpanID Then
            Ls = GetSpanLength(clsAppSteel.iStartSpanID, True, clsAppSteel.iEndSpanID, True)

            ' Across spans each end loses byeComBaoHuCengDeep. An unflagged start span also loses
            ' its length and left widths, and an unflagged end span its length and right widths,
            ' so the start span's right widths and the end span's left widths stay in the run.
            If clsAppSteel.blnStartSpan = False Then
                Ls = Ls - (CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLLWidth + CType(clsBeamSpans(clsAppSteel.iStartSpanID), BeamSpanClass).iLRWidth)
                Ls = Ls - byeComBaoHuCengDeep
            Else
                Ls = Ls - byeComBaoHuCengDeep
            End If

            If clsAppSteel.blnEndSpan = False Then
                Ls = Ls - (CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).lSpanLength + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRRWidth + CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iRLWidth)
                Ls = Ls - byeComBaoHuCengDeep
            Else
                Ls = Ls - byeComBaoHuCengDeep
            End If
        End If

        If clsAppSteel.iStartSpanID = 1 And clsAppSteel.blnStartSpan Then
            ' A flagged start at span 1 uses the first span's iXBSectHeight less
            ' byeComBaoHuCengDeep twice when that height is positive, else the sComWanGouLeng
            ' length. IIf evaluates both branches, so GetDaJieLen is called either way.
            L0 = IIf(CType(clsBeamSpans(1), BeamSpanClass).iXBSectHeight > 0, CType(clsBeamSpans(1), BeamSpanClass).iXBSectHeight - (2 * byeComBaoHuCengDeep), GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter)) '计算左端加
        Else
            L0 = GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter)  '其它情况只加
        End If

        ' The end piece follows the same rule at the last span; any other end takes the
        ' sComWanGouLeng length.
        If clsAppSteel.iEndSpanID = iBeamSpans And clsAppSteel.blnEndSpan Then
            L2 = IIf(CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight > 0, CType(clsBeamSpans(clsAppSteel.iEndSpanID), BeamSpanClass).iXBSectHeight - (2 * byeComBaoHuCengDeep), GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter)) '计算右端加
        Else
            L2 = GetDaJieLen(sComWanGouLeng, clsAppSteel.iGrade, clsAppSteel.sngDiameter)  '其它情况只加
        End If

        clsAppSteel.lLs("L1") = Ls
        clsAppSteel.lLs("L2") = L0
        clsAppSteel.lLs("L3") = L2
    End Sub

End Class
