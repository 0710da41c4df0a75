' Holds the beam-level data of BeamClass and edits its span table. That data is the span table,
' the beam-wide full-length steel strings and the display switches. Spans are stored in a
' Hashtable keyed by 1-based integer position. Every delete or insert shifts keys, rewrites
' iSpanID and iSpanIDs on each span and then updates iBeamSpans, so spans can be indexed
' 1..iBeamSpans afterwards. New spans are built by CopySpan from their left neighbour and take
' that neighbour's right support as their own left support. The Shared flags
' BeamSpanClass.blnAXBSpan and blnZXBSpan act as beam-wide state that decides which inserts and
' deletes are allowed.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Imports System.math
Imports BeamProject.Interaction
Imports System.Drawing.Color

Partial Public Class BeamClass
    Inherits ParentBeamClass

#Region "L-Beam"
    ''' <summary>
    ''' Keys are Integer positions 1..iBeamSpans and values are BeamSpanClass objects. The editing
    ''' methods look spans up by position, so the keys must stay contiguous, and a missing key reads
    ''' back as Nothing.
    ''' </summary>
    Public clsBeamSpans As New Hashtable '本梁所含各跨

    Public sBeamName As String = ""
    Public iBeamNum As Integer = 0

    Public BeamSpans As Integer = 0 'Integer  总跨数量，含墩柱数量

    '全梁面筋

    Public TTFullSteel As String = ""
    Public TBFullSteel As String = ""
    Public BTFullSteel As String = ""
    Public BBFullSteel As String = ""
    Public MTFullSteel As String = ""  '*** Mid Top Full Steel 6.28
    Public MBFullSteel As String = ""  '*** Mid Bot Full Steel 6.28

    Public LDiaoJin As String = "" ''左吊筋
    Public LCiLiangW As Integer = 0 '' 左次梁宽
    Public RDiaoJin As String = "" ''右吊筋
    Public RCiLiangW As Integer = 0 ''右次梁宽

    Public DrawScale As Single = 0
    Public clsBeamSteel As New cls_BeamSteel
    Public clsAppendSteel As New ArrayList
    ''' <summary>
    ''' Beam-level display switches, one per steel group or item; each one starts True.
    ''' </summary>
    Public ShowTTFullSteel As Boolean = True
    Public ShowTBFullSteel As Boolean = True
    Public ShowBTFullSteel As Boolean = True
    Public ShowBBFullSteel As Boolean = True
    Public ShowMTFullSteel As Boolean = True
    Public ShowMBFullSteel As Boolean = True
    Public ShowClsHook As Boolean = True
    Public ShowLTopSteel As Boolean = True
    Public ShowLBotSteel As Boolean = True
    Public ShowRTopSteel As Boolean = True
    Public ShowRBotSteel As Boolean = True
    Public ShowJiaLiSteel As Boolean = True
    Public ShowBotSteel As Boolean = True
    Public ShowBotAnchorSteel As Boolean = True
    Public ShowMYaoLaSteel As Boolean = True
    Public ShowCiLiang As Boolean = True
    Public ArrHookEqual As New ArrayList
    Public CurSelSpanNo As Integer = 0
