' Parses stirrup notation strings, handles span-editing, view and count menus, reruns per-span
' recalculations and shows input hints for the beam editor. Stirrup text such as "A10-100/200" or
' a style entry such as "3,3001" is split by the Get* parsers into grade, diameter, spacing, count
' and code. Every editing path changes clsBeamInfor, sets byeChange to 1 and then redraws or
' refreshes the span dialog through DrawBeamPic or SetSpanDataToDlg. Steel counting must call
' FrmShow_Wait before any progress value is set, because that call fixes the bar's range at 1 to
' 15. The prompt label and the dialog refresh both read CurSelSpanID, where 0 selects the whole
' beam rather than one span.
Option Compare Text

Imports SteelProject
Imports ClassGraphics

Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

#Region "悬梁,悬臂增减跨"
    ''' <summary>
    ''' Reads the bar count from a stirrup style entry: the text before the first separator,
    ''' converted with CInt. For example "3,3001" and "3+3001" both give 3.
    ''' </summary>
    Private Function GetHookNum(ByVal sHook As String) As Integer
        sHook.Trim()
        Dim iStartID As Integer
        '寻找逗号前一英文
        iStartID = InStr(sHook, ",")
        ' A comma wins when both separators are present, because the plus is searched only when no
        ' comma is found.
        If iStartID <= 0 Then
            iStartID = InStr(sHook, "+")
        End If
        If iStartID > 0 Then
            Dim sNum As String
            sNum = Mid(sHook, 1, iStartID - 1)
            ' A count that is not numeric, such as "x,3001", falls back to 1, and so does text
            ' with no separator at all. CInt rounds a fraction, so "2.6,3001" gives 3.
            If IsNumeric(sNum) Then
                Return CInt(sNum)
            End If
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Counterpart of GetHookNum for the same entry: it returns the text after the separator, so
    ''' "3,3001" gives "3001". The result stays a string and is not converted.
    ''' </summary>
    Private Function GetHookCode(ByVal sHook As String) As String
        sHook.Trim()
        Dim iStartID As Integer
        '寻找逗号前一英文
        iStartID = InStr(sHook, ",")
        If iStartID <= 0 Then
            iStartID = InStr(sHook, "+")
        End If
        If iStartID > 0 Then
            Dim sNum As String
            sNum = Mid(sHook, iStartID + 1, sHook.Length - iStartID)
            If IsNumeric(sNum) Then
                Return sNum
            End If
        End If
        ' With no separator, or with a non-numeric tail such as "3,ab", the whole input comes back
        ' unchanged rather than an empty code.
        Return sHook
    End Function
    ''' <summary>
    ''' Only the first non-blank character is examined. A letter such as the "A" in "A10-100/200"
    ''' goes to GetGradeInteger, while a leading digit yields grade 0.
    ''' </summary>
    Public Function GetHookGrade(ByVal sHookType As String) As Integer
        '获取等级
        Dim sGrade As String
        sGrade = Mid(Trim(sHookType), 1, 1)
        If IsNumeric(sGrade) Then
            Return 0
        Else
            Return GetGradeInteger(sGrade)
        End If
    End Function
    ''' <summary>
    ''' Takes the diameter from between the grade letter and the first "-". For "A10-100/200" the
    ''' dash is at position 4, so Mid(s, 2, 2) gives "10", which becomes 10.
    ''' </summary>
    Public Function GetHookDiameter(ByVal sHookType As String) As Single
        sHookType = sHookType.Trim()
        Dim sDiameter As String
        Dim iStart As Integer
        iStart = InStr(sHookType, "-")
        If iStart > 0 Then
            sDiameter = Mid(sHookType, 2, iStart - 2)
            If Not IsNumeric(sDiameter) Then
                Return 0
            Else
                Return CSng(sDiameter)
            End If
        Else
            ' With no dash, everything after the first character is read, so "B20" gives 20.
            ' "A10/200" gives "10/200", which is not numeric and so returns 0.
            sDiameter = Mid(sHookType, 2, sHookType.Length - 1)
            If Not IsNumeric(sDiameter) Then
                Return 0
            Else
                Return CSng(sDiameter)
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the non-densified spacing after "/". For "A10-100/200" this is 200. It returns 0
    ''' when there is no slash or when the tail is not numeric.
    ''' </summary>
    Public Function GetHookDis(ByVal sHookType As String) As Integer
        sHookType.Trim()
        Dim sDis As String
        Dim iStart As Integer
        iStart = InStr(sHookType, "/")
        If iStart > 0 Then
            sDis = Mid(sHookType, iStart + 1, sHookType.Length - iStart)
            If Not IsNumeric(sDis) Then
                Return 0
            Else
                Return CInt(sDis)
            End If
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Returns the densified spacing. When both "-" and "/" are present it reads the text between
    ''' them, so "A10-100/200" gives positions 5 to 7, "100".
    ''' </summary>
    Public Function GetHookJMDis(ByVal sHookType As String) As Integer
        sHookType.Trim()
        Dim sDis As String
        Dim iStart As Integer
        Dim iEnd As Integer
        iStart = InStr(sHookType, "-")
        iEnd = InStr(sHookType, "/")
        If iStart > 0 And iEnd > 0 Then
            sDis = Mid(sHookType, iStart + 1, iEnd - iStart - 1)
            If Not IsNumeric(sDis) Then
                Return 0
            Else
                Return CInt(sDis)
            End If
        End If
        ' A dash with no slash reads to the end of the string, so a tie-bar entry such as
        ' "A10-100" gives 100. Text with only a slash, or with neither mark, gives 0.
        If iStart > 0 Then
            sDis = Mid(sHookType, iStart + 1, sHookType.Length - iStart)
            If Not IsNumeric(sDis) Then
                Return 0
            Else
                Return CInt(sDis)
            End If
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Asks for a start span number and a span count. DeleSpans runs, and byeChange is set, only
    ''' when both boxes hold numbers.
    ''' </summary>
    Private Sub MenDeleSpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenDeleSpan.Click
        Dim dlgDeleSpan As New Beamproject.FrmEditSpan("请在下面输入将要删除的起始跨跨号,及其删除的跨数", "起始跨号", "跨数")
        If dlgDeleSpan.ShowDialog() = DialogResult.OK Then
            If IsNumeric(dlgDeleSpan.TextBox1.Text.Trim()) And _
            IsNumeric(dlgDeleSpan.TextBox2.Text.Trim()) Then
                byeChange = 1
                clsBeamInfor.DeleSpans(CInt(dlgDeleSpan.TextBox1.Text.Trim()), CInt(dlgDeleSpan.TextBox2.Text.Trim()))
            Else
                MsgBox("输入格式输入有误", MsgBoxStyle.Critical, "错误")
            End If
            ' The beam is redrawn after any OK, even when the input was rejected. Cancel leaves
            ' both the data and the picture untouched.
            DrawBeamPic()
        End If
    End Sub

    ''' <summary>
    ''' Adds a span at the left end with no dialog and no input check, then marks the beam changed
    ''' and redraws. The right-hand item below works the same way on the other end.
    ''' </summary>
    Private Sub MenAddLXB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenAddLXB.Click
        byeChange = 1
        clsBeamInfor.AddLeftXBSpan()
        DrawBeamPic()
    End Sub

    Private Sub MenAddRXB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenAddRXB.Click
        byeChange = 1
        clsBeamInfor.AddRightXBSpan()
        DrawBeamPic()
    End Sub

    ''' <summary>
    ''' Same validation as the delete dialog, but the two numbers go to the two-argument AddSpans:
    ''' the span to copy and how many copies to make.
    ''' </summary>
    Private Sub MenInsrtSpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenInsrtSpan.Click
        Dim dlgDeleSpan As New Beamproject.FrmEditSpan("请在下面输入将要拷贝插入跨跨号,及其跨数", "拷贝跨号", "跨数")
        If dlgDeleSpan.ShowDialog = DialogResult.OK Then
            If IsNumeric(dlgDeleSpan.TextBox1.Text.Trim()) And _
            IsNumeric(dlgDeleSpan.TextBox2.Text.Trim()) Then
                byeChange = 1
                clsBeamInfor.AddSpans(CInt(dlgDeleSpan.TextBox1.Text.Trim()), CInt(dlgDeleSpan.TextBox2.Text.Trim()))
            Else
                MsgBox("输入格式输入有误", MsgBoxStyle.Critical, "错误")
            End If
            DrawBeamPic()
        End If
    End Sub

    ''' <summary>
    ''' The dialog has only one field here, so the single-argument AddSpans overload is called with
    ''' that count.
    ''' </summary>
    Private Sub MenCopyXB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenCopyXB.Click
        Dim dlgDeleSpan As New Beamproject.FrmEditSpan("请在下面输入将要拷贝悬臂跨数", "拷贝跨数")
        If dlgDeleSpan.ShowDialog() = DialogResult.OK Then
            If IsNumeric(dlgDeleSpan.TextBox1.Text.Trim()) Then
                byeChange = 1
                clsBeamInfor.AddSpans(CInt(dlgDeleSpan.TextBox1.Text.Trim()))
            Else
                MsgBox("输入格式输入有误", MsgBoxStyle.Critical, "错误")
            End If
            DrawBeamPic()
        End If
    End Sub

