' Draws parts of a column span elevation with GDI+ (a break symbol, lap marks, and dimension lines
' with text) and builds the longitudinal bar entries for the span's steel list. The dimension
' routines compute a cls_DrawPos for their text even when blnSelColumSpan is False and nothing is
' drawn, so callers can place labels either way. CountLayerSpanSteel is the entry point for steel:
' it branches on TopNodeType and calls helpers that append cls_Steel objects to the shared
' collection cls_ParentColum.clsColumSteel. The CountNodeType1And* subs split a bar count into
' bars without a lap splice and lapped bars. They set each entry's lengths in lLs("L1") and, for
' foundation bars, lLs("L2").
Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum


#Region "数据定义"

    '0 ,1
    '标注值的定义
    '2
    '板顶标高

    '3
    '竖向第一道钢筋距离板顶
    '4
    '是否设置平板
    '5
    '柱间断
    '6
    '共截断数
    '7
    '基础插筋
    '5,6
    '7


#End Region

#Region "画图"
    ''' <summary>
    ''' Draws a vertical line at x with a zigzag break in the middle. The line runs down to
    ''' y+2*Tlen, jogs right by lDuan, slants back to x-lDuan at y+3*Tlen, returns to x and
    ''' continues to the bottom. For Height=400, Tlen=80 and lDuan=50, so the zigzag spans y+160 to
    ''' y+240 and reaches 50 units either side of x.
    ''' </summary>
    Private Sub DrawShuZhiDuanDian(ByVal x As Long, ByVal y As Long, ByVal Height As Long, _
           ByRef Graphic As System.Drawing.Graphics)
        Dim Tx, Tlen As Long
        Dim myPenMidLine As New Pen(corColumLineColor)
        ' Tx is how far the line overshoots beyond both ends of the Height range.
        Tx = 10
        ' The / operator gives a Double, and assigning it to a Long rounds to the nearest whole
        ' number, so Tlen and lDuan are whole units.
        Tlen = Height / 5
        Dim lDuan As Long
        lDuan = Height / 8
        myPenMidLine.Width = iColumLineW
        Graphic.DrawLine(myPenMidLine, CSng(x), CSng(y - Tx), CSng(x), CSng(y + Tlen * 2))
        Graphic.DrawLine(myPenMidLine, CSng(x), CSng(y + Tlen * 2), CSng(x + lDuan), CSng(y + Tlen * 2))
        Graphic.DrawLine(myPenMidLine, CSng(x + lDuan), CSng(y + Tlen * 2), CSng(x - lDuan), CSng(y + Tlen * 3))
        Graphic.DrawLine(myPenMidLine, CSng(x - lDuan), CSng(y + Tlen * 3), CSng(x), CSng(y + Tlen * 3))
        Graphic.DrawLine(myPenMidLine, CSng(x), CSng(y + Tlen * 3), CSng(x), CSng(y + Height + Tx))
        ' The pen is created on each call and released here; the caller's Graphics is left open.
        myPenMidLine.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the mark for one lap splice, whose start sits Pos above Y and which spans Len further
    ''' up. Nothing is drawn unless the relevant steel strings are set. For TopNodeType 10 it checks
    ''' the four top strings; otherwise it checks each of the four side strings together with its
    ''' show flag.
    ''' </summary>
    Private Sub DrawDaJiePosLen(ByVal x As Long, ByVal Y As Long, ByVal Pos As Long, ByVal Len As Long _
       , ByVal DianLen As Long, ByVal Graphic As System.Drawing.Graphics)
        Dim myPenMidLine As New Pen(corSteelColor)
        myPenMidLine.Width = iSteelLineW
        Dim lBegin As Long

        If TopNodeType = 10 Then
            ' Or and And do not short-circuit in VB, so every string in the condition is read and
            ' each must be set.
            If (Me.sTMaoGuSteel.Length > 0 Or Me.sTMaoGuAppendSteel.Length > 0 Or Me.sTQiTaSteel.Length > 0 Or Me.sTWanGouSteel.Length > 0) Then

                ' Style 1 draws two slanted ticks that reach DianLen left of x: one going down
                ' from the lap start and one going up from the lap end. Math.Abs keeps these
                ' vertical directions whatever sign DianLen has.
                If cls_ParentColum.iDaJieType = 1 Then
                    Graphic.DrawLine(myPenMidLine, CSng(x), CSng(Y - Pos), CSng(x - DianLen), CSng(Y - Pos + Math.Abs(DianLen)))
                    Graphic.DrawLine(myPenMidLine, CSng(x), CSng(Y - Pos - Len), CSng(x - DianLen), CSng(Y - Pos - Len - Math.Abs(DianLen)))
                Else
                    ' Any other style draws a thick vertical bar over the lower half of the lap.
                    ' Example: Y=1000, Pos=200, Len=300 gives a bar from 800 up to 650.
                    lBegin = Y - Pos - Len / 2
                    ' The fixed width of 4 replaces iSteelLineW only for this bar, since the pen
                    ' is discarded after the call.
                    myPenMidLine.Width = 4
                    Graphic.DrawLine(myPenMidLine, CSng(x), CSng(Y - Pos), CSng(x), CSng(lBegin))
                End If
            End If
        Else
            ' Same two styles as above, used for the side steel strings. A string counts only if
            ' its matching show flag is True.
            If (Me.sHSteel.Length > 0 And Me.blnShowHSteel) Or _
               (Me.sBSteel.Length > 0 And Me.blnShowBSteel) Or _
               (Me.sCornerSteel.Length > 0 And Me.blnShowCornerSteel) Or _
               (Me.sOtherSteel.Length > 0 And Me.blnShowOtherSteel) Then

                If cls_ParentColum.iDaJieType = 1 Then
                    Graphic.DrawLine(myPenMidLine, CSng(x), CSng(Y - Pos), CSng(x - DianLen), CSng(Y - Pos + Math.Abs(DianLen)))
                    Graphic.DrawLine(myPenMidLine, CSng(x), CSng(Y - Pos - Len), CSng(x - DianLen), CSng(Y - Pos - Len - Math.Abs(DianLen)))

                Else
                    lBegin = Y - Pos - Len / 2
                    myPenMidLine.Width = 4
                    Graphic.DrawLine(myPenMidLine, CSng(x), CSng(Y - Pos), CSng(x), CSng(lBegin))

                End If
            End If
        End If

        myPenMidLine.Dispose()
    End Sub

    '标注是在画图
    '最后标注的位置是文字開頭的位置
    '在本程序中只顯示最下邊一根的標註
    Private Function DrawShuZhiBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long _
      , ByVal lLen As Long, ByVal sTxt As String, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a vertical dimension for the range y to y+Height, placed lLen to the left of x (to
        ' the right when lLen is negative). It draws two extension lines, the dimension line,
        ' slanted ticks at both ends and the text beside the line.
        Dim myPen As New Pen(corLineColor)
        Dim myFont As New Font("宋体", FontSize)
        Dim b As New SolidBrush(corTxtColor)
        Dim iStep As Integer
        Dim DrawPos As New cls_DrawPos

        iStep = lDrawSteelDis
        ' Without blnSelColumSpan nothing is drawn. The returned position still matches the drawn
        ' case, because iStep is flipped twice below and ends with its original value.
        If Me.blnSelColumSpan = False Then
            DrawPos.X = x - lLen + iStep
            ' The text's Y sits about halfway down the range: Height=300 and FontSize=9 give
            ' y+145.5.
            DrawPos.Y = y + Math.Abs(Height - FontSize) / 2
            ' Deep estimates the text width as FontSize times the number of characters.
            DrawPos.Deep = Me.FontSize * sTxt.Length
            myPen.Dispose()
            myFont.Dispose()
            b.Dispose()
            Return DrawPos
        End If
        myPen.Width = iLineW
        ' When lLen is negative the sign of iStep is reversed, so the extension lines overshoot on
        ' the right side. Example: lLen=-50 and lDrawSteelDis=5 end them at x+55.
        iStep = IIf(lLen > 0, iStep, -iStep)
        Graphic.DrawLine(myPen, CSng(x), CSng(y), CSng(x - lLen - iStep), CSng(y))
        Graphic.DrawLine(myPen, CSng(x), CSng(y + Height), CSng(x - lLen - iStep), CSng(y + Height))
        ' Restores the sign so the dimension line, ticks and text use lDrawSteelDis as given.
        iStep = IIf(lLen > 0, iStep, -iStep)
        Graphic.DrawLine(myPen, CSng(x - lLen), CSng(y - iStep), CSng(x - lLen), CSng(y + Height + iStep))
        ' Each tick is a short diagonal that crosses the dimension line at one end of the range.
        Graphic.DrawLine(myPen, CSng(x - lLen - iStep), CSng(y + iStep), CSng(x - lLen + iStep), CSng(y - iStep))
        Graphic.DrawLine(myPen, CSng(x - lLen - iStep), CSng(y + Height + iStep), CSng(x - lLen + iStep), CSng(y + Height - iStep))
        Graphic.DrawString(sTxt, myFont, b, CSng(x - lLen + iStep), CSng(y + Math.Abs(Height - FontSize) / 2))

        DrawPos.X = x - lLen + iStep
        DrawPos.Y = y + Math.Abs(Height - FontSize) / 2
        DrawPos.Deep = Me.FontSize * sTxt.Length
        myPen.Dispose()
        myFont.Dispose()
        b.Dispose()
        Return DrawPos
    End Function

    Private Function DrawShuiPingBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long _
      , ByVal lLen As Long, ByVal sTxt As String, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a horizontal dimension for the range x to x+lLen. The dimension line sits Height
        ' below y (above it when Height is negative), with two extension lines, end ticks and text
        ' just past the line.
        Dim myPen As New Pen(corLineColor)
        Dim myFont As New Font("宋体", FontSize)
        Dim b As New SolidBrush(corTxtColor)
        Dim iStep As Integer
        Dim DrawPos As New cls_DrawPos

        iStep = lDrawSteelDis
        ' As in the vertical case, the unselected path returns the same text position the drawn
        ' path would, since iStep ends with its original value.
        If Me.blnSelColumSpan = False Then
            DrawPos.X = x + iStep
            DrawPos.Y = y + Height + iStep
            DrawPos.Deep = Me.FontSize * sTxt.Length
            myPen.Dispose()
            myFont.Dispose()
            b.Dispose()
            Return DrawPos
        End If

        myPen.Width = iLineW
        ' The overshoot sign is the product of the signs of lLen and Height. With lLen>0 and
        ' Height<0, the extension lines end at y+Height-lDrawSteelDis.
        iStep = IIf(lLen > 0, iStep, -iStep)
        iStep = IIf(Height > 0, iStep, -iStep)
        Graphic.DrawLine(myPen, CSng(x), CSng(y), CSng(x), CSng(y + Height + iStep))
        Graphic.DrawLine(myPen, CSng(x + lLen), CSng(y), CSng(x + lLen), CSng(y + Height + iStep))
        ' Flipping on the same two tests undoes the previous pair.
        iStep = IIf(lLen > 0, iStep, -iStep)
        iStep = IIf(Height > 0, iStep, -iStep)
        Graphic.DrawLine(myPen, CSng(x - iStep), CSng(y + Height), CSng(x + lLen + iStep), CSng(y + Height))
        Graphic.DrawLine(myPen, CSng(x - iStep), CSng(y + Height + iStep), CSng(x + iStep), CSng(y + Height - iStep))
        Graphic.DrawLine(myPen, CSng(x + lLen - iStep), CSng(y + Height + iStep), CSng(x + lLen + iStep), CSng(y + Height - iStep))
        ' The text starts iStep right of x and iStep past the dimension line.
        Graphic.DrawString(sTxt, myFont, b, CSng(x + iStep), CSng(y + Height + iStep))

        DrawPos.X = x + iStep
        DrawPos.Y = y + Height + iStep
        DrawPos.Deep = Me.FontSize * sTxt.Length
        myPen.Dispose()
        myFont.Dispose()
        b.Dispose()
        Return DrawPos
    End Function
    '水平竖直标注
    Private Function DrawShuiPingShuZhiBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long _
     , ByVal lHeightShuZhi As Long, ByVal lLenShuiPing As Long, ByVal sTxt As String, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a horizontal and a vertical dimension from one call. The horizontal part puts its
        ' line Height from y, starting |Height| left of x, with an extension line and a tick only
        ' at x+lLenShuiPing. The vertical part covers y to y+lHeightShuZhi, with its line at
        ' x-(-Height). With Height=-100, both dimension lines start at (x-100, y-100) and form a
        ' corner.
        Dim myPen As New Pen(corLineColor)
        Dim myFont As New Font("宋体", FontSize)
        Dim b As New SolidBrush(corTxtColor)
        Dim iStep As Integer
        Dim DrawPos As New cls_DrawPos

        iStep = lDrawSteelDis
        ' The unselected path returns x+iStep, y+Height+iStep without drawing.
        If Me.blnSelColumSpan = False Then
            DrawPos.X = x + iStep
            DrawPos.Y = y + Height + iStep
            DrawPos.Deep = Me.FontSize * sTxt.Length
            myPen.Dispose()
            myFont.Dispose()
            b.Dispose()
            Return DrawPos
        End If

        myPen.Width = iLineW
        iStep = IIf(lLenShuiPing > 0, iStep, -iStep)
        iStep = IIf(Height > 0, iStep, -iStep)
        Graphic.DrawLine(myPen, CSng(x + lLenShuiPing), CSng(y), CSng(x + lLenShuiPing), CSng(y + Height + iStep))

        iStep = IIf(lLenShuiPing > 0, iStep, -iStep)
        iStep = IIf(Height > 0, iStep, -iStep)
        Graphic.DrawLine(myPen, CSng(x - Math.Abs(Height)), CSng(y + Height), CSng(x + lLenShuiPing + iStep), CSng(y + Height))
        Graphic.DrawLine(myPen, CSng(x + lLenShuiPing - iStep), CSng(y + Height + iStep), CSng(x + lLenShuiPing + iStep), CSng(y + Height - iStep))
        Graphic.DrawString(sTxt, myFont, b, CSng(x - Math.Abs(Height) + iStep), CSng(y + Height + iStep))

        ' The returned position is the start of the horizontal part's text.
        DrawPos.X = x - Math.Abs(Height) + iStep
        DrawPos.Y = y + Height + iStep
        DrawPos.Deep = Me.FontSize * sTxt.Length

        ' Negating Height turns the horizontal offset into the vertical line's x offset, on the
        ' side given by -Height.
        Height = -Height
        ' iStep is flipped on the new sign so the extension line at y+lHeightShuZhi overshoots
        ' past the dimension line. The next flip restores iStep for the end tick.
        iStep = IIf(Height > 0, iStep, -iStep)
        Graphic.DrawLine(myPen, CSng(x), CSng(y + lHeightShuZhi), CSng(x - Height - iStep), CSng(y + lHeightShuZhi))
        iStep = IIf(Height > 0, iStep, -iStep)
        ' The vertical line starts |Height| above y, which reaches the row of the horizontal line
        ' when Height is negative.
        Graphic.DrawLine(myPen, CSng(x - Height), CSng(y - Math.Abs(Height)), CSng(x - Height), CSng(y + lHeightShuZhi + iStep))
        Graphic.DrawLine(myPen, CSng(x - Height - iStep), CSng(y + lHeightShuZhi + iStep), CSng(x - Height + iStep), CSng(y + lHeightShuZhi - iStep))

        myPen.Dispose()
        myFont.Dispose()
        b.Dispose()
        Return DrawPos
    End Function
#End Region


#Region "钢筋计算"
    ' 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
    Public Function CountLayerSpanSteel()
        ' TopNodeType 10 uses its own split and steel routine. Every other type splits the bars
        ' and then counts each steel string in turn.
        If Me.TopNodeType = 10 Then
            ArrGet10NoDaJieSteel()
            CountNodeType10Steel()
        Else
            ArrGetNoDaJieSteel()
            ' Entries are appended to the shared list in this order: corner, H, B and other
            ' strings, then hook steel.
            CountSteel(sCornerSteel)
            CountSteel(sHSteel)
            CountSteel(sBSteel)
            CountSteel(sOtherSteel)
            CountHookSteel()
        End If
    End Function
    'steeltype=1 有不截断
    Private Sub CountNodeType1And1(ByVal DJ As Integer, ByVal GS As Integer, ByVal zj As Single)
        ' Adds one entry for all GS bars, with grade DJ and diameter zj. Its L1 is lSpanLen minus
        ' the lower lap distance, plus the upper lap distance, plus lTopDaJieLen; each distance is
        ' what GetDaJieLen returns for that string. Example: 3000 - 500 + 500 + 400 = 3400.
        Dim NodeSteel As cls_Steel
        NodeSteel = New cls_Steel
        NodeSteel.iGrade = DJ
        NodeSteel.iNum = GS
        NodeSteel.sngDiameter = zj
        NodeSteel.sSteelName = "纵筋"
        NodeSteel.iSteelType = 1
        NodeSteel.lLs("L1") = Me.lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, zj) + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen
        NodeSteel.sSteelCode = "0001"
        ' clsColumSteel is reached through the class name, so it is shared and collects the
        ' entries of every span.
        cls_ParentColum.clsColumSteel.Add(NodeSteel)
        NodeSteel = Nothing

    End Sub

    Private Sub CountNodeType1And2Or3(ByVal DJ As Integer, ByVal GS As Integer, ByVal zj As Single)
        ' Splits GS into bars without a splice (counted by iGetNoDaJieSteelNum) and lapped bars.
        ' Unspliced bars reach down by sDownInsertLen instead of stopping at the lower lap. They
        ' are split into iDaJieNum staggered groups, and group k adds k*lTopDaJieLen plus
        ' (k-1)*lDaJieJianDis to its L1.
        Dim NoDaJieNum As Integer
        Dim NodeSteel As cls_Steel
        NodeSteel = New cls_Steel
        NoDaJieNum = iGetNoDaJieSteelNum(3, GS, DJ, zj)
        ' From here GS holds only the lapped bars, which the final block uses.
        GS = GS - NoDaJieNum
        If NoDaJieNum > 0 Then
            '不截断的钢筋总是第一个出现
            If iDaJieNum = 1 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = NoDaJieNum
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen + GetDaJieLen(Me.sDownInsertLen, DJ, zj)
                NodeSteel.sSteelCode = "0001"
                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                ' Creating a new object after each Add keeps the next group from changing the
                ' entry already in the list.
                NodeSteel = New cls_Steel
            ElseIf iDaJieNum = 2 Then
                NodeSteel.iGrade = DJ
                ' CountGJNum divides the unspliced count among the groups; with iDaJieNum 1 the
                ' count is used directly.
                NodeSteel.iNum = CountGJNum(NoDaJieNum, 2)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen + GetDaJieLen(Me.sDownInsertLen, DJ, zj)
                NodeSteel.sSteelCode = "0001"
                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel

                If NoDaJieNum > 0 Then
                    NodeSteel.iGrade = DJ
                    NodeSteel.iNum = CountGJNum(NoDaJieNum, 2)
                    NodeSteel.sngDiameter = zj
                    NodeSteel.sSteelName = "纵筋"
                    NodeSteel.iSteelType = 1
                    ' The second group is one lap length and one gap longer. Example:
                    ' lTopDaJieLen=400 and lDaJieJianDis=500 make it 900 longer than the first
                    ' group.
                    NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(Me.sDownInsertLen, DJ, zj)
                    NodeSteel.sSteelCode = "0001"
                    cls_ParentColum.clsColumSteel.Add(NodeSteel)
                    NodeSteel = Nothing

                    NodeSteel = New cls_Steel
                End If

            ElseIf iDaJieNum = 3 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(NoDaJieNum, 3)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen + GetDaJieLen(Me.sDownInsertLen, DJ, zj)
                NodeSteel.sSteelCode = "0001"
                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel
                If NoDaJieNum > 0 Then
                    NodeSteel.iGrade = DJ
                    NodeSteel.iNum = CountGJNum(NoDaJieNum, 3)
                    NodeSteel.sngDiameter = zj
                    NodeSteel.sSteelName = "纵筋"
                    NodeSteel.iSteelType = 1
                    NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + 2 * lTopDaJieLen + lDaJieJianDis + GetDaJieLen(Me.sDownInsertLen, DJ, zj)
                    NodeSteel.sSteelCode = "0001"
                    cls_ParentColum.clsColumSteel.Add(NodeSteel)
                    NodeSteel = Nothing

                    NodeSteel = New cls_Steel
                End If

                If NoDaJieNum > 0 Then
                    NodeSteel.iGrade = DJ
                    NodeSteel.iNum = CountGJNum(NoDaJieNum, 3)
                    NodeSteel.sngDiameter = zj
                    NodeSteel.sSteelName = "纵筋"
                    NodeSteel.iSteelType = 1
                    ' The third group is 2*(lTopDaJieLen+lDaJieJianDis) longer than the first.
                    NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + GetDaJieLen(Me.sDownInsertLen, DJ, zj)
                    NodeSteel.sSteelCode = "0001"
                    cls_ParentColum.clsColumSteel.Add(NodeSteel)
                    NodeSteel = Nothing

                    NodeSteel = New cls_Steel
                End If
            End If
        End If

        ' Lapped bars use the same L1 as CountNodeType1And1. When GS is zero, no entry is added.
        If GS > 0 Then
            NodeSteel.iGrade = DJ
            NodeSteel.iNum = GS
            NodeSteel.sngDiameter = zj
            NodeSteel.sSteelName = "纵筋"
            NodeSteel.iSteelType = 1
            NodeSteel.lLs("L1") = Me.lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, zj) + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen
            NodeSteel.sSteelCode = "0001"
            cls_ParentColum.clsColumSteel.Add(NodeSteel)
            NodeSteel = Nothing
        End If
    End Sub

    '不截断钢筋分为两步，给基础的钢筋,参与搭接计算
    '向上的钢筋
    Private Sub CountNodeType1And5(ByVal DJ As Integer, ByVal GS As Integer, ByVal zj As Single)
        ' Uses the same split as CountNodeType1And2Or3, but the bars are anchored in the
        ' foundation. Unspliced bars run from the foundation up through the span with code 1003.
        ' Lapped bars give two kinds of entry: an upward bar with code 0001 and a foundation bar
        ' that laps with it.
        Dim NoDaJieNum As Integer
        Dim NodeSteel As cls_Steel

        NodeSteel = New cls_Steel

        NoDaJieNum = iGetNoDaJieSteelNum(3, GS, DJ, zj)
        GS = GS - NoDaJieNum
        If NoDaJieNum > 0 Then
            If iDaJieNum = 1 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = NoDaJieNum
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "纵筋"
                NodeSteel.iSteelType = 1
                ' lDownBoardH - iDownBaseSteelDis is the depth the bar goes into the lower board,
                ' and GetBaseAppLen(zj) is added to it. L2 holds the anchor length from
                ' sDownBaseAnchorLen. Example: 1000 - 50 gives 950 before GetBaseAppLen is added.
                NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel
            ElseIf iDaJieNum = 2 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(NoDaJieNum, 2)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel

                If NoDaJieNum > 0 Then
                    NodeSteel.iGrade = DJ
                    NodeSteel.iNum = CountGJNum(NoDaJieNum, 2)
                    NodeSteel.sngDiameter = zj
                    NodeSteel.sSteelName = "纵筋"
                    NodeSteel.iSteelType = 1
                    ' Second group, staggered as in CountNodeType1And2Or3, with the same base
                    ' depth added.
                    NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                    NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                    NodeSteel.sSteelCode = "1003"

                    cls_ParentColum.clsColumSteel.Add(NodeSteel)
                    NodeSteel = Nothing

                    NodeSteel = New cls_Steel
                End If

            ElseIf iDaJieNum = 3 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(NoDaJieNum, 3)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel
                If NoDaJieNum > 0 Then
                    NodeSteel.iGrade = DJ
                    NodeSteel.iNum = CountGJNum(NoDaJieNum, 3)
                    NodeSteel.sngDiameter = zj
                    NodeSteel.sSteelName = "纵筋"
                    NodeSteel.iSteelType = 1
                    NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + 2 * lTopDaJieLen + lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                    NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                    NodeSteel.sSteelCode = "1003"

                    cls_ParentColum.clsColumSteel.Add(NodeSteel)
                    NodeSteel = Nothing

                    NodeSteel = New cls_Steel
                End If

                If NoDaJieNum > 0 Then
                    NodeSteel.iGrade = DJ
                    NodeSteel.iNum = CountGJNum(NoDaJieNum, 3)
                    NodeSteel.sngDiameter = zj
                    NodeSteel.sSteelName = "纵筋"
                    NodeSteel.iSteelType = 1
                    ' The third group adds three lap lengths and two gaps above the same base
                    ' depth.
                    NodeSteel.lLs("L1") = Me.lSpanLen + GetDaJieLen(sTopDaJieDis, DJ, zj) + 3 * lTopDaJieLen + 2 * lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                    NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                    NodeSteel.sSteelCode = "1003"

                    cls_ParentColum.clsColumSteel.Add(NodeSteel)
                    NodeSteel = Nothing

                    NodeSteel = New cls_Steel
                End If
            End If
        End If

        If GS > 0 Then
            NodeSteel.iGrade = DJ
            NodeSteel.iNum = GS
            NodeSteel.sngDiameter = zj
            NodeSteel.sSteelName = "纵筋"
            NodeSteel.iSteelType = 1
            NodeSteel.lLs("L1") = Me.lSpanLen - GetDaJieLen(sDownDaJieDis, DJ, zj) + GetDaJieLen(sTopDaJieDis, DJ, zj) + lTopDaJieLen '顶部钢筋
            NodeSteel.sSteelCode = "0001"
            cls_ParentColum.clsColumSteel.Add(NodeSteel)
            NodeSteel = Nothing

            NodeSteel = New cls_Steel

            ' The foundation bars carry the lower lap. Group k's L1 is the lower lap distance plus
            ' k*lDownDaJieLen plus (k-1)*lDaJieJianDis plus the base depth. The upward entry above
            ' keeps all GS bars, while these are split into groups with CountGJNum.
            If iDaJieNum = 1 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = GS
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "基础纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, zj) + lDownDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

            ElseIf iDaJieNum = 2 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(GS, 2)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "基础纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, zj) + lDownDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(GS, 2)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "基础纵筋"
                NodeSteel.iSteelType = 1
                ' Example: lDownDaJieLen=400 and lDaJieJianDis=500 make this group 900 longer than
                ' the first.
                NodeSteel.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, zj) + 2 * lDownDaJieLen + lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

            ElseIf iDaJieNum = 3 Then
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(GS, 3)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "基础纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, zj) + lDownDaJieLen + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(GS, 3)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "基础纵筋"
                NodeSteel.iSteelType = 1
                NodeSteel.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, zj) + 2 * lDownDaJieLen + lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

                NodeSteel = New cls_Steel
                NodeSteel.iGrade = DJ
                NodeSteel.iNum = CountGJNum(GS, 3)
                NodeSteel.sngDiameter = zj
                NodeSteel.sSteelName = "基础纵筋"
                NodeSteel.iSteelType = 1
                ' The third foundation group is 2*(lDownDaJieLen+lDaJieJianDis) longer than the
                ' first.
                NodeSteel.lLs("L1") = GetDaJieLen(sDownDaJieDis, DJ, zj) + 3 * lDownDaJieLen + 2 * lDaJieJianDis + lDownBoardH - iDownBaseSteelDis + GetBaseAppLen(zj)
                NodeSteel.lLs("L2") = GetDaJieLen(Me.sDownBaseAnchorLen, DJ, zj)
                NodeSteel.sSteelCode = "1003"

                cls_ParentColum.clsColumSteel.Add(NodeSteel)
                NodeSteel = Nothing

            End If
        End If
    End Sub
#End Region
End Class
