' Handles keyboard editing in the in-place text box and the span context menu of the wall control.
' On Enter, the typed text is validated and written into the field named by CurEditType on span
' CurEditSpanID, and the shared boundary value is copied to the neighbouring span.
' FindNextEditData then advances CurEditType and MovetxtEditWall repositions the box. All handlers
' share CurEditType, CurEditSpanID, iSpanNos, byeChange and clsWallInfor.clsWallSpans, which is
' keyed from 1 to iSpanNos. The menu handlers toggle full display, copy spans or delete spans,
' then redraw through DrawWallPic.
Imports CompEditControl
Imports WallProject.cls_ParentWall
Imports WallProject.ClsPub

Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

#Region "鼠标选择编辑柱功能"

#Region "键盘改变数据备用函数"
#Region "键盘KeyDown函数"
    ''' <summary>
    ''' Three Enter blocks are tried in order: anchor lengths, big-foot lengths, then plain numeric
    ''' fields; each block requires CurEditSpanID to lie within 1..iSpanNos and ignores other keys.
    ''' </summary>
    Private Sub txtEditWall_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditWall.KeyDown
        '回车，保存数据，查询下一个编辑数据
        If (CurEditType = CurSelEditType.DownAnchorLen Or CurEditType = CurSelEditType.TopAnchorLen) And e.KeyCode = Keys.Enter And CurEditSpanID > 0 And CurEditSpanID <= iSpanNos Then
            ' Anchor lengths accept either a number or a formula such as 4*D; the text is kept as
            ' an upper-cased string rather than converted to a number.
            If IsNumeric(Trim(txtEditWall.Text)) Or blnCheckAnchorFormat(txtEditWall.Text) = True Then
                ' Every save path sets the shared byeChange flag to 1 before writing.
                byeChange = 1
                '数据保存
                Select Case CurEditType
                    Case CurSelEditType.DownAnchorLen
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sDownBaseAnchorLen = txtEditWall.Text.Trim().ToUpper()

                        '查询下一个编辑数据
                        If FindNextEditData() = True Then
                            ' The edit box only moves when FindNextEditData returns True;
                            ' otherwise CurEditType is unchanged and the box stays in place.
                            MovetxtEditWall()
                        End If
                    Case CurSelEditType.TopAnchorLen
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sTopNodeAnchorLen = txtEditWall.Text.Trim().ToUpper()

                        '查询下一个编辑数据
                        If FindNextEditData() = True Then
                            MovetxtEditWall()
                        End If
                End Select

                ' Leaving here matters because CurEditType has already been advanced, so falling
                ' into the numeric block would write the same text into the next field as well.
                Exit Sub
            End If
        End If




        '回车，保存数据，查询下一个编辑数据
        If (CurEditType = CurSelEditType.TopDaJieLen Or CurEditType = CurSelEditType.DownDaJieLen) And e.KeyCode = Keys.Enter And CurEditSpanID > 0 And CurEditSpanID <= iSpanNos Then
            '输入格式有效性检查，可以是数字，也可以是  4*D  的字符串格式
            If IsNumeric(Trim(txtEditWall.Text)) Or blnCheckAnchorFormat(txtEditWall.Text) = True Then
                byeChange = 1
                '数据保存
                Select Case CurEditType
                    Case CurSelEditType.TopDaJieLen
                        ' A span's top big-foot length and the next span's bottom big-foot length
                        ' describe the same support, so both are kept equal.
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sTopDaJieLen = txtEditWall.Text.Trim().ToUpper()
                        '修改下一跨的相关信息      
                        If CurEditSpanID < iSpanNos Then
                            CType(clsWallInfor.clsWallSpans(CurEditSpanID + 1), cls_WallSpan).sDownDaJieLen = txtEditWall.Text.Trim().ToUpper()
                        End If

                        '查询下一个编辑数据
                        If FindNextEditData() = True Then
                            MovetxtEditWall()
                        End If
                    Case CurSelEditType.DownDaJieLen
                        ' This mirrors the top case in reverse; span 1 has no previous span to
                        ' update.
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sDownDaJieLen = txtEditWall.Text.Trim().ToUpper()
                        '修改上一跨的下大脚距离
                        If CurEditSpanID > 1 Then
                            CType(clsWallInfor.clsWallSpans(CurEditSpanID - 1), cls_WallSpan).sTopDaJieLen = txtEditWall.Text.Trim().ToUpper()
                        End If

                        '查询下一个编辑数据
                        If FindNextEditData() = True Then
                            MovetxtEditWall()
                        End If

                End Select
                ' This exit is needed for the same reason as the anchor block: the third block
                ' would otherwise re-run against the advanced CurEditType.
                Exit Sub
            End If
        End If


        '回车，保存数据，查询下一个编辑数据
        If IsNumeric(Trim(txtEditWall.Text)) And e.KeyCode = Keys.Enter And CurEditSpanID > 0 And CurEditSpanID <= iSpanNos Then
            byeChange = 1
            '数据保存
            Select Case CurEditType
                Case CurSelEditType.SpanLen
                    CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).lSpanLen = CLng(Trim(txtEditWall.Text))

                    '查询下一个编辑数据
                    If FindNextEditData() = True Then
                        MovetxtEditWall()
                    End If
                Case CurSelEditType.TopBoardDeep
                    CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).lTopBoardH = CLng(Trim(txtEditWall.Text))
                    ' Top board depth of span i is stored again as the bottom board depth of span
                    ' i+1, which keeps shared supports consistent.
                    If CurEditSpanID < iSpanNos Then
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID + 1), cls_WallSpan).lDownBoardH = CLng(Trim(txtEditWall.Text))
                    End If
                    '查询下一个编辑数据
                    If FindNextEditData() = True Then
                        MovetxtEditWall()
                    End If

                Case CurSelEditType.TopDaJieDis
                    ' Big-foot distances are stored as trimmed strings without upper-casing,
                    ' unlike the length fields.
                    CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sTopDaJieDis = Trim(txtEditWall.Text)
                    '修改下一跨的相关信息      
                    If CurEditSpanID < iSpanNos Then
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID + 1), cls_WallSpan).sDownDaJieDis = Trim(txtEditWall.Text)
                    End If

                    '查询下一个编辑数据
                    If FindNextEditData() = True Then
                        MovetxtEditWall()
                    End If

                Case CurSelEditType.DownDaJieDis
                    CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).sDownDaJieDis = Trim(txtEditWall.Text)
                    '修改上一跨的下大脚距离
                    If CurEditSpanID > 1 Then
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID - 1), cls_WallSpan).sTopDaJieDis = Trim(txtEditWall.Text)
                    End If

                    '查询下一个编辑数据
                    If FindNextEditData() = True Then
                        MovetxtEditWall()
                    End If

                Case CurSelEditType.DownBoardDeep
                    CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).lDownBoardH = CLng(Trim(txtEditWall.Text))
                    '修改上一跨的梁高
                    If CurEditSpanID > 1 Then
                        ' The bottom board depth of span i is copied back to span i-1's top depth,
                        ' mirroring the TopBoardDeep case.
                        CType(clsWallInfor.clsWallSpans(CurEditSpanID - 1), cls_WallSpan).lTopBoardH = CLng(Trim(txtEditWall.Text))
                    End If

                    '查询下一个编辑数据
                    If FindNextEditData() = True Then
                        MovetxtEditWall()
                    End If
            End Select
        End If
    End Sub