#End Region

    ''' <summary>
    ''' Sums support widths and clear lengths from StartSpan through EndSpan. With blnStartL the
    ''' start span adds all four widths plus lSpanLength; otherwise it adds only its right support
    ''' (iRLWidth + iRRWidth). Each span strictly between adds its right support plus its length.
    ''' Example: span 1 with widths 200, 200, 250, 250 and length 6000, and span 2 with right widths
    ''' 250, 250 and length 5000, called as (1, True, 2, True), gives 6900 + 5500 = 12400.
    ''' </summary>
    Public Function GetSpanLength(ByVal StartSpan As Integer, ByVal blnStartL As Boolean, ByVal EndSpan As Integer, ByVal blnEndR As Boolean) As Long
        Dim clsSpan As BeamSpanClass
        Dim i As Integer
        Dim lLength As Long = 0
        clsSpan = CType(clsBeamSpans(StartSpan), BeamSpanClass)
        ' A missing key yields Nothing from the Hashtable, so an absent span adds nothing instead
        ' of throwing.
        If Not clsSpan Is Nothing And blnStartL Then
            lLength = clsSpan.iLLWidth + clsSpan.iLRWidth + clsSpan.iRLWidth + clsSpan.iRRWidth + clsSpan.lSpanLength
        Else
            If Not clsSpan Is Nothing Then lLength = clsSpan.iRLWidth + clsSpan.iRRWidth
        End If
        For i = StartSpan + 1 To EndSpan - 1
            clsSpan = CType(clsBeamSpans(i), BeamSpanClass)
            If Not clsSpan Is Nothing Then lLength = lLength + clsSpan.iRLWidth + clsSpan.iRRWidth + clsSpan.lSpanLength
        Next
        ' The end span counts only when blnEndR is set and it differs from StartSpan. Without it
        ' the total stops at the right support of EndSpan - 1, which the editing methods copy into
        ' the end span's left support.
        clsSpan = CType(clsBeamSpans(EndSpan), BeamSpanClass)
        If Not clsSpan Is Nothing And blnEndR And EndSpan > StartSpan Then lLength = lLength + clsSpan.iRLWidth + clsSpan.iRRWidth + clsSpan.lSpanLength
        Return lLength
    End Function

    ''' <summary>
    ''' Removes delnum spans starting at delstart, clamps the range at the last span, closes the key
    ''' gap and renumbers. It refuses a start outside 1..iBeamSpans, a one-span beam, or a count
    ''' that would remove every span; that last case also shows a warning box. Example: with 5
    ''' spans, DeleSpans(4, 3) clamps iDelEnd to 5 and delnum to 2, leaving 3 spans.
    ''' </summary>
    Public Function DeleSpans(ByVal delstart As Integer, ByVal delnum As Integer) As Boolean
        If delstart > iBeamSpans Or delstart <= 0 Or iBeamSpans <= 1 Then
            Return False
        Else
            If delnum >= iBeamSpans Then
                MsgBox("不能删除所有梁跨", MsgBoxStyle.Exclamation)
                Return False
            Else
                Dim iDelEnd As Integer = delstart + delnum - 1
                If iDelEnd >= iBeamSpans Then iDelEnd = iBeamSpans
                delnum = iDelEnd - delstart + 1
                ' The end-span flags follow what is removed. Cutting from the front with more than
                ' one span left drops the left flag, and cutting through the end drops the right
                ' flag.
                If delstart = 1 And iBeamSpans - delnum > 1 Then
                    BeamSpanClass.blnAXBSpan = False
                ElseIf delstart + delnum - 1 >= iBeamSpans And iBeamSpans - delnum > 1 Then
                    BeamSpanClass.blnZXBSpan = False
                ElseIf delstart = 1 And iBeamSpans - delnum = 1 And BeamSpanClass.blnZXBSpan Then
                    BeamSpanClass.blnAXBSpan = True
                    BeamSpanClass.blnZXBSpan = False
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRRWidth = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iLRWidth
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRLWidth = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iLLWidth
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sRTopSteel = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sLTopSteel
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sRBotSteel = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sLBotSteel
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lRTDuanDianLenght = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lLTDuanDianLenght
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lRBDuanDianLenght = CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lLBDuanDianLenght
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lLTDuanDianLenght = 0
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lLBDuanDianLenght = 0
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iLRWidth = 0
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iLLWidth = 0
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sLTopSteel = ""
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sLBotSteel = ""
                End If
                ' With one span left the right flag is cleared. The left flag is kept, so a single
                ' remaining span can still be the left end span.
                If iBeamSpans - delnum <= 1 Then BeamSpanClass.blnZXBSpan = False
                Dim i As Integer
                Dim clsSpan As BeamSpanClass
                ' Deleted keys are freed first so the shift below can Add into them, because
                ' Hashtable.Add throws on a key that already exists.
                For i = delstart To iDelEnd
                    clsBeamSpans.Remove(i)
                Next
                ' Each following span moves down by delnum in ascending order, so its new key was
                ' freed either by the deletion or by the previous move. Example: with 5 spans,
                ' deleting 2..3 moves span 4 to key 2 and span 5 to key 3.
                For i = iDelEnd + 1 To iBeamSpans
                    clsSpan = New BeamSpanClass
                    clsSpan = CType(clsBeamSpans(i), BeamSpanClass)
                    clsBeamSpans.Add(delstart + i - iDelEnd - 1, clsSpan)
                    clsBeamSpans.Remove(i)
                    clsSpan = Nothing
                Next
                ' The new total is computed from the old iBeamSpans here, because the count itself
                ' is reduced only at the end.
                For i = 1 To iBeamSpans - delnum
                    CType(clsBeamSpans(i), BeamSpanClass).iSpanID = i
                    CType(clsBeamSpans(i), BeamSpanClass).iSpanIDs = iBeamSpans - delnum
                Next
                ' After an interior deletion, the span now at delstart takes its left support
                ' widths and left end steel from its new left neighbour's right side. This keeps
                ' the shared support described the same way on both spans.
                If delstart > 1 And iDelEnd < iBeamSpans Then
                    CType(clsBeamSpans(delstart), BeamSpanClass).iLLWidth = CType(clsBeamSpans(delstart - 1), BeamSpanClass).iRLWidth
                    CType(clsBeamSpans(delstart), BeamSpanClass).iLRWidth = CType(clsBeamSpans(delstart - 1), BeamSpanClass).iRRWidth
                    CType(clsBeamSpans(delstart), BeamSpanClass).sLTopSteel = CType(clsBeamSpans(delstart - 1), BeamSpanClass).sRTopSteel
                    CType(clsBeamSpans(delstart), BeamSpanClass).sLBotSteel = CType(clsBeamSpans(delstart - 1), BeamSpanClass).sRBotSteel
                End If
                ' The count is reduced last because every index above relies on the old value.
                iBeamSpans = iBeamSpans - delnum
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Appends a right end span unless one already exists. Normally it inserts a copy after the
    ''' last span through AddSpans and marks it with iXBSectHeight 200. A beam that consists only of
    ''' a left end span cannot use AddSpans, which rejects addstart 1 while the left flag is set.
    ''' That case is built by hand instead. If AddSpans refuses, the result stays False and the flag
    ''' is not set.
    ''' </summary>
    Public Function AddRightXBSpan() As Boolean
        If BeamSpanClass.blnZXBSpan Then
            AddRightXBSpan = False
        Else
            If Not BeamSpanClass.blnAXBSpan Or iBeamSpans >= 2 Then
                If AddSpans(iBeamSpans, 1) Then
                    CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iXBSectHeight = 200
                    BeamSpanClass.blnZXBSpan = True
                    AddRightXBSpan = True
                End If
            Else
                Dim clsSpan As New BeamSpanClass
                ' The new span starts as a full copy of span 1; its sides are then rearranged so
                ' span 1's right support becomes the new span's left support, and the new span's
                ' right side is cleared.
                CopySpan(clsSpan, 1)
                ' The count is raised before the Add, so the new key and both iSpanIDs values use
                ' the new total; from a single span this is 2.
                iBeamSpans = iBeamSpans + 1
                clsBeamSpans.Add(iBeamSpans, clsSpan)
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iSpanID = iBeamSpans
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iSpanIDs = iBeamSpans
                CType(clsBeamSpans(1), BeamSpanClass).iSpanIDs = iBeamSpans
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iLLWidth = CType(clsBeamSpans(1), BeamSpanClass).iRLWidth
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iLRWidth = CType(clsBeamSpans(1), BeamSpanClass).iRRWidth
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRLWidth = 0
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iRRWidth = 0
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lLTDuanDianLenght = CType(clsBeamSpans(1), BeamSpanClass).lRTDuanDianLenght
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lLBDuanDianLenght = CType(clsBeamSpans(1), BeamSpanClass).lRBDuanDianLenght
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lRTDuanDianLenght = 0
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).lRBDuanDianLenght = 0
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sLTopSteel = CType(clsBeamSpans(1), BeamSpanClass).sRTopSteel
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sLBotSteel = CType(clsBeamSpans(1), BeamSpanClass).sRBotSteel
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sRTopSteel = ""
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).sRBotSteel = ""
                CType(clsBeamSpans(iBeamSpans), BeamSpanClass).iXBSectHeight = 200
                clsSpan = Nothing
                BeamSpanClass.blnZXBSpan = True
                AddRightXBSpan = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Marks the existing first span as the left end span. AddSpans(1, 1) first inserts a copy of
    ''' span 1 as span 2; span 1 then gets iXBSectHeight 200 and the Shared left flag. It returns
    ''' False with nothing changed when the flag is already set, and False when AddSpans refuses,
    ''' for example on a one-span beam that already has the right flag.
    ''' </summary>
    Public Function AddLeftXBSpan() As Boolean
        If BeamSpanClass.blnAXBSpan Then
            AddLeftXBSpan = False
        Else
            If AddSpans(1, 1) Then
                CType(clsBeamSpans(1), BeamSpanClass).iXBSectHeight = 200
                BeamSpanClass.blnAXBSpan = True
                AddLeftXBSpan = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Inserts addnum spans right after span 1 when the first span is the left end span, which is
    ''' the one case the two-argument overload refuses. Each copy is taken from the span before it,
    ''' so all copies descend from span 1. iXBSectHeight is reset to 0 so the copies do not inherit
    ''' the end-span height. Returns False when there is no left end span.
    ''' </summary>
    Public Function AddSpans(ByVal addnum As Integer) As Boolean
        Dim iStart As Integer = 1
        If Not BeamSpanClass.blnAXBSpan Then
            Return False
        Else
            Dim i As Integer
            Dim clsSpan As BeamSpanClass
            ' Spans from key 2 upward shift up by addnum, top down, so each target key is already
            ' free when Add uses it. Example: with 4 spans and addnum 2, the moves are 4→6, 3→5
            ' and 2→4, leaving keys 2 and 3 for the copies.
            For i = iBeamSpans To iStart + 1 Step -1
                clsSpan = New BeamSpanClass
                clsSpan = CType(clsBeamSpans(i), BeamSpanClass)
                clsSpan.iSpanID = i + addnum
                clsBeamSpans.Add(i + addnum, clsSpan)
                clsBeamSpans.Remove(i)
                clsSpan = Nothing
            Next
            For i = iStart + 1 To iStart + addnum
                clsSpan = New BeamSpanClass
                CopySpan(clsSpan, i - 1)
                clsSpan.iSpanID = i
                clsSpan.iSpanIDs = iBeamSpans + addnum
                clsSpan.iXBSectHeight = 0
                ' The new span's left support takes the predecessor's right support, and its own
                ' right support repeats the same widths.
                clsSpan.iLLWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRLWidth
                clsSpan.iLRWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRRWidth
                clsSpan.iRRWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRRWidth
                clsSpan.iRLWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRLWidth
                clsSpan.lSpanLength = CType(clsBeamSpans(i - 1), BeamSpanClass).lSpanLength
                clsSpan.sLTopSteel = CType(clsBeamSpans(i - 1), BeamSpanClass).sRTopSteel
                clsSpan.sLBotSteel = CType(clsBeamSpans(i - 1), BeamSpanClass).sRBotSteel
                clsBeamSpans.Add(i, clsSpan)
                clsSpan = Nothing
            Next
            ' This final pass overwrites the IDs set during the shift and those copied by
            ' CopySpan.
            For i = 1 To iBeamSpans + addnum
                CType(clsBeamSpans(i), BeamSpanClass).iSpanID = i
                CType(clsBeamSpans(i), BeamSpanClass).iSpanIDs = iBeamSpans + addnum
            Next
            iBeamSpans = iBeamSpans + addnum
            Return True
        End If
    End Function

    ''' <summary>
    ''' Inserts addnum copies after position addstart. And binds tighter than Or, so the guard
    ''' rejects three cases: a start outside 1..iBeamSpans, inserting after span 1 when it is the
    ''' left end span, and inserting after the last span when it is the right end span. Example:
    ''' with 3 spans, AddSpans(2, 1) moves span 3 to key 4 and puts a copy of span 2 at key 3.
    ''' </summary>
    Public Function AddSpans(ByVal addstart As Integer, ByVal addnum As Integer) As Boolean
        If addstart > iBeamSpans Or addstart <= 0 Or addstart = 1 And BeamSpanClass.blnAXBSpan Or addstart = iBeamSpans And BeamSpanClass.blnZXBSpan Then
            Return False
        Else
            Dim i As Integer
            Dim clsSpan As BeamSpanClass
            ' Top-down shift for the same reason as in the one-argument overload; the iSpanID set
            ' here is rewritten by the loop further down.
            For i = iBeamSpans To addstart + 1 Step -1
                clsSpan = New BeamSpanClass
                clsSpan = CType(clsBeamSpans(i), BeamSpanClass)
                clsSpan.iSpanID = i + addnum
                clsBeamSpans.Add(i + addnum, clsSpan)
                clsBeamSpans.Remove(i)
                clsSpan = Nothing
            Next
            For i = addstart + 1 To addstart + addnum
                clsSpan = New BeamSpanClass
                ' CopySpan brings over all of the neighbour's data, including iXBSectHeight, which
                ' this overload does not reset.
                CopySpan(clsSpan, i - 1)
                clsSpan.iSpanID = i
                clsSpan.iSpanIDs = iBeamSpans + addnum
                ' Left support and left end steel come from the neighbour's right side, so both
                ' spans describe the support between them with the same values.
                clsSpan.iLLWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRLWidth
                clsSpan.iLRWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRRWidth
                clsSpan.iRRWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRRWidth
                clsSpan.iRLWidth = CType(clsBeamSpans(i - 1), BeamSpanClass).iRLWidth
                clsSpan.sLTopSteel = CType(clsBeamSpans(i - 1), BeamSpanClass).sRTopSteel
                clsSpan.sLBotSteel = CType(clsBeamSpans(i - 1), BeamSpanClass).sRBotSteel
                clsBeamSpans.Add(i, clsSpan)
                clsSpan = Nothing
            Next
            ' Every span, shifted or not, gets its position as iSpanID and the new total as
            ' iSpanIDs.
            For i = 1 To iBeamSpans + addnum
                CType(clsBeamSpans(i), BeamSpanClass).iSpanID = i
                CType(clsBeamSpans(i), BeamSpanClass).iSpanIDs = iBeamSpans + addnum
            Next
            iBeamSpans = iBeamSpans + addnum
            Return True
        End If
    End Function

    ''' <summary>
    ''' Copies each listed property of span CPspanID into SPAN, creating SPAN when it is Nothing;
    ''' ByRef lets the caller see the new object. CPspanID must be an existing key, because a
    ''' missing span reads back as Nothing and the first property access then throws
    ''' NullReferenceException.
    ''' </summary>
    Private Sub CopySpan(ByRef SPAN As BeamSpanClass, ByVal CPspanID As Integer)
        If SPAN Is Nothing Then SPAN = New BeamSpanClass
        SPAN.lSpanHookJMLen = CType(clsBeamSpans(CPspanID), BeamSpanClass).lSpanHookJMLen
        SPAN.lSpanHookJMDis = CType(clsBeamSpans(CPspanID), BeamSpanClass).lSpanHookJMDis
        SPAN.lSpanHookDis = CType(clsBeamSpans(CPspanID), BeamSpanClass).lSpanHookDis
        SPAN.iDaJieLen = CType(clsBeamSpans(CPspanID), BeamSpanClass).iDaJieLen
        SPAN.lBotSteelDis = CType(clsBeamSpans(CPspanID), BeamSpanClass).lBotSteelDis
        SPAN.lSpanLength = CType(clsBeamSpans(CPspanID), BeamSpanClass).lSpanLength
        SPAN.iLLWidth = CType(clsBeamSpans(CPspanID), BeamSpanClass).iLLWidth
        SPAN.iLRWidth = CType(clsBeamSpans(CPspanID), BeamSpanClass).iLRWidth
        SPAN.iRLWidth = CType(clsBeamSpans(CPspanID), BeamSpanClass).iRLWidth
        SPAN.iRRWidth = CType(clsBeamSpans(CPspanID), BeamSpanClass).iRRWidth
        SPAN.iSectWidth = CType(clsBeamSpans(CPspanID), BeamSpanClass).iSectWidth
        SPAN.iSectHeight = CType(clsBeamSpans(CPspanID), BeamSpanClass).iSectHeight
        SPAN.iXBSectHeight = CType(clsBeamSpans(CPspanID), BeamSpanClass).iXBSectHeight
        SPAN.sLTopSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sLTopSteel
        SPAN.sLBotSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sLBotSteel
        SPAN.sRTopSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sRTopSteel
        SPAN.sRBotSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sRBotSteel
        SPAN.blnTtoRConnect = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnTtoRConnect
        SPAN.blnHookAllJM = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnHookAllJM
        SPAN.sJiaLiSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sJiaLiSteel
        SPAN.sBotSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sBotSteel
        SPAN.sBotAnchorSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sBotAnchorSteel
        SPAN.sMYaoLaSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sMYaoLaSteel
        SPAN.blnShowLTopSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowLTopSteel
        SPAN.blnShowLBotSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowLBotSteel
        SPAN.blnShowRTopSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowRTopSteel
        SPAN.blnShowRBotSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowRBotSteel
        SPAN.blnShowJiaLiSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowJiaLiSteel
        SPAN.blnShowBotSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowBotSteel
        SPAN.blnShowBotAnchorSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowBotAnchorSteel
        SPAN.blnShowMYaoLaSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowMYaoLaSteel
        SPAN.sTTFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sTTFullSteel
        SPAN.sTBFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sTBFullSteel
        SPAN.sBTFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sBTFullSteel
        SPAN.sBBFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sBBFullSteel
        SPAN.sMTFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sMTFullSteel
        SPAN.sMBFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).sMBFullSteel
        SPAN.blnShowTTFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowTTFullSteel
        SPAN.blnShowTBFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowTBFullSteel
        SPAN.blnShowBTFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowBTFullSteel
        SPAN.blnShowBBFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowBBFullSteel
        SPAN.blnShowMTFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowMTFullSteel
        SPAN.blnShowMBFullSteel = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowMBFullSteel
        SPAN.lLTDuanDianLenght = CType(clsBeamSpans(CPspanID), BeamSpanClass).lLTDuanDianLenght
        SPAN.lRTDuanDianLenght = CType(clsBeamSpans(CPspanID), BeamSpanClass).lRTDuanDianLenght
        SPAN.lLBDuanDianLenght = CType(clsBeamSpans(CPspanID), BeamSpanClass).lLBDuanDianLenght
        SPAN.lRBDuanDianLenght = CType(clsBeamSpans(CPspanID), BeamSpanClass).lRBDuanDianLenght
        ' iSpanID and iSpanIDs are copied as well; every caller overwrites them once the copy has
        ' its position.
        SPAN.iSpanID = CType(clsBeamSpans(CPspanID), BeamSpanClass).iSpanID
        SPAN.iSpanIDs = CType(clsBeamSpans(CPspanID), BeamSpanClass).iSpanIDs
        Dim clsSteel As SteelClass
        Dim i As Integer
        Dim oKey As Object
        Dim sValue As String
        ' Each hook is copied into a new SteelClass instance instead of sharing the source object.
        ' The copies are appended to whatever SPAN.clsHook already holds.
        For i = 0 To CType(clsBeamSpans(CPspanID), BeamSpanClass).clsHook.Count - 1
            clsSteel = New SteelClass
            CType(CType(clsBeamSpans(CPspanID), BeamSpanClass).clsHook(i), SteelClass).CopySteelData(clsSteel)
            SPAN.clsHook.Add(clsSteel)
            clsSteel = Nothing
        Next
        SPAN.blnShowClsHook = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnShowClsHook
        SPAN.lDrawSpanH = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawSpanH
        SPAN.lDrawSpanW = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawSpanW
        SPAN.lDrawZZH = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawZZH
        SPAN.lDrawLLZZW = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawLLZZW
        SPAN.lDrawLRZZW = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawLRZZW
        SPAN.lDrawRLZZW = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawRLZZW
        SPAN.lDrawRRZZW = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawRRZZW
        SPAN.lDrawXBH = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawXBH
        SPAN.lDrawXBW = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawXBW
        SPAN.lDrawSteelDis = CType(clsBeamSpans(CPspanID), BeamSpanClass).lDrawSteelDis
        SPAN.DrawScale = CType(clsBeamSpans(CPspanID), BeamSpanClass).DrawScale
        SPAN.blnDrawDefault = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnDrawDefault
        SPAN.corSteelColor = CType(clsBeamSpans(CPspanID), BeamSpanClass).corSteelColor
        SPAN.corBeamLineColor = CType(clsBeamSpans(CPspanID), BeamSpanClass).corBeamLineColor
        SPAN.corLineColor = CType(clsBeamSpans(CPspanID), BeamSpanClass).corLineColor
        SPAN.corTxtColor = CType(clsBeamSpans(CPspanID), BeamSpanClass).corTxtColor
        SPAN.FontSize = CType(clsBeamSpans(CPspanID), BeamSpanClass).FontSize
        SPAN.iLineW = CType(clsBeamSpans(CPspanID), BeamSpanClass).iLineW
        SPAN.iBeamLineW = CType(clsBeamSpans(CPspanID), BeamSpanClass).iBeamLineW
        SPAN.iSteelLineW = CType(clsBeamSpans(CPspanID), BeamSpanClass).iSteelLineW
        SPAN.sHookLibName = CType(clsBeamSpans(CPspanID), BeamSpanClass).sHookLibName
        SPAN.iHookAddNum = CType(clsBeamSpans(CPspanID), BeamSpanClass).iHookAddNum
        SPAN.blnHookAvg = CType(clsBeamSpans(CPspanID), BeamSpanClass).blnHookAvg
        SPAN.iLCiLiangW = CType(clsBeamSpans(CPspanID), BeamSpanClass).iLCiLiangW
        SPAN.iRCiLiangW = CType(clsBeamSpans(CPspanID), BeamSpanClass).iRCiLiangW
        SPAN.sRDiaoJin = CType(clsBeamSpans(CPspanID), BeamSpanClass).sRDiaoJin
        SPAN.sLDiaoJin = CType(clsBeamSpans(CPspanID), BeamSpanClass).sLDiaoJin
        ' Keys are reused as they are, and each value is converted with CStr before being added.
        For Each oKey In CType(clsBeamSpans(CPspanID), BeamSpanClass).arrDyData.Keys
            sValue = CStr(CType(clsBeamSpans(CPspanID), BeamSpanClass).arrDyData(oKey))
            SPAN.arrDyData.Add(oKey, sValue)
        Next
    End Sub

    ''' <summary>
    ''' Turns the text sDaJie into a length, trimmed and compared without case. A plain number is
    ''' returned as is. "LAE" and "LA" return CountAnchorLengLae or CountAnchorLengLa for Grade, Dia
    ''' and byeComHunNiTuNo, and "D" returns Dia. A numeric factor before "*D", "*LAE" or "*LA"
    ''' multiplies that value. Any other text, or any exception, gives 0.
    ''' </summary>
    Private Function GetDaJieLen(ByVal sDaJie As String, ByVal Grade As Integer, ByVal Dia As Single) As Integer
        Dim iPosD, iPosLAE, iPosLA As Integer
        Try
            sDaJie = sDaJie.Trim.ToUpper
            If IsNumeric(sDaJie.Trim) Then
                ' CInt rounds to the nearest integer with ties going to even, so "12.5" gives 12.
                Return CInt(Val(sDaJie))
            End If
            If sDaJie = "LAE" Then
                Return CountAnchorLengLae(CStr(Grade), Dia, byeComHunNiTuNo)
            End If
            If sDaJie = "LA" Then
                Return CountAnchorLengLa(CStr(Grade), Dia, byeComHunNiTuNo)
            End If
            If sDaJie = "D" Then
                Return CInt(Dia)
            End If
            ' Val reads only the leading number, so Val("35*D") is 35. With Dia 20, " 35*d "
            ' becomes "35*D" and returns 700. A "*D" form whose factor is not numeric falls
            ' through to 0 without trying the other forms.
            iPosD = InStr(sDaJie, "*D", CompareMethod.Text)
            If iPosD > 0 Then
                If IsNumeric(Mid(sDaJie, 1, iPosD - 1)) Then
                    Return CInt(Val(sDaJie) * Dia)
                End If
            Else
                ' "*LAE" is tested before "*LA" because "*LA" also matches inside "*LAE". With Dia
                ' 20 and a LAE length of 700, "1.5*LAE" gives 1050.
                iPosLAE = InStr(sDaJie, "*LAE", CompareMethod.Text)
                If iPosLAE > 0 Then
                    If IsNumeric(Mid(sDaJie, 1, iPosLAE - 1)) Then
                        Return CInt(Val(sDaJie) * CountAnchorLengLae(CStr(Grade), Dia, byeComHunNiTuNo))
                    End If
                Else
                    iPosLA = InStr(sDaJie, "*LA", CompareMethod.Text)
                    If iPosLA > 0 Then
                        If IsNumeric(Mid(sDaJie, 1, iPosLA - 1)) Then
                            Return CInt(Val(sDaJie) * CountAnchorLengLa(CStr(Grade), Dia, byeComHunNiTuNo))
                        End If
                    End If
                End If
            End If
            GetDaJieLen = 0
        Catch ex As Exception
            GetDaJieLen = 0
        End Try
    End Function

    Public Sub New()
        ' Runs after the field initializers and clears the six beam-wide full-length steel strings
        ' again.
        FullSteelInit()

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Function Name:FullSteelInit
    '' Function Description:初始化全梁面筋
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub FullSteelInit()


        ' Only the beam-level strings are reset; the per-span values such as sTTFullSteel on each
        ' BeamSpanClass are left as they are.
        TTFullSteel = ""
        TBFullSteel = ""
        BTFullSteel = ""
        BBFullSteel = ""
        MTFullSteel = "" '*** 6.28
        MBFullSteel = "" '*** 6.28
    End Sub
    ''根据设定计算钢筋根数
    Public Function CountGJNum(ByVal iBound As Integer, ByVal iDis As Integer) As Integer
        ' iCountGsFs picks how the Double quotient iBound / iDis is rounded. Mode 0 assigns it
        ' straight to the Integer result, so VB rounds half to even: 1050/100 = 10.5 gives 10,
        ' while 1150/100 gives 12. Mode 1 rounds up and mode 2 rounds down. An iDis of 0 throws in
        ' every mode, because the infinite or NaN quotient cannot convert to Integer.
        If iCountGsFs = 0 Then '取整
            CountGJNum = iBound / iDis
        ElseIf iCountGsFs = 1 Then '取上整
            CountGJNum = Math.Ceiling(iBound / iDis)
        ElseIf iCountGsFs = 2 Then '取下整
            CountGJNum = Math.Floor(iBound / iDis)
        Else '根号
            ' Any other mode rounds up and adds one bar when iDis divides iBound exactly. So
            ' 1000/100 gives 11, and 1050/100 also gives 11 through the ceiling alone.
            CountGJNum = Math.Ceiling(iBound / iDis)
            Dim iYu As Single = iBound Mod iDis
            If iYu = 0 Then CountGJNum = CountGJNum + 1
        End If


    End Function
End Class
