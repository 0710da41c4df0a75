' Parses and validates the reinforcement text typed for a column, handles the display check items
' and recount menu commands, and shows hover prompts for the input boxes. Entry text such as
' "A10-100/200" or "2B25" goes through blnCheckSteelData, which splits it into items, normalizes
' each one with blnSteelDataFormat, and checks the diameter against the steel library in
' blnCheckSteelDia. The GetHook* functions pull single fields back out of text in that format. The
' display and recount handlers share CurSelSpanID: zero or below addresses the whole column in
' clsColumInfor, and a positive value addresses that key in clsColumSpans. Option Compare Text
' makes the InStr searches and character comparisons below case-insensitive.
Option Compare Text
Imports SteelProject
Imports System.Math
Imports ColumProject.cls_Colum
Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' HkControl is typed Object, so every member access here is late-bound and is resolved only at
    ''' run time.
    ''' </summary>
    Private Sub SetHKSteelControlData(ByRef HkControl As Object, ByVal Hook As cls_SteelHookType)
        With HkControl.CSteel
            ' Loads code, count, grade and diameter from the hook into the control's steel object;
            ' the literal 2 is passed through as it stands.
            .SetSteelInfoData(Hook.sSteelCode, 2, Hook.iHookNum, Hook.iGrade, Hook.sngDiameter)
        End With
        ' Copies each keyed length from the hook into the control's own table, overwriting
        ' matching keys and leaving any other keys it already holds. Refresh then repaints with
        ' the new values.
        For Each sDis As Object In Hook.lLs.Keys
            HkControl.CSteel.lLs(sDis) = Hook.lLs(sDis)
        Next
        HkControl.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the count in front of the first "," (or, if there is no comma, the first "+"). For
    ''' example, "4,A10-100" gives 4. If there is no separator, or the prefix is not numeric, it
    ''' falls back to 1.
    ''' </summary>
    Private Function GetHookNum(ByVal sHook As String) As Integer
        sHook.Trim()
        Dim ilen As Integer
        Dim sNum As String
        ilen = InStr(sHook, ",")
        If ilen <= 0 Then
            ilen = InStr(sHook, "+")
        End If
        If ilen > 0 Then
            sNum = Mid(sHook, 1, ilen - 1)
            If IsNumeric(sNum) Then
                Return CInt(sNum)
            End If
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Returns the text after the first "," or "+", but only when that text is numeric. For
    ''' example, "2+5" gives "5", while "4,A10-100" returns the whole input unchanged because
    ''' "A10-100" is not numeric.
    ''' </summary>
    Private Function GetHookCode(ByVal sHook As String) As String
        sHook.Trim()
        Dim ilen As Integer
        Dim sNum As String
        ilen = InStr(sHook, ",")
        If ilen <= 0 Then
            ilen = InStr(sHook, "+")
        End If
        If ilen > 0 Then
            sNum = Mid(sHook, ilen + 1, sHook.Length - ilen)
            If IsNumeric(sNum) Then
                Return sNum
            End If
        End If
        Return sHook
    End Function

    ''' <summary>
    ''' A leading digit means no grade letter is present, so it returns 0. Otherwise the first
    ''' character is mapped by clsColumInfor.GetGradeInteger.
    ''' </summary>
    Public Function GetHookGrade(ByVal sHookType As String) As Integer
        Dim sGrade As String
        sGrade = Mid(sHookType, 1, 1)
        If IsNumeric(sGrade) Then
            Return 0
        End If
        Return clsColumInfor.GetGradeInteger(sGrade)
    End Function

    ''' <summary>
    ''' The diameter starts after the one-character grade. With a "-" it ends just before that
    ''' character: "A10-100/200" gives Mid(s, 2, 2) = "10". Without one it runs to the end: "B25"
    ''' gives 25. Non-numeric text yields 0.
    ''' </summary>
    Public Function GetHookDiameter(ByVal sHookType As String) As Single
        Dim ilen As Integer
        Dim sDia As String
        sHookType = sHookType.Trim()
        ilen = InStr(sHookType, "-")
        If ilen > 0 Then
            sDia = Mid(sHookType, 2, ilen - 2)
            If Not IsNumeric(sDia) Then
                Return 0
            End If
        Else
            sDia = Mid(sHookType, 2, sHookType.Length - 1)
            If Not IsNumeric(sDia) Then
                Return 0
            End If
        End If
        Return CSng(sDia)
    End Function

    ''' <summary>
    ''' Takes everything after "/"; for example, "A10-100/200" gives 200. Text with no "/", or with
    ''' a non-numeric tail, gives 0.
    ''' </summary>
    Public Function GetHookDis(ByVal sHookType As String) As Integer
        Dim ilen As Integer
        Dim sDis As String
        sHookType.Trim()
        ilen = InStr(sHookType, "/")
        If ilen > 0 Then
            sDis = Mid(sHookType, ilen + 1, sHookType.Length - ilen)
            If Not IsNumeric(sDis) Then
                Return 0
            End If
        Else
            Return 0
        End If
        Return CInt(sDis)
    End Function

    ''' <summary>
    ''' Takes the digits between "-" and "/": "A10-100/200" gives 100. When there is no "/", it
    ''' takes everything after "-", so "A8-150" gives 150. Text with no "-" gives 0.
    ''' </summary>
    Public Function GetHookJMDis(ByVal sHookType As String) As Integer
        Dim iBegin, iEnd As Integer
        Dim sJMDis As String
        sHookType.Trim()
        iBegin = InStr(sHookType, "-")
        iEnd = InStr(sHookType, "/")
        If iBegin > 0 And iEnd > 0 Then
            sJMDis = Mid(sHookType, iBegin + 1, iEnd - iBegin - 1)
            If Not IsNumeric(sJMDis) Then
                Return 0
            End If
        ElseIf iBegin > 0 Then
            sJMDis = Mid(sHookType, iBegin + 1, sHookType.Length - iBegin)
            If Not IsNumeric(sJMDis) Then
                Return 0
            End If
        Else
            Return 0
        End If
        Return CInt(sJMDis)
    End Function

    ''' <summary>
    ''' Splits the text into items with clsColumInfor.GetSteelTypeNum, then rewrites sSteelData as
    ''' the normalized items joined by "+". On the first bad item it returns False and leaves
    ''' sSteelData untouched. If the split call reports False, sSteelData becomes an empty string
    ''' and the result is True.
    ''' </summary>
    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean
        Dim sData As String
        Dim aryList As New ArrayList
        Dim i, j As Integer
        Dim sFullData As String = ""
        ''检查钢筋数据项的格式是否正确
        sData = ""
        If clsColumInfor.GetSteelTypeNum(sSteelData, aryList) Then
            For Each sFullData In aryList
                ' The loop variable is passed ByRef, so it receives the normalized item before
                ' being appended.
                If blnSteelDataFormat(sFullData) Then
                    sData = IIf(sData.Length = 0, sFullData, sData & "+" & sFullData)
                Else
                    Return False
                End If
            Next
        End If
        sSteelData = sData
        Return True
    End Function

    ''' <summary>
    ''' Normalizes one item in place, uppercased and trimmed, and shows a message box for each
    ''' format error it detects. Exceptions inside the Try return False with no message. Empty input
    ''' is accepted as it stands.
    ''' </summary>
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        Dim sData, sSteelDia, sSteelDis, sSteelJMDis, sTemp As String
        Dim i, j, iStartpos, iTotLen, iLen, idotpos As Integer
        Dim sSteelGrad As String
        Dim chr() As Char
        Dim chrGrade(7) As Char
        Dim wide1, wide2 As Long
        Dim wide3 As Long

        Try
            sSteelData = sSteelData.Trim.ToUpper
            ' Only A to D are real grades. The characters ".", "+", "-" and "*" at indices 4 to 7
            ' are accepted as aliases and mapped back by subtracting 4: "." becomes A, "+" becomes
            ' B, "-" becomes C and "*" becomes D.
            chrGrade(0) = "A"c
            chrGrade(1) = "B"c
            chrGrade(2) = "C"c
            chrGrade(3) = "D"c
            chrGrade(4) = "."c
            chrGrade(5) = "+"c
            chrGrade(6) = "-"c
            chrGrade(7) = "*"c
            ''检查钢筋数据项的格式是否正确
            i = 0
            iLen = 0
            If sSteelData.Length <= 0 Then
                Return True
            End If
            chr = sSteelData.ToCharArray()
            ' A leading digit selects the count form: digits, then one grade character, then a
            ' diameter made only of digits and dots, e.g. "2+25" becomes "2B25". This form returns
            ' early and never reaches the "-" and "/" spacing checks below.
            If IsNumeric(chr(i)) Then
                sData = chr(i)
                iLen = iLen + 1
                i = i + 1
                While True
                    ' Running out of characters while still reading the count digits means there
                    ' was no grade character.
                    If i >= chr.GetLength(0) Then    ''钢筋级别处字符数不能为空
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    ElseIf IsNumeric(chr(i)) Then
                        sData &= chr(i)
                        iLen = iLen + 1
                        i = i + 1
                    Else                    ''钢筋等级的字符只能为A、B、C、D、*
                        j = 0
                        While (j <= 7)
                            If chr(i) = chrGrade(j) Then Exit While
                            j = j + 1
                        End While
                        If j = 8 Then
                            MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                            Return False
                        End If
                        ' Folds an alias back onto its letter, so the stored text always holds A
                        ' to D.
                        If j >= 4 Then j = j - 4
                        sData = sData & chrGrade(j)
                        iLen = iLen + 1
                        i = i + 1
                        Exit While
                    End If
                End While
                j = 0
                For i = i To chr.GetLength(0) - 1
                    If Not IsNumeric(chr(i)) And chr(i) <> "."c Then ''钢筋直径处只能为数字和小数点
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    Else
                        sData = sData & chr(i)
                        iLen = iLen + 1
                        sSteelDia = sSteelDia & chr(i)
                    End If
                Next
                If Not blnCheckSteelDia(sSteelDia) Then Return False
                sSteelData = sData
                Return True
            Else
                ' The grade form starts directly with a grade character, e.g. "a10-100/200" is
                ' normalized to "A10-100/200".
                j = 0
                While (j <= 7)
                    If chr(i) = chrGrade(j) Then Exit While
                    j = j + 1
                End While
                If j = 8 Then
                    MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                If j >= 4 Then j = j - 4
                sData = sData & chrGrade(j)
                iLen = iLen + 1
                i = i + 1
            End If
            j = 0                       '''以上是判断是否是程序自动输入的数据，如果不是继续判断
            For i = i To chr.GetLength(0) - 1
                If Not IsNumeric(chr(i)) And chr(i) <> "."c Then ''钢筋直径处只能为数字和小数点
                    Exit For
                Else
                    sData = sData & chr(i)
                    sSteelDia = sSteelDia & chr(i)
                    iLen = iLen + 1
                    j = j + 1
                End If
            Next
            iStartpos = i
            iTotLen = iLen
            ' At least one diameter digit is required, and the text must continue after it,
            ' because a "-" section is mandatory in this form.
            If i >= chr.GetLength(0) Or j = 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                Return False
            End If
            If Not blnCheckSteelDia(sSteelDia) Then Return False
            ''钢筋直径处只能为数字和小数点,以上是判断钢筋直径    
            If chr(i) <> "-"c Then  ''第一个符号只能为"-"
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                Return False
            End If
            sData = sData & chr(i)
            iLen = iLen + 1
            i = i + 1
            j = 0
            ' Reads the digits after "-" into sSteelDis. At least one is required, and the only
            ' character allowed to stop them is "/".
            For i = i To chr.GetLength(0) - 1
                If Not IsNumeric(chr(i)) Then
                    Exit For
                Else
                    sData = sData & chr(i)
                    sSteelDis = sSteelDis & chr(i)
                    iLen = iLen + 1
                    j = j + 1
                End If
            Next
            If i < chr.GetLength(0) Then
                If chr(i) <> "/"c Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
            End If
            If j = 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                Return False
            End If

            iTotLen = iLen
            ''钢筋间距数据
            If i < chr.GetLength(0) Then
                sData = sData & chr(i)
                i = i + 1
                j = 0
                For i = i To chr.GetLength(0) - 1
                    If Not IsNumeric(chr(i)) Then
                        Exit For
                    Else
                        sData = sData & chr(i)
                        sSteelJMDis = sSteelJMDis & chr(i)
                        iLen = iLen + 1
                        j = j + 1
                    End If
                Next
                If i < chr.GetLength(0) Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                iTotLen = iLen
                ' Both numbers must exist, and the one after "-" must be smaller than the one
                ' after "/". For example, "A10-100/200" passes, while "A10-200/100" and
                ' "A10-100/100" are rejected. A bare trailing "/" leaves sSteelJMDis empty and is
                ' also rejected.
                If sSteelDis IsNot Nothing And sSteelJMDis IsNot Nothing Then
                    '加密间距要小于非加密间距
                    If CInt(sSteelDis) >= CInt(sSteelJMDis) Then
                        MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                Else
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
            End If
            sSteelData = sData
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Accepts a diameter only if some entry in CForebearClass.CSteelLib.ArrSteelRouW has exactly
    ''' the same Single value. Because of this, "10" and "10.0" both match an entry of 10. Any
    ''' exception during the search is reported with the same message.
    ''' </summary>
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        Dim i As Integer
        Dim sngDia As Single
        Dim rouW As CRouW
        sngDia = CSng(sSteelDia)
        Try
            For i = 0 To CForebearClass.CSteelLib.ArrSteelRouW.Count
                rouW = CForebearClass.CSteelLib.ArrSteelRouW(i)
                If rouW.sngDia = sngDia Then
                    Return True
                End If
            Next
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            Return False
        Catch ex As Exception
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function

    Private Sub ShowBSteel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowBSteel.CheckedChanged
        ' A CurSelSpanID of zero or below stores the flag for the whole column; otherwise it
        ' stores it on the selected span only. The picture is then redrawn with the new flag. The
        ' four handlers below follow the same pattern.
        If CurSelSpanID <= 0 Then
            clsColumInfor.blnShowBSteel = ShowBSteel.Checked
        Else
            CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).blnShowBSteel = ShowBSteel.Checked
        End If
        DrawColumPic()
    End Sub

    Private Sub ShowHSteel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowHSteel.CheckedChanged
        If CurSelSpanID <= 0 Then
            clsColumInfor.blnShowHSteel = ShowHSteel.Checked
        Else
            CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).blnShowHSteel = ShowHSteel.Checked
        End If
        DrawColumPic()
    End Sub

    Private Sub ShowHookSteel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowHookSteel.CheckedChanged
        If CurSelSpanID <= 0 Then
            clsColumInfor.blnShowHooksteel = ShowHookSteel.Checked
        Else
            CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).blnShowHookSteel = ShowHookSteel.Checked
        End If
        DrawColumPic()
    End Sub

    Private Sub ShowOtherSteel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowOtherSteel.CheckedChanged
        If CurSelSpanID <= 0 Then
            clsColumInfor.blnShowOtherSteel = ShowOtherSteel.Checked
        Else
            CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).blnShowOtherSteel = ShowOtherSteel.Checked
        End If
        DrawColumPic()
    End Sub

    Private Sub ShowCornerSteel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowCornerSteel.CheckedChanged
        If CurSelSpanID <= 0 Then
            clsColumInfor.blnShowCornerSteel = ShowCornerSteel.Checked
        Else
            CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).blnShowCornerSteel = ShowCornerSteel.Checked
        End If
        DrawColumPic()
    End Sub

    ''' <summary>
    ''' Runs on Click rather than CheckedChanged, but stores the flag and redraws in the same way.
    ''' </summary>
    Private Sub CountBoardHook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CountBoardHook.Click
        If CurSelSpanID <= 0 Then
            clsColumInfor.blnCountBoardHook = CountBoardHook.Checked
        Else
            CType(clsColumInfor.clsColumSpans(CurSelSpanID), cls_ColumSpan).blnCountBoardHook = CountBoardHook.Checked
        End If
        DrawColumPic()
    End Sub

    ''' <summary>
    ''' Each Checked assignment that changes a state raises that item's CheckedChanged handler
    ''' above, so the flags are updated and the picture may be redrawn several times in a row.
    ''' </summary>
    Private Sub HideAllSteel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideAllSteel.Click
        ShowCornerSteel.Checked = False
        ShowHSteel.Checked = False
        ShowBSteel.Checked = False
        ShowHookSteel.Checked = False
        ShowAllSteel.Checked = False
        ShowOtherSteel.Checked = False
        HideAllSteel.Checked = True
    End Sub

    Private Sub ShowAllSteel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowAllSteel.Click
        ShowCornerSteel.Checked = True
        ShowHSteel.Checked = True
        ShowBSteel.Checked = True
        ShowHookSteel.Checked = True
        ShowAllSteel.Checked = True
        ShowOtherSteel.Checked = True
        HideAllSteel.Checked = False
    End Sub

    ''' <summary>
    ''' Recounts first, so that handlers of clk_CountSteel see the new totals. The public
    ''' CountColumSteel below recounts without raising this event.
    ''' </summary>
    Private Sub conMenCountSteel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenCountSteel.Click
        clsColumInfor.CountColumSteel()
        RaiseEvent clk_CountSteel(Me)
    End Sub
    Public Sub CountColumSteel()
        clsColumInfor.CountColumSteel()
    End Sub

    Private Sub conMenCountPara_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conMenCountPara.Click
        ReCountPara()
    End Sub
    ''' <summary>
    ''' Runs every recount step on one span in this fixed sequence before moving to the next span.
    ''' It then refreshes the dialog for the selected span and sets byeChange to 1.
    ''' </summary>
    Public Sub ReCountPara()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDaJieJianDis()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountHookJMLen()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDownAnchorLen()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountTopAnchorLen()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDownInsertLen()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountTopInsertWanGouLen()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDaJieLen()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDaJieDis()
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountAppHookNum()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    ''' <summary>
    ''' Each single-step method below applies one recount to every span, then reloads the dialog for
    ''' CurSelSpanID and sets byeChange to 1, just as ReCountPara does.
    ''' </summary>
    Public Sub ReCountDaJieJianDis()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDaJieJianDis()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDaJieDis()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDaJieDis()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountHookJMLen()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountHookJMLen()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDownAnchorLen()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDownAnchorLen()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountTopAnchorLen()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountTopAnchorLen()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDownInsertLen()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDownInsertLen()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountTopInsertWanGouLen()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountTopInsertWanGouLen()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub

    Public Sub ReCountDaJieLen()
        For Each sKey As Object In clsColumInfor.clsColumSpans.Keys
            CType(clsColumInfor.clsColumSpans(sKey), cls_ColumSpan).ReCountDaJieLen()
        Next
        SetSpanDataToDlg(CurSelSpanID)
        byeChange = 1
    End Sub


    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer is over the box, so the prompt is redrawn on
    ''' every move. The handlers below do the same for their own boxes.
    ''' </summary>
    Private Sub txtSectH_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSectH.MouseMove
        DrawPromptTxt("输入层柱截面的高,单位 mm ")
    End Sub

    Private Sub txtSectW_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSectW.MouseMove
        DrawPromptTxt("输入层柱截面的宽,单位 mm ")
    End Sub

    Private Sub txtSpanLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSpanLen.MouseMove
        DrawPromptTxt("输入层柱的长度,单位 mm ")
    End Sub

    Private Sub txtDaJieDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDaJieDis.MouseMove
        DrawPromptTxt("输入纵筋多次搭接时之间的距离,单位 mm ")
    End Sub

    Private Sub txtTopBoardDeep_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopBoardDeep.MouseMove
        DrawPromptTxt("输入层柱上端板的厚度,单位 mm ")
    End Sub

    Private Sub txtDownBoardDeep_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDownBoardDeep.MouseMove
        ' This prompt also covers the case where the lower end sits on a foundation, so the same
        ' box holds that thickness.
        DrawPromptTxt("输入层柱下端板或者基础(如果下端为基础)的厚度,单位 mm ")
    End Sub

    Private Sub txtTopHookJMLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopHookJMLen.MouseMove
        DrawPromptTxt("输入层柱上部分箍筋加密长度,单位 mm ")
    End Sub

    Private Sub txtDownHookJMLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDownHookJMLen.MouseMove
        DrawPromptTxt("输入层柱下部分箍筋加密长度,单位 mm ")
    End Sub

    Private Sub txtTopDaJieLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopDaJieLen.MouseMove
        DrawPromptTxt("输入层柱上端纵筋搭接的长度,单位 mm ")
    End Sub

    Private Sub txtTopDaJieDis_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTopDaJieDis.MouseMove
        DrawPromptTxt("输入层柱上端纵筋搭接距板的距离,单位 mm ")
    End Sub

    ''' <summary>
    ''' Last of the hover prompts, for the lower-end lap length box.
    ''' </summary>
    Private Sub txtDownDaJieLen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDownDaJieLen.MouseMove
        DrawPromptTxt("输入层柱下端纵筋搭接的长度,单位 mm ")
    End Sub


End Class
