' Fills the wall control's bar-number display for six bar groups: level, level L, level R,
' lengthways, lengthways T and lengthways D. Each group shows three rows, and each row is tied to
' its own scrollbar. SetWallSteelInFor either shows one span's bars or, for all spans together,
' shows only the bars reported as equal across spans. In that second case it flags each row whose
' bar differs between spans. The Show overloads place each cls_SteelType whose iNo falls in the
' scrollbar window into row 1, 2 or 3, and the ArrayList versions record the shown numbers in the
' CurShow...ID fields that SetWallSteelInFor checks afterwards. The MouseMove handlers only pass a
' prompt string to DrawPromptTxt.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports SteelProject
Partial Public Class WallControl
   Inherits System.Windows.Forms.UserControl



   '指定墙第一二三跨
   Private Sub SetWallSteelInFor(ByVal iSpanNo As Integer)
       ' Shows the bars of one span when iSpanNo is positive; zero or a negative value means all
       ' spans together. Any exception is caught and ignored, so the display stays in whatever
       ' state it had reached.
       Try

           Dim i As Integer
           ' Every row label is first set back to the placeholder "编号" (number), so no text from
           ' the previous span or mode remains when the new data has fewer bars.
           labLevel1.Text = "编号"
           labLevel2.Text = "编号"
           labLevel3.Text = "编号"
           labLevelL1.Text = "编号"
           labLevelL2.Text = "编号"
           labLevelL3.Text = "编号"
           labLevelR1.Text = "编号"
           labLevelR2.Text = "编号"
           labLevelR3.Text = "编号"
           labLengthways1.Text = "编号"
           labLengthways2.Text = "编号"
           labLengthways3.Text = "编号"
           labLengthwaysD1.Text = "编号"
           labLengthwaysD2.Text = "编号"
           labLengthwaysD3.Text = "编号"
           labLengthwaysT1.Text = "编号"
           labLengthwaysT2.Text = "编号"
           labLengthwaysT3.Text = "编号"
           ' Called after the labels are reset and before any Show call, so the reset always runs
           ' before rows are filled.
           Me.InitctlSteel()
           If iSpanNo > 0 Then
               Dim clsSpan As cls_WallSpan
               ' The per-span collections are read from the span object, and each one goes to the
               ' Show overload that matches its runtime type.
               clsSpan = clsWallInfor.clsWallSpans.Item(iSpanNo)
               ShowLevelCtlSteel(clsSpan.clsLevelSteel)
               ShowLevelCtlSteelL(clsSpan.clsLevelSteelL)
               ShowLevelCtlSteelR(clsSpan.clsLevelSteelR)
               ShowLengthwaysctlSteel(clsSpan.clsLengwaysSteel)
               ShowLengthwaysctlSteelT(clsSpan.clsLengwaysSteelT)
               ShowLengthwaysctlSteelD(clsSpan.clsLengwaysSteelD)
           Else
               '各跨统一
               Dim arr As System.Collections.ArrayList
               Dim arrY As System.Collections.ArrayList
               Dim arrYT As System.Collections.ArrayList
               Dim arrYD As System.Collections.ArrayList
               Dim arrLevel As System.Collections.ArrayList
               ' The ArrayList holds the level bars that are the same in every span; a bar that
               ' differs is missing from it, so its row stays empty.
               arrLevel = clsWallInfor.ArrListGetLevelSteelEqual


               ' i is the bar number in row 1; rows 2 and 3 hold i + 1 and i + 2.
               i = vsbarLevel.Value

               ' The IDs must be -1 before the ArrayList overload runs, because that overload
               ' writes an ID only for a row it fills; a -1 left after the call means the row got
               ' no equal bar.
               CurShowLevelID1 = -1
               CurShowLevelID2 = -1
               CurShowLevelID3 = -1
               ShowLevelCtlSteel(arrLevel)
               ' An empty row gets the mismatch note "各跨该筋不一致" (this bar differs between spans)
               ' only when FindSpanLevelSteel also returns True for that bar number. For example,
               ' with the scrollbar at 4, no equal bar 4, and FindSpanLevelSteel(4) True, labLNo1
               ' is shown.
               If CurShowLevelID1 = -1 And clsWallInfor.FindSpanLevelSteel(i) Then
                   labLNo1.Text = "各跨该筋不一致"
                   labLNo1.Show()

               End If
               If CurShowLevelID2 = -1 And clsWallInfor.FindSpanLevelSteel(i + 1) Then
                   labLNo2.Text = "各跨该筋不一致"
                   labLNo2.Show()
               End If
               If CurShowLevelID3 = -1 And clsWallInfor.FindSpanLevelSteel(i + 2) Then
                   labLNo3.Text = "各跨该筋不一致"
                   labLNo3.Show()
               End If


               ' The same steps for the level-L group, using vsbarLevelL, the CurShowLevelLID
               ' fields and the labLLNo labels.
               arrYD = clsWallInfor.ArrListGetLevelSteelLEqual

               i = vsbarLevelL.Value

               CurShowLevelLID1 = -1
               CurShowLevelLID2 = -1
               CurShowLevelLID3 = -1
               Me.ShowLevelCtlSteelL(arrYD)
               If CurShowLevelLID1 = -1 And clsWallInfor.FindSpanLevelLSteel(i) Then
                   labLLNo1.Text = "各跨该筋不一致"
                   labLLNo1.Show()

               End If
               If CurShowLevelLID2 = -1 And clsWallInfor.FindSpanLevelLSteel(i + 1) Then
                   labLLNo2.Text = "各跨该筋不一致"
                   labLLNo2.Show()
               End If
               If CurShowLevelLID3 = -1 And clsWallInfor.FindSpanLevelLSteel(i + 2) Then
                   labLLNo3.Text = "各跨该筋不一致"
                   labLLNo3.Show()
               End If


               ' The same steps for the level-R group, using vsbarLevelR, the CurShowLevelRID
               ' fields and the labLRNo labels.
               arrYT = clsWallInfor.ArrListGetLevelSteelREqual

               i = vsbarLevelR.Value

               CurShowLevelRID1 = -1
               CurShowLevelRID2 = -1
               CurShowLevelRID3 = -1
               Me.ShowLevelCtlSteelR(arrYT)
               If CurShowLevelRID1 = -1 And clsWallInfor.FindSpanLevelRSteel(i) Then
                   labLRNo1.Text = "各跨该筋不一致"
                   labLRNo1.Show()

               End If
               If CurShowLevelRID2 = -1 And clsWallInfor.FindSpanLevelRSteel(i + 1) Then
                   labLRNo2.Text = "各跨该筋不一致"
                   labLRNo2.Show()
               End If
               If CurShowLevelRID3 = -1 And clsWallInfor.FindSpanLevelRSteel(i + 2) Then
                   labLRNo3.Text = "各跨该筋不一致"
                   labLRNo3.Show()
               End If


               ' The same steps for the lengthways group, using vsbarLengthways, the
               ' CurShowLengthwaysID fields and the labSNo labels.
               arr = clsWallInfor.ArrListGetLengthwaysSteelEqual

               i = vsbarLengthways.Value

               CurShowLengthwaysID1 = -1
               CurShowLengthwaysID2 = -1
               CurShowLengthwaysID3 = -1
               Me.ShowLengthwaysctlSteel(arr)
               If CurShowLengthwaysID1 = -1 And clsWallInfor.FindSpanLengwaysSteel(i) Then
                   labSNo1.Text = "各跨该筋不一致"
                   labSNo1.Show()

               End If
               If CurShowLengthwaysID2 = -1 And clsWallInfor.FindSpanLengwaysSteel(i + 1) Then
                   labSNo2.Text = "各跨该筋不一致"
                   labSNo2.Show()
               End If
               If CurShowLengthwaysID3 = -1 And clsWallInfor.FindSpanLengwaysSteel(i + 2) Then
                   labSNo3.Text = "各跨该筋不一致"
                   labSNo3.Show()
               End If


               ' The same steps for the lengthways-T group, using vsbarLengthwaysT and the labSTNo
               ' labels.
               arrY = clsWallInfor.ArrListGetLengthwaysSteelTEqual

               i = vsbarLengthwaysT.Value

               CurShowLengthwaysTID1 = -1
               CurShowLengthwaysTID2 = -1
               CurShowLengthwaysTID3 = -1
               Me.ShowLengthwaysctlSteelT(arrY)
               If CurShowLengthwaysTID1 = -1 And clsWallInfor.FindSpanLengwaysTSteel(i) Then
                   labSTNo1.Text = "各跨该筋不一致"
                   labSTNo1.Show()

               End If
               If CurShowLengthwaysTID2 = -1 And clsWallInfor.FindSpanLengwaysTSteel(i + 1) Then
                   labSTNo2.Text = "各跨该筋不一致"
                   labSTNo2.Show()
               End If
               If CurShowLengthwaysTID3 = -1 And clsWallInfor.FindSpanLengwaysTSteel(i + 2) Then
                   labSTNo3.Text = "各跨该筋不一致"
                   labSTNo3.Show()
               End If

               ' The same steps for the lengthways-D group, using vsbarLengthwaysD and the labSDNo
               ' labels; arrYD is reused here after holding the level-L list.
               arrYD = clsWallInfor.ArrListGetLengthwaysSteelDEqual

               i = vsbarLengthwaysD.Value

               CurShowLengthwaysDID1 = -1
               CurShowLengthwaysDID2 = -1
               CurShowLengthwaysDID3 = -1
               Me.ShowLengthwaysctlSteelD(arrYD)
               If CurShowLengthwaysDID1 = -1 And clsWallInfor.FindSpanLengwaysDSteel(i) Then
                   labSDNo1.Text = "各跨该筋不一致"
                   labSDNo1.Show()

               End If
               If CurShowLengthwaysDID2 = -1 And clsWallInfor.FindSpanLengwaysDSteel(i + 1) Then
                   labSDNo2.Text = "各跨该筋不一致"
                   labSDNo2.Show()
               End If
               If CurShowLengthwaysDID3 = -1 And clsWallInfor.FindSpanLengwaysDSteel(i + 2) Then
                   labSDNo3.Text = "各跨该筋不一致"
                   labSDNo3.Show()
               End If
           End If
       Catch ex As Exception


       End Try

   End Sub
   ''' <summary>
   ''' The Hashtable form only uses the values; keys are used just to look them up. Each value is
   ''' converted to cls_SteelType, which Option Strict Off permits without a cast. Unlike the
   ''' ArrayList form, it does not set the CurShow IDs.
   ''' </summary>
   Private Sub ShowLengthwaysctlSteel(ByRef arrObj As System.Collections.Hashtable)

       Dim clsType As cls_SteelType
       Dim i As Integer
       Dim obj As Object
       i = vsbarLengthways.Value
       For Each obj In arrObj.Keys
           clsType = arrObj(obj)
           ' The ElseIf chain sends each bar to at most one row. With the scrollbar at 4, iNo 4
           ' goes to row 1, 5 to row 2, 6 to row 3, and 3 or 7 is skipped.
           If clsType.iNo = i Then
               Me.ShowLengthwaysctlSteel(clsType, 1)


           ElseIf clsType.iNo = i + 1 Then
               Me.ShowLengthwaysctlSteel(clsType, 2)

           ElseIf clsType.iNo = i + 2 Then
               Me.ShowLengthwaysctlSteel(clsType, 3)
           End If
       Next
   End Sub
   ''' <summary>
   ''' Same mapping as the lengthways Hashtable overload, but for the T group and its own scrollbar.
   ''' </summary>
   Private Sub ShowLengthwaysctlSteelT(ByRef arrObj As System.Collections.Hashtable)

       Dim clsType As cls_SteelType
       Dim i As Integer
       Dim obj As Object
       i = vsbarLengthwaysT.Value
       For Each obj In arrObj.Keys
           clsType = arrObj(obj)
           If clsType.iNo = i Then
               Me.ShowLengthwaysctlSteelT(clsType, 1)

           ElseIf clsType.iNo = i + 1 Then
               Me.ShowLengthwaysctlSteelT(clsType, 2)

           ElseIf clsType.iNo = i + 2 Then
               Me.ShowLengthwaysctlSteelT(clsType, 3)
           End If
       Next
   End Sub
   ''' <summary>
   ''' Same mapping as the lengthways Hashtable overload, but for the D group and its own scrollbar.
   ''' </summary>
   Private Sub ShowLengthwaysctlSteelD(ByRef arrObj As System.Collections.Hashtable)

       Dim clsType As cls_SteelType
       Dim i As Integer
       Dim obj As Object
       i = vsbarLengthwaysD.Value
       For Each obj In arrObj.Keys
           clsType = arrObj(obj)
           If clsType.iNo = i Then
               Me.ShowLengthwaysctlSteelD(clsType, 1)

           ElseIf clsType.iNo = i + 1 Then
               Me.ShowLengthwaysctlSteelD(clsType, 2)

           ElseIf clsType.iNo = i + 2 Then
               Me.ShowLengthwaysctlSteelD(clsType, 3)
           End If
       Next
   End Sub
   ''' <summary>
   ''' Fills rows from a list and records the iNo shown in each row, so SetWallSteelInFor can tell
   ''' which rows stayed empty. If two entries share an iNo, the ID holds the later one.
   ''' </summary>
   Private Sub ShowLengthwaysctlSteel(ByRef arrObj As System.Collections.ArrayList)
       Dim clsType As cls_SteelType
       Dim i As Integer
       i = vsbarLengthways.Value
       For Each clsType In arrObj
           If clsType.iNo = i Then
               Me.ShowLengthwaysctlSteel(clsType, 1)
               CurShowLengthwaysID1 = clsType.iNo
           ElseIf clsType.iNo = i + 1 Then
               Me.ShowLengthwaysctlSteel(clsType, 2)
               CurShowLengthwaysID2 = clsType.iNo
           ElseIf clsType.iNo = i + 2 Then
               Me.ShowLengthwaysctlSteel(clsType, 3)
               CurShowLengthwaysID3 = clsType.iNo
           End If
       Next

   End Sub
   ''' <summary>
   ''' Same as the lengthways list overload, but it records into the CurShowLengthwaysTID fields.
   ''' </summary>
   Private Sub ShowLengthwaysctlSteelT(ByRef arrObj As System.Collections.ArrayList)
       Dim clsType As cls_SteelType
       Dim i As Integer
       i = vsbarLengthwaysT.Value
       For Each clsType In arrObj
           If clsType.iNo = i Then
               Me.ShowLengthwaysctlSteelT(clsType, 1)
               CurShowLengthwaysTID1 = clsType.iNo
           ElseIf clsType.iNo = i + 1 Then
               Me.ShowLengthwaysctlSteelT(clsType, 2)
               CurShowLengthwaysTID2 = clsType.iNo
           ElseIf clsType.iNo = i + 2 Then
               Me.ShowLengthwaysctlSteelT(clsType, 3)
               CurShowLengthwaysTID3 = clsType.iNo
           End If
       Next

   End Sub
   ''' <summary>
   ''' Same as the lengthways list overload, but it records into the CurShowLengthwaysDID fields.
   ''' </summary>
   Private Sub ShowLengthwaysctlSteelD(ByRef arrObj As System.Collections.ArrayList)
       Dim clsType As cls_SteelType
       Dim i As Integer
       i = vsbarLengthwaysD.Value
       For Each clsType In arrObj
           If clsType.iNo = i Then
               Me.ShowLengthwaysctlSteelD(clsType, 1)
               CurShowLengthwaysDID1 = clsType.iNo
           ElseIf clsType.iNo = i + 1 Then
               Me.ShowLengthwaysctlSteelD(clsType, 2)
               CurShowLengthwaysDID2 = clsType.iNo
           ElseIf clsType.iNo = i + 2 Then
               Me.ShowLengthwaysctlSteelD(clsType, 3)
               CurShowLengthwaysDID3 = clsType.iNo
           End If
       Next

   End Sub
   '根据水平钢筋数组 绘制钢筋编号
   Private Sub ShowLevelCtlSteel(ByRef arrObj As System.Collections.Hashtable)
       ' Maps level bars to rows 1 to 3 through vsbarLevel with the same offset rule as the
       ' lengthways overloads, and leaves the CurShowLevel IDs untouched.
       Dim clsType As cls_SteelType
       Dim i As Integer
       Dim obj As Object
       i = vsbarLevel.Value
       For Each obj In arrObj.Keys
           clsType = arrObj(obj)

           If clsType.iNo = i Then
               ShowLevelCtlSteel(clsType, 1)

           ElseIf clsType.iNo = i + 1 Then
               ShowLevelCtlSteel(clsType, 2)

           ElseIf clsType.iNo = i + 2 Then
               ShowLevelCtlSteel(clsType, 3)
           End If
       Next

   End Sub

   ''' <summary>
   ''' Level-L version of the Hashtable mapping, read through vsbarLevelL.
   ''' </summary>
   Private Sub ShowLevelCtlSteelL(ByRef arrObj As System.Collections.Hashtable)
       Dim clsType As cls_SteelType
       Dim i As Integer
       Dim obj As Object
       i = vsbarLevelL.Value
       For Each obj In arrObj.Keys
           clsType = arrObj(obj)

           If clsType.iNo = i Then
               ShowLevelCtlSteelL(clsType, 1)

           ElseIf clsType.iNo = i + 1 Then
               ShowLevelCtlSteelL(clsType, 2)

           ElseIf clsType.iNo = i + 2 Then
               ShowLevelCtlSteelL(clsType, 3)
           End If
       Next

   End Sub
   ''' <summary>
   ''' Level-R version of the Hashtable mapping, read through vsbarLevelR.
   ''' </summary>
   Private Sub ShowLevelCtlSteelR(ByRef arrObj As System.Collections.Hashtable)
       Dim clsType As cls_SteelType
       Dim i As Integer
       Dim obj As Object
       i = vsbarLevelR.Value
       For Each obj In arrObj.Keys
           clsType = arrObj(obj)

           If clsType.iNo = i Then
               ShowLevelCtlSteelR(clsType, 1)

           ElseIf clsType.iNo = i + 1 Then
               ShowLevelCtlSteelR(clsType, 2)

           ElseIf clsType.iNo = i + 2 Then
               ShowLevelCtlSteelR(clsType, 3)
           End If
       Next

   End Sub

   ''' <summary>
   ''' List form for level bars: each filled row stores its iNo in CurShowLevelID1 to 3 for the
   ''' mismatch check that follows.
   ''' </summary>
   Private Sub ShowLevelCtlSteel(ByRef arrObj As System.Collections.ArrayList)
       Dim clsType As cls_SteelType
       Dim i As Integer
       i = vsbarLevel.Value
       For Each clsType In arrObj
           If clsType.iNo = i Then
               ShowLevelCtlSteel(clsType, 1)

               CurShowLevelID1 = clsType.iNo
           ElseIf clsType.iNo = i + 1 Then
               ShowLevelCtlSteel(clsType, 2)

               CurShowLevelID2 = clsType.iNo
           ElseIf clsType.iNo = i + 2 Then
               ShowLevelCtlSteel(clsType, 3)

               CurShowLevelID3 = clsType.iNo
           End If
       Next

   End Sub

   ''' <summary>
   ''' List form for level-L bars, which records into the CurShowLevelLID fields.
   ''' </summary>
   Private Sub ShowLevelCtlSteelL(ByRef arrObj As System.Collections.ArrayList)
       Dim clsType As cls_SteelType
       Dim i As Integer
       i = vsbarLevelL.Value
       For Each clsType In arrObj
           If clsType.iNo = i Then
               ShowLevelCtlSteelL(clsType, 1)

               CurShowLevelLID1 = clsType.iNo
           ElseIf clsType.iNo = i + 1 Then
               ShowLevelCtlSteelL(clsType, 2)

               CurShowLevelLID2 = clsType.iNo
           ElseIf clsType.iNo = i + 2 Then
               ShowLevelCtlSteelL(clsType, 3)

               CurShowLevelLID3 = clsType.iNo
           End If
       Next

   End Sub
   ''' <summary>
   ''' List form for level-R bars, which records into the CurShowLevelRID fields.
   ''' </summary>
   Private Sub ShowLevelCtlSteelR(ByRef arrObj As System.Collections.ArrayList)
       Dim clsType As cls_SteelType
       Dim i As Integer
       i = vsbarLevelR.Value
       For Each clsType In arrObj
           If clsType.iNo = i Then
               ShowLevelCtlSteelR(clsType, 1)

               CurShowLevelRID1 = clsType.iNo
           ElseIf clsType.iNo = i + 1 Then
               ShowLevelCtlSteelR(clsType, 2)

               CurShowLevelRID2 = clsType.iNo
           ElseIf clsType.iNo = i + 2 Then
               ShowLevelCtlSteelR(clsType, 3)

               CurShowLevelRID3 = clsType.iNo
           End If
       Next

   End Sub

   ''' <summary>
   ''' Prompt for the three D-range boxes: the range of vertical bars under an opening, in mm. The
   ''' prompt says the bar count is this range divided by the vertical spacing.
   ''' </summary>
   Private Sub txtBoundLengthwaysD_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoundLengthwaysD1.MouseMove, txtBoundLengthwaysD2.MouseMove, txtBoundLengthwaysD3.MouseMove
       DrawPromptTxt("输入洞口下端竖直筋在墙跨上的布置范围,单位mm(洞口下端竖直筋的根数为该数据跟洞口下端竖直筋的竖直间距的比值)")
   End Sub

   ''' <summary>
   ''' Prompt for the wall's horizontal tie bar type, for example A10 for a grade-one bar of
   ''' diameter 10.
   ''' </summary>
   Private Sub txtLaSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLaSteel.MouseMove
       DrawPromptTxt("输入墙中水平拉筋的类型 例如 A10 表示 等级为一级直径10的钢筋")
   End Sub

   ''' <summary>
   ''' Prompt for the horizontal spacing of the wall's horizontal tie bars.
   ''' </summary>
   Private Sub txtLevelDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLevelDis.MouseMove
       DrawPromptTxt("输入墙中水平拉筋的水平方向的间距")
   End Sub

   ''' <summary>
   ''' Prompt for the vertical spacing of the wall's horizontal tie bars.
   ''' </summary>
   Private Sub txtLengthwaysDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLengthwaysDis.MouseMove
       DrawPromptTxt("输入墙中水平拉筋的竖直方向的间距")
   End Sub


   ''' <summary>
   ''' Raised by CtlCompEdit's own MouseMove_DrawBoard event, not a standard mouse event; the prompt
   ''' says a double-click deletes a wall section type.
   ''' </summary>
   Private Sub CtlCompEdit_MouseMove_DrawBoard(ByVal sender As Object) Handles CtlCompEdit.MouseMove_DrawBoard
       DrawPromptTxt("双击删除墙截面类型")
   End Sub

End Class
