' Draws one span of a column elevation onto a GDI+ Graphics and records where each dimension label
' landed. DrawSpanPic places the top-node labels, then calls DrawNodeType for the top node. It
' draws the span body from where that node ends, adds lap and dimension labels, and then calls
' DrawNodeType again for the bottom node and adds that node's labels. Each drawing step returns a
' cls_DrawPos (X, Y, Deep) that becomes the origin of the next step; a caught exception makes a
' step return Nothing. Each label's bounding box is stored in a Rect field of the instance, and
' every pen, brush and font is created per call and disposed in Finally.
Option Strict Off
Option Explicit On
Imports System.Drawing
Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum
#Region "位置与原生所属属性"
  
#End Region
#Region "画节点"
    '2 增加下节点
#Region "画每跨位置节点"
    ''' <summary>
    ''' x and y are the top-left origin of the column and Deep its drawn width. The method returns
    ''' the position produced by DrawColumPlanline (the span body), not the bottom node's position.
    ''' </summary>
    Friend Function DrawSpanPic(ByVal x As Long, ByVal y As Long, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        Dim tmpDrawPos As New cls_DrawPos
        Dim tmpDrawRect As New cls_DrawPos
        Dim NewDrawPos As New cls_DrawPos
        Dim Brush As New SolidBrush(Me.corTxtColor)
        Dim Font As New Font("宋体", Me.FontSize, FontStyle.Regular)

        Try
            Me.ClearDrawRect()
            If Me.iTopNodeType = 4 Then
                ' Top node type 4 gets one horizontal label starting four steel spacings left of
                ' the column. For example, with lDrawSteelDis = 10 the call gets start x - 40,
                ' offset -40 and length 50. The stored rectangle takes its width from the returned
                ' Deep and its height from FontSize.
                tmpDrawPos = Me.DrawShuiPingBiaoZhu(x - Me.lDrawSteelDis * 4, y, (-Me.lDrawSteelDis) * 4, Me.lDrawSteelDis * 5, Me.sTopNodeAnchorLen.ToString, Graphic)
                If Not tmpDrawPos Is Nothing Then
                    Me.RectTopAnchorLenTxt = New Rectangle(tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.FontSize)
                End If
            ElseIf Me.iTopNodeType = 7 Then
                ' Type 7 places its label just inside the left face (x + lDrawSteelDis) with a
                ' shorter length of three spacings.
                tmpDrawPos = Me.DrawShuiPingBiaoZhu(x + Me.lDrawSteelDis, y, (-Me.lDrawSteelDis) * 4, Me.lDrawSteelDis * 3, Me.sTopNodeAnchorLen.ToString, Graphic)
                If Not tmpDrawPos Is Nothing Then
                    Me.RectTopAnchorLenTxt = New Rectangle(tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.FontSize)
                End If
            ElseIf Me.iTopNodeType = 10 Then
                ' Type 10 needs four labels, all measured from the right face (x + Deep). They are
                ' the appended anchor length, the horizontal bend length, the vertical bend length
                ' and a combined horizontal/vertical anchor length. Each label has its own Rect
                ' field.
                tmpDrawPos = Me.DrawShuiPingBiaoZhu(x + Deep + Me.lDrawSteelDis * 4, y, (-Me.lDrawSteelDis) * 4, Me.lDrawSteelDis * 4, Me.sTopAncthorAppLenB.ToString, Graphic)
                If Not tmpDrawPos Is Nothing Then
                    Me.RectTopAnchorAppLenTxtB = New Rectangle(tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.FontSize)
                End If
                tmpDrawPos = Me.DrawShuiPingBiaoZhu(x + Deep - Me.lDrawSteelDis * 4, y, (-Me.lDrawSteelDis) * 4, Me.lDrawSteelDis * 3, Me.sTopShuiPingWGLenB.ToString, Graphic)
                If Not tmpDrawPos Is Nothing Then
                    Me.RectTopShuiPinWGTxtB = New Rectangle(tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.FontSize)
                End If
                ' This vertical label runs from one spacing below y down to the bottom of the top
                ' board, hence the length lDrawTopBoardH - lDrawSteelDis.
                tmpDrawPos = Me.DrawShuZhiBiaoZhu(x + Deep - Me.lDrawSteelDis, y + Me.lDrawSteelDis, Me.lDrawTopBoardH - Me.lDrawSteelDis, (-Me.lDrawSteelDis) * 3, Me.sTopShuZhiWGLenB.ToString, Graphic)
                If Not tmpDrawPos Is Nothing Then
                    Me.RectTopShuZhiWGTxtB = New Rectangle(tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.FontSize)
                End If
                tmpDrawPos = Me.DrawShuiPingShuZhiBiaoZhu(x, y, (-Me.lDrawSteelDis) * 6, Me.lDrawTopBoardH, Deep + Me.lDrawSteelDis * 4, Me.sTopAncthorLenB.ToString, Graphic)
                If Not tmpDrawPos Is Nothing Then
                    Me.RectTopAnchorLenTxtB = New Rectangle(tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.FontSize)
                End If

            End If
            ' The returned Y is the lower edge of the drawn top node and is where the span body
            ' starts. For types 4 and 6 this is y + lDrawTopBoardH. If DrawNodeType returns
            ' Nothing, reading tmpDrawPos.X two lines down throws, and the Catch makes the whole
            ' method return Nothing.
            tmpDrawPos = Me.DrawNodeType(True, x, y, Deep, Graphic)

            If Not tmpDrawPos Is Nothing Then
                ' The span hit area is Deep wide and lDrawSpanLen tall, starting at the bottom of
                ' the top node.
                Me.RectSpan = New Rectangle(tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.lDrawSpanLen)
            End If
            ' From here on, tmpDrawPos is the body's result, and all remaining labels and the
            ' bottom node are positioned from it.
            tmpDrawPos = Me.DrawColumPlanline(Me.blnShowHookSteel, tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Me.lDrawSpanLen, Me.lDrawDownBoardH - Me.lDrawSteelDis, Graphic)


            ' The values are copied into a separate object so that reassigning tmpDrawPos for the
            ' bottom node does not change what the method returns.
            NewDrawPos.X = tmpDrawPos.X
            NewDrawPos.Y = tmpDrawPos.Y
            NewDrawPos.Deep = tmpDrawPos.Deep

            ' The floor number is drawn 10 units right of the right face and 20 above the body's
            ' returned Y.
            Graphic.DrawString(Me.iSpanNo.ToString & " 层", Font, Brush, tmpDrawPos.X + tmpDrawPos.Deep + 10, tmpDrawPos.Y - 20)
            ' The lap markers sit one steel spacing inside each face. The left and right calls
            ' pass opposite signs (3 and -3) as the fifth argument.
            Me.DrawDaJiePosLen(tmpDrawPos.X + Me.lDrawSteelDis, tmpDrawPos.Y, Me.lDrawDownDaJieDis, Me.lDrawDownDaJieLenDis, 3, Graphic)
            Me.DrawDaJiePosLen(tmpDrawPos.X + tmpDrawPos.Deep - Me.lDrawSteelDis, tmpDrawPos.Y, Me.lDrawDownDaJieDis, Me.lDrawDownDaJieLenDis, -3, Graphic)
            ' This vertical dimension covers lDrawDownDaJieDis ending at the body's Y. It is
            ' placed just left of the column by lDrawDownBoardH - 10.
            tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X - Me.lDrawDownBoardH + 10, tmpDrawPos.Y - Me.lDrawDownDaJieDis, Me.lDrawDownDaJieDis, 30, Me.sDownDaJieDis, Graphic)
            If Not tmpDrawRect Is Nothing Then
                Me.RectDownDaJieDisTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
            End If
            ' iDaJieType is read through the parent type, so the value is shared by every
            ' instance. Type 1 draws the lap-length dimension at full lDrawDownDaJieLenDis; any
            ' other value draws it at half. For example, with a length of 40, type 1 covers 40
            ' above the lap-distance mark and the other types cover 20. The division gives a
            ' Double, which Option Strict Off converts implicitly.
            If cls_ParentColum.iDaJieType = 1 Then
                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X - Me.lDrawDownBoardH + 10, tmpDrawPos.Y - Me.lDrawDownDaJieDis - Me.lDrawDownDaJieLenDis, Me.lDrawDownDaJieLenDis, 30, Me.lDownDaJieLen.ToString, Graphic)
                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownDaJieLenDisTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
            Else
                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X - Me.lDrawDownBoardH + 10, tmpDrawPos.Y - Me.lDrawDownDaJieDis - Me.lDrawDownDaJieLenDis / 2, Me.lDrawDownDaJieLenDis / 2, 30, Me.lDownDaJieLen.ToString, Graphic)
                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownDaJieLenDisTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
            End If
            ' The span-length dimension also includes the top board. With lDrawSpanLen = 300 and
            ' lDrawTopBoardH = 30, it starts at Y - 330 and is 330 long, drawn two board heights
            ' left of the column.
            tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X - Me.lDrawTopBoardH * 2, tmpDrawPos.Y - Me.lDrawSpanLen - Me.lDrawTopBoardH, Me.lDrawSpanLen + Me.lDrawTopBoardH, 50, Me.lSpanLen.ToString, Graphic)
            If Not tmpDrawRect Is Nothing Then
                Me.RectSpanLenTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
            End If
            ' This test uses TopNodeType rather than the iTopNodeType field checked above. For
            ' type 10 the board-depth label moves 20 further right, clear of the type-10 labels
            ' drawn at x + Deep.
            If Me.TopNodeType = 10 Then
                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X + Me.lDrawTopBoardW + tmpDrawPos.Deep + 20, tmpDrawPos.Y - Me.lDrawSpanLen - Me.lDrawTopBoardH, Me.lDrawTopBoardH, -30, Me.lTopBoardH.ToString, Graphic)
            Else

                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X + Me.lDrawTopBoardW + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawSpanLen - Me.lDrawTopBoardH, Me.lDrawTopBoardH, -30, Me.lTopBoardH.ToString, Graphic)
            End If
            If Not tmpDrawRect Is Nothing Then
                Me.RectTopBoardDeepTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
            End If
            ' The top hook densification length is measured downward from the top of the body (Y -
            ' lDrawSpanLen), with 10 added to the drawn length.
            tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X + Me.lDrawTopBoardW + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawSpanLen, Me.lDrawTopHookJMLen + 10, -30, Me.lTopHookJMLen.ToString, Graphic)
            If Not tmpDrawRect Is Nothing Then
                Me.RectTopJMLenTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
            End If
            ' The bottom densification label starts lDrawDownHookJMLen + 10 above Y and has that
            ' same length, so it ends exactly at the body's Y.
            tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X + Me.lDrawTopBoardW + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawDownHookJMLen - 10, Me.lDrawDownHookJMLen + 10, -30, Me.lDownHookJMLen.ToString, Graphic)
            If Not tmpDrawRect Is Nothing Then
                Me.RectDownJMLenTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
            End If

            ' The bottom node is drawn from the body's position, and its returned position anchors
            ' the bottom-node labels below.
            tmpDrawPos = Me.DrawNodeType(False, tmpDrawPos.X, tmpDrawPos.Y, tmpDrawPos.Deep, Graphic)

            ' DrawColumNodeType5 returns Y + lDrawDownBoardH but draws down to 2 ×
            ' lDrawDownBoardH. Starting this label one board height above the returned Y with
            ' length 2 × lDrawDownBoardH therefore spans the full drawn foundation.
            If Me.iDownNodeType = 5 Then
                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X - Me.lDrawDownBoardW * 3 + 5, tmpDrawPos.Y - Me.lDrawDownBoardH, Me.lDrawDownBoardH * 2, 30, Me.lDownBoardH.ToString, Graphic)
                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownBoardDeepTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
                ' For type 5, the anchor label sits below the returned Y by one board height, five
                ' spacings left of the column.
                tmpDrawRect = Me.DrawShuiPingBiaoZhu(tmpDrawPos.X - Me.lDrawSteelDis * 5, tmpDrawPos.Y + Me.lDrawDownBoardH, Me.lDrawSteelDis * 3, Me.lDrawSteelDis * 6, Me.sDownBaseAnchorLen.ToString, Graphic)

                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownAnchorLenTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
                ' The appended hook count is drawn as plain text just right of the right face.
                Graphic.DrawString(Me.iAppHookNum.ToString, Font, Brush, tmpDrawPos.X + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawDownBoardH + Me.lDrawSteelDis)
                ' This rectangle is sized from the text itself: digit count × FontSize wide. For
                ' example, 12 hooks at FontSize 9 gives a box 18 wide.
                Me.RectDownAppHookNum = New Rectangle(tmpDrawPos.X + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawDownBoardH + Me.lDrawSteelDis, Me.iAppHookNum.ToString.Length * Me.FontSize, Me.FontSize)

                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X + tmpDrawPos.Deep + Me.lDrawSteelDis * 6, tmpDrawPos.Y + Me.lDrawSteelDis * 3, Me.lDrawSteelDis * 2, -20, Me.iDownBaseSteelDis.ToString, Graphic)
                If Not tmpDrawRect Is Nothing Then
                    ' Unlike the other labels, this rectangle's width comes from the text length
                    ' instead of the returned Deep.
                    Me.RectDownBaseDisTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, Me.iDownBaseSteelDis.ToString.Length * Me.FontSize, Me.FontSize)
                End If
            ElseIf Me.iDownNodeType = 8 Then

                ' For type 8, the depth label covers only one board height, and the anchor label
                ' below sits at the returned Y rather than below it.
                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X - Me.lDrawDownBoardW * 3 + 5, tmpDrawPos.Y - Me.lDrawDownBoardH, Me.lDrawDownBoardH, 30, Me.lDownBoardH.ToString, Graphic)
                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownBoardDeepTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
                tmpDrawRect = Me.DrawShuiPingBiaoZhu(tmpDrawPos.X - Me.lDrawSteelDis * 4, tmpDrawPos.Y, Me.lDrawSteelDis * 3, Me.lDrawSteelDis * 5, Me.sDownBaseAnchorLen.ToString, Graphic)

                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownAnchorLenTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
                Graphic.DrawString(Me.iAppHookNum.ToString, Font, Brush, tmpDrawPos.X + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawDownBoardH + Me.lDrawSteelDis)
                Me.RectDownAppHookNum = New Rectangle(tmpDrawPos.X + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawDownBoardH + Me.lDrawSteelDis, Me.iAppHookNum.ToString.Length * Me.FontSize, Me.FontSize)
            ElseIf Me.iDownNodeType = 9 Then
                ' For type 9, the label shows sDownWallLaeLen, and its box is stored in
                ' RectDownWallLaeText instead of RectDownBoardDeepTxt.
                tmpDrawRect = Me.DrawShuZhiBiaoZhu(tmpDrawPos.X - Me.lDrawDownBoardW * 3 + 5, tmpDrawPos.Y - Me.lDrawDownBoardH, Me.lDrawDownBoardH + 20, 30, Me.sDownWallLaeLen, Graphic)
                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownWallLaeText = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
                ' For type 9, the anchor label starts one spacing inside the left face and 20
                ' below the returned Y.
                tmpDrawRect = Me.DrawShuiPingBiaoZhu(tmpDrawPos.X + Me.lDrawSteelDis, tmpDrawPos.Y + 20, Me.lDrawSteelDis * 3, Me.lDrawSteelDis * 5, Me.sDownBaseAnchorLen.ToString, Graphic)

                If Not tmpDrawRect Is Nothing Then
                    Me.RectDownAnchorLenTxt = New Rectangle(tmpDrawRect.X, tmpDrawRect.Y, tmpDrawRect.Deep, Me.FontSize)
                End If
                Graphic.DrawString(Me.iAppHookNum.ToString, Font, Brush, tmpDrawPos.X + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawDownBoardH + Me.lDrawSteelDis)
                Me.RectDownAppHookNum = New Rectangle(tmpDrawPos.X + tmpDrawPos.Deep, tmpDrawPos.Y - Me.lDrawDownBoardH + Me.lDrawSteelDis, Me.iAppHookNum.ToString.Length * Me.FontSize, Me.FontSize)
            End If

            ' This value is only reached when no step threw.
            DrawSpanPic = NewDrawPos

        Catch ex As Exception
            ' Any exception returns Nothing. Rect fields assigned before the failure keep their
            ' new values.
            DrawSpanPic = Nothing
        Finally
            ' These are disposed on every path, including the Catch.
            Brush.Dispose()
            Font.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Routes to the drawing routine for the node type. Top nodes accept 1, 2, 3, 4, 6, 7 and 10;
    ''' bottom nodes accept 1, 2, 3, 4, 5, 8 and 9. Any other value matches no case and leaves the
    ''' result at its default, Nothing. Types 4 to 7 and 10 take no blnTopNode argument, so type 4
    ''' draws the same shape whether it is a top or a bottom node. An exception in the callee also
    ''' yields Nothing.
    ''' </summary>
    Private Function DrawNodeType(ByVal blnTopNode As Boolean, ByVal x As Long, ByVal y As Long, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        Try
            If blnTopNode Then
                Select Case Me.iTopNodeType
                    Case 1
                        DrawNodeType = Me.DrawColumNodeType1(blnTopNode, x, y, Deep, Graphic)
                    Case 2
                        DrawNodeType = Me.DrawColumNodeType2(blnTopNode, x, y, Deep, Graphic)
                    Case 3
                        DrawNodeType = Me.DrawColumNodeType3(blnTopNode, x, y, Deep, Graphic)
                    Case 4
                        DrawNodeType = Me.DrawColumNodeType4(x, y, Deep, Graphic)
                    Case 6
                        DrawNodeType = Me.DrawColumNodeType6(x, y, Deep, Graphic)
                    Case 7
                        DrawNodeType = Me.DrawColumNodeType7(x, y, Deep, Graphic)
                    Case 10
                        DrawNodeType = Me.DrawColumNodeType10(x, y, Deep, Graphic)
                End Select
            Else
                Select Case Me.iDownNodeType
                    Case 1
                        DrawNodeType = Me.DrawColumNodeType1(blnTopNode, x, y, Deep, Graphic)
                    Case 2
                        DrawNodeType = Me.DrawColumNodeType2(blnTopNode, x, y, Deep, Graphic)
                    Case 3
                        DrawNodeType = Me.DrawColumNodeType3(blnTopNode, x, y, Deep, Graphic)
                    Case 4
                        DrawNodeType = Me.DrawColumNodeType4(x, y, Deep, Graphic)

                    Case 5
                        DrawNodeType = Me.DrawColumNodeType5(x, y, Deep, Graphic)
                    Case 8
                        DrawNodeType = Me.DrawColumNodeType8(blnTopNode, x, y, Deep, Graphic)
                    Case 9
                        DrawNodeType = Me.DrawColumNodeType9(blnTopNode, x, y, Deep, Graphic)
                End Select

            End If
        Catch ex As Exception
            DrawNodeType = Nothing

        End Try

    End Function
    ''' <summary>
    ''' Draws a widened foundation. Sloped lines run from each column face outward 2 ×
    ''' lDrawDownBoardW and down l. Vertical sides then go down to 2 × lDrawDownBoardH, and a bottom
    ''' line closes the shape. For example, with lDrawDownBoardW = 10 and lDrawDownBoardH = 30, l =
    ''' 20, so the left slope goes from (X, Y) to (X - 20, Y + 20) and the sides end at Y + 60.
    ''' </summary>
    Private Function DrawColumNodeType5(ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        Dim SteelPen As New Pen(Me.corSteelColor)
        Dim LinePen As New Pen(Me.corColumLineColor)
        Dim Brush As New SolidBrush(Me.corTxtColor)
        Dim Font As New Font("宋体", Me.FontSize, FontStyle.Regular)
      
        Dim li As Integer
        Dim t As Integer
        Dim lDrawPos As New cls_DrawPos
        ' l is two thirds of the board height, converted with CLng, which rounds to the nearest
        ' integer with ties to even.
        Dim l As Long = CLng(Me.lDrawDownBoardH * 2 / 3)
        Try

            LinePen.Width = Me.iLineW
            SteelPen.Width = Me.iSteelLineW
            'draw column

            Graphic.DrawLine(LinePen, X - Me.lDrawDownBoardW * 2, Y + l, X, Y)
            Graphic.DrawLine(LinePen, X + Deep, Y, X + Deep + Me.lDrawDownBoardW * 2, Y + l)
            Graphic.DrawLine(LinePen, X - Me.lDrawDownBoardW * 2, Y + l, X - Me.lDrawDownBoardW * 2, Y + Me.lDrawDownBoardH * 2)
            Graphic.DrawLine(LinePen, X + Deep + Me.lDrawDownBoardW * 2, Y + l, X + Deep + Me.lDrawDownBoardW * 2, Y + Me.lDrawDownBoardH * 2)
            Graphic.DrawLine(LinePen, X - Me.lDrawDownBoardW * 2, Y + Me.lDrawDownBoardH * 2, X + Deep + Me.lDrawDownBoardW * 2, Y + Me.lDrawDownBoardH * 2)
            ' Top type 10 tests the T-prefixed steel strings and ignores the show flags.
            ' Otherwise, a steel kind counts only when its string is non-empty and its show flag
            ' is set. And binds tighter than Or, and neither operator short-circuits, so every
            ' Length is evaluated; a string that is Nothing would throw and make this method
            ' return Nothing.
            If Me.TopNodeType = 10 Then
                If Me.sTMaoGuSteel.Length > 0 Or Me.sTMaoGuAppendSteel.Length > 0 Or Me.sTQiTaSteel.Length > 0 Or Me.sTWanGouSteel.Length > 0 Then
                    ' Two bars run down inside the faces (the left one two units further in) to 2
                    ' × lDrawSteelDis above the foundation bottom. Each then bends outward
                    ' horizontally to five spacings beyond its face.
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y, X + Me.lDrawSteelDis + 2, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)
                  
                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2, X - Me.lDrawSteelDis * 5, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)
                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2, X + Deep + Me.lDrawSteelDis * 5, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)

                End If
            Else
                If Me.sHSteel.Length > 0 And Me.blnShowHSteel Or Me.sBSteel.Length > 0 And Me.blnShowBSteel Or Me.sCornerSteel.Length > 0 And Me.blnShowCornerSteel Or Me.sOtherSteel.Length > 0 And Me.blnShowOtherSteel Then
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y, X + Me.lDrawSteelDis + 2, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)
                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2, X - Me.lDrawSteelDis * 5, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)
                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2, X + Deep + Me.lDrawSteelDis * 5, Y + Me.lDrawDownBoardH * 2 - Me.lDrawSteelDis * 2)

                End If
            End If
            ' Hoops are drawn only when hooks exist, they are shown, and iAppHookNum is positive.
            ' The count covers 1.5 board heights at a pitch of two spacings. For example, with
            ' lDrawDownBoardH = 30 and lDrawSteelDis = 10, 45 / 20 = 2.25 becomes 2, giving lines
            ' at Y and Y + 20. Because t starts at 0, a hoop is drawn at Y itself. If
            ' lDrawSteelDis is 0, the Double division gives Infinity, CInt throws, and the Catch
            ' returns Nothing.
            If Me.clsHook.Count > 0 And Me.blnShowHookSteel And Me.iAppHookNum > 0 Then
                li = CInt(Me.lDrawDownBoardH * 1.5 / (Me.lDrawSteelDis * 2))
                For t = 0 To li - 1
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawSteelDis * 2 * t, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis * 2 * t)

                Next t
            End If
            lDrawPos.X = X

            ' The returned Y is only one board height down, half of the drawn depth. DrawSpanPic
            ' positions the type 5 labels around this point.
            lDrawPos.Y = Y + Me.lDrawDownBoardH
            lDrawPos.Deep = Deep
            DrawColumNodeType5 = lDrawPos

        Catch ex As Exception
            DrawColumNodeType5 = Nothing

        Finally
            SteelPen.Dispose()
            LinePen.Dispose()
            Brush.Dispose()
            Font.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' There is no As clause, so under Option Strict Off this returns Object, and the caller's
    ''' assignment to cls_DrawPos is resolved at run time. Draws a slab lDrawTopBoardH deep: the top
    ''' line extends lDrawTopBoardW beyond both faces, the bottom lines stop at the faces, and
    ''' DrawShuZhiDuanDian is called at both outer ends over the board height.
    ''' </summary>
    Private Function DrawColumNodeType4(ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics)
        Dim SteelPen As New Pen(Me.corSteelColor)
        Dim LinePen As New Pen(Me.corColumLineColor)
        Dim Brush As New SolidBrush(Me.corTxtColor)
        Dim Font As New Font("宋体", Me.FontSize, FontStyle.Regular)
       
        Dim li As Integer
        Dim t As Integer
        Dim lDrawPos As New cls_DrawPos
        Try

            LinePen.Width = Me.iLineW
            SteelPen.Width = Me.iSteelLineW
            'draw column

            Graphic.DrawLine(LinePen, X - Me.lDrawTopBoardW, Y, X + Deep + Me.lDrawTopBoardW, Y)
            Graphic.DrawLine(LinePen, X - Me.lDrawTopBoardW, Y + Me.lDrawTopBoardH, X, Y + Me.lDrawTopBoardH)
            Graphic.DrawLine(LinePen, X + Deep, Y + Me.lDrawTopBoardH, X + Deep + Me.lDrawTopBoardW, Y + Me.lDrawTopBoardH)
            Call Me.DrawShuZhiDuanDian(X - Me.lDrawTopBoardW, Y, Me.lDrawTopBoardH, Graphic)
            Call Me.DrawShuZhiDuanDian(X + Deep + Me.lDrawTopBoardW, Y, Me.lDrawTopBoardH, Graphic)
            If Me.TopNodeType = 10 Then
                If Me.sTMaoGuSteel.Length > 0 Or Me.sTMaoGuAppendSteel.Length > 0 Or Me.sTQiTaSteel.Length > 0 Or Me.sTWanGouSteel.Length > 0 Then
                    ' The bars start one spacing below the slab top and run to its bottom. They
                    ' bend outward at Y + lDrawSteelDis to four spacings beyond each face.
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawSteelDis, X + Me.lDrawSteelDis + 2, Y + Me.lDrawTopBoardH)

                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawTopBoardH)
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawSteelDis, X - Me.lDrawSteelDis * 4, Y + Me.lDrawSteelDis)
                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis, X + Deep + Me.lDrawSteelDis * 4, Y + Me.lDrawSteelDis)

                End If
            Else
                If Me.sHSteel.Length > 0 And Me.blnShowHSteel Or Me.sBSteel.Length > 0 And Me.blnShowBSteel Or Me.sCornerSteel.Length > 0 And Me.blnShowCornerSteel Or Me.sOtherSteel.Length > 0 And Me.blnShowOtherSteel Then
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawSteelDis, X + Me.lDrawSteelDis + 2, Y + Me.lDrawTopBoardH)

                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawTopBoardH)
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawSteelDis, X - Me.lDrawSteelDis * 4, Y + Me.lDrawSteelDis)
                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis, X + Deep + Me.lDrawSteelDis * 4, Y + Me.lDrawSteelDis)

                End If
            End If
            If Me.clsHook.Count > 0 And Me.blnShowHookSteel Then
                ' The CLng result is narrowed into the Integer li, which Option Strict Off allows.
                ' With lDrawTopBoardH = 50 and lDrawSteelDis = 10, 50 / 20 = 2.5 rounds to 2,
                ' giving hoops at Y + 20 and Y + 40. Here t starts at 1, so no hoop is drawn at
                ' the slab top. This version does not check iAppHookNum.
                li = CLng(Me.lDrawTopBoardH / (Me.lDrawSteelDis * 2))

                For t = 1 To li
                    ' These hoops start one spacing inside the left face, while the bars start two
                    ' units further in.
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis, Y + Me.lDrawSteelDis * 2 * t, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis * 2 * t)

                Next t
            End If
            lDrawPos.X = X

            ' The returned Y is the slab bottom, which DrawSpanPic uses as the start of the span
            ' body.
            lDrawPos.Y = Y + Me.lDrawTopBoardH
            lDrawPos.Deep = Deep
            DrawColumNodeType4 = lDrawPos

        Catch ex As Exception
            DrawColumNodeType4 = Nothing

        Finally
            SteelPen.Dispose()
            LinePen.Dispose()
            Brush.Dispose()
            Font.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Uses the same slab outline and end calls as type 4 and returns the same position. The
    ''' difference is that the bars are drawn only vertically, with no outward horizontal bends.
    ''' </summary>
    Private Function DrawColumNodeType6(ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics)
        Dim SteelPen As New Pen(Me.corSteelColor)
        Dim LinePen As New Pen(Me.corColumLineColor)
        Dim Brush As New SolidBrush(Me.corTxtColor)
        Dim Font As New Font("宋体", Me.FontSize, FontStyle.Regular)

        Dim li As Integer
        Dim t As Integer
        Dim lDrawPos As New cls_DrawPos
        Try

            LinePen.Width = Me.iLineW
            SteelPen.Width = Me.iSteelLineW
            'draw column

            Graphic.DrawLine(LinePen, X - Me.lDrawTopBoardW, Y, X + Deep + Me.lDrawTopBoardW, Y)
            Graphic.DrawLine(LinePen, X - Me.lDrawTopBoardW, Y + Me.lDrawTopBoardH, X, Y + Me.lDrawTopBoardH)
            Graphic.DrawLine(LinePen, X + Deep, Y + Me.lDrawTopBoardH, X + Deep + Me.lDrawTopBoardW, Y + Me.lDrawTopBoardH)
            Call Me.DrawShuZhiDuanDian(X - Me.lDrawTopBoardW, Y, Me.lDrawTopBoardH, Graphic)
            Call Me.DrawShuZhiDuanDian(X + Deep + Me.lDrawTopBoardW, Y, Me.lDrawTopBoardH, Graphic)
            If Me.TopNodeType = 10 Then
                If Me.sTMaoGuSteel.Length > 0 Or Me.sTMaoGuAppendSteel.Length > 0 Or Me.sTQiTaSteel.Length > 0 Or Me.sTWanGouSteel.Length > 0 Then
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawSteelDis, X + Me.lDrawSteelDis + 2, Y + Me.lDrawTopBoardH)

                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawTopBoardH)

                End If
            Else
                If Me.sHSteel.Length > 0 And Me.blnShowHSteel Or Me.sBSteel.Length > 0 And Me.blnShowBSteel Or Me.sCornerSteel.Length > 0 And Me.blnShowCornerSteel Or Me.sOtherSteel.Length > 0 And Me.blnShowOtherSteel Then
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis + 2, Y + Me.lDrawSteelDis, X + Me.lDrawSteelDis + 2, Y + Me.lDrawTopBoardH)

                    Graphic.DrawLine(SteelPen, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawTopBoardH)

                End If
            End If
            If Me.clsHook.Count > 0 And Me.blnShowHookSteel Then
                ' Same hoop count as type 4, but converted with CInt. Both round halves to even,
                ' so 2.5 again gives 2.
                li = CInt(Me.lDrawTopBoardH / (Me.lDrawSteelDis * 2))

                For t = 1 To li
                    Graphic.DrawLine(SteelPen, X + Me.lDrawSteelDis, Y + Me.lDrawSteelDis * 2 * t, X + Deep - Me.lDrawSteelDis, Y + Me.lDrawSteelDis * 2 * t)

                Next t
            End If
            lDrawPos.X = X

            ' Like type 4, this returns the slab bottom as the next origin.
            lDrawPos.Y = Y + Me.lDrawTopBoardH
            lDrawPos.Deep = Deep
            DrawColumNodeType6 = lDrawPos

        Catch ex As Exception
            DrawColumNodeType6 = Nothing

        Finally
            SteelPen.Dispose()
            LinePen.Dispose()
            Brush.Dispose()
            Font.Dispose()
        End Try
    End Function
#End Region

#End Region

End Class
