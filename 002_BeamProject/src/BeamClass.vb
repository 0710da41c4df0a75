' Exposes beam-wide display switches, the drawing scale, the span count, and per-side auxiliary
' widths and DiaoJin strings, each of which is passed on to the BeamSpanClass items held in
' clsBeamSpans. Most setters keep the value in a beam-level field, then loop over the collection's
' keys, cast each item to BeamSpanClass and assign the same value, so spans never need updating
' one by one. The side-width and DiaoJin properties work differently: their getters scan the spans
' and report one common value, or a neutral value when spans disagree. Their setters write to
' every span when CurSelSpanNo is 0, or to the selected span only. The span at key 1 when
' BeamSpanClass.blnAXBSpan is set, and the span at key BeamSpans when blnZXBSpan is set, get
' special handling, with widths zeroed or DiaoJin strings cleared on those ends.
Option Strict Off
Option Explicit On 
Imports System.Math

Partial Public Class BeamClass
	Inherits ParentBeamClass
	
	'梁的通长钢筋面积
	'梁的腰筋面积
	'梁的顶面底筋面积
	'梁的底面底筋面积
	'梁在中支座处的顶面钢筋
	'梁在中支座处的底面钢筋
	'梁跨左侧吊筋

    Private DrawDefault As Boolean '绘制图象与数据信息

	'是否显示
	
	Public Property blnShowCiLiang() As Boolean
		Get
			Return ShowCiLiang
		End Get
		Set(ByVal value As Boolean)
			' The beam-level flag is written first and then copied onto every span, so the getter
			' and all spans agree after each assignment; the same store-then-broadcast pattern
			' repeats in the show properties below.
			ShowCiLiang = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
				CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowDiaoJin = ShowCiLiang
			Next i
		End Set
	End Property
	
	Public Property blnShowClsHook() As Boolean
		Get
			Return ShowClsHook
		End Get
		Set(ByVal value As Boolean)
			ShowClsHook = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
				CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowClsHook = ShowClsHook
			Next i
		End Set
	End Property
	
	Public Property blnHookAvg() As Boolean
		Get
			
			' No beam-level field backs this flag; the getter reads the span stored under key 1,
			' so the collection must already hold that key before it is read.
			Return CType(clsBeamSpans.Item(1), BeamSpanClass).blnHookAvg
		End Get
		Set(ByVal value As Boolean)
			
			' Setting only broadcasts to the spans; the value read back afterwards comes from span
			' 1.
			Dim i As Object
			For Each i In clsBeamSpans.Keys
				CType(clsBeamSpans.Item(i), BeamSpanClass).blnHookAvg = value
			Next i
		End Set
	End Property
	
	Public Property blnShowMYaoLaSteel() As Boolean
		Get
			Return ShowMYaoLaSteel
		End Get
		Set(ByVal value As Boolean)
			ShowMYaoLaSteel = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowMYaoLaSteel = ShowMYaoLaSteel
			Next i
		End Set
	End Property
	
	Public Property blnShowBotAnchorSteel() As Boolean
		Get
			Return ShowBotAnchorSteel
		End Get
		Set(ByVal value As Boolean)
			ShowBotAnchorSteel = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowBotAnchorSteel = ShowBotAnchorSteel
			Next i
		End Set
	End Property
	
	Public Property blnShowBotSteel() As Boolean
		Get
			Return ShowBotSteel
		End Get
		Set(ByVal value As Boolean)
			ShowBotSteel = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowBotSteel = ShowBotSteel
			Next i
		End Set
	End Property
	
	Public Property blnShowJiaLiSteel() As Boolean
		Get
			Return ShowJiaLiSteel
		End Get
		Set(ByVal value As Boolean)
			ShowJiaLiSteel = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowJiaLiSteel = ShowJiaLiSteel
			Next i
		End Set
	End Property
	
	Public Property blnShowRBotSteel() As Boolean
		Get
			Return ShowRBotSteel
		End Get
		Set(ByVal value As Boolean)
			ShowRBotSteel = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowRBotSteel = ShowRBotSteel
			Next i
		End Set
	End Property
	
	Public Property blnShowRTopSteel() As Boolean
		Get
			Return ShowRTopSteel
		End Get
		Set(ByVal value As Boolean)
			ShowRTopSteel = value
			Dim i As Object
			For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowRTopSteel = ShowRTopSteel
			Next i
		End Set
	End Property
	
    Public Property blnShowLBotSteel() As Boolean
        Get
            Return ShowLBotSteel
        End Get
        Set(ByVal value As Boolean)
            ShowLBotSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowLBotSteel = ShowLBotSteel
            Next i
        End Set
    End Property

    Public Property blnShowLTopSteel() As Boolean
        Get
            Return ShowLTopSteel
        End Get
        Set(ByVal value As Boolean)
            ShowLTopSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowLTopSteel = ShowLTopSteel
            Next i
        End Set
    End Property

    '是否显示
    Public Property blnShowMBFullSteel() As Boolean
        Get
            Return ShowMBFullSteel
        End Get
        Set(ByVal value As Boolean)
            ShowMBFullSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowMBFullSteel = ShowMBFullSteel
            Next i
        End Set
    End Property

    '是否显示
    Public Property blnShowMTFullSteel() As Boolean
        Get
            Return ShowMTFullSteel
        End Get
        Set(ByVal value As Boolean)
            ShowMTFullSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowMTFullSteel = ShowMTFullSteel
            Next i
        End Set
    End Property

    '是否显示
    Public Property blnShowBBFullSteel() As Boolean
        Get
            Return ShowBBFullSteel
        End Get
        Set(ByVal value As Boolean)
            ShowBBFullSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowBBFullSteel = ShowBBFullSteel
            Next i
        End Set
    End Property

    '是否显示
    Public Property blnShowBTFullSteel() As Boolean
        Get
            Return ShowBTFullSteel
        End Get
        Set(ByVal value As Boolean)
            ShowBTFullSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowBTFullSteel = ShowBTFullSteel
            Next i
        End Set
    End Property


    '是否显示
    Public Property blnShowTBFullSteel() As Boolean
        Get
            Return ShowTBFullSteel
        End Get
        Set(ByVal value As Boolean)
            ShowTBFullSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowTBFullSteel = ShowTBFullSteel
            Next i
        End Set
    End Property


    '是否显示
    Public Property blnShowTTFullSteel() As Boolean
        Get
            Return ShowTTFullSteel
        End Get
        Set(ByVal value As Boolean)
            ShowTTFullSteel = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnShowTTFullSteel = ShowTTFullSteel
            Next i
        End Set
    End Property

    '是否使用原始绘制（也不绘制梁两端处理与梁的配筋信息）
    Public Property blnDrawDefault() As Boolean
        Get
            Return DrawDefault
        End Get
        Set(ByVal value As Boolean)
            DrawDefault = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).blnDrawDefault = DrawDefault
            Next i
        End Set
    End Property

    '绘制时候的比例(按照CCAD的绘制比例)
    Public Property sngDrawScale() As Single
        Get
            ' Spans work in a tenth of the external scale: setting 100 stores 10 here and hands 10
            ' to each span, and reading multiplies back to 100.
            Return DrawScale * 10
        End Get
        Set(ByVal value As Single)
            ' A negative scale is ignored entirely, leaving both the stored scale and the spans
            ' unchanged; zero is accepted.
            If value >= 0 Then
                DrawScale = value / 10
                Dim i As Object
                For Each i In clsBeamSpans.Keys
                    CType(clsBeamSpans.Item(i), BeamSpanClass).sngDrawScale = DrawScale
                Next i
            End If
        End Set
    End Property

    Public Property iBeamSpans() As Integer
        Get
            Return BeamSpans
        End Get
        Set(ByVal value As Integer)
            ' Every span receives the total span count through iSpanIDs, not its own key.
            BeamSpans = value
            Dim i As Object
            For Each i In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(i), BeamSpanClass).iSpanIDs = BeamSpans
            Next i
        End Set
    End Property

    '梁跨左侧的辅助长度并保证所有的值一直.
    '辅助长度可能不一致,即不确定
    Public Property iLCiLiangW() As Integer
        Get
            Dim i As Object
            ' -1 marks that no span has been sampled yet. Assigning to the property name inside
            ' the getter sets the return value and does not call the setter; if no span is
            ' sampled, the result is 0.
            Dim tmpValue As Integer = -1
            For Each i In clsBeamSpans.Keys
                ' i is an Object key compared late-bound under Option Strict Off. The first span
                ' and ordinary spans are sampled the same way; only the last span, when blnZXBSpan
                ' is set, is left out, because the setter forces its left width to 0.
                If i = 1 And BeamSpanClass.blnAXBSpan Then
                    If tmpValue = -1 Then
                        tmpValue = CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW
                        iLCiLiangW = tmpValue
                    End If
                    ' Any mismatch makes the result 0, and later spans cannot restore it: widths
                    ' 200, 150, 200 give 0, while 200, 200 give 200.
                    If CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW <> tmpValue Then iLCiLiangW = 0

                ElseIf i = BeamSpans And BeamSpanClass.blnZXBSpan Then
                Else
                    If tmpValue = -1 Then
                        tmpValue = CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW
                        iLCiLiangW = tmpValue
                    End If
                    If CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW <> tmpValue Then iLCiLiangW = 0

                End If
            Next i
        End Get
        Set(ByVal value As Integer)
            ' LCiLiangW keeps the last value asked for, even when some spans receive 0 instead.
            LCiLiangW = value
            Dim i As Object
            
            ' A CurSelSpanNo of 0 applies the change to every span; any other number targets only
            ' that span key, which must exist in clsBeamSpans.
            If CurSelSpanNo = 0 Then
                For Each i In clsBeamSpans.Keys
                    If i = 1 And BeamSpanClass.blnAXBSpan Then
                        CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW = LCiLiangW
                        ' On the first span with blnAXBSpan, the width is taken but the left
                        ' DiaoJin is cleared, so the two left-side properties never both carry a
                        ' value there.
                        CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin = ""
                    ElseIf i = BeamSpans And BeamSpanClass.blnZXBSpan Then
                        ' The last span with blnZXBSpan gets 0 and an empty DiaoJin, whatever
                        ' value was passed. Because of the ElseIf order, a single-span beam with
                        ' both flags set takes the first branch instead.
                        CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW = 0
                        CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin = ""
                    Else
                        CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW = LCiLiangW
                    End If
                Next i
            Else
                ' The same three cases as the loop, applied to the selected span alone, with key 1
                ' tested before the last key.
                If CurSelSpanNo = 1 And BeamSpanClass.blnAXBSpan Then
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iLCiLiangW = LCiLiangW
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sLDiaoJin = ""
                ElseIf CurSelSpanNo = BeamSpans And BeamSpanClass.blnZXBSpan Then
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iLCiLiangW = 0
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sLDiaoJin = ""
                Else
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iLCiLiangW = LCiLiangW
                End If
            End If
        End Set
    End Property


    '梁跨左侧的调筋（负责同上面的值）
    Public Property sLDiaoJin() As String
        Get
            Dim i As Object
            ' The string "-1" marks that nothing has been sampled yet, playing the same role as -1
            ' in the width getters.
            Dim tmpValue As String = "-1"
            For Each i In clsBeamSpans.Keys
                ' Both end spans are skipped here, unlike in the width getters, since the setter
                ' keeps their DiaoJin strings empty; if every span is skipped, the result is
                ' Nothing.
                If (i = 1 And BeamSpanClass.blnAXBSpan) Or _
                   (i = BeamSpans And BeamSpanClass.blnZXBSpan) Then
                Else
                    If tmpValue = "-1" Then
                        tmpValue = CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin
                        sLDiaoJin = tmpValue
                    End If
                    ' Spans holding "A", "A", "B" return an empty string, and a later matching
                    ' span does not restore the common value.
                    If CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin <> tmpValue Then sLDiaoJin = ""
                End If
            Next i
        End Get
        Set(ByVal value As String)
            ' LDiaoJin keeps the requested text even though qualifying end spans never receive it.
            LDiaoJin = value
            Dim i As Object
            If CurSelSpanNo = 0 Then
                For Each i In clsBeamSpans.Keys
                    If (i = 1 And BeamSpanClass.blnAXBSpan) Or _
                        (i = BeamSpans And BeamSpanClass.blnZXBSpan) Then
                        ' Setting the left DiaoJin wipes both widths and both DiaoJin strings on a
                        ' qualifying end span, which also undoes widths set there earlier through
                        ' iLCiLiangW or iRCiLiangW.
                        CType(clsBeamSpans.Item(i), BeamSpanClass).iLCiLiangW = 0
                        CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW = 0
                        CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin = ""
                        CType(clsBeamSpans.Item(i), BeamSpanClass).sRDiaoJin = ""
                    Else
                        CType(clsBeamSpans.Item(i), BeamSpanClass).sLDiaoJin = LDiaoJin
                    End If
                Next i
            Else
                ' The single-span path uses the same rule as the loop, testing the selected key
                ' against 1 and BeamSpans together with the two shared flags.
                If (CurSelSpanNo = 1 And BeamSpanClass.blnAXBSpan) Or (CurSelSpanNo = BeamSpans And BeamSpanClass.blnZXBSpan) Then
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iLCiLiangW = 0
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iRCiLiangW = 0
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sLDiaoJin = ""
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sRDiaoJin = ""
                Else
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sLDiaoJin = LDiaoJin
                End If
            End If
        End Set
    End Property

    '梁跨右侧的辅助长度并保证所有的值一直.
    Public Property iRCiLiangW() As Integer
        Get
            Dim i As Object
            ' Mirrors the left-width getter: the first span is skipped when blnAXBSpan is set, and
            ' the last span is sampled like any ordinary span.
            Dim tmpValue As Integer = -1
            For Each i In clsBeamSpans.Keys
                If i = 1 And BeamSpanClass.blnAXBSpan Then
                ElseIf i = BeamSpans And BeamSpanClass.blnZXBSpan Then
                    ' The first sampled span seeds the result, and a later different width drops
                    ' it to 0: 300 then 250 gives 0.
                    If tmpValue = -1 Then
                        tmpValue = CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW
                        iRCiLiangW = tmpValue
                    End If
                    If CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW <> tmpValue Then iRCiLiangW = 0
                Else

                    If tmpValue = -1 Then
                        tmpValue = CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW
                        iRCiLiangW = tmpValue
                    End If
                    If CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW <> tmpValue Then iRCiLiangW = 0

                End If

            Next i
            ' Returns whatever was last assigned to the property name, which is 0 when no span was
            ' sampled.
            Exit Property
		End Get
		Set(ByVal value As Integer)
			' RCiLiangW is stored even when the target span is forced to 0.
			RCiLiangW = value
			Dim i As Object
			If CurSelSpanNo = 0 Then
				For Each i In clsBeamSpans.Keys
					If i = 1 And BeamSpanClass.blnAXBSpan Then
						' The first span with blnAXBSpan never keeps a right width or right
						' DiaoJin, which is why the getter skips it.
						CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW = 0
						CType(clsBeamSpans.Item(i), BeamSpanClass).sRDiaoJin = ""
					ElseIf i = BeamSpans And BeamSpanClass.blnZXBSpan Then
						' The last span with blnZXBSpan takes the width but loses its right
						' DiaoJin, mirroring the left-side rule for the first span.
						CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW = RCiLiangW
						CType(clsBeamSpans.Item(i), BeamSpanClass).sRDiaoJin = ""
					Else
						CType(clsBeamSpans.Item(i), BeamSpanClass).iRCiLiangW = RCiLiangW
					End If
				Next i
			Else
				' The same case order as the loop, applied to the selected span only.
				If CurSelSpanNo = 1 And BeamSpanClass.blnAXBSpan Then
					CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iRCiLiangW = 0
					CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sRDiaoJin = ""
				ElseIf CurSelSpanNo = BeamSpans And BeamSpanClass.blnZXBSpan Then
					CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iRCiLiangW = RCiLiangW
					CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sRDiaoJin = ""
				Else
					CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iRCiLiangW = RCiLiangW
				End If
			End If
		End Set
	End Property
	

End Class
