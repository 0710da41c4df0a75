' Draws, with GDI+, the elevation detail at the joints of a column span. DrawColumNodeType1,
' DrawColumNodeType8 and DrawColumNodeType9 each draw a board band across the column, made of
' outline lines, steel lines and evenly spaced cross lines. Each returns a cls_DrawPos giving the
' point where drawing continues. The node methods call the DrawColumPlanline overloads to draw a
' column segment above or below the band, and DrawShuiPingDuanDian to close that segment with a
' break mark. The methods share the class's drawing fields (colours, line widths, lDrawSteelDis,
' board sizes, TopNodeType, steel strings, show flags, clsHook), and each creates and disposes its
' own pens. Each call takes X, Y and Deep, the column width, with Y growing downward, and hands
' back X, Y and Deep for the next piece.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CompEditControl
Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum

#Region "配筋图参数"

#End Region

    '画节点1
    Private Function DrawColumNodeType1(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a joint band of height lDrawTopBoardH whose top edge is at Y, for either the top
        ' joint (blnTopNode True) or the bottom joint of the span. Returns X, Y + lDrawTopBoardH
        ' and Deep so the caller can draw on below it. The pens, brush and font made here are
        ' disposed before returning.
        Dim objPen As New System.Drawing.Pen(corSteelColor)
        Dim objColumLinePen As New System.Drawing.Pen(corColumLineColor)
        Dim myBrush As SolidBrush = New SolidBrush(corTxtColor)
        Dim fnt As Font = New Font("宋体", FontSize, FontStyle.Regular)
        Dim DrawReturn As New cls_DrawPos
        Dim DrawReturn1 As New cls_DrawPos
        Dim i As Integer
        Dim λ As Integer

        objColumLinePen.Width = iLineW
        objPen.Width = iSteelLineW

        If Me.iSpanNo = cls_ParentColum.iSpanNos And blnTopNode = True Then
            DrawReturn = Me.DrawColumPlanline(False, X, Y, Deep, Me.lDrawTopH, 30, Graphic)
            Me.DrawShuiPingDuanDian(X, Y, Deep, Graphic)
            X = DrawReturn.X
            Y = DrawReturn.Y
            Deep = DrawReturn.Deep
        End If

        '画大结
        Me.DrawDaJiePosLen(X + Me.lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, 3, Graphic)
        ' Mirror of the previous call at the right steel line position X + Deep - lDrawSteelDis,
        ' with the last argument negated from 3 to -3.
        Me.DrawDaJiePosLen(X + Deep - Me.lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, -3, Graphic)


        '标注顶板距柱边距离
        If blnTopNode = True Then
            ' For the top joint the dimension sits left of the column at X - lDrawTopBoardH + 10,
            ' spans lDrawTopDaJieDis upward from Y and is labelled with sTopDaJieDis. When a
            ' position comes back, its X, Y and Deep become the text rectangle kept in
            ' RectTopDaJieDisTxt, with FontSize as its height.
            DrawReturn1 = Me.DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis, lDrawTopDaJieDis, 30, Me.sTopDaJieDis, Graphic)
            If DrawReturn1 IsNot Nothing Then
                With DrawReturn1
                    RectTopDaJieDisTxt = New Rectangle(.X, .Y, .Deep, FontSize)
                End With

            End If
        Else
            ' The bottom joint uses the lDrawDown sizes and sDownDaJieDis, and keeps the rectangle
            ' in RectDownDaJieDisTxt. When Nothing comes back, the stored rectangle keeps its
            ' previous value.
            DrawReturn1 = Me.DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis, lDrawDownDaJieDis, 30, Me.sDownDaJieDis, Graphic)
            If DrawReturn1 IsNot Nothing Then
                With DrawReturn1
                    RectDownDaJieDisTxt = New Rectangle(.X, .Y, .Deep, FontSize)
                End With
            End If
        End If


        If blnTopNode = True Then
            If Me.iDaJieType = 1 Then
                ' With iDaJieType 1 the length dimension covers the full lDrawTopDaJieLenDis
                ' directly above the previous dimension, ending at Y - lDrawTopDaJieDis, and is
                ' labelled with lTopDaJieLen.
                DrawReturn1 = Me.DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis - lDrawTopDaJieLenDis, lDrawTopDaJieLenDis, 30, Me.lTopDaJieLen.ToString, Graphic)
                If DrawReturn1 IsNot Nothing Then
                    With DrawReturn1
                        RectTopDaJieLenDisTxt = New Rectangle(.X, .Y, .Deep, FontSize)
                    End With
                End If
            Else
                ' Any other iDaJieType draws it over half the length. For example, with
                ' lDrawTopDaJieLenDis 40 it starts 20 above Y - lDrawTopDaJieDis and spans 20.
                DrawReturn1 = Me.DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis - lDrawTopDaJieLenDis / 2, lDrawTopDaJieLenDis / 2, 30, Me.lTopDaJieLen.ToString, Graphic)
                If DrawReturn1 IsNot Nothing Then
                    With DrawReturn1
                        RectTopDaJieLenDisTxt = New Rectangle(.X, .Y, .Deep, FontSize)
                    End With
                End If
            End If
        Else
            If Me.iDaJieType = 1 Then
                ' Same choice for the bottom joint, using lDrawDownDaJieDis, lDrawDownDaJieLenDis
                ' and lDownDaJieLen, with the result kept in RectDownDaJieLenDisTxt.
                DrawReturn1 = Me.DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis, lDrawDownDaJieLenDis, 30, Me.lDownDaJieLen.ToString, Graphic)
                If DrawReturn1 IsNot Nothing Then
                    With DrawReturn1
                        RectDownDaJieLenDisTxt = New Rectangle(.X, .Y, .Deep, FontSize)
                    End With
                End If
            Else
                DrawReturn1 = Me.DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis / 2, lDrawDownDaJieLenDis / 2, 30, Me.lDownDaJieLen.ToString, Graphic)
                If DrawReturn1 IsNot Nothing Then
                    With DrawReturn1
                        RectDownDaJieLenDisTxt = New Rectangle(.X, .Y, .Deep, FontSize)
                    End With
                End If
            End If
        End If




        ' On each side of the column, a line of length lDrawTopBoardW runs outward from the column
        ' edge, at Y here and at Y + lDrawTopBoardH below. The band uses the top-board sizes for
        ' both joints.
        Graphic.DrawLine(objColumLinePen, X - lDrawTopBoardW, Y, X, Y)
        Graphic.DrawLine(objColumLinePen, X + Deep, Y, X + Deep + lDrawTopBoardW, Y)

        Graphic.DrawLine(objColumLinePen, X - lDrawTopBoardW, Y + lDrawTopBoardH, X, Y + lDrawTopBoardH)
        Graphic.DrawLine(objColumLinePen, X + Deep, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)

        '画顶板两端的竖平断点
        Me.DrawShuZhiDuanDian(X - lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)
        ' Break marks at both outer ends of the board lines, each spanning the band height.
        Me.DrawShuZhiDuanDian(X + Deep + lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)

        ' With TopNodeType 10 the two vertical steel lines appear when any of the four sT strings
        ' is non-empty, regardless of show flags. Otherwise each of the four steel strings counts
        ' only when its show flag is also True. The left line is at X + lDrawSteelDis + 2 and the
        ' right at X + Deep - lDrawSteelDis, both running the full band height.
        If Me.TopNodeType = 10 Then
            If (Me.sTMaoGuSteel.Length <> 0 Or Me.sTMaoGuAppendSteel.Length <> 0 Or Me.sTQiTaSteel.Length <> 0 Or Me.sTWanGouSteel.Length <> 0) Then
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
            End If
        Else
            '检查从哪里开始画纵向箍筋
            If (Me.sHSteel.Length <> 0 And Me.blnShowHSteel = True) _
                Or (Me.sBSteel.Length <> 0 And Me.blnShowBSteel = True) _
                Or (Me.sCornerSteel.Length <> 0 And Me.blnShowCornerSteel = True) _
                Or (Me.sOtherSteel.Length <> 0 And Me.blnShowOtherSteel = True) Then
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
            End If
        End If

        '画顶部箍筋
        If Me.clsHook.Count > 0 And Me.blnShowHookSteel = True Then
            λ = lDrawTopBoardH / (lDrawSteelDis * 2)
            ' λ is lDrawTopBoardH over twice lDrawSteelDis, rounded to Integer with banker's
            ' rounding. A band of 50 with lDrawSteelDis 5 gives 5 lines at Y+10 through Y+50; a
            ' band of 45 gives 4.5, rounded to 4. No line is drawn at Y itself.
            For i = 1 To λ
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
            Next
        End If

        ' The result is the band's bottom-left corner with the width unchanged, which is where the
        ' caller continues.
        DrawReturn.X = X
        DrawReturn.Y = Y + Me.lDrawTopBoardH
        DrawReturn.Deep = Deep

        ' For the bottom joint of span 1 only, a segment of height lDrawDownH with no extra steel
        ' length and no cross lines is added below the band and closed with a break mark. The
        ' returned position then becomes that segment's end instead of the band bottom.
        If Me.iSpanNo = 1 And blnTopNode = False Then
            DrawReturn = Me.DrawColumPlanline(False, DrawReturn.X, DrawReturn.Y, DrawReturn.Deep, Me.lDrawDownH, 0, Graphic)
            Me.DrawShuiPingDuanDian(DrawReturn.X, DrawReturn.Y, DrawReturn.Deep, Graphic)
            X = DrawReturn.X
            Y = DrawReturn.Y
            Deep = DrawReturn.Deep
        End If

        objPen.Dispose()
        objColumLinePen.Dispose()
        myBrush.Dispose()
        fnt.Dispose()

        Return DrawReturn
    End Function

    '画节点8
    Private Function DrawColumNodeType8(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a joint band with no dimensions, whose steel lines bend outward near the band
        ' bottom, followed by a bare column outline below. Returns the band bottom, not the end of
        ' that outline.
        Dim objPen As New System.Drawing.Pen(corSteelColor)
        Dim objColumLinePen As New System.Drawing.Pen(corColumLineColor)
        Dim myBrush As SolidBrush = New SolidBrush(corTxtColor)
        Dim fnt As Font = New Font("宋体", FontSize, FontStyle.Regular)
        Dim DrawReturn As New cls_DrawPos
        Dim DrawReturn1 As New cls_DrawPos
        Dim i As Integer
        Dim λ As Integer

        objColumLinePen.Width = iLineW
        objPen.Width = iSteelLineW

        Graphic.DrawLine(objColumLinePen, X - lDrawTopBoardW, Y, X, Y)
        Graphic.DrawLine(objColumLinePen, X + Deep, Y, X + Deep + lDrawTopBoardW, Y)

        Graphic.DrawLine(objColumLinePen, X - lDrawTopBoardW, Y + lDrawTopBoardH, X, Y + lDrawTopBoardH)
        Graphic.DrawLine(objColumLinePen, X + Deep, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)

        '画顶板两端的竖平断点
        Me.DrawShuZhiDuanDian(X - lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)
        Me.DrawShuZhiDuanDian(X + Deep + lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)

        If Me.TopNodeType = 10 Then
            If (Me.sTMaoGuSteel.Length <> 0 Or Me.sTMaoGuAppendSteel.Length <> 0 Or Me.sTQiTaSteel.Length <> 0 Or Me.sTWanGouSteel.Length <> 0) Then
                ' Each vertical steel line stops lDrawSteelDis above the band bottom and then
                ' turns outward past the column edge: the left one to X - 4*lDrawSteelDis, the
                ' right one to X + Deep + 4*lDrawSteelDis. With lDrawSteelDis 5 and X 100, the
                ' left leg ends at 80, 20 outside the edge.
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawTopBoardH - lDrawSteelDis)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis)

                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawTopBoardH - lDrawSteelDis, X - lDrawSteelDis * 4, Y + lDrawTopBoardH - lDrawSteelDis)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis, X + Deep + lDrawSteelDis * 4, Y + lDrawTopBoardH - lDrawSteelDis)
            End If
        Else
            '检查从哪里开始画纵向箍筋
            If (Me.sHSteel.Length <> 0 And Me.blnShowHSteel = True) _
                Or (Me.sBSteel.Length <> 0 And Me.blnShowBSteel = True) _
                Or (Me.sCornerSteel.Length <> 0 And Me.blnShowCornerSteel = True) _
                Or (Me.sOtherSteel.Length <> 0 And Me.blnShowOtherSteel = True) Then
                ' Same bent lines when a main steel string with its show flag set applies.
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawTopBoardH - lDrawSteelDis)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis)

                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawTopBoardH - lDrawSteelDis, X - lDrawSteelDis * 4, Y + lDrawTopBoardH - lDrawSteelDis)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis, X + Deep + lDrawSteelDis * 4, Y + lDrawTopBoardH - lDrawSteelDis)
            End If
        End If

        ' Cross lines need clsHook entries, blnShowHookSteel True and a positive iAppHookNum.
        ' Counting from i = 0 puts the first line on Y itself. λ comes from lDrawDownBoardH over
        ' 2*lDrawSteelDis: 40 / 10 gives lines at Y, Y+10, Y+20 and Y+30.
        If Me.clsHook.Count > 0 And Me.blnShowHookSteel = True And Me.iAppHookNum > 0 Then
            λ = lDrawDownBoardH / (lDrawSteelDis * 2)
            For i = 0 To λ - 1
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
            Next
        End If

        DrawReturn.X = X
        DrawReturn.Y = Y + Me.lDrawTopBoardH
        DrawReturn.Deep = Deep

        ' Both flags are False here, so below the band only the two column outline lines of height
        ' lDrawDownH are drawn, followed by a break mark at their end.
        DrawReturn = Me.DrawColumPlanline(False, False, DrawReturn.X, DrawReturn.Y, DrawReturn.Deep, Me.lDrawDownH, 0, Graphic)
        Me.DrawShuiPingDuanDian(DrawReturn.X, DrawReturn.Y, DrawReturn.Deep, Graphic)

        ' The segment end from above is discarded and the result is reset to the band bottom, so
        ' the caller continues from Y + lDrawTopBoardH.
        DrawReturn.X = X
        DrawReturn.Y = Y + Me.lDrawTopBoardH
        DrawReturn.Deep = Deep

        objPen.Dispose()
        objColumLinePen.Dispose()
        myBrush.Dispose()
        fnt.Dispose()

        Return DrawReturn
    End Function

    '画节点9
    Private Function DrawColumNodeType9(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a joint band whose steel lines reach offSet below the band bottom and then turn
        ' inward across the column. The cross lines cover that longer reach, and a bare column
        ' outline is added below. Returns the band bottom, as DrawColumNodeType8 does.
        Dim objPen As New System.Drawing.Pen(corSteelColor)
        Dim objColumLinePen As New System.Drawing.Pen(corColumLineColor)
        Dim myBrush As SolidBrush = New SolidBrush(corTxtColor)
        Dim fnt As Font = New Font("宋体", FontSize, FontStyle.Regular)
        Dim DrawReturn As New cls_DrawPos
        Dim DrawReturn1 As New cls_DrawPos
        Dim i As Integer
        Dim λ As Integer
        Dim offSet As Long

        objColumLinePen.Width = iLineW
        objPen.Width = iSteelLineW

        Graphic.DrawLine(objColumLinePen, X - lDrawTopBoardW, Y, X, Y)
        Graphic.DrawLine(objColumLinePen, X + Deep, Y, X + Deep + lDrawTopBoardW, Y)

        Graphic.DrawLine(objColumLinePen, X - lDrawTopBoardW, Y + lDrawTopBoardH, X, Y + lDrawTopBoardH)
        Graphic.DrawLine(objColumLinePen, X + Deep, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)

        '画顶板两端的竖平断点
        Me.DrawShuZhiDuanDian(X - lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)
        Me.DrawShuZhiDuanDian(X + Deep + lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)

        ' Fixed extra depth by which the steel lines reach below the band bottom.
        offSet = 20
        If Me.TopNodeType = 10 Then
            If (Me.sTMaoGuSteel.Length <> 0 Or Me.sTMaoGuAppendSteel.Length <> 0 Or Me.sTQiTaSteel.Length <> 0 Or Me.sTWanGouSteel.Length <> 0) Then
                ' The left line goes down to Y + lDrawTopBoardH + 20, while the right one stops
                ' lDrawSteelDis higher, so the two inward legs sit at different heights. With
                ' lDrawSteelDis 5 and X 100, the left leg runs from 107 to 130 and the right from
                ' X + Deep - 5 to X + Deep - 30.
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawTopBoardH + offSet)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis + offSet)

                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawTopBoardH + offSet, X + lDrawSteelDis * 6, Y + lDrawTopBoardH + offSet)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis + offSet, X + Deep - lDrawSteelDis * 6, Y + lDrawTopBoardH - lDrawSteelDis + offSet)
            End If
        Else
            '检查从哪里开始画纵向箍筋
            If (Me.sHSteel.Length <> 0 And Me.blnShowHSteel = True) _
                Or (Me.sBSteel.Length <> 0 And Me.blnShowBSteel = True) _
                Or (Me.sCornerSteel.Length <> 0 And Me.blnShowCornerSteel = True) _
                Or (Me.sOtherSteel.Length <> 0 And Me.blnShowOtherSteel = True) Then
                ' Same bent lines when a main steel string with its show flag set applies.
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawTopBoardH + offSet)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis + offSet)

                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawTopBoardH + offSet, X + lDrawSteelDis * 6, Y + lDrawTopBoardH + offSet)
                Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH - lDrawSteelDis + offSet, X + Deep - lDrawSteelDis * 6, Y + lDrawTopBoardH - lDrawSteelDis + offSet)
            End If
        End If

        ' As in DrawColumNodeType8 the first line is at Y, but the count uses lDrawDownBoardH +
        ' 20: (40 + 20) / 10 gives 6 lines, from Y to Y + 50.
        If Me.clsHook.Count > 0 And Me.blnShowHookSteel = True And Me.iAppHookNum > 0 Then
            λ = (lDrawDownBoardH + offSet) / (lDrawSteelDis * 2)
            For i = 0 To λ - 1
                Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
            Next
        End If

        DrawReturn.X = X
        DrawReturn.Y = Y + Me.lDrawTopBoardH
        DrawReturn.Deep = Deep

        ' Outline only below the band, then the result is reset to the band bottom.
        DrawReturn = Me.DrawColumPlanline(False, False, DrawReturn.X, DrawReturn.Y, DrawReturn.Deep, Me.lDrawDownH, 0, Graphic)
        Me.DrawShuiPingDuanDian(DrawReturn.X, DrawReturn.Y, DrawReturn.Deep, Graphic)

        DrawReturn.X = X
        DrawReturn.Y = Y + Me.lDrawTopBoardH
        DrawReturn.Deep = Deep

        objPen.Dispose()
        objColumLinePen.Dispose()
        myBrush.Dispose()
        fnt.Dispose()

        Return DrawReturn
    End Function


    '节点画柱子剖面线
    Private Overloads Function DrawColumPlanline(ByVal blnDrawHook As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Integer, ByVal height As Integer, ByVal addSteelLen As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a column segment of the given height starting at (X, Y): two outline lines at X
        ' and X + Deep, and the two vertical steel lines under the same conditions as the node
        ' methods, extended addSteelLen past the segment. With blnDrawHook True and clsHook
        ' entries, it also draws groups of cross lines. Returns X, Y + height and Deep. Deep and
        ' height are Integer parameters, so Long arguments are narrowed.
        Dim objPen As New System.Drawing.Pen(corSteelColor)
        Dim objColumLinePen As New System.Drawing.Pen(corColumLineColor)
        Dim myBrush As SolidBrush = New SolidBrush(corTxtColor)
        Dim fnt As Font = New Font("宋体", FontSize, FontStyle.Regular)
        Dim DrawReturn As New cls_DrawPos
        Dim i As Integer
        Dim λ As Integer
        Dim offSet As Long


        Try
            objColumLinePen.Width = iLineW
            objPen.Width = iSteelLineW

            Graphic.DrawLine(objColumLinePen, X, Y, X, Y + height)
            Graphic.DrawLine(objColumLinePen, X + Deep, Y, X + Deep, Y + height)

            If Me.TopNodeType = 10 Then
                If (Me.sTMaoGuSteel.Length <> 0 Or Me.sTMaoGuAppendSteel.Length <> 0 Or Me.sTQiTaSteel.Length <> 0 Or Me.sTWanGouSteel.Length <> 0) Then
                    Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + height + addSteelLen)
                    Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + height + addSteelLen)
                End If
            Else
                '检查从哪里开始画纵向箍筋
                If (Me.sHSteel.Length <> 0 And Me.blnShowHSteel = True) _
                    Or (Me.sBSteel.Length <> 0 And Me.blnShowBSteel = True) _
                    Or (Me.sCornerSteel.Length <> 0 And Me.blnShowCornerSteel = True) _
                    Or (Me.sOtherSteel.Length <> 0 And Me.blnShowOtherSteel = True) Then
                    Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + height + addSteelLen)
                    Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + height + addSteelLen)
                End If
            End If


            If Me.clsHook.Count > 0 And blnDrawHook = True Then
                '画顶部箍筋
                λ = lDrawTopBoardH / (lDrawSteelDis * 2)
                ' When blnCountBoardHook is True, cross lines also fill the board above the
                ' segment, starting at Y - lDrawTopBoardH + 2*lDrawSteelDis.
                If blnCountBoardHook Then '需画顶板箍筋
                    For i = 1 To λ
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y - lDrawTopBoardH + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y - lDrawTopBoardH + lDrawSteelDis * 2 * i)
                    Next
                End If


                '画节点处顶部密箍
                λ = lDrawTopHookJMLen / (lDrawSteelDis * 2)
                ' The top dense group has λ = lDrawTopHookJMLen / (2*lDrawSteelDis) lines,
                ' stepping down from Y. offSet then holds the position of the next-to-last of
                ' them. With lDrawSteelDis 5 and lDrawTopHookJMLen 40, the lines fall at Y+10 to
                ' Y+40 and offSet is 30.
                For i = 1 To λ
                    Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
                Next
                offSet = lDrawSteelDis * 2 * (λ - 1)

                ' The middle group fills the height minus both dense lengths, spaced
                ' 4*lDrawSteelDis apart when blnHookAllJM is False and 2*lDrawSteelDis apart
                ' otherwise. Continuing the example with height 200 and lDrawDownHookJMLen 40:
                ' (200 - 80) / 20 = 6 lines at Y+50 through Y+150. When all dense, there are 12
                ' lines at Y+40 through Y+150.
                If blnHookAllJM = False Then '箍筋不是全部加密
                    '画中间箍筋
                    λ = (height - (lDrawTopHookJMLen + lDrawDownHookJMLen)) / (lDrawSteelDis * 4)
                    For i = 1 To λ
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + offSet + lDrawSteelDis * 4 * i, X + Deep - lDrawSteelDis, Y + offSet + lDrawSteelDis * 4 * i)
                    Next
                    offSet = lDrawSteelDis * 4 * (λ - 1)
                Else
                    λ = (height - (lDrawTopHookJMLen + lDrawDownHookJMLen)) / (lDrawSteelDis * 2)
                    For i = 1 To λ
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + offSet + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + offSet + lDrawSteelDis * 2 * i)
                    Next
                    offSet = lDrawSteelDis * 2 * (λ - 1)
                End If

                '画下密箍筋
                λ = lDrawDownHookJMLen / (lDrawSteelDis * 2)
                ' The bottom dense group counts up from the segment end, giving lines at Y+190,
                ' 180, 170 and 160 in the example.
                For i = 1 To λ
                    Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + height - lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + height - lDrawSteelDis * 2 * i)
                Next
            End If


            DrawReturn.X = X
            DrawReturn.Y = Y + height
            DrawReturn.Deep = Deep

            Return DrawReturn
        Catch ex As Exception

        Finally
            ' Runs after the Return and also after the Catch. A caught exception is swallowed, and
            ' the function then yields Nothing.
            objPen.Dispose()
            objColumLinePen.Dispose()
            myBrush.Dispose()
            fnt.Dispose()
        End Try

    End Function
    '节点画柱子剖面线
    Private Overloads Function DrawColumPlanline(ByVal blnDrawHook As Boolean, ByVal blnDrawSteel As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Integer, ByVal height As Integer, ByVal addSteelLen As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Same drawing as the 7-argument overload, except that blnDrawSteel gates the two vertical
        ' steel lines; the outline lines are always drawn.
        Dim objPen As New System.Drawing.Pen(corSteelColor)
        Dim objColumLinePen As New System.Drawing.Pen(corColumLineColor)
        Dim myBrush As SolidBrush = New SolidBrush(corTxtColor)
        Dim fnt As Font = New Font("宋体", FontSize, FontStyle.Regular)
        Dim DrawReturn As New cls_DrawPos
        Dim i As Integer
        Dim λ As Integer
        Dim offSet As Long


        Try
            objColumLinePen.Width = iLineW
            objPen.Width = iSteelLineW

            Graphic.DrawLine(objColumLinePen, X, Y, X, Y + height)
            Graphic.DrawLine(objColumLinePen, X + Deep, Y, X + Deep, Y + height)

            ' With blnDrawSteel False, the steel strings and show flags are not checked at all.
            If blnDrawSteel = True Then
                If Me.TopNodeType = 10 Then
                    If (Me.sTMaoGuSteel.Length <> 0 Or Me.sTMaoGuAppendSteel.Length <> 0 Or Me.sTQiTaSteel.Length <> 0 Or Me.sTWanGouSteel.Length <> 0) Then
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + height + addSteelLen)
                        Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + height + addSteelLen)
                    End If
                Else
                    '检查从哪里开始画纵向箍筋
                    If (Me.sHSteel.Length <> 0 And Me.blnShowHSteel = True) _
                        Or (Me.sBSteel.Length <> 0 And Me.blnShowBSteel = True) _
                        Or (Me.sCornerSteel.Length <> 0 And Me.blnShowCornerSteel = True) _
                        Or (Me.sOtherSteel.Length <> 0 And Me.blnShowOtherSteel = True) Then
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + height + addSteelLen)
                        Graphic.DrawLine(objPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + height + addSteelLen)
                    End If
                End If
            End If


            ' The cross-line groups follow the same steps and spacings as the 7-argument overload:
            ' optional board lines above Y, the top dense group, the middle group, and the bottom
            ' group counted up from Y + height.
            If Me.clsHook.Count > 0 And blnDrawHook = True Then
                '画顶部箍筋
                λ = lDrawTopBoardH / (lDrawSteelDis * 2)
                If blnCountBoardHook Then '需画顶板箍筋
                    For i = 1 To λ
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y - lDrawTopBoardH + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y - lDrawTopBoardH + lDrawSteelDis * 2 * i)
                    Next
                End If


                '画节点处顶部密箍
                λ = lDrawTopHookJMLen / (lDrawSteelDis * 2)
                For i = 1 To λ
                    Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
                Next
                offSet = lDrawSteelDis * 2 * (λ - 1)

                If blnHookAllJM = False Then '箍筋不是全部加密
                    '画中间箍筋
                    λ = (height - (lDrawTopHookJMLen + lDrawDownHookJMLen)) / (lDrawSteelDis * 4)
                    For i = 1 To λ
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + offSet + lDrawSteelDis * 4 * i, X + Deep - lDrawSteelDis, Y + offSet + lDrawSteelDis * 4 * i)
                    Next
                    offSet = lDrawSteelDis * 4 * (λ - 1)
                Else
                    λ = (height - (lDrawTopHookJMLen + lDrawDownHookJMLen)) / (lDrawSteelDis * 2)
                    For i = 1 To λ
                        Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + offSet + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + offSet + lDrawSteelDis * 2 * i)
                    Next
                    offSet = lDrawSteelDis * 2 * (λ - 1)
                End If

                '画下密箍筋
                λ = lDrawDownHookJMLen / (lDrawSteelDis * 2)
                For i = 1 To λ
                    Graphic.DrawLine(objPen, X + lDrawSteelDis + 2, Y + height - lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + height - lDrawSteelDis * 2 * i)
                Next
            End If


            DrawReturn.X = X
            DrawReturn.Y = Y + height
            DrawReturn.Deep = Deep

            Return DrawReturn
        Catch ex As Exception

        Finally
            ' Here too a caught exception is swallowed, and the function yields Nothing after
            ' disposal.
            objPen.Dispose()
            objColumLinePen.Dispose()
            myBrush.Dispose()
            fnt.Dispose()
        End Try

    End Function

    '节点画水平断点
    Private Sub DrawShuiPingDuanDian(ByVal x As Long, ByVal y As Long, ByVal Width As Long, ByRef Graphic As System.Drawing.Graphics)
        ' Draws a horizontal break mark across a width, starting at (x, y): a straight line, a
        ' short drop, a diagonal rise, a short drop back to y, then a straight line, overshooting
        ' both ends by 10. The pen width comes from iColumLineW, not iLineW. Single coordinates
        ' passed in are rounded to Long.
        Dim objColumLinePen As New System.Drawing.Pen(corColumLineColor)
        Dim offset1, offSet2, offSet3 As Long

        offset1 = 10
        ' Width / 5 and Width / 8 are rounded to Long. For Width 80, offSet2 is 16 and offSet3 is
        ' 10, so the path runs from x-10 to x+32, down to y+10, diagonally to (x+48, y-10), back
        ' down to y, and on to x+90.
        offSet2 = Width / 5
        offSet3 = Width / 8

        objColumLinePen.Width = iColumLineW
        Graphic.DrawLine(objColumLinePen, x - offset1, y, x + offSet2 * 2, y)

        Graphic.DrawLine(objColumLinePen, x + offSet2 * 2, y, x + offSet2 * 2, y + offSet3)

        Graphic.DrawLine(objColumLinePen, x + offSet2 * 2, y + offSet3, x + offSet2 * 3, y - offSet3)

        Graphic.DrawLine(objColumLinePen, x + offSet2 * 3, y - offSet3, x + offSet2 * 3, y)
        Graphic.DrawLine(objColumLinePen, x + offSet2 * 3, y, x + Width + offset1, y)
        objColumLinePen.Dispose()
    End Sub

End Class