#End Region

#Region "重画"
    ''' <summary>
    ''' This item and MenuItem4 act as a radio pair: each checks itself, unchecks the other and sets
    ''' blnDrawDefault before a full RefurbishInit.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles MenuItem3.Click
        MenuItem3.Checked = True
        MenuItem4.Checked = False
        clsBeamInfor.blnDrawDefault = True
        RefurbishInit()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, _
   ByVal e As System.EventArgs) Handles MenuItem4.Click
        MenuItem3.Checked = False
        MenuItem4.Checked = True
        clsBeamInfor.blnDrawDefault = False
        RefurbishInit()
    End Sub
    ''' <summary>
    ''' Raises the scale by 0.1 with no upper limit and repaints with Refurbish, keeping the current
    ''' view state.
    ''' </summary>
    Public Sub Zoom()
        clsBeamInfor.sngDrawScale = clsBeamInfor.sngDrawScale + 0.1
        Refurbish()
    End Sub
    Public Sub reduce()
        ' A scale that rounds to 0 or below is reset to 1. Any other value drops by 0.1, e.g. 1.0 becomes 0.9.
        If Math.Round(clsBeamInfor.sngDrawScale, 1) <= 0 Then
            clsBeamInfor.sngDrawScale = 1
        Else
            ' Because the check rounds before subtracting, a scale of 0.1 first drops to about 0
            ' and is drawn that way. Only the following call resets it to 1.
            clsBeamInfor.sngDrawScale = clsBeamInfor.sngDrawScale - 0.1
        End If
        Refurbish()
    End Sub
    ''' <summary>
    ''' The menu item for the default view calls the same RefurbishInit as the draw-mode items, not
    ''' the Refurbish that zooming uses.
    ''' </summary>
    Public Sub PicDef()
        RefurbishInit()
    End Sub
    ''' <summary>
    ''' Toggles drag-to-move mode. The menu check mark, the shared blnMove flag and the hand cursor
    ''' are kept in step from the one checked state.
    ''' </summary>
    Private Sub MenMovePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenMovePic.Click
        MenMovePic.Checked = Not MenMovePic.Checked
        blnMove = MenMovePic.Checked
        If blnMove Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub MenZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenZoom.Click
        Zoom()
    End Sub

    Private Sub MenReduce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenReduce.Click
        reduce()
    End Sub

    Private Sub MenInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenInit.Click
        PicDef()
    End Sub

    ''' <summary>
    ''' The menu does not count anything itself. It raises clk_CountSteel so the host can decide,
    ''' and CountBeamSteel is public for that host to call.
    ''' </summary>
    Private Sub MenCountSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenCountSteel.Click
        RaiseEvent clk_CountSteel(Me)
    End Sub
    ''' <summary>
    ''' Rebuilds the whole steel list for the beam. It clears clsBeamSteel and then runs each
    ''' category's Count method in a fixed sequence: bottom bars, stirrups, erection bars, waist
    ''' bars, top bars, tie bars and hanger bars. The wait form's progress bar is advanced between
    ''' the steps.
    ''' </summary>
    Public Sub CountBeamSteel()
        FrmShow_Wait("请稍候正在抽取钢筋......", 15)
        ' Clearing first means each category is counted only once. Without this, a repeated count
        ' would add a second copy of every bar.
        clsBeamInfor.clsBeamSteel.Clear() '清除钢筋
        frmWait.PrBarWait.Value = 1
        '梁底锚入支座通长筋
        frmWait.PrBarWait.Value = 2
        clsBeamInfor.CountBotAnchorSteel()
        frmWait.PrBarWait.Value = 3
        '梁底上排非通长筋
        clsBeamInfor.CountBotFuSteel()
        frmWait.PrBarWait.Value = 4
        '梁底不锚入支座通长筋
        clsBeamInfor.CountBotSteel()
        frmWait.PrBarWait.Value = 5
        ' The values 5 and 6 are set back to back and 12 is never used. Every value stays inside
        ' the 1 to 15 range that FrmShow_Wait gave the bar, and a value outside it would throw.
        frmWait.PrBarWait.Value = 6
        '箍筋
        clsBeamInfor.CountHookSteel()
        frmWait.PrBarWait.Value = 7
        clsBeamInfor.CountJiaLiSteel()
        frmWait.PrBarWait.Value = 8
        '腰筋 
        clsBeamInfor.CountMBSteel()
        frmWait.PrBarWait.Value = 9
        clsBeamInfor.CountMTSteel()
        frmWait.PrBarWait.Value = 10
        clsBeamInfor.CountTBFullSteel()
        frmWait.PrBarWait.Value = 11
        clsBeamInfor.CountTopFuSteel()
        clsBeamInfor.CountTTFullsteel()
        frmWait.PrBarWait.Value = 13
        clsBeamInfor.CountYaoLaSteel()
        frmWait.PrBarWait.Value = 14
        clsBeamInfor.CountDiaoSteel()
        frmWait.PrBarWait.Value = 15
        ' Hides the wait form only when every Count step has returned normally.
        FrmHide_Wait()
    End Sub
#End Region

#Region "计算数据"
    Private Sub conMenReCountPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenReCountPara.Click
        ReCountPara()
    End Sub
    ''' <summary>
    ''' For every span in clsBeamSpans it runs the six per-span recalculations in this order: top
    ''' and bottom cut-off points, bottom bar distance, cantilever cut-off points, stirrup densified
    ''' length and erection-bar lap length.
    ''' </summary>
    Public Sub ReCountPara()
        Dim KEY As Object
        For Each KEY In clsBeamInfor.clsBeamSpans.Keys
            ' Each stored item is cast to BeamSpanClass, so an item of any other type in
            ' clsBeamSpans would throw InvalidCastException here.
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountTFuJinDuanDian()
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountBFuJinDuanDian()
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountBotSteelDis()
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountBXuanBiFuJinDuanDian()
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountHookJMLen() '计算加密长度
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountJiaLiJinDaJieLen() '计算架立筋
        Next
        ' After recalculation the editor fields are reloaded for the currently selected span, so
        ' the dialog shows the new values. The beam is then flagged as changed.
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub
    ''' <summary>
    ''' This and the following public methods each run just one of ReCountPara's six steps over all
    ''' spans. They end the same way: refresh the selected span's fields and set byeChange.
    ''' </summary>
    Public Sub ReCountHookJMlen()
        Dim KEY As Object
        For Each KEY In clsBeamInfor.clsBeamSpans.Keys
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountHookJMLen() '计算加密长度
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub
    Public Sub ReCountTFuJinDuanDian()
        Dim KEY As Object
        For Each KEY In clsBeamInfor.clsBeamSpans.Keys
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountTFuJinDuanDian()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub
    Public Sub ReCountBFuJinDuanDian()
        Dim KEY As Object
        For Each KEY In clsBeamInfor.clsBeamSpans.Keys
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountBFuJinDuanDian()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub
    Public Sub ReCountBXuanBiFuJinDuanDian()
        Dim KEY As Object
        For Each KEY In clsBeamInfor.clsBeamSpans.Keys
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountBXuanBiFuJinDuanDian()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub
    Public Sub ReCountBotSteelDis()
        Dim KEY As Object
        For Each KEY In clsBeamInfor.clsBeamSpans.Keys
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountBotSteelDis()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub
    Public Sub ReCountJiaLiJinDaJieLen()
        Dim KEY As Object
        For Each KEY In clsBeamInfor.clsBeamSpans.Keys
            CType(clsBeamInfor.clsBeamSpans.Item(KEY), BeamSpanClass).ReCountJiaLiJinDaJieLen() '计算架立筋
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

