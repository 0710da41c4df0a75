' Builds the longitudinal bar (纵筋) records for one column span and appends them to clsColumSteel,
' in three variants that differ in the bar categories they take and in the terms added at the
' bottom of each bar. Each variant asks iGetNoDaJieSteelNum for the size of one category at a
' time, passing the bars still unassigned in GS, and subtracts that count before the next request,
' so the categories must be taken in the order written. Within a category, iDaJieNum (1 to 3) sets
' how many staggered lap groups are written, each shifted by lDaJieJianDis plus one lap length.
' All lengths come from shared span fields and from GetDaJieLen evaluated for the bar's DJ and ZJ.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class cls_ColumSpan
	Inherits cls_ParentColum
	
	'下基础插筋参数
	'-------------------
	'-------------------
	
	'上插筋：带弯钩插筋长度
	
	'第二种类型的钢筋分布，2种搭接位置，四种包含有搭接的插筋长度
	Private Sub CountNodeType2Or3And1(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)    '计算构件的ComeTyle为2或3时的纵筋
		' Takes one category from iGetNoDaJieSteelNum with argument 2 and writes it as records
		' that carry an L2 from sTopInsertWanGouLen, then writes the bars still left in GS as one
		' straight record. DJ, GS and ZJ go into iGrade, iNum and sngDiameter of each record; GS
		' is ByVal, so reducing it here does not change the caller's count.
		Dim tmpSteel As New cls_Steel
		Dim NotDaJieSteelNum As Integer
		
		' The category size is computed from the full GS passed in and then removed from it, so
		' the final GS > 0 block only sees bars not placed in this category. Example: GS = 12 and
		' a returned 4 leave 8 for the straight record.
		NotDaJieSteelNum = iGetNoDaJieSteelNum(2, GS, DJ, ZJ)
		GS = GS - NotDaJieSteelNum
		
		' A category size of zero or less skips every record below except the remainder. If
		' iDaJieNum is not 1, 2 or 3, no record is written for the category even though its bars
		' are already out of GS.
		If NotDaJieSteelNum > 0 Then
			If iDaJieNum = 1 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = NotDaJieSteelNum
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				' The bar runs from the lower lap start up to the concrete cover at the top of the
				' span. Example: lSpanLen = 3000, GetDaJieLen(sDownDaJieDis, DJ, ZJ) = 500 and
				' iComBaoHuCengDeep = 25 give L1 = 3000 - 500 - 25 = 2475.
				tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
				' L2 is the extra segment from sTopInsertWanGouLen for this grade and diameter,
				' kept apart from L1 in the record.
				tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
				tmpSteel.sSteelCode = "1003"
				
				Call clsColumSteel.Add(tmpSteel)
				' Replacing the object after Add means the next record's fields are written to a
				' new cls_Steel instead of to the one already handed to clsColumSteel.
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
			ElseIf iDaJieNum = 2 Then
				tmpSteel.iGrade = DJ
				' Each stagger group's count comes from CountGJNum with the same two arguments,
				' the category size and the number of groups; NotDaJieSteelNum itself is not
				' reduced between groups.
				tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
				tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
				tmpSteel.sSteelCode = "1003"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					' The second group starts one lap length plus lDaJieJianDis higher, so its L1
					' is that much shorter. Continuing the example with lDaJieJianDis = 300 and
					' lDownDaJieLen = 400: 3000 - (500 + 300 + 400) - 25 = 1775.
					tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
			ElseIf iDaJieNum = 3 Then
				tmpSteel.iGrade = DJ
				' With three groups the count is asked of CountGJNum with 3, and the groups step
				' upward by the same amount each time.
				tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
				tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
				tmpSteel.sSteelCode = "1003"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					' The third group is shifted twice: 3000 - (500 + 600 + 800) - 25 = 1075, so
					' successive groups differ by 700 in L1.
					tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDaJieJianDis + 2 * lDownDaJieLen) - iComBaoHuCengDeep
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
			End If
		End If
		
		' The bars outside the category are written as one straight record from the lower lap
		' start through the span and past the top by the top lap offset and lTopDaJieLen. Example:
		' with sTopDaJieDis giving 600 and lTopDaJieLen = 400, L1 = 3000 - 500 + 600 + 400 = 3500.
		If GS > 0 Then
			tmpSteel.iGrade = DJ
			tmpSteel.iNum = GS '搭接的个数
			tmpSteel.sngDiameter = ZJ
			tmpSteel.sSteelName = "纵筋"
			tmpSteel.iSteelType = 1
			tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen
			tmpSteel.sSteelCode = "0001"
			
			Call clsColumSteel.Add(tmpSteel)
			tmpSteel = Nothing
			tmpSteel = New cls_Steel
		End If
	End Sub
	
	'第二种类型的钢筋分布，3种搭接位置，七种包含有搭接的插筋长度
	Private Sub CountNodeType2Or3And2Or3(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single) '计算构件的ComeTyle为4的纵筋
		' Three categories are taken in turn with arguments 3, 2 and 1, each sized from what is
		' left in GS, and whatever remains becomes one straight record. The argument-3 bars run
		' straight from the lower insert through the span to above the top lap, the argument-2
		' bars follow the same rules as in CountNodeType2Or3And1, and the argument-1 bars reach
		' from the lower insert to the top with an L2.
		Dim tmpSteel As New cls_Steel
		Dim NotDaJieSteelNum As Integer
		
		NotDaJieSteelNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
		GS = GS - NotDaJieSteelNum
		If NotDaJieSteelNum > 0 Then
			If iDaJieNum = 1 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = NotDaJieSteelNum
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				' L1 adds the top lap offset, lTopDaJieLen and the length from sDownInsertLen to
				' the span. Example: with sDownInsertLen giving 700, 3000 + 600 + 400 + 700 =
				' 4700.
				tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownInsertLen, DJ, ZJ)
				tmpSteel.sSteelCode = "0001"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
			ElseIf iDaJieNum = 2 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownInsertLen, DJ, ZJ)
				tmpSteel.sSteelCode = "0001"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					' Here the stagger lengthens the bar instead: the second group reaches one
					' more lTopDaJieLen plus lDaJieJianDis upward, 4700 + 400 + 300 = 5400 in the
					' example.
					tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(sDownInsertLen, DJ, ZJ)
					tmpSteel.sSteelCode = "0001"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
			ElseIf iDaJieNum = 3 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + GetDaJieLen(sDownInsertLen, DJ, ZJ)
				tmpSteel.sSteelCode = "0001"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(sDownInsertLen, DJ, ZJ)
					tmpSteel.sSteelCode = "0001"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					' The third group adds that step twice: 4700 + 800 + 600 = 6100.
					tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + GetDaJieLen(sDownInsertLen, DJ, ZJ)
					tmpSteel.sSteelCode = "0001"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
			End If
		End If
		
		If GS > 0 Then
			' Sized from the bars left after the argument-3 category; the records and lengths
			' below match the argument-2 category of CountNodeType2Or3And1, including that an
			' iDaJieNum outside 1 to 3 writes nothing.
			NotDaJieSteelNum = iGetNoDaJieSteelNum(2, GS, DJ, ZJ)
			GS = GS - NotDaJieSteelNum
			
			If NotDaJieSteelNum > 0 Then
				If iDaJieNum = 1 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = NotDaJieSteelNum
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				ElseIf iDaJieNum = 2 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
					
					If NotDaJieSteelNum > 0 Then
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "纵筋"
						tmpSteel.iSteelType = 1
						tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
						tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
					End If
				ElseIf iDaJieNum = 3 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iComBaoHuCengDeep
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
					
					If NotDaJieSteelNum > 0 Then
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "纵筋"
						tmpSteel.iSteelType = 1
						tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iComBaoHuCengDeep
						tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
					End If
					
					If NotDaJieSteelNum > 0 Then
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "纵筋"
						tmpSteel.iSteelType = 1
						tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDaJieJianDis + 2 * lDownDaJieLen) - iComBaoHuCengDeep
						tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
					End If
				End If
			End If
		End If
		
		If GS > 0 Then
			' The argument-1 category is sized from what remains after the first two, so
			' reordering these blocks changes every count.
			NotDaJieSteelNum = iGetNoDaJieSteelNum(1, GS, DJ, ZJ)
			GS = GS - NotDaJieSteelNum
			
			If NotDaJieSteelNum > 0 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = NotDaJieSteelNum
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				' These bars have no lap in the span: L1 runs from the depth given by
				' sDownInsertLen up to the cover. Example: 3000 - 25 + 700 = 3675.
				tmpSteel.lLs("L1") = lSpanLen - iComBaoHuCengDeep + GetDaJieLen(sDownInsertLen, DJ, ZJ)
				tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
				tmpSteel.sSteelCode = "1003"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
			End If
		End If
		
		' Only the bars left after all three categories get this straight record; no new instance
		' is made afterwards because nothing follows.
		If GS > 0 Then
			tmpSteel.iGrade = DJ
			tmpSteel.iNum = GS '搭接的个数
			tmpSteel.sngDiameter = ZJ
			tmpSteel.sSteelName = "纵筋"
			tmpSteel.iSteelType = 1
			tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen
			tmpSteel.sSteelCode = "0001"
			
			Call clsColumSteel.Add(tmpSteel)
			tmpSteel = Nothing
		End If
	End Sub
	
	''' <summary>
	''' Writes column bars together with foundation bars (基础纵筋) whose lengths add lDownBoardH, less
	''' iDownBaseSteelDis, plus GetBaseAppLen(ZJ), with an L2 from sDownBaseAnchorLen. Categories
	''' are taken with arguments 3, 2 and 1, each sized from the bars still in GS, then the
	''' remainder. The argument-3 and argument-1 categories use one continuous bar from foundation
	''' to top; the argument-2 category and the remainder write each group as a column bar plus a
	''' foundation bar with equal counts.
	''' </summary>
	Private Sub CountNodeType2Or3And5(ByVal DJ As Integer, ByVal GS As Integer, ByVal ZJ As Single)    '计算构件的ComeTyle为7的钢筋长度
		Dim tmpSteel As New cls_Steel
		Dim NotDaJieSteelNum As Integer
		
		NotDaJieSteelNum = iGetNoDaJieSteelNum(3, GS, DJ, ZJ)
		GS = GS - NotDaJieSteelNum
		
		If NotDaJieSteelNum > 0 Then
			If iDaJieNum = 1 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = NotDaJieSteelNum
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				' L1 goes from the foundation, through the span, to above the top lap. Example:
				' lSpanLen = 3000, top lap offset 600, lTopDaJieLen = 400, lDownBoardH = 800,
				' iDownBaseSteelDis = 50 and GetBaseAppLen(ZJ) = 100 give 3000 + 600 + 400 + 800 -
				' 50 + 100 = 4850.
				tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(ZJ)
				tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
				tmpSteel.sSteelCode = "1003"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
			ElseIf iDaJieNum = 2 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(ZJ)
				tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
				tmpSteel.sSteelCode = "1003"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					' The second group reaches one lTopDaJieLen plus lDaJieJianDis higher: 4850 +
					' 400 + 300 = 5550.
					tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
			ElseIf iDaJieNum = 3 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(ZJ)
				tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
				tmpSteel.sSteelCode = "1003"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
				
				If NotDaJieSteelNum > 0 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					' Third group: 4850 + 800 + 600 = 6250.
					tmpSteel.lLs("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				End If
			End If
		End If
		
		If GS > 0 Then
			' Sized from the bars left after the argument-3 category.
			NotDaJieSteelNum = iGetNoDaJieSteelNum(2, GS, DJ, ZJ)
			GS = GS - NotDaJieSteelNum
			
			If NotDaJieSteelNum > 0 Then
				If iDaJieNum = 1 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = NotDaJieSteelNum
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					' Here the column bar subtracts iDownBaseSteelDis and adds GetBaseAppLen(ZJ)
					' rather than subtracting iComBaoHuCengDeep. Example: 3000 - 500 - 50 + 100 =
					' 2550.
					tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
					
					' Each column bar group is paired with a foundation bar group of the same
					' count, so a change to one count must be made to both.
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = NotDaJieSteelNum
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "基础纵筋"
					tmpSteel.iSteelType = 1
					' The foundation bar rises from the foundation through the lower lap offset
					' and one lDownDaJieLen. Example: 800 + 500 + 400 - 50 + 100 = 1750.
					tmpSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
				ElseIf iDaJieNum = 2 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
					
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "基础纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
					
					If NotDaJieSteelNum > 0 Then
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "纵筋"
						tmpSteel.iSteelType = 1
						tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iDownBaseSteelDis + GetBaseAppLen(ZJ)
						tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
						
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 2)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "基础纵筋"
						tmpSteel.iSteelType = 1
						' As this group's column bar is shortened by lDaJieJianDis plus
						' lDownDaJieLen, the foundation bar is lengthened by the same 700: 800 +
						' 500 + 800 + 300 - 50 + 100 = 2450.
						tmpSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
						tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
					End If
				ElseIf iDaJieNum = 3 Then
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
					
					tmpSteel.iGrade = DJ
					tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
					tmpSteel.sngDiameter = ZJ
					tmpSteel.sSteelName = "基础纵筋"
					tmpSteel.iSteelType = 1
					tmpSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
					tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
					tmpSteel.sSteelCode = "1003"
					
					Call clsColumSteel.Add(tmpSteel)
					tmpSteel = Nothing
					tmpSteel = New cls_Steel
					
					If NotDaJieSteelNum > 0 Then
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "纵筋"
						tmpSteel.iSteelType = 1
						tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDaJieJianDis + lDownDaJieLen) - iDownBaseSteelDis + GetBaseAppLen(ZJ)
						tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
						
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "基础纵筋"
						tmpSteel.iSteelType = 1
						tmpSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDownDaJieLen + lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
						tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
					End If
					
					If NotDaJieSteelNum > 0 Then
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "纵筋"
						tmpSteel.iSteelType = 1
						tmpSteel.lLs("L1") = lSpanLen - (GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 2 * lDaJieJianDis + 2 * lDownDaJieLen) - iDownBaseSteelDis + GetBaseAppLen(ZJ)
						tmpSteel.lLs("L2") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
						
						tmpSteel.iGrade = DJ
						tmpSteel.iNum = CountGJNum(NotDaJieSteelNum, 3)
						tmpSteel.sngDiameter = ZJ
						tmpSteel.sSteelName = "基础纵筋"
						tmpSteel.iSteelType = 1
						' Third pair: the foundation bar grows by 700 twice, 800 + 500 + 1200 +
						' 600 - 50 + 100 = 3150, matching the column bar's shortening by 1400.
						tmpSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + 3 * lDownDaJieLen + 2 * lDaJieJianDis - iDownBaseSteelDis + GetBaseAppLen(ZJ)
						tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
						tmpSteel.sSteelCode = "1003"
						
						Call clsColumSteel.Add(tmpSteel)
						tmpSteel = Nothing
						tmpSteel = New cls_Steel
					End If
				End If
			End If
		End If
		
		If GS > 0 Then
			' Sized from what is left after the first two categories.
			NotDaJieSteelNum = iGetNoDaJieSteelNum(1, GS, DJ, ZJ)
			GS = GS - NotDaJieSteelNum
			
			If NotDaJieSteelNum > 0 Then
				tmpSteel.iGrade = DJ
				tmpSteel.iNum = NotDaJieSteelNum
				tmpSteel.sngDiameter = ZJ
				tmpSteel.sSteelName = "纵筋"
				tmpSteel.iSteelType = 1
				' These records use code 2020 with three segments: L2 is the main run from
				' foundation to the top cover, L1 the piece from sTopInsertWanGouLen and L3 the
				' anchor from sDownBaseAnchorLen, so here L1 is not the main length. Example: 3000
				' + 800 - 25 - 50 + 100 = 3825.
				tmpSteel.lLs("L2") = lSpanLen + lDownBoardH - iComBaoHuCengDeep - iDownBaseSteelDis + GetBaseAppLen(ZJ)
				tmpSteel.lLs("L1") = GetDaJieLen(sTopInsertWanGouLen, DJ, ZJ)
				tmpSteel.lLs("L3") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
				tmpSteel.sSteelCode = "2020"
				
				Call clsColumSteel.Add(tmpSteel)
				tmpSteel = Nothing
				tmpSteel = New cls_Steel
			End If
		End If
		
		' The remaining bars are split at the lower lap into a straight column bar and a
		' foundation bar, both with count GS.
		If GS > 0 Then
			tmpSteel.iGrade = DJ
			tmpSteel.iNum = GS '搭接的个数
			tmpSteel.sngDiameter = ZJ
			tmpSteel.sSteelName = "纵筋"
			tmpSteel.iSteelType = 1
			tmpSteel.lLs("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, ZJ) + GetDaJieLen(sTopDaJieDis, DJ, ZJ) + lTopDaJieLen
			tmpSteel.sSteelCode = "0001"
			
			Call clsColumSteel.Add(tmpSteel)
			tmpSteel = Nothing
			tmpSteel = New cls_Steel
			
			tmpSteel.iGrade = DJ
			tmpSteel.iNum = GS '搭接的个数
			tmpSteel.sngDiameter = ZJ
			tmpSteel.sSteelName = "基础纵筋"
			tmpSteel.iSteelType = 1
			' Same foundation bar length as the first stagger group, 1750 in the running example.
			tmpSteel.lLs("L1") = lDownBoardH + GetDaJieLen(sDownDaJieDis, DJ, ZJ) + lDownDaJieLen - iDownBaseSteelDis + GetBaseAppLen(ZJ)
			tmpSteel.lLs("L2") = GetDaJieLen(sDownBaseAnchorLen, DJ, ZJ)
			tmpSteel.sSteelCode = "1003"
			
			Call clsColumSteel.Add(tmpSteel)
			tmpSteel = Nothing
		End If
	End Sub
End Class
