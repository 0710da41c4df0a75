' Handles editing of up to nine rows of level steel for the wall span picked in the cfgSectLib
' grid, whose selected row's UserData gives the index into clsWallInfor.clsWallSpans. Each row has
' a code box, a steel box, a bound box and a level control, all carrying the row number 1 to 9 in
' Tag. Enter in a code box creates a cls_SteelType in the span's clsLevelSteel hashtable. The
' steel, bound and control handlers then update the entry whose key equals that row's Tag, passing
' focus steel box to bound box to control and back to the steel box. Every handler sets beChange
' to 1 before touching data, and Option Compare Text makes string comparisons and InStr in this
' file case-insensitive.
Option Compare Text
Imports SteelProject.CrackParent
Imports System.Timers
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns one more than the largest iNo among the table's values, giving the number for a new
    ''' entry; an empty table gives 1, and because max starts at 0, zero or negative iNo values
    ''' never raise it, e.g. values with iNo 1, 2 and 5 give 6.
    ''' </summary>
    Private Function GetSteelNewNo(ByRef arrList As Hashtable) As Integer '未直接用hashtable中的Count是因为担心是否有删除事件会产生Count的误区
        Dim clsSteelType As cls_SteelType
        Dim sKey As Object

        Dim max As Integer = 0

        ' The keys are only used to reach each value, so the result follows the stored iNo fields
        ' rather than the keys themselves.
        For Each sKey In arrList.Keys
            clsSteelType = arrList(sKey)
            If max = -10 Or max < clsSteelType.iNo Then
                max = clsSteelType.iNo
            End If
        Next
        Return max + 1
    End Function

    ''' <summary>
    ''' Splits a steel spec of the shape count, grade character, diameter, dash, spacing into the
    ''' four ByRef outputs and returns True only when all four are above zero. Example "2C12-200":
    ''' the dash is at 5, so "200" becomes Dis and "2C12" remains; the first non-digit "C" at 2
    ''' gives Gs 2 from "2", Zj 12 from "12", and Dj from GetGradeInteger("C").
    ''' </summary>
    Public Function GetSteelGsDjZjDis(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, _
ByRef Zj As Single, ByRef Dis As Integer) As Boolean
        Dim iIndex As Integer
        Dim sTmp, sCode As String
        Dim ex As Exception

        Try
            ' Outputs are zeroed first so any part missing from the text stays 0 and makes the
            ' result False.
            Gs = 0 ''肢数
            Dj = 0 ''等级
            Zj = 0 ''直径
            Dis = 0 ''间距
            ' Steel is ByVal, so trimming, uppercasing and cutting off the spacing below leave the
            ' caller's string as it was.
            Steel = UCase(Trim(Steel))
            iIndex = InStr(Steel, "-")
            ' Without a dash Dis stays 0, so the result is False even if the rest parses; a
            ' non-numeric tail after the dash is ignored the same way.
            If iIndex > 0 Then
                sTmp = Mid(Steel, iIndex + 1, Steel.Length - iIndex)
                If IsNumeric(sTmp) = True Then
                    Dis = sTmp
                End If
                Steel = Mid(Steel, 1, iIndex - 1)
            End If
            ' Scans for the first non-digit: what precedes it is the count and what follows it the
            ' diameter, and Mid clamps the over-long length Len(Steel) to the string's end. If
            ' every character is a digit, the loop ends without a match, Gs and Zj stay 0 and
            ' sCode is left as the last character.
            For iIndex = 1 To Len(Steel)
                sCode = Mid(Steel, iIndex, 1)
                If IsNumeric(sCode) = False Then
                    If iIndex > 1 Then
                        Gs = CInt(Mid(Steel, 1, iIndex - 1))
                        Zj = CSng(Mid(Steel, iIndex + 1, Len(Steel)))
                    Else
                        Gs = 1
                        Zj = CSng(Mid(Steel, iIndex + 1, Len(Steel)))
                    End If
                    Exit For
                End If
            Next
            ' sCode is whichever character the scan stopped on, so the grade lookup relies on the
            ' scan having found the non-digit.
            Dj = clsWallInfor.GetGradeInteger(sCode)
            If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Or Dis <= 0 Then
                GetSteelGsDjZjDis = False
            Else
                GetSteelGsDjZjDis = True
            End If
        Catch ex
            MsgBox("钢筋数据输入格式错误，请检查!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            GetSteelGsDjZjDis = False
        End Try
    End Function

    '各排腰筋
    Private Sub SetLevelSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        ' Builds a new cls_SteelType for row iNo from that row's steel and bound boxes and stores
        ' it in the clsLevelSteel table of span iSpanNo, with sCode as its sSteelCode.
        Dim clsSteelType As cls_SteelType
        Dim i As Integer
        Dim lngBound As Long = 0
        Dim iHookNum, iGrade, iDis As Integer
        Dim sngDiameter As Single
        Dim ex As Exception

        ' If the bound text cannot be converted, the exception is passed on before Add runs, so
        ' nothing is stored for this row.
        Try
            clsSteelType = New cls_SteelType
            ' The parse result is not checked: anything it could not read stays 0 and is replaced
            ' by the defaults below, and an iNo outside 1 to 9 matches no case, leaving every
            ' value at 0 and the bound at 0.
            Select Case iNo
                Case 1
                    GetSteelGsDjZjDis(txtLevelSteel1.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound1.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound1.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 2
                    GetSteelGsDjZjDis(txtLevelSteel2.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound2.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound2.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 3
                    GetSteelGsDjZjDis(txtLevelSteel3.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound3.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound3.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 4
                    GetSteelGsDjZjDis(txtLevelSteel4.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound4.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound4.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 5
                    GetSteelGsDjZjDis(txtLevelSteel5.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound5.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound5.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 6
                    GetSteelGsDjZjDis(txtLevelSteel6.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound6.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound6.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 7
                    GetSteelGsDjZjDis(txtLevelSteel7.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound7.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound7.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 8
                    GetSteelGsDjZjDis(txtLevelSteel8.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound8.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound8.Text.Trim
                    Else
                        lngBound = 0
                    End If
                Case 9
                    GetSteelGsDjZjDis(txtLevelSteel9.Text.Trim, iHookNum, iGrade, sngDiameter, iDis)
                    If txtLevelBound9.Text.Trim.Length > 0 Then
                        lngBound = txtLevelBound9.Text.Trim
                    Else
                        lngBound = 0
                    End If
            End Select
            ' The key is one above the highest iNo already in the span, not the row number; the
            ' other handlers look entries up by the row's Tag, so they find this one when the two
            ' agree, e.g. rows 1, 2 and 3 entered in order on an empty span get keys 1, 2 and 3.
            clsSteelType.iNo = GetSteelNewNo(CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteel)
            clsSteelType.sSteelCode = sCode
            ' Zero counts, grades and diameters fall back to 1, 1 and 18, the same values
            ' txtLevelCode_KeyDown passes to the level control on a failed parse; spacing is
            ' stored as parsed, possibly 0.
            clsSteelType.iHookNum = IIf(iHookNum <= 0, 1, iHookNum)
            clsSteelType.iGrade = IIf(iGrade <= 0, 1, iGrade)
            clsSteelType.sngDiameter = IIf(sngDiameter <= 0, 18, sngDiameter)
            clsSteelType.iSteelDis = iDis
            clsSteelType.iBoundType = 3
            clsSteelType.lngBound = lngBound

            ' Hashtable.Add throws on an existing key, so an entry already under this number is
            ' removed and replaced.
            If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteel.Contains(clsSteelType.iNo) = True Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteel.Remove(clsSteelType.iNo)
            End If

            CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLevelSteel.Add(clsSteelType.iNo, clsSteelType)

            clsSteelType = Nothing
        Catch ex
            ' Rethrown to txtLevelCode_KeyDown, whose Catch shows the message.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' On Enter in a row's code box, validates the code, adds a new level-steel entry for the
    ''' selected span, pushes the row's parsed steel data into its level control, hides the code box
    ''' and moves focus into the control.
    ''' </summary>
    Private Sub txtLevelCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