#End Region

#Region "显示计算钢筋"
    ''' <summary>
    ''' Shows the shared wait form, sets its progress range to 1 through ibar and its caption.
    ''' Callers must keep every Value they set inside that range.
    ''' </summary>
    Private Sub FrmShow_Wait(ByVal ShowText As String, ByVal ibar As Integer)
        frmWait.Show()
        frmWait.PrBarWait.Minimum = 1
        frmWait.PrBarWait.Maximum = ibar
        frmWait.LabWait.Text = ShowText
        ' DoEvents lets the form paint before the caller's long counting work blocks the UI
        ' thread.
        Application.DoEvents()
    End Sub
    Private Sub FrmHide_Wait()
        ' The form is hidden, not closed, so the same frmWait instance can be shown again by the
        ' next count.
        frmWait.Hide()
    End Sub
#End Region

#Region "悬梁,悬臂控制"
    ''' <summary>
    ''' Only the flag and the check mark change here. No redraw is requested, so the span labels
    ''' change on the next repaint.
    ''' </summary>
    Private Sub MenSpanLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenSpanLab.Click
        MenSpanLab.Checked = Not MenSpanLab.Checked
        blnShowSpanLab = MenSpanLab.Checked
    End Sub
    ''' <summary>
    ''' Passes the flag straight to SteelControl.blnMoveL.
    ''' </summary>
    Public Sub SetMoveHookL(ByVal blnMove As Boolean)
        SteelControl.blnMoveL = blnMove
        SteelControl.blnMoveL = blnMove
    End Sub
#End Region


    ''' <summary>
    ''' Builds the status line from the PromptTxt field. When CurSelSpanID is 0 it uses the
    ''' whole-beam heading; any other ID is embedded as the span number. Exceptions are caught and
    ''' ignored, so the label may simply stay as it was.
    ''' </summary>
    Private Sub DrawPromptTxt()
        Try
            PromptLabel.BackColor = Drawing.Color.Black
            PromptLabel.ForeColor = Drawing.Color.Red
            Dim sText As String
            If CurSelSpanID = 0 Then
                sText = "当前梁数据集中标注显示 [ 提示:"
            Else
                sText = "当前标注显示梁第 " & CurSelSpanID & " 跨数据 [ 提示:"
            End If
            PromptLabel.Text = sText & PromptTxt & " ]"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same heading logic as the parameterless version, but the hint text comes from the caller
    ''' instead of PromptTxt. Every MouseMove handler below uses this overload.
    ''' </summary>
    Private Sub DrawPromptTxt(ByVal sPrompt As String)
        Try
            PromptLabel.BackColor = Drawing.Color.Black
            PromptLabel.ForeColor = Drawing.Color.Red
            Dim sText As String
            If CurSelSpanID = 0 Then
                 sText = "当前梁数据集中标注显示 [ 提示:"
            Else
                sText = "当前标注显示梁第 " & CurSelSpanID & " 跨数据 [ 提示:"

            End If

            PromptLabel.Text = sText & sPrompt & " ]"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each MouseMove handler puts a fixed input-format hint for its field on the prompt label.
    ''' Count-grade-diameter fields show the "2B20" pattern, and the left and right controls of a
    ''' pair share one text.
    ''' </summary>
    Private Sub txtLDiaoJin_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLDiaoJin.MouseMove
        DrawPromptTxt("输入次梁吊筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub txtRDiaoJin_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtRDiaoJin.MouseMove
        DrawPromptTxt("输入次梁吊筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub txtLCiLiangW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLCiLiangW.MouseMove
        DrawPromptTxt("输入次梁宽度，必须为数字 单位mm")
    End Sub

    Private Sub txtRCiLiangW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtRCiLiangW.MouseMove
        DrawPromptTxt("输入次梁宽度，必须为数字 单位mm")
    End Sub

    Private Sub BTFullSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BTFullSteel.MouseMove
        DrawPromptTxt("输入梁底上排的通长筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub BBFullSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BBFullSteel.MouseMove
        DrawPromptTxt("输入梁底下排的通长筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub BotAnchorSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BotAnchorSteel.MouseMove
        DrawPromptTxt("输入梁底锚固入支坐筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub BotSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BotSteel.MouseMove
        DrawPromptTxt("输入梁底不锚入支坐筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub JiaLiSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles JiaLiSteel.MouseMove
        DrawPromptTxt("输入梁跨架立筋，格式为2A10：根数2 等级一 直径10")
    End Sub

    Private Sub LBFuSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBFuSteel.MouseMove
        DrawPromptTxt("输入梁跨左端下排负筋，格式为2B20：根数2 等级二 直径20 注意:支座处非拉通负筋在附加筋中录入")
    End Sub

    Private Sub LTFuSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LTFuSteel.MouseMove
        DrawPromptTxt("输入梁跨左端上排负筋，格式为2B20：根数2 等级二 直径20 注意:支座处非拉通负筋在附加筋中录入")
    End Sub

    Private Sub MBFullSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MBFullSteel.MouseMove
        DrawPromptTxt("输入梁中间下排腰筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub MTFullSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MTFullSteel.MouseMove
        DrawPromptTxt("输入梁中间上排腰筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub RBFuSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBFuSteel.MouseMove
        DrawPromptTxt("输入梁跨右端下排负筋，格式为2B20：根数2 等级二 直径20 注意:支座处非拉通负筋在附加筋中录入")
    End Sub

    Private Sub RTFuSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTFuSteel.MouseMove
        DrawPromptTxt("输入梁跨右端上排负筋，格式为2B20：根数2 等级二 直径20 注意:支座处非拉通负筋在附加筋中录入")
    End Sub

    Private Sub TBFullSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TBFullSteel.MouseMove
        DrawPromptTxt("输入梁顶下排的通长筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub TTFullSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TTFullSteel.MouseMove
        DrawPromptTxt("输入梁顶上排的通长筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub YaoLaSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles YaoLaSteel.MouseMove
        ' The "A10-100" tie-bar pattern has a dash but no slash, which is the case GetHookJMDis
        ' reads to the end of the string.
        DrawPromptTxt("输入梁腰拉筋，格式为A10-100：等级一 直径10 间距100")
    End Sub

    Private Sub TBoxHookSteel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TBoxHookSteel.MouseMove
        ' This hint shows the full "A10-100/200" notation that GetHookGrade, GetHookDiameter,
        ' GetHookJMDis and GetHookDis split into grade, diameter and the two spacings.
        DrawPromptTxt("输入梁箍筋，格式为A10-100/200：等级一 直径10 加密间距100 非加密间距200")
    End Sub

    Private Sub HK1NumTxt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK1NumTxt.MouseMove
        ' The "3,3001" and "3+3001" forms are the two separators that GetHookNum and GetHookCode
        ' accept.
        DrawPromptTxt("输入梁箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub

    Private Sub HK2NumTxt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HK2NumTxt.MouseMove
        DrawPromptTxt("输入梁箍筋样式，格式为3,3001 或 3+3001：根数3 钢筋编号3001")
    End Sub
    ''' <summary>
    ''' The two stirrup-style controls share a hint about double-click deletion and the cantilever L
    ''' values.
    ''' </summary>
    Private Sub HkSteelControl2_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl2.CtlMouseMove
        DrawPromptTxt("双击删除该箍筋样式,对于梁悬挑端的递增(减)L数据清0，系统自动计算其L数据")
    End Sub
    Private Sub HkSteelControl1_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HkSteelControl1.CtlMouseMove
        DrawPromptTxt("双击删除该箍筋样式,对于梁悬挑端的递增(减)L数据清0，系统自动计算其L数据")
    End Sub
    Private Sub SectH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SectH.MouseMove
        DrawPromptTxt("输入梁跨截面的高,单位 mm ")
    End Sub

    Private Sub SectW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SectW.MouseMove
        DrawPromptTxt("输入梁跨截面的宽,单位 mm ")
    End Sub

    Private Sub SpanLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SpanLen.MouseMove
        DrawPromptTxt("输入梁净跨长度,单位 mm ")
    End Sub

    Private Sub LZZW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LZZW.MouseMove
        DrawPromptTxt("输入梁两端支座左边的宽度,单位 mm ")
    End Sub

    Private Sub RZZW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RZZW.MouseMove
        DrawPromptTxt("输入梁两端支座右边的宽度,单位 mm ")
    End Sub


    Private Sub RXBH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RXBH.MouseMove
        DrawPromptTxt("输入梁尾跨如果为悬臂时的悬臂端高度,单位 mm ")
    End Sub

    Private Sub LXBH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LXBH.MouseMove
        DrawPromptTxt("输入梁首跨如果为悬臂时的悬臂端高度,单位 mm ")
    End Sub

    Private Sub GJJiaMiLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GJJiaMiLen.MouseMove
        DrawPromptTxt("输入梁跨的箍筋加密区长度,单位 mm ")
    End Sub

    Private Sub BOTSteelZZDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BOTSteelZZDis.MouseMove
        DrawPromptTxt("输入梁跨不入支座钢筋到支座两端的距离,单位 mm ")
    End Sub

    Private Sub RTDuanDianLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTDuanDianLen.MouseMove
        DrawPromptTxt("输入梁上排右端负筋在该跨的截断长度,单位 mm ")
    End Sub

    Private Sub RBDuanDianLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBDuanDianLen.MouseMove
        DrawPromptTxt("输入梁下排右端负筋在该跨的截断长度,单位 mm ")
    End Sub

    Private Sub LTDuanDianLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LTDuanDianLen.MouseMove
        DrawPromptTxt("输入梁上排左端负筋在该跨的截断长度,单位 mm ")
    End Sub

    Private Sub LBDuanDianLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBDuanDianLen.MouseMove
        DrawPromptTxt("输入梁下排左端负筋在该跨的截断长度,单位 mm ")
    End Sub

    Private Sub txtStaSpan1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtStaSpan1.MouseMove
        DrawPromptTxt("输入附加筋的起始跨号")
    End Sub

    Private Sub txtStaSpan2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtStaSpan2.MouseMove
        DrawPromptTxt("输入附加筋的起始跨号")
    End Sub

    Private Sub txtEndSpan1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEndSpan1.MouseMove
        DrawPromptTxt("输入附加筋的结束跨号")
    End Sub

    Private Sub txtEndSpan2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEndSpan2.MouseMove
        DrawPromptTxt("输入附加筋的结束跨号")
    End Sub

    Private Sub txtAppSteel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAppSteel1.MouseMove
        DrawPromptTxt("输入附加筋，格式为2B20：根数2 等级二 直径20")
    End Sub

    Private Sub txtAppSteel2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAppSteel2.MouseMove
        DrawPromptTxt("输入附加筋，格式为2B20：根数2 等级二 直径20")
    End Sub
    Private Sub ctlSteelAppend1_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelAppend1.CtlMouseMove
        DrawPromptTxt("双击删除该附加筋")
    End Sub
    Private Sub ctlSteelAppend2_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelAppend2.CtlMouseMove
        DrawPromptTxt("双击删除该附加筋")
    End Sub
    Private Sub ctlSteelSelAppend1_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelSelAppend1.CtlMouseMove
        DrawPromptTxt("双击添加该附加筋")
    End Sub
    Private Sub ctlSteelSelAppend2_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlSteelSelAppend2.CtlMouseMove
        DrawPromptTxt("双击添加该附加筋")
    End Sub

    ''' <summary>
    ''' Passes the scroll position and both selection controls to clsPara.SetCtlSteelAppend, which
    ''' fills them. Nothing else here refreshes those two controls.
    ''' </summary>
    Private Sub VbarSelAppend_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VbarSelAppend.ValueChanged
        ParentBeamClass.clsPara.SetCtlSteelAppend(VbarSelAppend.Value, ctlSteelSelAppend1, ctlSteelSelAppend2)
    End Sub

    ''' <summary>
    ''' Double-clicking a selectable bar shape creates an append bar from that shape's steel code,
    ''' stores it, counts its steel and scrolls the append list to the end.
    ''' </summary>
    Private Sub ctlSteelSelAppend1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelSelAppend1.DoubleClick
        '添加附加筋
        Dim clsAppend As New AppendSteelClass
        Try
            ' Nothing is added when the picked control carries an empty steel code. Any exception
            ' is shown in a message box.
            If ctlSteelSelAppend1.CSteel.SteelsCode.Length > 0 Then
                clsAppend.sSteelCode = ctlSteelSelAppend1.CSteel.SteelsCode
                ' The defaults are 2 bars, grade 2 and diameter 20, which is the "2B20" pattern
                ' from the hints. The user edits them afterwards.
                clsAppend.iNum = 2
                clsAppend.iGrade = 2
                clsAppend.sngDiameter = 20
                clsAppend.iSteelType = 1
                ' The new bar covers every span, from span 1 to iBeamSpans, with both end flags
                ' set.
                clsAppend.iStartSpanID = 1
                clsAppend.iEndSpanID = clsBeamInfor.iBeamSpans
                clsAppend.blnStartSpan = True
                clsAppend.blnEndSpan = True
                clsAppend.sSteelName = "附加筋"
                clsBeamInfor.clsAppendSteel.Add(clsAppend)
                byeChange = 1
                ' Add appends to the end of the list, so index Count - 1 is the bar just created,
                ' and only that bar is counted here.
                clsBeamInfor.CountAppendSteel(CType(clsBeamInfor.clsAppendSteel(clsBeamInfor.clsAppendSteel.Count - 1), AppendSteelClass))
                ' The scroll bar is first updated for the new list length. SetSteelAppend then
                ' gets its Maximum, so the display moves to the end of the list, where the new bar
                ' is.
                ParentBeamClass.clsPara.SetVBarValue(VbarAppend, clsBeamInfor.clsAppendSteel.Count)
                SetSteelAppend((VbarAppend.Maximum))
                byeChange = 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub
End Class
