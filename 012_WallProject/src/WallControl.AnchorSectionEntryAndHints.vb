' Handles keyboard entry, check-box clicks and mouse-over hints for the wall editor's anchor,
' section-size, hidden beam and column, and steel-code boxes. A KeyDown handler trims the box
' text, puts in a default when it is blank, validates it, sets byeChange to 1 and writes the value
' into clsWallInfor. When CurSelSpanID is 0 or less, the value goes to wall-wide data: all spans,
' a wall-level field, or one end span. Otherwise it goes to the selected span. After a write,
' focus moves on through MoveNextEditSpan or a sent Tab key, and DrawWallPic redraws from the
' updated data. Invalid text shows an error box, and the MouseMove handlers only pass a fixed hint
' string to DrawPromptTxt.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports CADFunction
Imports CADGeneralComponent


Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Commits the code typed in txtLaSteel to sLaSteel, either for every span or for the selected
    ''' span. The text is upper-cased first, so "b20" and "B20" are stored identically. In this
    ''' handler only Up calls MoveNextEditSpan; Down and Enter both send Tab.
    ''' </summary>
    Private Sub txtLaSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLaSteel.KeyDown
        Dim Ln As Object
        Dim SteelCode As Object
        Dim CurXH As String
        SteelCode = txtLaSteel.Text.Trim.ToUpper

        Try
            ' A box holding only spaces is cleared on screen and SteelCode is emptied, so stray
            ' whitespace is never stored as a code.
            If Len(Trim(txtLaSteel.Text)) = 0 Then
                txtLaSteel.Text = ""
                SteelCode = ""
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(SteelCode)) > 0 Then
                ' Validation sees the code with "1" in front, so "B20" is checked as "1B20". The
                ' stored value is the unprefixed SteelCode.
                CurXH = "1" & SteelCode
                If Me.blnSteelDataFormat(CurXH) = True Then
                    Me.byeChange = 1
                    ' CurSelSpanID of 0 or less means no single span is selected, so the code is
                    ' copied into spans 1 through cls_ParentWall.iSpanNos. With 3 spans, all three
                    ' get the same code.
                    If CurSelSpanID <= 0 Then
                        For Ln = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(Ln).sLaSteel = SteelCode
                        Next
                    Else
                        clsWallInfor.clsWallSpans(CurSelSpanID).sLaSteel = SteelCode
                    End If
                    ' The data is written before navigation and redraw, so DrawWallPic paints the
                    ' new code.
                    If e.KeyCode = Keys.Up Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    Call DrawWallPic()

                Else
                    ' On a failed check nothing is written and byeChange keeps its earlier value.
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Commits the txtDaJieJianDis value to the wall-level sDaJieJianDis. When a span is selected
    ''' (CurSelSpanID above 0), the text is still validated, the error or navigation still happens
    ''' and the picture is redrawn, but no field receives the value.
    ''' </summary>
    Private Sub txtDaJieJianDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDaJieJianDis.KeyDown
        Dim ReturnValue As Object
        Dim DaJieJianDis As Object
        ' Upper-casing lets a lower-case entry such as "15*d" be stored as "15*D".
        DaJieJianDis = txtDaJieJianDis.Text.Trim.ToUpper
        Try
            If Len(Trim(txtDaJieJianDis.Text)) = 0 Then
                txtDaJieJianDis.Text = ""
                DaJieJianDis = ""
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(DaJieJianDis)) > 0 Then
                ' A plain number such as "500" passes IsNumeric. Otherwise the text must satisfy
                ' blnCheckAnchorFormat. VB's Or does not short-circuit, so blnCheckAnchorFormat
                ' runs even for numeric text.
                If IsNumeric(DaJieJianDis) = True Or Me.blnCheckAnchorFormat(DaJieJianDis) Then
                    Me.byeChange = 1
                    If CurSelSpanID <= 0 Then
                        clsWallInfor.sDaJieJianDis = DaJieJianDis
                    End If
                    ' Both Up and Down go to MoveNextEditSpan here. Enter sends Tab, which moves
                    ' focus to the next control in tab order.
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    Call DrawWallPic()

                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the bottom-end anchor length. Blank text becomes "0", so pressing Enter on an empty
    ''' box stores "0" rather than keeping the previous value.
    ''' </summary>
    Private Sub txtBaseAnchorLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBaseAnchorLen.KeyDown
        Dim BaseAnchorLen As Object
        Dim ReturnValue As Object
        BaseAnchorLen = txtBaseAnchorLen.Text.Trim
        Try
            If Len(Trim(txtBaseAnchorLen.Text)) = 0 Then
                txtBaseAnchorLen.Text = ""
                BaseAnchorLen = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(BaseAnchorLen)) > 0 Then
                ' This accepts either a plain number or text that blnCheckAnchorFormat approves,
                ' such as "15*D".
                If IsNumeric(BaseAnchorLen) = True Or Me.blnCheckAnchorFormat(BaseAnchorLen) Then
                    Me.byeChange = 1
                    ' With no span selected, only span 1 is a candidate, because it is the bottom
                    ' of the wall.
                    If CurSelSpanID <= 0 Then
                        ' Span 1 is written only when its lower node type is e_NodeType.Basement.
                        ' For any other node type the value is validated and the picture redrawn,
                        ' but nothing is stored.
                        If clsWallInfor.clsWallSpans(1).iDownNodeType = e_NodeType.Basement Then
                            clsWallInfor.clsWallSpans(1).sDownBaseAnchorLen = BaseAnchorLen
                        End If
                    Else
                        ' A selected span takes the value whatever its lower node type is.
                        clsWallInfor.clsWallSpans(CurSelSpanID).sDownBaseAnchorLen = BaseAnchorLen
                    End If

                    ' Only Up goes to MoveNextEditSpan; Down and Enter send Tab.
                    If e.KeyCode = Keys.Up Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    Call DrawWallPic()

                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the top-end anchor length, mirroring the base handler. Blank text becomes "0", and no
    ''' upper-casing is applied, so the text is stored in the case typed.
    ''' </summary>
    Private Sub txtTopAnchorLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopAnchorLen.KeyDown
        Dim TopAnchorLen As Object
        Dim ReturnValue As Object
        TopAnchorLen = txtTopAnchorLen.Text.Trim
        Try
            If Len(Trim(txtTopAnchorLen.Text)) = 0 Then
                txtTopAnchorLen.Text = ""
                TopAnchorLen = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(TopAnchorLen)) > 0 Then
                If IsNumeric(TopAnchorLen) = True Or Me.blnCheckAnchorFormat(TopAnchorLen) Then
                    Me.byeChange = 1
                    If CurSelSpanID <= 0 Then
                        ' With no span selected, only the last span (index
                        ' cls_ParentWall.iSpanNos) is a candidate, and only if its top node type
                        ' is e_NodeType.HeChi. For example, with 4 spans the value lands in span 4
                        ' or nowhere.
                        If clsWallInfor.clsWallSpans(cls_ParentWall.iSpanNos).iTopNodeType = e_NodeType.HeChi Then
                            clsWallInfor.clsWallSpans(cls_ParentWall.iSpanNos).sTopNodeAnchorLen = TopAnchorLen
                        End If
                    Else
                        ' A selected span takes the value whatever its top node type is.
                        clsWallInfor.clsWallSpans(CurSelSpanID).sTopNodeAnchorLen = TopAnchorLen
                    End If

                    If e.KeyCode = Keys.Up Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    Call DrawWallPic()

                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the section height lSpanH. Only plain numbers are accepted here; the anchor-style form
    ''' such as "15*D" is not.
    ''' </summary>
    Private Sub txtSectH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSectH.KeyDown
        Dim Ln As Object
        Dim SectH As Object
        SectH = txtSectH.Text.Trim
        Try
            If Len(Trim(txtSectH.Text)) = 0 Then
                txtSectH.Text = ""
                SectH = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(SectH)) > 0 Then
                If IsNumeric(SectH) = True Then
                    Me.byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For Ln = 1 To cls_ParentWall.iSpanNos
                            ' CLng rounds a fractional entry, using banker's rounding at .5, so
                            ' "250.6" stores 251 and "250.5" stores 250. A number beyond the Long
                            ' range throws on the first conversion, so no span changes. byeChange
                            ' has already been set to 1, and the Catch ends the handler without a
                            ' message.
                            clsWallInfor.clsWallSpans(Ln).lSpanH = CLng(SectH)
                        Next
                    Else
                        clsWallInfor.clsWallSpans(CurSelSpanID).lSpanH = CLng(SectH)
                    End If

                    ' Unlike the anchor handlers, both Up and Down navigate between spans here.
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                    Call DrawWallPic()

                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as txtSectH_KeyDown, but for the section width lSpanW. Blank text becomes 0, and
    ''' CLng rounds fractions the same way.
    ''' </summary>
    Private Sub txtSectW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSectW.KeyDown
        Dim Ln As Object
        Dim SectW As Object
        SectW = txtSectW.Text.Trim
        Try
            If Len(Trim(txtSectW.Text)) = 0 Then
                txtSectW.Text = ""
                SectW = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(SectW)) > 0 Then
                If IsNumeric(SectW) = True Then
                    Me.byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For Ln = 1 To cls_ParentWall.iSpanNos
                            ' A wall-wide entry gives every span the same rounded width.
                            clsWallInfor.clsWallSpans(Ln).lSpanW = CLng(SectW)
                        Next
                    Else
                        clsWallInfor.clsWallSpans(CurSelSpanID).lSpanW = CLng(SectW)
                    End If

                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    Call DrawWallPic()

                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the hidden-beam height per span or wall-wide. Blank text becomes "0".
    ''' </summary>
    Private Sub txtHideBeamH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHideBeamH.KeyDown
        Dim Ln As Object
        Dim HideBeamH As Object
        HideBeamH = txtHideBeamH.Text.Trim
        Try
            If Len(Trim(txtHideBeamH.Text)) = 0 Then
                txtHideBeamH.Text = ""
                HideBeamH = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(HideBeamH)) > 0 Then
                If IsNumeric(HideBeamH) = True Then
                    Me.byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For Ln = 1 To cls_ParentWall.iSpanNos
                            ' The trimmed string is assigned without an explicit conversion.
                            ' Option Strict Off lets VB convert it at run time to the type of
                            ' iHideBeamH.
                            clsWallInfor.clsWallSpans(Ln).iHideBeamH = HideBeamH
                        Next
                    Else
                        clsWallInfor.clsWallSpans(CurSelSpanID).iHideBeamH = HideBeamH
                    End If

                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    Call DrawWallPic()

                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If

            End If
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for iHideColumW. The hover hint below says this total is subtracted from the
    ''' section width when vertical bars are counted.
    ''' </summary>
    Private Sub txtHideColumW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHideColumW.KeyDown
        Dim Ln As Object
        Dim HideColumW As Object
        HideColumW = txtHideColumW.Text.Trim
        Try
            If Len(Trim(txtHideColumW.Text)) = 0 Then
                txtHideColumW.Text = ""
                HideColumW = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(HideColumW)) > 0 Then
                If IsNumeric(HideColumW) = True Then
                    Me.byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For Ln = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(Ln).iHideColumW = HideColumW
                        Next
                    Else
                        ' As with the beam height, the string is converted implicitly on
                        ' assignment.
                        clsWallInfor.clsWallSpans(CurSelSpanID).iHideColumW = HideColumW
                    End If
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        Call MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    Call DrawWallPic()

                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the check state to the wall-level flag when no span is selected, otherwise to the
    ''' selected span's flag. It then marks the wall changed and redraws.
    ''' </summary>
    Private Sub CountBoardLevelSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountBoardLevelSteel.Click
        Me.byeChange = 1
        If CurSelSpanID <= 0 Then
            clsWallInfor.blnCountBoardLevelSteel = CountBoardLevelSteel.Checked
        Else
            clsWallInfor.clsWallSpans(CurSelSpanID).blnCountBoardLevelSteel = CountBoardLevelSteel.Checked
        End If
        Call DrawWallPic()
    End Sub

    ''' <summary>
    ''' This flag is wall-level only, so a selected span does not redirect it.
    ''' </summary>
    Private Sub CountBaseSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountBaseSteel.Click
        Me.byeChange = 1
        clsWallInfor.blnCountBaseSteel = CountBaseSteel.Checked
        Call DrawWallPic()
    End Sub

    ''' <summary>
    ''' Stores the inverse of the box: a ticked CountHollowDSteel saves False. DrawWallPic is not
    ''' called after this change.
    ''' </summary>
    Private Sub CountHollowDSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountHollowDSteel.Click
        Me.byeChange = 1
        If CurSelSpanID <= 0 Then
            clsWallInfor.blnCountHollowDSteel = Not CountHollowDSteel.Checked
        Else
            clsWallInfor.clsWallSpans(CurSelSpanID).blnCountHollowDSteel = Not CountHollowDSteel.Checked
        End If
    End Sub

    ''' <summary>
    ''' Display toggles choose what DrawWallPic shows and never set byeChange, so switching them
    ''' does not mark the wall as edited. CheckedChanged also fires when code sets Checked, so the
    ''' flag is rewritten then as well.
    ''' </summary>
    Private Sub ShowLevelSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowLevelSteel.CheckedChanged
        If CurSelSpanID <= 0 Then
            clsWallInfor.blnShowLevelsteel = ShowLevelSteel.Checked
        Else
            clsWallInfor.clsWallSpans(CurSelSpanID).blnShowLevelSteel = ShowLevelSteel.Checked
        End If
        Call DrawWallPic()
    End Sub

    ''' <summary>
    ''' Same split as ShowLevelSteel, but for the lengthways-steel display flag.
    ''' </summary>
    Private Sub ShowLengthwaysSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowLengthwaysSteel.CheckedChanged
        If CurSelSpanID <= 0 Then
            clsWallInfor.blnShowLengthwayssteel = ShowLengthwaysSteel.Checked
        Else
            clsWallInfor.clsWallSpans(CurSelSpanID).blnShowLengthwaysSteel = ShowLengthwaysSteel.Checked
        End If
        Call DrawWallPic()
    End Sub

    ''' <summary>
    ''' Each MouseMove handler passes a fixed text to DrawPromptTxt, and the call repeats on every
    ''' mouse movement over the control. This hint says the width, in mm, excludes the supports at
    ''' both ends. It also says the vertical bar count is the width minus the total hidden-column
    ''' width, divided by bar spacing: for example, (2000 − 400) / 200 = 8.
    ''' </summary>
    Private Sub txtSectW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSectW.MouseMove
        Call DrawPromptTxt("输入层墙俯视水平截面的宽度(不包括两端支座宽),单位mm(竖直钢筋的根数为该数据减去暗柱宽度(合)跟竖直钢筋的间距的比值)")
    End Sub

    ''' <summary>
    ''' Hint: section height in mm. The tie length is this height minus the wall's cover thickness.
    ''' </summary>
    Private Sub txtSectH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSectH.MouseMove
        Call DrawPromptTxt("输入层墙俯视水平截面的高度,单位mm(拉筋的长度为该数据减去墙保护层厚度")
    End Sub

    ''' <summary>
    ''' Hint: wall length in mm. The horizontal bar count is the length minus the total hidden-beam
    ''' height, divided by bar spacing: for example, (3000 − 600) / 200 = 12.
    ''' </summary>
    Private Sub txtSpanLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSpanLen.MouseMove
        Call DrawPromptTxt("输入层墙的长度,单位 mm (水平钢筋的根数为该数据减去暗梁高度(合)跟水平钢筋的间距的比值)")
    End Sub

    ''' <summary>
    ''' Attached to txtDaJieJianDis through its Handles clause, although the method name differs
    ''' from the control name.
    ''' </summary>
    Private Sub txtDaJieDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDaJieJianDis.MouseMove
        Call DrawPromptTxt("输入竖直筋多次搭接时之间的距离,单位 mm ")
    End Sub

    ''' <summary>
    ''' Plate-thickness hints, in mm. The lower box also accepts the foundation thickness when the
    ''' bottom end is a foundation.
    ''' </summary>
    Private Sub txtTopBoardDeep_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopBoardDeep.MouseMove
        Call DrawPromptTxt("输入层墙上端板的厚度,单位 mm ")
    End Sub

    Private Sub txtDownBoardDeep_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDownBoardDeep.MouseMove
        Call DrawPromptTxt("输入层墙下端板或者基础(如果下端为基础)的厚度,单位 mm ")
    End Sub

    ''' <summary>
    ''' Combo-box hints for the top and bottom node type and the number of laps of the longitudinal
    ''' bars.
    ''' </summary>
    Private Sub ComBoxTNode_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComBoxTNode.MouseMove
        Call DrawPromptTxt("选择层墙上端节点类型")
    End Sub

    Private Sub ComBoxDNode_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComBoxDNode.MouseMove
        Call DrawPromptTxt("选择层墙下端节点类型")
    End Sub

    Private Sub ComBoxDJNum_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComBoxDJNum.MouseMove
        Call DrawPromptTxt("选择层墙纵筋的搭接次数")
    End Sub

    ''' <summary>
    ''' The sample 2B20-100 in this hint means two bars in one vertical plane, grade B, diameter 20
    ''' and spacing 100.
    ''' </summary>
    Private Sub txtLengthwaysSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLengthwaysSteel.MouseMove
        Call DrawPromptTxt("输入墙竖直钢筋，如2B20-100 表示 在一个竖直平面内竖直钢筋的根数有二根,等级为二级,直径20,间距为100的纵筋")
    End Sub

    ''' <summary>
    ''' The hint lists both accepted forms, 15*D or a plain 400. These match the IsNumeric or
    ''' blnCheckAnchorFormat test in txtBaseAnchorLen_KeyDown.
    ''' </summary>
    Private Sub txtBaseAnchorLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBaseAnchorLen.MouseMove
        Call DrawPromptTxt("输入墙底端基础的纵向钢筋水平锚固的长度，如 15*D(直径) 或 400 ")
    End Sub

    Private Sub txtTopAnchorLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopAnchorLen.MouseMove
        Call DrawPromptTxt("输入墙顶端的纵向钢筋水平锚固的长度，如 15*D(直径) 或 400 ")
    End Sub

    ''' <summary>
    ''' These hints note that the totals entered here are subtracted before horizontal or vertical
    ''' bar counts are worked out.
    ''' </summary>
    Private Sub txtHideBeamH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtHideBeamH.MouseMove
        Call DrawPromptTxt("输入墙内暗梁高度合,单位 mm (在计算水平钢筋根数时,要减去暗梁高度合)")
    End Sub

    Private Sub txtHideColumW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtHideColumW.MouseMove
        Call DrawPromptTxt("输入墙内暗柱宽度合,单位 mm (在计算竖直钢筋根数时,要减去暗柱高度合)")
    End Sub

    ''' <summary>
    ''' Lap-length and lap-distance-from-slab hints for the upper and lower ends, all in mm.
    ''' </summary>
    Private Sub txtTopDaJieLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopDaJieLen.MouseMove
        Call DrawPromptTxt("输入层柱上端纵筋搭接的长度,单位 mm ")
    End Sub

    Private Sub txtTopDaJieDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopDaJieDis.MouseMove
        Call DrawPromptTxt("输入层柱上端纵筋搭接距板的距离,单位 mm ")
    End Sub

    Private Sub txtDownDaJieLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDownDaJieLen.MouseMove
        Call DrawPromptTxt("输入层柱下端纵筋搭接的长度,单位 mm ")

    End Sub

    Private Sub txtDownDaJieDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDownDaJieDis.MouseMove
        Call DrawPromptTxt("输入层柱下端纵筋搭接距板的距离,单位 mm ")
    End Sub

    ''' <summary>
    ''' One handler serves three numbered controls through a multi-event Handles clause. The sender
    ''' is not inspected, so all three show the same text.
    ''' </summary>
    Private Sub ctlSteelLevel_CtlMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelLevel1.CtlMouseMove, ctlSteelLevel2.CtlMouseMove, ctlSteelLevel3.CtlMouseMove
        Call DrawPromptTxt("双击该水平通长筋,将其删除")
    End Sub

    Private Sub ctlSteelLevelL_CtlMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelLevelL1.CtlMouseMove, ctlSteelLevelL2.CtlMouseMove, ctlSteelLevelL3.CtlMouseMove
        Call DrawPromptTxt("双击该洞口左端截断水平筋,将其删除")
    End Sub

    Private Sub ctlSteelLevelR_CtlMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelLevelR1.CtlMouseMove, ctlSteelLevelR2.CtlMouseMove, ctlSteelLevelR3.CtlMouseMove
        Call DrawPromptTxt("双击该洞口右端截断水平筋,将其删除")
    End Sub

    ''' <summary>
    ''' Code-number hints for the through bars and for the bars cut at the left and right of an
    ''' opening, each shared by three boxes.
    ''' </summary>
    Private Sub txtLevelCode_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLevelCode1.MouseMove, txtLevelCode2.MouseMove, txtLevelCode3.MouseMove
        Call DrawPromptTxt("输入水平通长筋编号")
    End Sub

    Private Sub txtLevelCodeL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLevelCodeL1.MouseMove, txtLevelCodeL2.MouseMove, txtLevelCodeL3.MouseMove
        Call DrawPromptTxt("输入洞口左端截断水平筋编号")
    End Sub

    Private Sub txtLevelCodeR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLevelCodeR1.MouseMove, txtLevelCodeR2.MouseMove, txtLevelCodeR3.MouseMove
        Call DrawPromptTxt("输入洞口右端截断水平筋编号")
    End Sub

    ''' <summary>
    ''' Bar-type hints, all using the same 2B20-100 sample read as count, grade, diameter and
    ''' spacing.
    ''' </summary>
    Private Sub txtLevelSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSteelLevel1.MouseMove, txtSteelLevel2.MouseMove, txtSteelLevel3.MouseMove
        Call DrawPromptTxt("输入水平通长筋钢筋类型 例:2B20-100 表示在同一水平面上有2根等级为二级，直径为20的钢筋，它的水平间距为100")
    End Sub

    Private Sub txtLevelSteelL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSteelLevelL1.MouseMove, txtSteelLevelL2.MouseMove, txtSteelLevelL3.MouseMove
        Call DrawPromptTxt("输入洞口左端截断筋钢筋类型 例:2B20-100 表示在同一水平面上有2根等级为二级，直径为20的钢筋，它的水平间距为100")
    End Sub

    Private Sub txtLevelSteelR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSteelLevelR1.MouseMove, txtSteelLevelR2.MouseMove, txtSteelLevelR3.MouseMove
        Call DrawPromptTxt("输入洞口右端截断筋钢筋类型 例:2B20-100 表示在同一水平面上有2根等级为二级，直径为20的钢筋，它的水平间距为100")
    End Sub

    ''' <summary>
    ''' Per these range hints, the bar count is the range divided by the bar spacing: for example,
    ''' 1500 / 150 = 10.
    ''' </summary>
    Private Sub txtBoundLevel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoundLevel1.MouseMove, txtBoundLevel2.MouseMove, txtBoundLevel3.MouseMove
        Call DrawPromptTxt("输入水平通长筋钢筋在墙跨上的布置范围,单位mm(水平通长筋的根数为该数据跟水平通长筋的水平间距的比值)")
    End Sub

    Private Sub txtBoundLevelL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoundLevelL1.MouseMove, txtBoundLevelL2.MouseMove, txtBoundLevelL3.MouseMove
        Call DrawPromptTxt("输入洞口左端截断水平筋在墙跨上的布置范围,单位mm(洞口左端截断水平筋的根数为该数据跟洞口左端截断水平筋的水平间距的比值)")
    End Sub

    Private Sub txtBoundLevelR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoundLevelR1.MouseMove, txtBoundLevelR2.MouseMove, txtBoundLevelR3.MouseMove
        Call DrawPromptTxt("输入洞口右端截断水平筋在墙跨上的布置范围,单位mm(洞口右端截断水平筋的根数为该数据跟洞口右端截断水平筋的水平间距的比值)")
    End Sub

    ''' <summary>
    ''' Double-clicking one of these vertical-bar controls deletes it, as the hint says; the delete
    ''' handling itself is in DoubleClick code, not in this MouseMove handler.
    ''' </summary>
    Private Sub ctlSteelLengthways_CtlMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelLengthways1.CtlMouseMove, ctlSteelLengthways2.CtlMouseMove, ctlSteelLengthways3.CtlMouseMove
        Call DrawPromptTxt("双击该竖直通长筋,将其删除")
    End Sub

    Private Sub ctlSteelLengthwaysT_CtlMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelLengthwaysT1.CtlMouseMove, ctlSteelLengthwaysT2.CtlMouseMove, ctlSteelLengthwaysT3.CtlMouseMove
        Call DrawPromptTxt("双击该洞口上端竖直筋,将其删除")
    End Sub

    Private Sub ctlSteelLengthwaysD_CtlMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelLengthwaysD1.CtlMouseMove, ctlSteelLengthwaysD2.CtlMouseMove, ctlSteelLengthwaysD3.CtlMouseMove
        Call DrawPromptTxt("双击该洞口下端竖直筋,将其删除")
    End Sub

    ''' <summary>
    ''' Code-number hints for the vertical through bars and for the bars above and below an opening.
    ''' </summary>
    Private Sub txttxtLengthwaysCode_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLengthwaysCode1.MouseMove, txtLengthwaysCode2.MouseMove, txtLengthwaysCode3.MouseMove
        Call DrawPromptTxt("输入竖直通长筋编号")

    End Sub

    Private Sub txttxtLengthwaysCodeT_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLengthwaysCodeT1.MouseMove, txtLengthwaysCodeT2.MouseMove, txtLengthwaysCodeT3.MouseMove
        Call DrawPromptTxt("输入洞口上端竖直筋编号")
    End Sub

    Private Sub txttxtLengthwaysCodeD_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLengthwaysCodeD1.MouseMove, txtLengthwaysCodeD2.MouseMove, txtLengthwaysCodeD3.MouseMove
        Call DrawPromptTxt("输入洞口下端竖直筋编号")
    End Sub

    ''' <summary>
    ''' Vertical bar-type hints; here the sample's 100 is the vertical spacing.
    ''' </summary>
    Private Sub txtSteelLengthways_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSteellengthways1.MouseMove, txtSteellengthways2.MouseMove, txtSteellengthways3.MouseMove
        Call DrawPromptTxt("输入竖直通长筋钢筋类型 例:2B20-100 表示在同一竖直面上有2根等级为二级，直径为20的钢筋，它的竖直间距为100")
    End Sub

    Private Sub txtSteelLengthwaysT_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSteellengthwaysT1.MouseMove, txtSteellengthwaysT2.MouseMove, txtSteellengthwaysT3.MouseMove
        Call DrawPromptTxt("输入洞口上端竖直筋钢筋类型 例:2B20-100 表示在同一竖直面上有2根等级为二级，直径为20的钢筋，它的竖直间距为100")
    End Sub

    Private Sub txtSteelLengthwaysD_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSteellengthwaysD1.MouseMove, txtSteellengthwaysD2.MouseMove, txtSteellengthwaysD3.MouseMove
        Call DrawPromptTxt("输入洞口下端竖直筋钢筋类型 例:2B20-100 表示在同一竖直面上有2根等级为二级，直径为20的钢筋，它的竖直间距为100")
    End Sub

    ''' <summary>
    ''' As with the horizontal ranges, the vertical bar count is the range divided by the vertical
    ''' spacing.
    ''' </summary>
    Private Sub txtBoundLengthways_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoundLengthways1.MouseMove, txtBoundLengthways2.MouseMove, txtBoundLengthways3.MouseMove
        Call DrawPromptTxt("输入竖直通长筋在墙跨上的布置范围,单位mm(竖直通长筋的根数为该数据跟竖直通长筋的竖直间距的比值)")
    End Sub

    ''' <summary>
    ''' The name txtLevelSteel_MouseMove is already used above for the numbered boxes, so this
    ''' handler for the single txtLevelSteel box has a 1 suffix.
    ''' </summary>
    Private Sub txtLevelSteel_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLevelSteel.MouseMove
        Call DrawPromptTxt("输入水平通长筋钢筋类型,例:2B20-100 表示在同一水平面上有2根等级为二级，直径为20的钢筋，它的水平间距为100")
    End Sub

    ''' <summary>
    ''' Range hint for the vertical bars above an opening, read the same way as the range hints
    ''' above.
    ''' </summary>
    Private Sub txtBoundLengthwaysT_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoundLengthwaysT1.MouseMove, txtBoundLengthwaysT2.MouseMove, txtBoundLengthwaysT3.MouseMove
        Call DrawPromptTxt("输入洞口上端竖直筋在墙跨上的布置范围,单位mm(洞口上端竖直筋的根数为该数据跟洞口上端竖直筋的竖直间距的比值)")
    End Sub


End Class
