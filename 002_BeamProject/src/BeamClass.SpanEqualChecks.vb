' Reports whether per-span data of the beam is uniform across its spans. Each function walks the
' keys of clsBeamSpans, casts each entry to BeamSpanClass and returns False at the first span that
' differs. Most functions compare against span 1 or against the first value seen; a few compare
' two fields inside the same span. The shared flags BeamSpanClass.blnAXBSpan and blnZXBSpan, with
' BeamSpans as the last key, decide whether the first or last span sits out a check.
' ArrListGetHookEqual alone has side effects: it rewrites every hook's blnComp flag and replaces
' ArrHookEqual.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Public Class BeamClass
	Inherits ParentBeamClass
	
''' <summary>
''' Every span must hold sDyName in arrDyData with exactly sDyData as its value. A span lacking the
''' key fails at once rather than being skipped. With no spans the loop never runs and the result is
''' True.
''' </summary>
Public Function blnHookDyDataEqual(ByVal sDyName As String, ByVal sDyData As String) As Boolean
    '墩柱的数据是否相同跨相同，用于判断数据是否支持每跨输入墩柱数据
    Dim objSpan As BeamSpanClass
    Dim ColSpan As Object
    Dim sDyData1 As String

    For Each ColSpan In clsBeamSpans.Keys
        objSpan = clsBeamSpans(ColSpan)
        If objSpan.arrDyData.Contains(sDyName) Then
            sDyData1 = objSpan.arrDyData.Item(sDyName)
            If sDyData1 <> sDyData Then
                Return False
            End If
        Else
            Return False
        End If
    Next ColSpan
    Return True
End Function

Public Function blnBRDuanDianLenEqual() As Boolean
    '右端部断点长度是否相同，跨向的中墩左端或右端相同，跨不相同
    Dim i As Object
    ' -1 means no reference yet. The first span not excluded sets the reference, and each later
    ' one must match it. If every span is excluded, the result is True.
    Dim llBRDLen As Long = -1
    For Each i In clsBeamSpans.Keys
        ' Span 1 is skipped when blnAXBSpan is set, and the last span (key equal to BeamSpans)
        ' when blnZXBSpan is set; the empty Then branch is the skip. VB's And and Or evaluate both
        ' sides, so CInt(i) runs for every key and each key must convert to Integer. Example:
        ' three spans with only blnZXBSpan set compare spans 1 and 2.
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            If llBRDLen = -1 Then llBRDLen = CType(clsBeamSpans.Item(i), BeamSpanClass).lRBDuanDianLenght
            If llBRDLen <> CType(clsBeamSpans.Item(i), BeamSpanClass).lRBDuanDianLenght Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnTRDuanDianLenEqual() As Boolean
    '右端部断点长度是否相同，跨向的中墩左端或右端相同，跨不相同
    Dim i As Object
    Dim llTRDLen As Long = -1
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Same walk as blnBRDuanDianLenEqual, but over lRTDuanDianLenght.
            If llTRDLen = -1 Then llTRDLen = CType(clsBeamSpans.Item(i), BeamSpanClass).lRTDuanDianLenght
            If llTRDLen <> CType(clsBeamSpans.Item(i), BeamSpanClass).lRTDuanDianLenght Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnTLDuanDianLenEqual() As Boolean
    '左端部断点长度是否相同，跨向的中墩左端或右端相同，跨不相同
    Dim i As Object
    Dim llTRDLen As Long = -1
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Same walk again, over lLTDuanDianLenght.
            If llTRDLen = -1 Then llTRDLen = CType(clsBeamSpans.Item(i), BeamSpanClass).lLTDuanDianLenght
            If llTRDLen <> CType(clsBeamSpans.Item(i), BeamSpanClass).lLTDuanDianLenght Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnBotSteelDisEqual() As Boolean
    '跨底筋距边距离是否相同
    Dim i As Object
    Dim lBotSteelDis As Long = -1
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Same first-value-as-reference pattern, over lBotSteelDis.
            If lBotSteelDis = -1 Then lBotSteelDis = CType(clsBeamSpans.Item(i), BeamSpanClass).lBotSteelDis
            If lBotSteelDis <> CType(clsBeamSpans.Item(i), BeamSpanClass).lBotSteelDis Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnGuJinJMLenEqual() As Boolean
    Dim i As Object
    Dim lHookJMLen As Long = -1
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Same pattern over lSpanHookJMLen.
            If lHookJMLen = -1 Then lHookJMLen = CType(clsBeamSpans.Item(i), BeamSpanClass).lSpanHookJMLen
            If lHookJMLen <> CType(clsBeamSpans.Item(i), BeamSpanClass).lSpanHookJMLen Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnMYaoLaSteelEqual() As Boolean
    Dim i As Object
    ' "+++" is the no-reference-yet marker for string fields, playing the role -1 plays in the
    ' numeric checks.
    Dim sMYaolaSteel As String = "+++"
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            If sMYaolaSteel = "+++" Then sMYaolaSteel = CType(clsBeamSpans.Item(i), BeamSpanClass).sMYaoLaSteel
            If sMYaolaSteel <> CType(clsBeamSpans.Item(i), BeamSpanClass).sMYaoLaSteel Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnBotSteelEqual() As Boolean
    Dim i As Object
    Dim sSteel As String = "+++"
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Same pattern over sBotSteel.
            If sSteel = "+++" Then sSteel = CType(clsBeamSpans.Item(i), BeamSpanClass).sBotSteel
            If sSteel <> CType(clsBeamSpans.Item(i), BeamSpanClass).sBotSteel Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnJiaLiSteelEqual() As Boolean
    Dim i As Object
    Dim sSteel As String = "+++"
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Same pattern over sJiaLiSteel.
            If sSteel = "+++" Then sSteel = CType(clsBeamSpans.Item(i), BeamSpanClass).sJiaLiSteel
            If sSteel <> CType(clsBeamSpans.Item(i), BeamSpanClass).sJiaLiSteel Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

''' <summary>
''' The result lists each hook of span 1 for which every span, span 1 included, still has an
''' unclaimed hook that blnCompSteelEqual accepts. The list is also stored in ArrHookEqual.
''' </summary>
Public Function ArrListGetHookEqual() As System.Collections.ArrayList
    'Return ArrayList(BeamClass, SteelClass) 把跨1的弯钩配筋都放进去，其它跨与始端相同的弯钩，把第二个参数置为true
    Dim AList As New System.Collections.ArrayList
    Dim TempList As System.Collections.ArrayList
    Dim blnHasEqual As Boolean
    Dim iCount As Integer
    Dim clsHook1 As New SteelClass
    TempList = New System.Collections.ArrayList

    Try
        '所有的钩筋都标记为不为始端的钩筋，用于处理已被选的钩筋配筋，当跨1每一个弯钩筋都找到与配筋来
        '相同的弯钩后，将它标为是始端钩筋，然后把标记为相同的钩筋放进列表中
        For Each SpanKey As Object In clsBeamSpans.Keys
            For Each Hook As SteelClass In CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).clsHook
                Hook.blnComp = False '默认所有的钩筋
            Next Hook
        Next SpanKey

        ' clsHook is indexed from 0, so iCount runs from 1 to Count and reads Item(iCount - 1).
        For iCount = 1 To CType(clsBeamSpans.Item(1), BeamSpanClass).clsHook.Count
            clsHook1 = CType(CType(clsBeamSpans.Item(1), BeamSpanClass).clsHook.Item(iCount - 1), SteelClass)
            'call the function to find the equal Hook configuration
            For Each SpanKey As Object In clsBeamSpans.Keys
                ' The flag is reset per span. Because of the Exit For below, it is still True
                ' after the loop only if every span found a match.
                blnHasEqual = False
                For Each clsHook2 As SteelClass In CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).clsHook
                    'find the equal Hook
                    If clsHook1.blnCompSteelEqual(clsHook2) And (clsHook2.blnComp = False) Then
                        blnHasEqual = True
                        TempList.Add(clsHook2)
                        Exit For
                    End If
                Next clsHook2
                If Not blnHasEqual Then Exit For '如果有一个跨找不到弯钩筋，则退出
            Next SpanKey

            ' Claims are committed only after every span matched. On a partial match TempList is
            ' discarded and those hooks stay free for later span-1 hooks.
            If blnHasEqual Then
                AList.Add(clsHook1)

                For Each MatchedHook As SteelClass In TempList
                    MatchedHook.blnComp = True '都比较过了，已比较完的同一跨的钩筋不参与下一个跨的弯钩筋相同判断
                Next MatchedHook
            End If
            TempList.Clear()
        Next iCount
        ' Clear empties the old list object before the field is repointed, so any other holder of
        ' the previous ArrHookEqual sees it emptied.
        ArrHookEqual.Clear()
        ArrHookEqual = AList
        ArrListGetHookEqual = AList
    Catch ex As Exception
        ' On any exception the function returns Nothing and ArrHookEqual keeps its previous list,
        ' but blnComp flags already changed stay changed.
        ArrListGetHookEqual = Nothing
    End Try
End Function

''' <summary>
''' The hook diameter and grade of every span are checked against span 1. Any exception yields False
''' rather than reaching the caller.
''' </summary>
Public Function blnHookTypeEqual() As Boolean
    'return if the two beam is same type
    Dim clsHook1 As New SteelClass
    Dim clsHook2 As New SteelClass

    Try
        For Each SpanKey As Object In clsBeamSpans.Keys
            If (CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).sngHookDiameter <> CType(clsBeamSpans.Item(1), BeamSpanClass).sngHookDiameter) Or (CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).iHookGrade <> CType(clsBeamSpans.Item(1), BeamSpanClass).iHookGrade) Then Return False
        Next SpanKey
        Return True
    Catch ex As Exception
        Return False
    End Try
End Function

''' <summary>
''' Both lSpanHookDis and lSpanHookJMDis must match span 1 for every span. Unlike blnHookTypeEqual
''' there is no Try here, so an exception reaches the caller.
''' </summary>
Public Function blnHookDisEqual() As Boolean
    Dim SpanKey As Object

    For Each SpanKey In clsBeamSpans.Keys
        If (CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).lSpanHookDis <> CType(clsBeamSpans.Item(1), BeamSpanClass).lSpanHookDis) Or (CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).lSpanHookJMDis <> CType(clsBeamSpans.Item(1), BeamSpanClass).lSpanHookJMDis) Then Return False
    Next SpanKey
    Return True
End Function

Public Function blnSpanRZZWEqual() As Boolean
    '每跨右侧直锥高是否相同，边跨左端或中跨右端相同，边跨右端不相同
    Dim i As Object
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' This compares two fields within one span, iLRWidth against iRRWidth, rather than
            ' spans with each other. Any span not excluded where they differ fails the check.
            If CType(clsBeamSpans.Item(i), BeamSpanClass).iLRWidth <> _
                CType(clsBeamSpans.Item(i), BeamSpanClass).iRRWidth Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnSpanLZZWEqual() As Boolean
    '每跨左侧直锥高是否相同，边跨左端或中跨右端相同，边跨右端不相同
    Dim i As Object
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Within each span not excluded, iLLWidth must equal iRLWidth.
            If CType(clsBeamSpans.Item(i), BeamSpanClass).iLLWidth <> _
                CType(clsBeamSpans.Item(i), BeamSpanClass).iRLWidth Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnTopFuSteelEqual() As Boolean
    Dim i As Object
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Within each span not excluded, the right and left top steel strings must be
            ' identical.
            If CType(clsBeamSpans.Item(i), BeamSpanClass).sRTopSteel <> _
                CType(clsBeamSpans.Item(i), BeamSpanClass).sLTopSteel Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnBotFuSteelEqual() As Boolean
    '边跨左端或中跨右端相同，边跨右端不相同
    Dim i As Object
    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And CInt(i) = 1) Or (BeamSpanClass.blnZXBSpan And CInt(i) = BeamSpans) Then
        Else
            ' Within each span not excluded, sRBotSteel must equal sLBotSteel.
            If CType(clsBeamSpans.Item(i), BeamSpanClass).sRBotSteel <> _
                CType(clsBeamSpans.Item(i), BeamSpanClass).sLBotSteel Then
                Return False
            End If
        End If
    Next i
    Return True
End Function

Public Function blnSpanSectHEqual() As Boolean
    Dim SpanKey As Object
    For Each SpanKey In clsBeamSpans.Keys
        ' No span is excluded here: every span's iSectHeight, span 1 included, must equal span
        ' 1's.
        If (CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).iSectHeight <> _
            CType(clsBeamSpans.Item(1), BeamSpanClass).iSectHeight) Then
            Return False
        End If
    Next SpanKey
    Return True
End Function

Public Function blnSpanSectWEqual() As Boolean
    Dim SpanKey As Object
    For Each SpanKey In clsBeamSpans.Keys
        ' Same comparison against span 1, over iSectWidth.
        If (CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).iSectWidth <> _
            CType(clsBeamSpans.Item(1), BeamSpanClass).iSectWidth) Then
            Return False
        End If
    Next SpanKey
    Return True
End Function

Public Function blnSpanLengEqual() As Boolean
    Dim SpanKey As Object
    For Each SpanKey In clsBeamSpans.Keys
        ' Same comparison against span 1, over lSpanLength.
        If (CType(clsBeamSpans.Item(SpanKey), BeamSpanClass).lSpanLength <> _
            CType(clsBeamSpans.Item(1), BeamSpanClass).lSpanLength) Then
            Return False
        End If
    Next SpanKey
    Return True
End Function

Public Function blnSpanLCiLiangWEqual() As Boolean
    'Caption：每端每跨每侧是否均是一种承重角钢，边跨左端或中跨右端不参加比较，中跨左端参加选择
    '边跨与中跨分别出现一种前提下选择了开窗标记，右面不用再选，否则，当右面没有出现承重时把右面中跨与中跨相同
    Dim i As Object
    Dim iCalT As Integer = -1

    For Each i In clsBeamSpans.Keys
        ' When blnAXBSpan is set, span 1 goes through the same comparison as a middle span, so
        ' that flag changes nothing here. Only the last span is skipped, and only under
        ' blnZXBSpan. The i = 1 comparison on an Object key is late-bound, which Option Strict Off
        ' allows.
        If BeamSpanClass.blnAXBSpan And i = 1 Then
            If iCalT = -1 Then iCalT = CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW
            If iCalT <> CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW Then Return False
        ElseIf BeamSpanClass.blnZXBSpan And i = BeamSpans Then
        Else
            If iCalT = -1 Then iCalT = CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW
            If CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW <> iCalT Then Return False
        End If
    Next i
    Return True
End Function

Public Function blnSpanLDiaoJinEqual() As Boolean
    Dim i As Object
    ' "-1" as text is the no-reference marker. Both end spans can be skipped here, as in the other
    ' two-ended checks.
    Dim sCalT As String = "-1"

    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And i = 1) Or (BeamSpanClass.blnZXBSpan And i = BeamSpans) Then
        Else
            If sCalT = "-1" Then sCalT = CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin
            If CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin <> sCalT Then Return False
        End If
    Next i
    Return True
End Function

Public Function blnSpanRCiLiangWEqual() As Boolean
    'Caption：每端每跨每侧是否均是一种承重角钢，边跨左端或中跨右端不参加比较，中跨左端参加选择
    '边跨与中跨分别出现一种前提下选择了开窗标记，右面不用再选，否则，当右面没有出现承重时把右面中跨与中跨相同
    Dim i As Object
    Dim iCalT As Integer = -1

    For Each i In clsBeamSpans.Keys
        ' This mirrors blnSpanLCiLiangWEqual. Span 1 is skipped under blnAXBSpan, while the last
        ' span is compared like any other even under blnZXBSpan.
        If (BeamSpanClass.blnAXBSpan And i = 1) Then
        ElseIf (BeamSpanClass.blnZXBSpan And i = BeamSpans) Then

            If iCalT = -1 Then iCalT = CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW
            If CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW <> iCalT Then Return False
        Else
            If iCalT = -1 Then iCalT = CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW
            If CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW <> iCalT Then Return False
        End If
    Next i
    Return True
End Function

Public Function blnSpanRDiaoJinEqual() As Boolean
    Dim i As Object
    Dim sCalT As String = "-1"

    For Each i In clsBeamSpans.Keys
        If (BeamSpanClass.blnAXBSpan And i = 1) Or (BeamSpanClass.blnZXBSpan And i = BeamSpans) Then
        Else
            ' Same two-ended skip and text marker as blnSpanLDiaoJinEqual, over sRDiaoJin.
            If sCalT = "-1" Then sCalT = CType(clsBeamSpans.Item(i), BeamSpanClass).sRDiaoJin
            If CType(clsBeamSpans.Item(i), BeamSpanClass).sRDiaoJin <> sCalT Then Return False
        End If
    Next i
    Return True
End Function


End Class