txtLevelCode1.KeyDown, txtLevelCode2.KeyDown, txtLevelCode3.KeyDown, txtLevelCode4.KeyDown, txtLevelCode5.KeyDown, txtLevelCode6.KeyDown, txtLevelCode7.KeyDown, txtLevelCode8.KeyDown, txtLevelCode9.KeyDown

        Dim txtCom As TextBox
        Dim ex As Exception
        Dim iOldIndex As Integer
        Dim iHookNum, iGrade, iDis As Integer
        Dim sngDiameter As Single

        Try
            If e.KeyCode = Keys.Enter Then ''回车
                ' The span index comes from the selected grid row's UserData; every handler in
                ' this file starts with the same lookup.
                iOldIndex = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                ' Set before validation, so even a rejected code marks the form as changed.
                beChange = 1
                txtCom = CType(sender, TextBox)

                ' Validation goes through ctlLevel9 for every row; a rejected code exits without a
                ' message, leaving the box shown.
                If ctlLevel9.blnCheckSteelCode(txtCom.Text.Trim) = False Then
                    Exit Sub
                End If
                ' Tag is converted implicitly to the row number; an exception from SetLevelSteel
                ' skips the control update and lands in the Catch below.
                SetLevelSteel(iOldIndex, txtCom.Tag, txtCom.Text.Trim)
                Select Case txtCom.Tag
                    Case 1
                        ' The steel box is parsed again here because SetLevelSteel keeps its
                        ' parsed values to itself; when any part is missing the control gets the
                        ' same 1, 1, 18 defaults SetLevelSteel stores.
                        If GetSteelGsDjZjDis(txtLevelSteel1.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel1.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel1.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel1.Refresh()
                        txtCom.Hide()
                        ctlLevel1.GetLEditFocus(1)
                    Case 2
                        If GetSteelGsDjZjDis(txtLevelSteel2.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel2.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel2.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel2.Refresh()
                        txtCom.Hide()
                        ctlLevel2.GetLEditFocus(1)
                    Case 3
                        If GetSteelGsDjZjDis(txtLevelSteel3.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel3.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel3.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel3.Refresh()
                        txtCom.Hide()
                        ctlLevel3.GetLEditFocus(1)
                    Case 4
                        If GetSteelGsDjZjDis(txtLevelSteel4.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel4.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel4.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel4.Refresh()
                        txtCom.Hide()
                        ctlLevel4.GetLEditFocus(1)
                    Case 5
                        If GetSteelGsDjZjDis(txtLevelSteel5.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel5.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel5.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel5.Refresh()
                        txtCom.Hide()
                        ctlLevel5.GetLEditFocus(1)
                    Case 6
                        If GetSteelGsDjZjDis(txtLevelSteel6.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel6.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel6.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel6.Refresh()
                        txtCom.Hide()
                        ctlLevel6.GetLEditFocus(1)
                    Case 7
                        If GetSteelGsDjZjDis(txtLevelSteel7.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel7.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel7.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel7.Refresh()
                        txtCom.Hide()
                        ctlLevel7.GetLEditFocus(1)
                    Case 8
                        If GetSteelGsDjZjDis(txtLevelSteel8.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel8.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel8.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel8.Refresh()
                        txtCom.Hide()
                        ctlLevel8.GetLEditFocus(1)
                    Case 9
                        If GetSteelGsDjZjDis(txtLevelSteel9.Text.Trim, iHookNum, iGrade, sngDiameter, iDis) = True Then
                            ctlLevel9.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevel9.CSteel.SetSteelInfoData(txtCom.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLevel9.Refresh()
                        txtCom.Hide()
                        ctlLevel9.GetLEditFocus(1)
                End Select
                cfgSectLibClick()
            End If
        Catch ex
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' On Enter in a row's steel box, re-parses the spec and updates the entry keyed by the row's
    ''' Tag, then moves focus to the same row's bound box.
    ''' </summary>
    Private Sub txtSteelLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelSteel2.KeyDown, txtLevelSteel1.KeyDown, txtLevelSteel3.KeyDown, _
txtLevelSteel4.KeyDown, txtLevelSteel5.KeyDown, txtLevelSteel6.KeyDown, txtLevelSteel7.KeyDown, txtLevelSteel8.KeyDown, txtLevelSteel9.KeyDown

        Dim txtCom As TextBox
        Dim ex As Exception
        Dim iOldIndex As Integer
        Dim clsSteelType, sec As cls_SteelType
        Dim wallspans As cls_WallSpan
        Dim iNextTag, iNo, iHookNum, iGrade, iDis As Integer
        Dim sngDiameter As Single
        Dim sTmp As String

        Try
            If e.KeyCode = Keys.Enter Then ''回车
                iOldIndex = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                beChange = 1
                txtCom = CType(sender, TextBox)
                ' Uppercased here as well as inside the parser, so blnCheckSteelData also sees the
                ' uppercase form.
                sTmp = txtCom.Text.Trim.ToUpper
                If blnCheckSteelData(sTmp) = True Then
                    ' An incomplete spec, such as one without the dash and spacing, leaves the
                    ' entry unchanged and focus in this box, with no message.
                    If GetSteelGsDjZjDis(sTmp, iHookNum, iGrade, sngDiameter, iDis) = False Then Exit Sub
                    ' Without an entry under the row's Tag, e.g. before Enter in the code box
                    ' created one, nothing is stored but focus still moves on.
                    If CType(clsWallInfor.clsWallSpans(iOldIndex), cls_WallSpan).clsLevelSteel.Contains(CInt(txtCom.Tag)) = True Then
                        clsSteelType = CType(clsWallInfor.clsWallSpans(iOldIndex), cls_WallSpan).clsLevelSteel(CInt(txtCom.Tag))
                        ' Only count, grade, spacing and diameter change; the code, bound and L
                        ' lengths keep their stored values.
                        clsSteelType.iHookNum = iHookNum
                        clsSteelType.iGrade = iGrade
                        clsSteelType.iSteelDis = iDis
                        clsSteelType.sngDiameter = sngDiameter
                    End If
                End If
                ' Focus also moves on when blnCheckSteelData rejects the text, in which case
                ' nothing is stored.
                Select Case txtCom.Tag
                    Case 1
                        txtLevelBound1.Focus()
                    Case 2
                        txtLevelBound2.Focus()
                    Case 3
                        txtLevelBound3.Focus()
                    Case 4
                        txtLevelBound4.Focus()
                    Case 5
                        txtLevelBound5.Focus()
                    Case 6
                        txtLevelBound6.Focus()
                    Case 7
                        txtLevelBound7.Focus()
                    Case 8
                        txtLevelBound8.Focus()
                    Case 9
                        txtLevelBound9.Focus()
                End Select
            End If
        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' On Enter in a row's bound box, stores the number as the entry's lngBound and moves focus
    ''' into the row's level control; non-numeric text gets an error box and focus stays.
    ''' </summary>
    Private Sub txtBoundLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelBound1.KeyDown, txtLevelBound2.KeyDown, txtLevelBound3.KeyDown, txtLevelBound4.KeyDown, txtLevelBound5.KeyDown, txtLevelBound6.KeyDown, txtLevelBound7.KeyDown, txtLevelBound8.KeyDown, txtLevelBound9.KeyDown
        Dim txtCom As TextBox
        Dim ex As Exception
        Dim iOldIndex As Integer
        Dim clsSteelType, sec As cls_SteelType
        Dim wallspans As cls_WallSpan
        Dim iNextTag, iNo As Integer
        Dim lngBound As Single
        Dim sTmp As String

        Try
            If e.KeyCode = Keys.Enter Then ''回车
                iOldIndex = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                beChange = 1
                txtCom = CType(sender, TextBox)
                sTmp = txtCom.Text.Trim.ToUpper
                ' An empty box counts as 0, so clearing it resets the bound instead of raising the
                ' number error.
                If sTmp.Trim.Length <= 0 Then
                    sTmp = "0"
                End If
                If IsNumeric(sTmp) = True Then
                    If sTmp.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' CLng rounds to a whole number before the value goes into the Single
                        ' lngBound, e.g. "150.6" gives 151 and "2.5" gives 2 by banker's rounding.
                        lngBound = CLng(sTmp)
                    End If
                    ' As in the steel handler, a row without an entry under its Tag stores nothing
                    ' but focus still moves on.
                    If CType(clsWallInfor.clsWallSpans(iOldIndex), cls_WallSpan).clsLevelSteel.Contains(CInt(txtCom.Tag)) = True Then
                        clsSteelType = CType(clsWallInfor.clsWallSpans(iOldIndex), cls_WallSpan).clsLevelSteel(CInt(txtCom.Tag))
                        clsSteelType.lngBound = lngBound
                    End If
                    Select Case txtCom.Tag
                        Case 1
                            ctlLevel1.GetLEditFocus(1)
                        Case 2
                            ctlLevel2.GetLEditFocus(1)
                        Case 3
                            ctlLevel3.GetLEditFocus(1)
                        Case 4
                            ctlLevel4.GetLEditFocus(1)
                        Case 5
                            ctlLevel5.GetLEditFocus(1)
                        Case 6
                            ctlLevel6.GetLEditFocus(1)
                        Case 7
                            ctlLevel7.GetLEditFocus(1)
                        Case 8
                            ctlLevel8.GetLEditFocus(1)
                        Case 9
                            ctlLevel9.GetLEditFocus(1)
                    End Select
                Else
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' When a level control ends its edit, copies its lengths into the stored entry for that row
    ''' and sends focus back to the row's steel box.
    ''' </summary>
    Private Sub ctlSteelLevel_LDataEditEnd(ByVal Sender As Object) Handles ctlLevel9.LDataEditEnd, ctlLevel8.LDataEditEnd, ctlLevel7.LDataEditEnd, ctlLevel6.LDataEditEnd, ctlLevel5.LDataEditEnd, ctlLevel4.LDataEditEnd, _
ctlLevel3.LDataEditEnd, ctlLevel2.LDataEditEnd, ctlLevel1.LDataEditEnd
        Dim ctlSteel As SteelProject.SteelControl
        Dim ex As Exception
        Dim iOldIndex As Integer
        Dim clsSteelType, sect As cls_SteelType
        Dim wallspans As cls_WallSpan
        Dim iNextTag, iNo As Integer
        Dim lngBound As Single

        Try
            iOldIndex = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            beChange = 1
            ctlSteel = CType(Sender, SteelProject.SteelControl)
            ' The entry is reached through the control's Tag, so the control must carry the same
            ' row number as its text boxes for the lengths to land in the right entry.
            If CType(clsWallInfor.clsWallSpans(iOldIndex), cls_WallSpan).clsLevelSteel.Contains(CInt(ctlSteel.Tag)) = True Then
                With CType(clsWallInfor.clsWallSpans(iOldIndex), cls_WallSpan).clsLevelSteel(CInt(ctlSteel.Tag))

                    ' Each of the nine lengths is copied by its key L1 to L9; no other field of
                    ' the entry changes here.
                    .lLs("L1") = ctlSteel.CSteel.lLs("L1")
                    .lLs("L2") = ctlSteel.CSteel.lLs("L2")
                    .lLs("L3") = ctlSteel.CSteel.lLs("L3")
                    .lLs("L4") = ctlSteel.CSteel.lLs("L4")
                    .lLs("L5") = ctlSteel.CSteel.lLs("L5")
                    .lLs("L6") = ctlSteel.CSteel.lLs("L6")
                    .lLs("L7") = ctlSteel.CSteel.lLs("L7")
                    .lLs("L8") = ctlSteel.CSteel.lLs("L8")
                    .lLs("L9") = ctlSteel.CSteel.lLs("L9")

                End With

            End If

            ' Focus returns to the steel box even when no entry was found.
            Select Case ctlSteel.Tag
                Case 1
                    txtLevelSteel1.Focus()
                Case 2
                    txtLevelSteel2.Focus()
                Case 3
                    txtLevelSteel3.Focus()
                Case 4
                    txtLevelSteel4.Focus()
                Case 5
                    txtLevelSteel5.Focus()
                Case 6
                    txtLevelSteel6.Focus()
                Case 7
                    txtLevelSteel7.Focus()
                Case 8
                    txtLevelSteel8.Focus()
                Case 9
                    txtLevelSteel9.Focus()
            End Select

        Catch ex
        End Try
    End Sub
End Class