#End Region

#Region "设置编辑内容函数"
    ''' <summary>
    ''' Acts as a state machine over CurEditType only; CurEditSpanID is not changed here. The normal
    ''' cycle is SpanLen, DownDaJieLen, DownDaJieDis, TopDaJieLen, TopDaJieDis, TopBoardDeep, then
    ''' back to SpanLen. Returns False for any type without a case.
    ''' </summary>
    Public Function FindNextEditData() As Boolean
        '跨长-->下大脚长度-->下大脚跨中距离-->上大脚下大脚跨中距离(除非特殊情况 
        ' 暂不包含上大脚长度-->上通长筋上部钢筋与原位标注相同，故删除上大脚长度项) 
        ' 一般情况编辑数据 -->下通长筋下部此处于下部标注相同皆需要标注  (下通长筋在下大脚支座处标注方可)
        '特例2 下大角度脚 (下大角脚处下部钢筋应相同,同下跨距离)
        '上通长筋上下部钢筋与下部钢筋的标注方式相同====>可暂时忽略
        Select Case CurEditType
            Case CurSelEditType.SpanLen
                '当前为跨长，即从左面或底部进入，则强制编辑下大脚长
                CurEditType = CurSelEditType.DownDaJieLen
            Case CurSelEditType.DownDaJieLen
                CurEditType = CurSelEditType.DownDaJieDis
            ' The special nodes branch off here. For span 1 with a Basement bottom node, the
            ' sequence goes to DownBoardDeep and then DownAnchorLen. For the last span with a
            ' HeChi top node, it goes to TopAnchorLen. In a one-span wall where both conditions
            ' hold, the Basement branch is tested first and wins.
            Case CurSelEditType.DownDaJieDis
                '下大角度脚节点
                If CurEditSpanID = 1 And CType(clsWallInfor.clsWallSpans(1), cls_WallSpan).iDownNodeType = e_NodeType.Basement Then
                    '由下大角脚间距跳转到下边界高度
                    CurEditType = CurSelEditType.DownBoardDeep
                    '上大角度脚节点()
                ElseIf CurEditSpanID = iSpanNos And CType(clsWallInfor.clsWallSpans(CurEditSpanID), cls_WallSpan).iTopNodeType = e_NodeType.HeChi Then
                    '由下大角脚间距跳转到上边界高度
                    CurEditType = CurSelEditType.TopAnchorLen
                Else
                    CurEditType = CurSelEditType.TopDaJieLen
                End If
                '下大角度脚支座编辑
            Case CurSelEditType.DownBoardDeep
                ' This condition reads span 1's top node type, whereas the DownDaJieDis case reads
                ' the current span's top node type.
                If CurEditSpanID = 1 And CType(clsWallInfor.clsWallSpans(1), cls_WallSpan).iDownNodeType = e_NodeType.Basement Then
                    '由下大角脚间距跳转到下大脚长度
                    CurEditType = CurSelEditType.DownAnchorLen
                ElseIf CurEditSpanID = iSpanNos And CType(clsWallInfor.clsWallSpans(1), cls_WallSpan).iTopNodeType = e_NodeType.HeChi Then
                    '由下边界高度跳转到上边界高度
                    CurEditType = CurSelEditType.TopAnchorLen
                Else
                    CurEditType = CurSelEditType.TopDaJieLen
                End If
                '下大角度脚节点支座
            Case CurSelEditType.DownAnchorLen
                '上大角度脚节点()
                If CurEditSpanID = iSpanNos And CType(clsWallInfor.clsWallSpans(1), cls_WallSpan).iTopNodeType = e_NodeType.HeChi Then
                    '由上大脚锚固长度跳转到下大角脚延伸长度度
                    CurEditType = CurSelEditType.TopAnchorLen
                Else
                    CurEditType = CurSelEditType.TopDaJieLen
                End If
            Case CurSelEditType.TopBoardDeep
                CurEditType = CurSelEditType.SpanLen
            Case CurSelEditType.TopDaJieDis
                CurEditType = CurSelEditType.TopBoardDeep
            Case CurSelEditType.TopDaJieLen
                CurEditType = CurSelEditType.TopDaJieDis
            ' After the top anchor length, the sequence continues to TopBoardDeep and from there
            ' back to SpanLen.
            Case CurSelEditType.TopAnchorLen
                '上大脚锚固长度后面跟一跨的下梁高
                CurEditType = CurSelEditType.TopBoardDeep
            Case Else
                Return False
        End Select
        Return True
    End Function
#End Region

    '检查输入的字符格式是否有效,内容检查不符合格式则为错误
    Public Function blnCheckAnchorFormat(ByVal sLen As String) As Boolean
        Dim ua, ub, uc, ud As Integer
        Try
            ' The text is normalised to upper case first, so lower-case input such as 4*d is
            ' accepted.
            sLen = sLen.Trim().ToUpper()
            If IsNumeric(sLen.Trim()) Then Return True

            Dim sTemp As String
            ' Strips the multiplier suffixes and accepts what remains if it is a number or a bare
            ' symbol. For example, 4*D becomes 4 and 2*LAE becomes 2, so both pass, while 4*X
            ' stays 4*X and fails.
            sTemp = sLen.Replace("*D", "")
            ' *LAE must be removed before *LA; in the reverse order, 2*LAE would become 2E and its
            ' LAE suffix would not be stripped.
            sTemp = sTemp.Replace("*LAE", "")
            sTemp = sTemp.Replace("*LA", "")
            ' Bare symbols with no multiplier (LAE, LA, D) are also valid.
            If IsNumeric(sTemp) Or sTemp = "LAE" Or sTemp = "LA" Or sTemp = "D" Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any exception, such as a Nothing argument failing on Trim, is reported as an invalid
            ' format.
            Return False
        End Try
    End Function
#End Region

#Region "梁跨上部编辑完毕，转向下部进行编辑"
#Region "全部数据显示"
    Private Sub conMenShowAllData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenShowAllData.Click
        Dim clsWallSpan As cls_WallSpan
        Dim iKey As Object

        ' Toggles the menu check mark, then applies the new state to the selection flag of every
        ' span, so all spans are shown or hidden together.
        conMenShowAllData.Checked = Not conMenShowAllData.Checked
        For Each iKey In clsWallInfor.clsWallSpans.Keys
            clsWallSpan = CType(clsWallInfor.clsWallSpans.Item(iKey), cls_WallSpan)
            clsWallSpan.blnSelWallSpan = conMenShowAllData.Checked
        Next

        ' A redraw is needed because the loop only changes flags on the span objects.
        Call DrawWallPic()
    End Sub
#End Region

#Region "拷贝梁跨"
    Private Sub conMenCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenCopy.Click
        Dim fEditSpan As New Frm_EditSpan("请在下面输入将要拷贝插入跨跨号,及其跨数", "拷贝跨号", "跨数")
        ' Nothing happens if the dialog is cancelled; after OK, the drawing is refreshed whether
        ' or not the input was valid.
        If fEditSpan.ShowDialog() = DialogResult.OK Then
            ' Both fields must be numeric; CInt then rounds, so 2.5 gives 2 and 3.5 gives 4,
            ' before the span number and count are passed on.
            If IsNumeric(fEditSpan.TextBox1.Text.Trim()) And IsNumeric(fEditSpan.TextBox2.Text.Trim()) Then
                '写入保存的数据
                byeChange = 1
                clsWallInfor.CopyWallSpan(CInt(fEditSpan.TextBox1.Text.Trim()), CInt(fEditSpan.TextBox2.Text.Trim()))
            Else
                MsgBox("输入格式输入有误", MsgBoxStyle.Critical, "错误")
            End If
            Call DrawWallPic()
        End If
    End Sub
#End Region

#Region "删除梁跨"
    Private Sub conMenDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDel.Click
        Dim fEditSpan As New Frm_EditSpan("请在下面输入将要删除的柱起始跨跨号,及其删除的跨数", "起始跨号", "跨数")
        If fEditSpan.ShowDialog() = DialogResult.OK Then
            ' Takes a starting span number and a count of spans; the same numeric check and CInt
            ' rounding apply as in the copy handler.
            If IsNumeric(fEditSpan.TextBox1.Text.Trim()) And IsNumeric(fEditSpan.TextBox2.Text.Trim()) Then
                '写入保存的数据
                byeChange = 1
                clsWallInfor.DeleWallSpans(CInt(fEditSpan.TextBox1.Text.Trim()), CInt(fEditSpan.TextBox2.Text.Trim()))
            Else
                MsgBox("输入格式输入有误", MsgBoxStyle.Critical, "错误")
            End If
            ' Redraws after both the delete and the error path so the picture matches the span
            ' collection.
            Call DrawWallPic()
        End If

    End Sub
#End Region
#End Region


#End Region
End Class
