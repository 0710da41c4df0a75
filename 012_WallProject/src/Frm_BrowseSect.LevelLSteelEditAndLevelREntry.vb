' Handles editing of the horizontal steel rows for the wall span selected in the cfgSectLib grid:
' nine left-side steel controls (ctlLevelL1–9) and nine right-side rows of code, steel and bound
' text boxes, each row identified by its control's or text box's Tag (1–9). Every handler first
' reads the span number from the selected grid row's UserData, and edits set beChange to 1.
' Left-side edits copy the L1–L9 lengths from a control into the span's clsLevelSteelL entry,
' while a double-click deletes that entry and renumbers the later ones through DelLevelLSteel. On
' the right side, Enter in a code box stores a new cls_SteelType in clsLevelSteelR via
' SetLevelRSteel and loads the steel data into the matching ctlLevelR control, and Enter in a
' steel box updates an existing entry in place; both then move focus along the row. Deletion and
' code entry end by calling cfgSectLibClick to redisplay the span.
Imports System.Data.OleDb
Imports System.Math
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

#End Region

    ''' <summary>
    ''' Runs when any of the nine left steel controls finishes a length edit. The control's Tag is
    ''' both the key into the span's clsLevelSteelL and the row number used to pick the next text
    ''' box to focus. An entry is updated only if that key already exists, so an edit on a row with
    ''' no stored steel changes nothing but focus.
    ''' </summary>
    Private Sub ctlSteelLevelL_LDataEditEnd(ByVal Sender As Object) Handles ctlLevelL1.LDataEditEnd, ctlLevelL2.LDataEditEnd, ctlLevelL3.LDataEditEnd, ctlLevelL4.LDataEditEnd, ctlLevelL5.LDataEditEnd, ctlLevelL6.LDataEditEnd, ctlLevelL7.LDataEditEnd, ctlLevelL8.LDataEditEnd, ctlLevelL9.LDataEditEnd
        '****************************************
        'Nhan giai tri tu Steel control va gan cho bien toan cuc
        'Kiem tra xem co thay doi thong tin hay khong
        'Neu thong tin bi thay doi thi tra lai tat ca
        '****************************************

        Try
            '''''''''''''''''''''''''''''''
            'Xac dinh so Span
            '''''''''''''''''''''''''''''''
            Dim iSpanNo As Integer

            ' The span number comes from the UserData of the currently selected grid row; Val
            ' turns text that does not begin with a number into 0.
            iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)

            'Khai bao bien
            beChange = 1

            'Gan gia tri vao du lieu ClevelL
            Dim datasteel As SteelProject.SteelControl = CType(Sender, SteelProject.SteelControl)
            ' Tag is converted to Integer because entries are keyed by integer row numbers; a Tag
            ' that cannot be converted raises an exception, which the Catch below swallows.
            If clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Contains(CType(datasteel.Tag, Integer)) Then
                With clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Item(CType(datasteel.Tag, Integer))
                    ' All nine length slots are copied one by one, so the stored values are
                    ' replaced by the control's current values whether or not each slot changed.
                    .lLs("L1") = datasteel.CSteel.lLs("L1")
                    .lLs("L2") = datasteel.CSteel.lLs("L2")
                    .lLs("L3") = datasteel.CSteel.lLs("L3")
                    .lLs("L4") = datasteel.CSteel.lLs("L4")
                    .lLs("L5") = datasteel.CSteel.lLs("L5")
                    .lLs("L6") = datasteel.CSteel.lLs("L6")
                    .lLs("L7") = datasteel.CSteel.lLs("L7")
                    .lLs("L8") = datasteel.CSteel.lLs("L8")
                    .lLs("L9") = datasteel.CSteel.lLs("L9")
                End With
            End If
            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Refresh du lieu
            Select Case datasteel.Tag
                ' Focus moves to the steel text box of the same row so input continues along that
                ' row; a Tag outside 1–9 leaves focus where it is.
                Case 1
                    txtLevelLSteel1.Focus()
                Case 2
                    txtLevelLSteel2.Focus()
                Case 3
                    txtLevelLSteel3.Focus()
                Case 4
                    txtLevelLSteel4.Focus()
                Case 5
                    txtLevelLSteel5.Focus()
                Case 6
                    txtLevelLSteel6.Focus()
                Case 7
                    txtLevelLSteel7.Focus()
                Case 8
                    txtLevelLSteel8.Focus()
                Case 9
                    txtLevelLSteel9.Focus()
            End Select
        Catch ex As Exception
            ' Any failure ends the handler silently, with no message, and any lengths already
            ' copied before the failure stay copied.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a left steel control deletes that row's entry from the selected span after a
    ''' Yes/No confirmation; answering No leaves both the data and beChange untouched.
    ''' </summary>
    Private Sub ctlSteelLevelL_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlLevelL1.DoubleClick, ctlLevelL2.DoubleClick, ctlLevelL3.DoubleClick, ctlLevelL4.DoubleClick, ctlLevelL5.DoubleClick, ctlLevelL6.DoubleClick, ctlLevelL7.DoubleClick, ctlLevelL8.DoubleClick, ctlLevelL9.DoubleClick
        '********************************
        'xoa du lieu cua module Steel trong doi tuong Level Steel
        '********************************
        Dim clssteel As SteelProject.SteelControl = CType(sender, SteelProject.SteelControl)
        Dim iSpanNo As Integer
        Dim strSteelCode As String
        Try
            ' Same span lookup as the other handlers: the selected grid row's UserData, read
            ' through Val.
            iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            'hoi lai ng dung co muon xoa hay khong 
            If MsgBox("你确定需要删除该水平通长筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then
                Exit Sub
            End If

            'Thuc hien xoa du lieu trong clsWallSpan

            DelLevelLSteel(iSpanNo, CType(clssteel.Tag, Integer))

            ' beChange is set only after DelLevelLSteel returns, so a cancelled or failed delete
            ' does not flag the form as changed.
            beChange = 1
            ' Redisplay the span so the nine controls match the renumbered collection.
            cfgSectLibClick()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Removes entry iNo from the span's clsLevelSteelL and shifts every later entry down by one so
    ''' the keys stay contiguous. It relies on each entry's key equalling its iNo, because the first
    ''' pass compares iNo values and the second compares keys. Example: keys 1,2,3,4 and iNo = 2 —
    ''' entries 3 and 4 get iNo 2 and 3, keys 2,3,4 are removed, then the two saved entries are
    ''' re-added under keys 2 and 3, leaving 1,2,3.
    ''' </summary>
    Private Sub DelLevelLSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        'Thuc hien xoa du lieu trong clsWallSpan
        '****************************************
        '4/11/2007 : chinh sử dụng collection thay cho Hashtable
        '****************************************
        Dim clsSteel As cls_SteelType
        ' Holds the entries after the deleted one, already renumbered, until they are re-added
        ' under their new keys.
        Dim clsTempColSteels As New ArrayList
        Dim clsTempIndexCol As ArrayList
        Dim No As Integer
        Dim objkey As Object
        'Lay du lieu giu lai
        For Each objkey In clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Keys
            clsSteel = CType(clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Item(objkey), cls_SteelType)
            If clsSteel.iNo > iNo Then
                clsSteel.iNo = clsSteel.iNo - 1
                clsTempColSteels.Add(clsSteel)
            End If
        Next
        'Xoa du lieu
        clsTempIndexCol = New ArrayList
        ' Keys to remove are gathered first and removed in a separate loop, because removing items
        ' while enumerating Keys would break the enumeration. The >= test includes the deleted key
        ' itself.
        For Each objkey In clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Keys
            If CType(objkey, Integer) >= iNo Then
                clsTempIndexCol.Add(objkey)
            End If
        Next

        ' Each collected key is checked before removal, so a key that is already gone does not
        ' raise an error.
        For Each No In clsTempIndexCol
            If clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Contains(No) Then
                clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Remove(No)
            End If
        Next
        'Doc du lieu giu lai
        For Each clsSteel In clsTempColSteels
            ' A saved entry is re-added only if its new number is free; since every key from iNo
            ' upward was removed, each saved entry gets back in unless two of them share a number.
            If clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Contains(clsSteel.iNo) = False Then
                clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelL.Add(clsSteel.iNo, clsSteel)
            End If
        Next

        ' Releasing the temporary lists leaves the entries intact, as the span's collection now
        ' holds them.
        clsTempColSteels = Nothing
        clsTempIndexCol = Nothing
    End Sub
    ''' <summary>
    ''' Builds a fresh cls_SteelType for right-side row iNo from that row's steel and bound text
    ''' boxes and stores it in the span's clsLevelSteelR. The iNo argument only chooses which text
    ''' boxes to read; the entry's own number and key come from GetSteelNewNo. Any exception,
    ''' including a non-numeric bound, is rethrown to the caller.
    ''' </summary>
    Private Sub SetLevelRSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        'Hien thi du lieu doi tuong steel duoc thay doi tren textBox va cap nhat cac du lieu khac 
        '********************************
        'Sua doi 09/02/2009
        'Dua nhung gia tri mac dinh vao trong
        '********************************

        Try
            ' A new object is created on every call, so nothing from an earlier entry with the
            ' same number is carried over.
            Dim clsSteel As New cls_SteelType
            Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
            Dim sngDiameter As Single, lBound As Long = 0

            ' For an iNo outside 1–9 no text box is read and every parsed value stays 0, which the
            ' fallbacks below turn into hook 1, grade 1, diameter 18, with distance and bound 0.
            Select Case iNo
                Case 1
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel1.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    ' An empty bound box means bound 0; otherwise CLng must parse the text, and
                    ' non-numeric input throws.
                    If txtLevelRBound1.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        ' CLng rounds a fractional value to the nearest whole number with ties to
                        ' even, so a bound of 12.5 is stored as 12 and 13.5 as 14.
                        lBound = CLng(txtLevelRBound1.Text.Trim)
                    End If
                    '***************************

                Case 2
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel2.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound2.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound2.Text.Trim)
                    End If
                    '***************************
                Case 3
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel3.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound3.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound3.Text.Trim)
                    End If
                    '***************************
                Case 4
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel4.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound4.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound4.Text.Trim)
                    End If
                    '***************************
                Case 5
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel5.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound5.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound5.Text.Trim)
                    End If
                    '***************************
                Case 6
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel6.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound6.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound6.Text.Trim)
                    End If
                    '***************************
                Case 7
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel7.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound7.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound7.Text.Trim)
                    End If
                    '***************************
                Case 8
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel8.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound8.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound8.Text.Trim)
                    End If
                    '***************************
                Case 9
                    '**************************
                    GetSteelGsDjZjDis(txtLevelRSteel9.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis)
                    If txtLevelRBound9.Text.Trim.Length <= 0 Then
                        lBound = 0
                    Else
                        lBound = CLng(txtLevelRBound9.Text.Trim)
                    End If
                    '***************************
            End Select
            'Set du lieu cua cls Steel
            clsSteel.iNo = GetSteelNewNo(clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelR)
            clsSteel.sSteelCode = sCode
            ' Zero or negative parsed values fall back to defaults: a hook count of 0 is stored as
            ' 1, a grade of 0 as 1 and a diameter of 0 as 18. The distance is stored exactly as
            ' parsed, with no fallback.
            clsSteel.iHookNum = IIf(iHookNum <= 0, 1, iHookNum)
            clsSteel.iGrade = IIf(iGrade <= 0, 1, iGrade)
            clsSteel.sngDiameter = IIf(sngDiameter <= 0, 18, sngDiameter)
            clsSteel.iSteelDis = iSteelDis
            ' Every entry created here gets bound type 5 whatever was typed; only the numeric
            ' bound comes from the text box.
            clsSteel.iBoundType = 5  'du lieu hien hanh danh dau =none
            clsSteel.lngBound = lBound   'du lieu hien hanh danh dau =none
            'Save du lieu vao clevelL
            '************************************************************
            '04/11/2007
            '************************************************************

            If clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelR.Contains(clsSteel.iNo) Then
                ' Any existing entry under the same number is removed first so Add does not fail
                ' on a duplicate key; the new entry replaces the old one rather than merging with
                ' it.
                clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelR.Remove(clsSteel.iNo)
            End If
            clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelR.Add(clsSteel.iNo, clsSteel)
            clsSteel = Nothing
        Catch ex As Exception
            ' Rethrowing lets txtLevelRCode_KeyDown show the error in its message box.
            Throw
        End Try
        Return
    End Sub
    ''' <summary>
    ''' Enter in a right-side code box validates the code, stores a new right entry through
    ''' SetLevelRSteel, loads the steel data into the row's ctlLevelR control, hides the code box
    ''' and puts the cursor in the control's first length field. Other keys are ignored.
    ''' </summary>
    Private Sub txtLevelRCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelRCode1.KeyDown, txtLevelRCode2.KeyDown, txtLevelRCode3.KeyDown, txtLevelRCode4.KeyDown, txtLevelRCode5.KeyDown, txtLevelRCode6.KeyDown, txtLevelRCode7.KeyDown, txtLevelRCode8.KeyDown, txtLevelRCode9.KeyDown
        '********************************
        'Neu nhan Enter thi chuyen qua txtSteelNum cua control hien hanh
        '********************************

        Try
            ' Only Enter triggers any work; every other key passes through with no effect on the
            ' data.
            If e.KeyCode = Keys.Enter Then

                '********************************************
                'Goi ham kiem tra hoac tim kiem test bang
                'Xac dinh so span
                Dim iSpanNo As Integer
                ' Same span lookup as the other handlers.
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                '********************************************
                beChange = 1
                Dim txtTextBox As TextBox = CType(sender, TextBox)

                '********************************************
                If ctlLevelR9.blnCheckSteelCode(txtTextBox.Text.Trim) = False Then
                    ' The check always goes through ctlLevelR9, whichever row was edited. An
                    ' invalid code stops here without storing anything, though beChange has
                    ' already been set to 1.
                    Exit Sub
                End If
                'Goi ham set du lieu ra module Steel 
                SetLevelRSteel(iSpanNo, CType(txtTextBox.Tag, Integer), txtTextBox.Text.Trim)
                'Focus qua textSteelNum cua Steel hien hanh
                Select Case txtTextBox.Tag
                    ' The row's steel box is parsed again. On success the parsed hook, grade and
                    ' diameter go to the control with the value 2; otherwise the control gets 1, 1
                    ' and 18, the same fallbacks SetLevelRSteel applies.
                    Case 1
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel1.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR1.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                              iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR1.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ' Redraw the control with its new steel data, hide the code box, then move
                        ' the cursor to the control's first length field.
                        ctlLevelR1.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR1.GetLEditFocus(1)
                    ' Cases 2 to 9 repeat case 1 for their own row's steel box and ctlLevelR
                    ' control.
                    Case 2
                        '*************************************************
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel2.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR2.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR2.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR2.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR2.GetLEditFocus(1)
                        '*************************************************
                    Case 3
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel3.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR3.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR3.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR3.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR3.GetLEditFocus(1)
                    Case 4
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel4.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR4.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR4.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR4.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR4.GetLEditFocus(1)
                    Case 5
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel5.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR5.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR5.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR5.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR5.GetLEditFocus(1)
                    Case 6
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel6.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR6.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR6.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR6.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR6.GetLEditFocus(1)
                    Case 7
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel7.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR7.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR7.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR7.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR7.GetLEditFocus(1)
                    Case 8
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel8.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR8.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR8.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR8.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR8.GetLEditFocus(1)
                    Case 9
                        Dim iHookNum As Integer, iGrade As Integer, iSpace As Integer, iSteelDis As Integer
                        Dim sngDiameter As Single
                        If GetSteelGsDjZjDis(txtLevelRSteel9.Text.Trim, iHookNum, iGrade, sngDiameter, iSteelDis) Then
                            ctlLevelR9.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               iHookNum, iGrade, sngDiameter)
                        Else
                            ctlLevelR9.CSteel.SetSteelInfoData(txtTextBox.Text.Trim, 2, _
                                                               1, 1, 18)
                        End If
                        ctlLevelR9.Refresh()
                        txtTextBox.Hide()
                        ctlLevelR9.GetLEditFocus(1)
                End Select

                'Hien thi du lieu tren Form input
                cfgSectLibClick()
            End If
        Catch ex As Exception
            ' Errors from SetLevelRSteel, such as a non-numeric bound, or from the control calls
            ' are shown to the user; anything already stored before the error stays stored.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' Enter in a right-side steel box re-reads the steel text, updates the existing right entry
    ''' for that row in place, then moves focus to the row's bound box.
    ''' </summary>
    Private Sub txtSteelLevelR_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelRSteel1.KeyDown, txtLevelRSteel2.KeyDown, txtLevelRSteel3.KeyDown, txtLevelRSteel4.KeyDown, txtLevelRSteel5.KeyDown, txtLevelRSteel6.KeyDown, txtLevelRSteel7.KeyDown, txtLevelRSteel8.KeyDown, txtLevelRSteel9.KeyDown
        '********************************
        'Neu nhan Enter thi chuyen qua txtBoundType cua control hien hanh
        '********************************

        Try
            ' Only Enter is handled; the text is uppercased and trimmed before it is checked and
            ' parsed.
            If e.KeyCode = Keys.Enter Then

                '********************************************
                'Goi ham kiem tra hoac tim kiem test bang
                '********************************************
                '******************************************
                'xac dinh so span
                Dim iSpanNo As Integer
                ' Temporary holders for the parsed steel values; they reach the stored entry only
                ' if parsing succeeds.
                Dim iHookNumTemp As Integer, iGradeTemp As Integer, iSteelDisTemp As Integer, sDngTemp As Single
                Dim cls As cls_SteelType
                ' Same span lookup as the other handlers; beChange is set right after, before any
                ' check.
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                '******************************************
                beChange = 1
                Dim txtTextBox As TextBox = CType(sender, TextBox)

                '********************************************
                Dim TextBoxDjCode As String = txtTextBox.Text.Trim.ToUpper
                'Hien thi thong bao neu nhu khong tim thay test bang
                If blnCheckSteelData(TextBoxDjCode) Then
                    'Tim du lieu test bang neu tim thay thi cap nhat thong tin TextBox theo du lieu test bang do
                    If GetSteelGsDjZjDis(TextBoxDjCode, iHookNumTemp, iGradeTemp, sDngTemp, iSteelDisTemp) = False Then
                        ' If the text passes blnCheckSteelData but cannot be parsed, the handler
                        ' exits without moving focus, leaving the cursor in the steel box. Text
                        ' that fails blnCheckSteelData skips the update but still moves focus on.
                        Exit Sub
                    End If
                    ' The entry is looked up by the text box's Tag; if no entry has that key,
                    ' nothing is stored.
                    If clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelR.Contains(CType(txtTextBox.Tag, Integer)) Then
                        cls = CType(clsWallInfor.clsWallSpans.Item(iSpanNo).clsLevelSteelR.Item(CType(txtTextBox.Tag, Integer)), cls_SteelType)
                        ' Unlike SetLevelRSteel, the parsed values are written exactly as
                        ' returned, with no fallback for zero, and the code, bound and bound type
                        ' already on the entry are left unchanged.
                        cls.iHookNum = iHookNumTemp
                        cls.iGrade = iGradeTemp
                        cls.iSteelDis = iSteelDisTemp
                        cls.sngDiameter = sDngTemp
                    End If
                End If
                '********************************************
                'Focus qua txtBoundType cua Steel hien hanh
                Select Case txtTextBox.Tag
                    ' Focus moves to the bound box of the same row; errors anywhere in this
                    ' handler are swallowed with no message.
                    Case 1
                        txtLevelRBound1.Focus()
                    Case 2
                        txtLevelRBound2.Focus()
                    Case 3
                        txtLevelRBound3.Focus()
                    Case 4
                        txtLevelRBound4.Focus()
                    Case 5
                        txtLevelRBound5.Focus()
                    Case 6
                        txtLevelRBound6.Focus()
                    Case 7
                        txtLevelRBound7.Focus()
                    Case 8
                        txtLevelRBound8.Focus()
                    Case 9
                        txtLevelRBound9.Focus()
                End Select

            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
