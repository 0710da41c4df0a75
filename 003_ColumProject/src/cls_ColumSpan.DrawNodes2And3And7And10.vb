' Draws four kinds of column node onto a GDI+ Graphics, each starting from a top-left X, Y and a
' body width Deep, and returns a cls_DrawPos that places the next node directly below. Every
' method draws the node outline with a column-colour pen. It adds steel bars with a steel-colour
' pen only when the relevant steel strings are non-empty, and adds hook bars when clsHook has
' entries. Types 7 and 10 return X and Deep unchanged, while types 3 and 2 move X left by
' 2*lDrawSteelDis and widen Deep, so chained calls step the column outward as they go down. Types
' 3 and 2 also draw the span's top or bottom plan line depending on iSpanNo and blnTopNode, draw
' dimension labels and store each label's bounds in the Rect*Txt fields.
Option Strict Off
Option Explicit On

Imports System.Drawing

Partial Public Class cls_ColumSpan '墙柱的一跨,由:1、根部节点类 2、最多两个顶底板尺寸 组成,还包括与下面节点类的连接(加密区)尺寸和 
    Inherits cls_ParentColum



    '线颜色
    '文字颜色
    '文字大小
    '线宽

    Private Function DrawColumNodeType7(ByVal X As Single, ByVal Y As Single, ByVal Deep As Int64, ByRef Graphic As System.Drawing.Graphics)
        '画根部节点(小圈圈表示)
        Dim pp As New Pen(corSteelColor)
        ' Pens, brush and font are created on every call, and the Finally block disposes all four
        ' on every exit, including the Catch path.
        Dim pL As New Pen(corColumLineColor)
        Dim DrawBrush As New SolidBrush(corTxtColor)
        Dim f As New Font("宋体", FontSize)
        Dim ReturnDrawPos As New cls_DrawPos
        Try

            pL.Width = iLineW
            pp.Width = iSteelLineW '设置钢筋线宽
            ' The top edge spans the body plus a shoulder of lDrawTopBoardW on each side; with
            ' X=100, Deep=200 and lDrawTopBoardW=30 it runs from x=70 to x=330.
            Graphic.DrawLine(pL, X - lDrawTopBoardW, Y, X + Deep + lDrawTopBoardW, Y)
            '绘制本节点的上挡水
            Graphic.DrawLine(pL, X - lDrawTopBoardW, Y + lDrawTopBoardH, X, Y + lDrawTopBoardH)
            ' At the lower edge only the two shoulders [X-W, X] and [X+Deep, X+Deep+W] are drawn,
            ' so the body is left open.
            Graphic.DrawLine(pL, X + Deep, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)
            '绘制上部两边的衬托边缘两条竖线
            Call DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)
            Call DrawShuZhiDuanDian((X + Deep + lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)

            ' TopNodeType 10 tests the four anchor/other/hook strings with no show flag, and any
            ' other type tests the H, B, corner and other strings. And binds tighter than Or, so
            ' each of those counts only together with its own flag. Or does not short-circuit, so
            ' every string is read, and a Nothing one throws into the Catch.
            If TopNodeType = 10 Then
                '表示本节点顶部有栓焊锚固钢筋或者弯勾钢筋
                If sTMaoGuSteel.Length > 0 Or sTMaoGuAppendSteel.Length > 0 Or sTQiTaSteel.Length > 0 Or sTWanGouSteel.Length > 0 Then
                    ' The vertical bars sit lDrawSteelDis inside each body edge, the left one 2
                    ' further in, and run from Y+lDrawSteelDis to the node bottom; with X=100,
                    ' Deep=200 and lDrawSteelDis=5 they are at x=107 and x=295.
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis + 0, Y + lDrawTopBoardH)
                    ' Hooks at Y+lDrawSteelDis turn inward from each bar top, reaching
                    ' X+4*lDrawSteelDis and X+Deep-4*lDrawSteelDis (x=120 and x=280 in the example
                    ' above).
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 4, Y + lDrawSteelDis)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 4, Y + lDrawSteelDis)
                End If
            Else
                '表示本节点顶部有H向、B向、四角、其它钢筋
                If (sHSteel.Length > 0 And blnShowHSteel = True Or sBSteel.Length > 0 And blnShowBSteel = True Or sCornerSteel.Length > 0 And blnShowCornerSteel = True Or sOtherSteel.Length > 0 And blnShowOtherSteel = True) Then
                    ' These are the same bars as in the branch above; only the condition that
                    ' enables them differs.
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis + 0, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 4, Y + lDrawSteelDis)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 4, Y + lDrawSteelDis)
                End If
            End If

            '弯钩钢筋 可能出现多个钩子,但是目前只有一个，用循环继承
            If clsHook.Count > 0 And blnShowHookSteel = True Then
                ' The count is lDrawTopBoardH over twice lDrawSteelDis, and CInt rounds ties to
                ' even: 50/10 gives 5 bars and 45/10 gives 4. A zero lDrawSteelDis makes the
                ' conversion throw, so the method returns Nothing.
                Dim WJNum As Int32 = CInt(lDrawTopBoardH / (lDrawSteelDis * 2)) '弯勾个数
                ' Bars are 2*lDrawSteelDis apart, starting one step below Y; with a step of 10 and
                ' 5 bars they fall at Y+10 through Y+50. A count below 1 draws none.
                For i As Int32 = 1 To WJNum
                    Graphic.DrawLine(pp, X + lDrawSteelDis, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
                Next i

            End If

            ' The next node starts directly below at the same X and Deep, so this node does not
            ' change the column width.
            ReturnDrawPos.X = X
            ReturnDrawPos.Y = Y + lDrawTopBoardH '加上本节点上挡水的长度所在处
            ReturnDrawPos.Deep = Deep '返回下一个点的宽度
            Return ReturnDrawPos
        Catch
            ' The function has no As clause, so under Option Strict Off it returns Object, holding
            ' either a cls_DrawPos or Nothing.
            Return Nothing
        Finally
            pp.Dispose()
            pL.Dispose()
            DrawBrush.Dispose()
            f.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The outline extends only to the right: the top edge runs from X to X+Deep+2*lDrawTopBoardW,
    ''' and a vertical at X closes the left side. It returns the same X and Deep with Y moved down
    ''' by lDrawTopBoardH, or Nothing if drawing throws.
    ''' </summary>
    Private Function DrawColumNodeType10(ByVal X As Single, ByVal Y As Single, ByVal Deep As Int64, ByRef Graphic As System.Drawing.Graphics)
        '画中间1种节点(上下一致)型
        Dim pp As New Pen(corSteelColor)
        Dim pL As New Pen(corColumLineColor)
        Dim DrawBrush As New SolidBrush(corTxtColor)
        Dim f As New Font("宋体", FontSize)
        Dim ReturnDrawPos As New cls_DrawPos
        Try
            pL.Width = iLineW
            pp.Width = iSteelLineW '设置钢筋线宽
            Graphic.DrawLine(pL, X, Y, X + Deep + CInt(2 * lDrawTopBoardW), Y)
            '绘制本节点的上挡水
            Graphic.DrawLine(pL, X, Y + lDrawTopBoardH, X, Y)
            ' The lower edge covers only the right extension, and the only end marker stands at
            ' its outer edge.
            Graphic.DrawLine(pL, X + Deep, Y + lDrawTopBoardH, X + Deep + CInt(2 * lDrawTopBoardW), Y + lDrawTopBoardH)
            '绘制上部两边的衬托边缘两竖线
            Call DrawShuZhiDuanDian((X + Deep + CInt(2 * lDrawTopBoardW)), Y, lDrawTopBoardH, Graphic)
            If TopNodeType = 10 Then
                '表示本节点顶部有弯钩钢筋
                If sTMaoGuSteel.Length > 0 Or sTMaoGuAppendSteel.Length > 0 Or sTQiTaSteel.Length > 0 Or sTWanGouSteel.Length > 0 Then
                    ' The left bar starts at Y+lDrawSteelDis, and the right bar starts one step
                    ' lower at Y+2*lDrawSteelDis.
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis * 2, X + Deep - lDrawSteelDis + 0, Y + lDrawTopBoardH)
                    ' The top bar crosses the body and passes the right edge to
                    ' X+Deep+8*lDrawSteelDis; with X=100, Deep=200 and lDrawSteelDis=5 it runs
                    ' from x=107 to x=340.
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + Deep + lDrawSteelDis * 8, Y + lDrawSteelDis)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis * 2 + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 2 + 0, Y + lDrawTopBoardH)
                    ' A slanted stroke from (X+Deep+4d, Y+d) to (X+Deep+3d, Y+2d), where d is
                    ' lDrawSteelDis, and a horizontal at Y+2d back to X+Deep-4d form the bend near
                    ' the right edge.
                    Graphic.DrawLine(pp, X + Deep + lDrawSteelDis * 4 + 0, Y + lDrawSteelDis, X + Deep + lDrawSteelDis * 3, Y + lDrawSteelDis * 2)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis * 2, X + Deep - lDrawSteelDis * 4, Y + lDrawSteelDis * 2)
                End If
            Else
                '表示本节点顶部有H向、B向、四角、其它钢筋
                If (sHSteel.Length > 0 And blnShowHSteel = True Or sBSteel.Length > 0 And blnShowBSteel = True Or sCornerSteel.Length > 0 And blnShowCornerSteel = True Or sOtherSteel.Length > 0 And blnShowOtherSteel = True) Then
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis * 2, X + Deep - lDrawSteelDis + 0, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + Deep + lDrawSteelDis * 8, Y + lDrawSteelDis)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis * 2 + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 2 + 0, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + Deep + lDrawSteelDis * 4 + 0, Y + lDrawSteelDis, X + Deep + lDrawSteelDis * 3, Y + lDrawSteelDis * 2)
                    Graphic.DrawLine(pp, X + Deep - lDrawSteelDis + 0, Y + lDrawSteelDis * 2, X + Deep - lDrawSteelDis * 4, Y + lDrawSteelDis * 2)
                End If
            End If

            '弯钩钢筋 可能出现多个钩子,但是目前只有一个，用循环继承
            If clsHook.Count > 0 And blnShowHookSteel = True Then
                Dim WJNum As Int32 = CInt(lDrawTopBoardH / (lDrawSteelDis * 2)) '弯勾个数
                For i As Int32 = 1 To WJNum

                    Graphic.DrawLine(pp, X + lDrawSteelDis, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
                Next i

            End If

            ' X and Deep pass through unchanged, as in type 7.
            ReturnDrawPos.X = X
            ReturnDrawPos.Y = Y + lDrawTopBoardH '加上本节点上挡水的长度所在处
            ReturnDrawPos.Deep = Deep '返回下一个点的宽度
            Return ReturnDrawPos
        Catch
            Return Nothing
        Finally
            pp.Dispose()
            pL.Dispose()
            DrawBrush.Dispose()
            f.Dispose()
        End Try

    End Function

    '绘制中部上小下大节点
    Private Function DrawColumNodeType3(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Int64, ByRef Graphic As System.Drawing.Graphics)
        ' blnTopNode chooses whether the Top* or the Down* distances label this node. The result
        ' moves X left by 2*lDrawSteelDis and widens Deep by 4*lDrawSteelDis, so the node grows
        ' equally on both sides.
        Dim pp As New Pen(corSteelColor)
        Dim pL As New Pen(corColumLineColor)
        Dim DrawBrush As New SolidBrush(corTxtColor)
        Dim f As New Font("宋体", FontSize)
        Dim ReturnDrawPos As New cls_DrawPos
        Dim ReturnDrawPos2 As New cls_DrawPos
        Try
            pL.Width = iLineW
            pp.Width = iSteelLineW '设置钢筋线宽
            ' Only the top node of the last span, where iSpanNo equals iSpanNos, gets the top plan
            ' line. Everything after it is drawn from the position DrawColumPlanline returns.
            If iSpanNo = iSpanNos And blnTopNode = True Then
                '如果本节点是顶部节点,而且不是连梁无柱,那么画出顶部平线
                ReturnDrawPos = DrawColumPlanline(False, X, Y, Deep, lDrawTopH, 30, Graphic)
                ' The end markers use the position from before the reassignment, where the plan
                ' line began.
                Call DrawShuiPingDuanDian(X, Y, Deep, Graphic) '绘制上端水平两边段点
                ' If DrawColumPlanline returns Nothing, reading X throws and the Catch returns
                ' Nothing.
                X = ReturnDrawPos.X
                Y = ReturnDrawPos.Y
                Deep = ReturnDrawPos.Deep
            End If
            '先绘制上端的标注
            '绘制大小节点过渡的上标注
            Call DrawDaJiePosLen(X + lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, 3, Graphic)
            '绘制大小节点过渡的下标注
            Call DrawDaJiePosLen(X + Deep - lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, -3, Graphic)
            '绘制离上面的加密区距离
            If blnTopNode = True Then
                ' The distance label sits left of the column at X-lDrawTopBoardH+10 and starts at
                ' Y-lDrawTopDaJieDis with length lDrawTopDaJieDis.
                ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis, lDrawTopDaJieDis, 30, sTopDaJieDis, Graphic)
                If Not ReturnDrawPos2 Is Nothing Then
                    ' The rectangle takes the returned X and Y as its corner, the returned Deep as
                    ' its width and FontSize as its height. When the label call returns Nothing,
                    ' the field keeps its previous value.
                    RectTopDaJieDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                End If
            Else
                ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis, lDrawDownDaJieDis, 30, sDownDaJieDis, Graphic)
                If Not ReturnDrawPos2 Is Nothing Then
                    RectDownDaJieDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                End If
            End If

            '绘制加密区
            If blnTopNode = True Then
                ' iDaJieType 1 labels the full lDrawTopDaJieLenDis and any other value labels only
                ' half, ending at the same point. With Y=300, a distance of 40 and a length of 60,
                ' the label starts at 200 with length 60 for type 1, and at 230 with length 30
                ' otherwise.
                If iDaJieType = 1 Then
                    ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis - lDrawTopDaJieLenDis, lDrawTopDaJieLenDis, 30, lTopDaJieLen.ToString, Graphic)
                    If Not ReturnDrawPos2 Is Nothing Then
                        RectTopDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                    End If
                Else
                    ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis - CDbl(lDrawTopDaJieLenDis / 2), CDbl(lDrawTopDaJieLenDis / 2), 30, lTopDaJieLen.ToString, Graphic)
                    If Not ReturnDrawPos2 Is Nothing Then
                        RectTopDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                    End If
                End If
            Else
                ' Bottom nodes make the same choice using the Down* distances and lDownDaJieLen.
                If iDaJieType = 1 Then
                    ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis, lDrawDownDaJieLenDis, 30, lDownDaJieLen.ToString, Graphic)
                    If Not ReturnDrawPos2 Is Nothing Then
                        RectDownDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                    End If
                Else
                    ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis - CDbl(lDrawDownDaJieLenDis / 2), CDbl(lDrawDownDaJieLenDis / 2), 30, lDownDaJieLen.ToString, Graphic)
                    If Not ReturnDrawPos2 Is Nothing Then
                        RectDownDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                    End If
                End If
            End If

            Graphic.DrawLine(pL, X - lDrawTopBoardW, Y, X, Y)
            '绘制本节点的上挡水
            Graphic.DrawLine(pL, X - lDrawTopBoardW, Y + lDrawTopBoardH, X - lDrawSteelDis * 2, Y + lDrawTopBoardH)
            Graphic.DrawLine(pL, X + Deep, Y, X + Deep + lDrawTopBoardW, Y)
            ' The lower shoulders stop 2*lDrawSteelDis short of the body, leaving exactly the step
            ' out to the wider next node.
            Graphic.DrawLine(pL, X + Deep + lDrawSteelDis * 2, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)
            '绘制上部两边的衬托边缘两竖线
            Call DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)
            Call DrawShuZhiDuanDian((X + Deep + lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)

            If TopNodeType = 10 Then
                '表示本节点顶部有弯钩钢筋
                If sTMaoGuSteel.Length > 0 Or sTMaoGuAppendSteel.Length > 0 Or sTQiTaSteel.Length > 0 Or sTWanGouSteel.Length > 0 Then
                    ' The bars sit lDrawSteelDis outside the body edges, at X-lDrawSteelDis+2 and
                    ' X+Deep+lDrawSteelDis, with hooks reaching X+3*lDrawSteelDis and
                    ' X+Deep-3*lDrawSteelDis.
                    Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis + 2, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + Deep + lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep + lDrawSteelDis + 0, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 3, Y + lDrawSteelDis)
                    Graphic.DrawLine(pp, X + Deep + lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 3, Y + lDrawSteelDis)
                End If
            Else
                '表示本节点顶部有H向、B向、四角、其它钢筋
                If (sHSteel.Length > 0 And blnShowHSteel = True Or sBSteel.Length > 0 And blnShowBSteel = True Or sCornerSteel.Length > 0 And blnShowCornerSteel = True Or sOtherSteel.Length > 0 And blnShowOtherSteel = True) Then
                    Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis + 2, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X + Deep + lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep + lDrawSteelDis + 0, Y + lDrawTopBoardH)
                    Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 3, Y + lDrawSteelDis)
                    Graphic.DrawLine(pp, X + Deep + lDrawSteelDis + 0, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 3, Y + lDrawSteelDis)
                End If
            End If
            '弯钩钢筋 可能出现多个钩子,但是目前只有一个，用循环继承
            If clsHook.Count > 0 And blnShowHookSteel = True Then
                ' The hook bars stay within [X+lDrawSteelDis, X+Deep-lDrawSteelDis], the width of
                ' the upper body, not the widened one.
                Dim WJNum As Int32 = CInt(lDrawTopBoardH / (lDrawSteelDis * 2)) '弯勾个数
                For i As Int32 = 1 To WJNum
                    Graphic.DrawLine(pp, X + lDrawSteelDis, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)

                Next i

            End If

            ' For X=100, Deep=200 and lDrawSteelDis=5 this returns X=90 and Deep=220, so the next
            ' node spans x=90 to x=310, where the lower shoulders stopped.
            ReturnDrawPos.X = X - lDrawSteelDis * 2
            ReturnDrawPos.Y = Y + lDrawTopBoardH '加上本节点上挡水的长度所在处
            ReturnDrawPos.Deep = Deep + 4 * lDrawSteelDis '返回下一个点的宽度
            ' Only the bottom node of the first span gets the bottom plan line. It is drawn at the
            ' widened position with lDrawDownH, and its result becomes the return value.
            If iSpanNo = 1 And blnTopNode = False Then
                '如果本节点是底部节点,那么画出底部平线
                ReturnDrawPos = DrawColumPlanline(False, ReturnDrawPos.X, ReturnDrawPos.Y, ReturnDrawPos.Deep, lDrawDownH, 0, Graphic)
                Call DrawShuiPingDuanDian(ReturnDrawPos.X, ReturnDrawPos.Y, ReturnDrawPos.Deep, Graphic) '绘制上端水平两边段点

                X = ReturnDrawPos.X
                Y = ReturnDrawPos.Y
                Deep = ReturnDrawPos.Deep
            End If
            Return ReturnDrawPos
        Catch
            Return Nothing
        Finally
            pp.Dispose()
            pL.Dispose()
            DrawBrush.Dispose()
            f.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Unlike the other node methods, this one has no Catch. Any exception, such as a Nothing string
    ''' or a zero lDrawSteelDis, reaches the caller instead of becoming a Nothing return.
    ''' </summary>
    Private Function DrawColumNodeType2(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Int64, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        '画中间2种节点(上大下小，上部断桩等)型
        Dim pp As New Pen(corSteelColor)
        ' This uses the same plan-line and label steps as type 3, but only the left side steps
        ' out, so Deep grows by 2*lDrawSteelDis instead of 4.
        Dim pL As New Pen(corColumLineColor)
        Dim DrawBrush As New SolidBrush(corTxtColor)
        Dim f As New Font("宋体", FontSize)
        Dim ReturnDrawPos As New cls_DrawPos
        Dim ReturnDrawPos2 As cls_DrawPos
        ' With only Finally, the pens, brush and font are still disposed when an exception
        ' propagates.
        Try

        pL.Width = iLineW
        pp.Width = iSteelLineW '设置钢筋线宽
        If iSpanNo = iSpanNos And blnTopNode = True Then
            '如果本节点是顶部节点,而且不是连梁无柱,那么画出顶部平线
            '当是顶部而且是连梁无柱时调用传入最小长度
            ReturnDrawPos = DrawColumPlanline(False, X, Y, Deep, lDrawTopH, 30, Graphic)
            Call DrawShuiPingDuanDian(X, Y, Deep, Graphic) '绘制上端水平两边段点
            ' Drawing continues from the plan line's position; if that is Nothing, reading X
            ' throws straight to the caller.
            X = ReturnDrawPos.X
            Y = ReturnDrawPos.Y
            Deep = ReturnDrawPos.Deep
        End If
        '先绘制上端的标注
        '绘制大小节点过渡的上标注
        Call DrawDaJiePosLen(X + lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, 3, Graphic)
        '绘制大小节点过渡的下标注
        Call DrawDaJiePosLen(X + Deep - lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, -3, Graphic)
        '绘制离上面的加密区距离
        If blnTopNode = True Then
            ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis, lDrawTopDaJieDis, 30, sTopDaJieDis, Graphic)
            If Not ReturnDrawPos2 Is Nothing Then
                RectTopDaJieDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
            End If
        Else
            ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis, lDrawDownDaJieDis, 30, sDownDaJieDis, Graphic)
            If Not ReturnDrawPos2 Is Nothing Then
                RectDownDaJieDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
            End If
        End If

        '绘制加密区
        If blnTopNode = True Then
            If iDaJieType = 1 Then
                ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis - lDrawTopDaJieLenDis, lDrawTopDaJieLenDis, 30, lTopDaJieLen.ToString, Graphic)
                If Not ReturnDrawPos2 Is Nothing Then
                    RectTopDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                End If
            Else
                ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawTopBoardH + 10, Y - lDrawTopDaJieDis - CDbl(lDrawTopDaJieLenDis / 2), CDbl(lDrawTopDaJieLenDis / 2), 30, lTopDaJieLen.ToString, Graphic)
                If Not ReturnDrawPos2 Is Nothing Then
                    RectTopDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                End If
            End If
        Else
            If iDaJieType = 1 Then
                ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis, lDrawDownDaJieLenDis, 30, lDownDaJieLen.ToString, Graphic)
                If Not ReturnDrawPos2 Is Nothing Then
                    RectDownDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                End If
            Else
                ReturnDrawPos2 = DrawShuZhiBiaoZhu(X - lDrawDownBoardH + 10, Y - lDrawDownDaJieDis - CDbl(lDrawDownDaJieLenDis / 2), CDbl(lDrawDownDaJieLenDis / 2), 30, lDownDaJieLen.ToString, Graphic)
                If Not ReturnDrawPos2 Is Nothing Then
                    RectDownDaJieLenDisTxt = New Rectangle(ReturnDrawPos2.X, ReturnDrawPos2.Y, ReturnDrawPos2.Deep, FontSize)
                End If
            End If
        End If

        ' On the left, the top segment and the lower shoulder stop 2*lDrawSteelDis short of X, as
        ' in type 3.
        Graphic.DrawLine(pL, X - lDrawTopBoardW, Y, X, Y)
        '绘制本节点的上挡水
        Graphic.DrawLine(pL, X - lDrawTopBoardW, Y + lDrawTopBoardH, X - lDrawSteelDis * 2, Y + lDrawTopBoardH)
        ' The right side has no shoulder or end marker, and this vertical keeps the right edge at
        ' X+Deep.
        Graphic.DrawLine(pL, X + Deep, Y, X + Deep, Y + lDrawTopBoardH)
        '绘制上部两边的衬托边缘两竖线
        Call DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)


        If TopNodeType = 10 Then
            '表示本节点顶部有弯钩钢筋
            If sTMaoGuSteel.Length > 0 Or sTMaoGuAppendSteel.Length > 0 Or sTQiTaSteel.Length > 0 Or sTWanGouSteel.Length > 0 Then
                ' The left bar sits outside the body with a hook to X+4*lDrawSteelDis. The right
                ' bar stays inside at X+Deep-lDrawSteelDis and runs the full height from Y.
                Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis + 2, Y + lDrawTopBoardH)
                Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 4, Y + lDrawSteelDis)
                Graphic.DrawLine(pp, X + Deep - lDrawSteelDis, Y + 0, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
            End If
        Else
            '表示本节点顶部有H向、B向、四角、其它钢筋
            If (sHSteel.Length > 0 And blnShowHSteel = True Or sBSteel.Length > 0 And blnShowBSteel = True Or sCornerSteel.Length > 0 And blnShowCornerSteel = True Or sOtherSteel.Length > 0 And blnShowOtherSteel = True) Then
                Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis + 2, Y + lDrawTopBoardH)
                Graphic.DrawLine(pp, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 4, Y + lDrawSteelDis)
                Graphic.DrawLine(pp, X + Deep - lDrawSteelDis, Y + 0, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
            End If
        End If

        '弯钩钢筋
        If clsHook.Count > 0 And blnShowHookSteel = True Then
            Dim WJNum As Int32 = CInt(lDrawTopBoardH / (lDrawSteelDis * 2)) '弯勾个数
            For i As Int32 = 1 To WJNum

                Graphic.DrawLine(pp, X + lDrawSteelDis, Y + lDrawSteelDis * 2 * i, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i)
            Next i
        End If
        ' For X=100, Deep=200 and lDrawSteelDis=5 this returns X=90 and Deep=210, so the next node
        ' spans x=90 to x=300: the left edge moves out and the right edge stays.
        ReturnDrawPos.X = X - lDrawSteelDis * 2
        ReturnDrawPos.Y = Y + lDrawTopBoardH '加上本节点上挡水的长度所在处
        ReturnDrawPos.Deep = Deep + lDrawSteelDis * 2 '返回下一个点的宽度

        ' As in type 3, on the bottom node of the first span the bottom plan line's position
        ' replaces the result.
        If iSpanNo = 1 And blnTopNode = False Then
            '如果本节点是底部节点,那么画出底部平线
            ReturnDrawPos = DrawColumPlanline(False, ReturnDrawPos.X, ReturnDrawPos.Y, ReturnDrawPos.Deep, lDrawDownH, 0, Graphic)
            Call DrawShuiPingDuanDian(ReturnDrawPos.X, ReturnDrawPos.Y, ReturnDrawPos.Deep, Graphic) '绘制上端水平两边段点

            X = ReturnDrawPos.X
            Y = ReturnDrawPos.Y
            Deep = ReturnDrawPos.Deep
        End If
        Return ReturnDrawPos
        Finally
            pp.Dispose()
            pL.Dispose()
            DrawBrush.Dispose()
            f.Dispose()
        End Try
    End Function

End Class 'cls_ColumSpan
