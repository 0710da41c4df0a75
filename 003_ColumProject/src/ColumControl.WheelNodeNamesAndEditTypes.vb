' Handles mouse-wheel input for the column preview and the hook steel controls, and converts
' between numeric node type codes and their display names. On PromptLabel the wheel either zooms
' or scrolls, depending on blnMove, and both paths redraw through DrawColumPic. The hook controls
' scroll HookVBar one step per notch. GetNodeTypeString and GetNodeTypeInteger are inverse lookups
' over codes 1 to 10, and both fall back to code 1 for anything unrecognised.
Imports ClassGraphics.DataProcess.Data


Partial Public Class ColumControl
	Inherits System.Windows.Forms.UserControl

#Region " Windows 窗体设计器生成的代码 "

    '柱的属性信息
	#Region "MouseWheel"

    ''' <summary>
    ''' When blnMove is set the wheel changes sngDrawScale by 0.1 per event. Otherwise it moves
    ''' VScrollBar1 by 15, clamped to the bar's range.
    ''' </summary>
    Private Sub PromptLabel_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PromptLabel.MouseWheel
        Dim lngData As Long

        If blnMove Then
            If e.Delta > 0 Then
                clsColumInfor.sngDrawScale += 0.1
            Else
                ' The scale only shrinks while above 0.15, so this path cannot drive it to zero or
                ' below. For example, 0.2 becomes about 0.1, and further notches leave it there.
                If clsColumInfor.sngDrawScale > 0.15 Then
                    clsColumInfor.sngDrawScale -= 0.1
                End If
            End If
            DrawColumPic()
            Cursor = Cursors.Hand
        Else
            ' A negative Delta (wheel toward the user) increases Value. The sum is held in a Long
            ' and clamped before assignment, so 95 + 15 with Maximum 100 sets 100.
            If e.Delta < 0 Then
                lngData = VScrollBar1.Value + 15 '每一格滚动
                If lngData <= VScrollBar1.Maximum Then
                    VScrollBar1.Value = CInt(lngData)
                Else
                    VScrollBar1.Value = VScrollBar1.Maximum
                End If
            Else
                lngData = VScrollBar1.Value - 15
                If lngData >= VScrollBar1.Minimum Then
                    VScrollBar1.Value = CInt(lngData)
                Else
                    VScrollBar1.Value = VScrollBar1.Minimum
                End If
            End If
            DrawColumPic()
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Each event moves exactly one step whatever the Delta magnitude, clamped to HookVBar's
    ''' Minimum and Maximum.
    ''' </summary>
    Private Sub HkSteelControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl1.MouseWheel, HkSteelControl2.MouseWheel
        Dim lngData As Long
        If e.Delta < 0 Then
            lngData = HookVBar.Value + 1
            If lngData <= HookVBar.Maximum Then
                HookVBar.Value = CInt(lngData)
            Else
                HookVBar.Value = HookVBar.Maximum
            End If
        Else
            lngData = HookVBar.Value - 1
            If lngData >= HookVBar.Minimum Then
                HookVBar.Value = CInt(lngData)
            Else
                HookVBar.Value = HookVBar.Minimum
            End If
        End If
    End Sub
#End Region
    Private Sub HkSteelControl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HkSteelControl1.Click, HkSteelControl2.Click
        ' Focusing the clicked control lets it receive the MouseWheel events handled above, since
        ' WinForms delivers wheel input to the focused control.
        CType(sender, SteelProject.SteelControl).Focus()
    End Sub

    ''' <summary>
    ''' Any code outside 1 to 10 maps to the same name as code 1.
    ''' </summary>
    Private Function GetNodeTypeString(ByVal i As Integer) As String
        Select Case i
            Case 1
                Return "中柱标准类型"
            Case 2
                Return "中柱变截类型A"
            Case 3
                Return "中柱变截类型B"
            Case 4
                Return "顶柱外锚类型"
            Case 5
                Return "底柱基础类型"
            Case 6
                Return "顶柱直锚类型"
            Case 7
                Return "顶柱内锚类型"
            Case 8
                Return "底柱梁上类型"
            Case 9
                Return "底柱墙上类型"
            Case 10
                Return "柱顶边(角)类型"
            Case Else
                Return "中柱标准类型"
        End Select
    End Function

    Private Function GetNodeTypeInteger(ByVal sNodeType As String) As Integer
        ' Trimming first means padded names still match. Unknown text returns 1, so names produced
        ' by GetNodeTypeString round-trip to their original codes.
        sNodeType = sNodeType.Trim
        Select Case sNodeType
            Case "中柱标准类型"
                Return 1
            Case "中柱变截类型A"
                Return 2
            Case "中柱变截类型B"
                Return 3
            Case "顶柱外锚类型"
                Return 4
            Case "底柱基础类型"
                Return 5
            Case "顶柱直锚类型"
                Return 6
            Case "顶柱内锚类型"
                Return 7
            Case "底柱梁上类型"
                Return 8
            Case "底柱墙上类型"
                Return 9
            Case "柱顶边(角)类型"
                Return 10
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Values 1 to 18 identify the dimension currently being edited. Max is one past the last
    ''' member.
    ''' </summary>
    Public Enum CurSelEditType
        SpanLen = 1
        TopBoardDeep = 2    '顶柱板糓
        DownBoardDeep = 3
        TopDaJieDis = 4
        TopDaJieLen = 5
        DownDaJieDis = 6
        DownDaJieLen = 7
        TopJMLen = 8       '顶柱框缝宽
        DownJMLen = 9
        DownAnchorLen = 10
        TopAnchorLen = 11
        DownAppHookNum = 12
        DownWallLae = 13    '墙上类型,墙厚
        DownBaseSteelDis = 14  '基础类型,钢板高
        TopAncthorLenB = 15  '非标顶锚长,B
        TopAncthorAppLenB = 16   '非标顶锚附加长,B
        TopShuiPingWGLenB = 17   '非标顶锚水平外耳长,B
        TopShuZhiWGLenB = 18     '非标顶锚竖直外耳长,B
        Max = 19
    End Enum

    Public Delegate Sub clk_CountSteelEventHandler(ByVal sender As Object)

#End Region ' Windows Form Designer generated code


End Class
