' Edits the lower vertical bars of a wall through three on-screen rows, with vsbarLengthwaysD
' scrolling which bar numbers those rows show. Each row has a code box, a spec box, a bound box
' and a SteelControl preview. Enter in the code box creates the bar. Focus then moves to the
' preview's length editor, from its edit-end to the spec box, and from the bound box back to the
' length editor. Every edit goes into the cls_WallSpan objects in clsWallInfor.clsWallSpans: the
' span in CurSelSpanID, or all spans when that value is zero or less. The event handlers end
' silently on any exception, keeping whatever they had already changed.
Option Strict Off
Option Explicit On

Imports ClassGraphics
Imports SteelProject
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb

Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl



#Region " Windows 窗体设计器生成的代码 "

#End Region

    ''' <summary>
    ''' Enter in a row's code box adds a new lower bar built from that row's spec and bound boxes,
    ''' shows it in the row's preview control and moves focus to the preview's length editor. The
    ''' Tag (1 to 3) of the box selects the row.
    ''' </summary>
    Private Sub txtLengthwaysCodeD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysCodeD2.KeyDown, txtLengthwaysCodeD3.KeyDown, txtLengthwaysCodeD1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                byeChange = 1
                Dim txtTemp As TextBox
                txtTemp = sender
                ''检验下钢筋的编号
                If ctlSteelLengthwaysD3.blnCheckSteelCode(txtTemp.Text.Trim) = False Then Exit Sub
                ' In all-spans mode the bar is added to spans 1 through iSpanNos by key, so span
                ' keys are expected to run from 1 with no gaps.
                If CurSelSpanID <= 0 Then
                    Dim i As Object
                    For i = 1 To cls_ParentWall.iSpanNos
                        SetLengthwaysSteelD(i, txtTemp.Tag, txtTemp.Text.Trim)
                    Next i
                Else
                    SetLengthwaysSteelD(CurSelSpanID, txtTemp.Tag, txtTemp.Text.Trim)
                End If
                Dim iDj As Integer, iGs As Integer, iID As Integer, iZj As Integer, sngZjDis As Single
                Select Case txtTemp.Tag
                    Case 1
                        ' If the spec text can't be parsed, the preview gets 1, 1 and 18, the same
                        ' defaults SetLengthwaysSteelD stores for values of zero or less. Preview
                        ' and stored bar therefore agree.
                        If GetSteelGsDjZjDis(txtSteellengthwaysD1.Text.Trim, iGs, iDj, sngZjDis, iZj) = True Then
                            ctlSteelLengthwaysD1.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGs, iDj, sngZjDis)
                        Else
                            ctlSteelLengthwaysD1.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlSteelLengthwaysD1.Refresh()

                        ' The code box and its label are hidden once the bar exists, so the row
                        ' now shows the preview control in their place.
                        txtTemp.Hide()
                        labLengthwaysD1.Hide()

                        ctlSteelLengthwaysD1.GetLEditFocus(1)
                    Case 2
                        If GetSteelGsDjZjDis(txtSteellengthwaysD2.Text.Trim, iGs, iDj, sngZjDis, iZj) = True Then
                            ctlSteelLengthwaysD2.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGs, iDj, sngZjDis)
                        Else
                            ctlSteelLengthwaysD2.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlSteelLengthwaysD2.Refresh()

                        txtTemp.Hide()
                        labLengthwaysD2.Hide()

                        ctlSteelLengthwaysD2.GetLEditFocus(1)
                    Case 3
                        If GetSteelGsDjZjDis(txtSteellengthwaysD3.Text.Trim, iGs, iDj, sngZjDis, iZj) = True Then
                            ctlSteelLengthwaysD3.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGs, iDj, sngZjDis)
                        Else
                            ctlSteelLengthwaysD3.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlSteelLengthwaysD3.Refresh()
                        txtTemp.Hide()
                        labLengthwaysD3.Hide()

                        ctlSteelLengthwaysD3.GetLEditFocus(1)
                End Select

                ' Reloads the dialog from the span data so the rows reflect the new bar and any
                ' renumbering.
                SetSpanDataToDlg(CurSelSpanID)

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter in a row's spec box parses the spec and writes hook count, grade, iSteelDis and
    ''' diameter into the matching bar or bars. It then tabs on to the next control.
    ''' </summary>
    Private Sub txtSteelLengthwaysD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSteellengthwaysD2.KeyDown, txtSteellengthwaysD3.KeyDown, txtSteellengthwaysD1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                byeChange = 1
                Dim txtTemp As TextBox
                Dim sTxtTempName As String
                txtTemp = sender
                sTxtTempName = txtTemp.Text.Trim.ToUpper
                ' The text is upper-cased first, so checking and parsing both see the same
                ' normalised spec.
                If blnCheckSteelData(sTxtTempName) = True Then
                    Dim iDj As Integer, iGs As Integer, iID As Integer, iZj As Integer, sngZjDis As Single
                    If GetSteelGsDjZjDis(sTxtTempName, iGs, iDj, sngZjDis, iZj) = False Then Exit Sub
                    Dim aryTemp As ArrayList
                    Dim kTmp As Object
                    Dim Key As Object
                    Dim clsSpanTmp As cls_WallSpan
                    Dim clsSteelTemp1 As cls_SteelType, clsSteelTemp2 As cls_SteelType
                    If CurSelSpanID <= 0 Then
                        ' In all-spans mode, FindSteelLevel picks the bar shown in this row from
                        ' the list of bars common to the spans. Every bar in every span that
                        ' matches it and has the same iNo is then updated.
                        aryTemp = clsWallInfor.ArrListGetLengthwaysSteelDEqual
                        If CInt(txtTemp.Tag) = 1 Then
                            clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID1)
                        End If
                        If CInt(txtTemp.Tag) = 2 Then
                            clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID2)
                        End If
                        If CInt(txtTemp.Tag) = 3 Then
                            clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID3)
                        End If
                        If clsSteelTemp1 IsNot Nothing Then
                            With clsSteelTemp1
                                For Each kTmp In clsWallInfor.clsWallSpans.Keys
                                    clsSpanTmp = CType(clsWallInfor.clsWallSpans(kTmp), cls_WallSpan)
                                    For Each Key In clsSpanTmp.clsLengwaysSteelD.Keys
                                        clsSteelTemp2 = CType(clsSpanTmp.clsLengwaysSteelD(Key), cls_SteelType)
                                        ' Note the assignment order: iZj goes to iSteelDis and
                                        ' sngZjDis goes to sngDiameter.
                                        If .blnCompSteelTypeEqual(clsSteelTemp2) And clsSteelTemp2.iNo = clsSteelTemp1.iNo Then
                                            clsSteelTemp2.iHookNum = iGs
                                            clsSteelTemp2.iGrade = iDj
                                            clsSteelTemp2.iSteelDis = iZj
                                            clsSteelTemp2.sngDiameter = sngZjDis
                                        End If
                                    Next Key
                                Next kTmp
                            End With
                        End If

                    Else
                        ' The bar number is the row Tag plus the scroll value minus 1. For
                        ' example, row 2 with vsbarLengthwaysD.Value 4 edits bar 5. A number not
                        ' in the span changes nothing.
                        If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLengwaysSteelD.Contains(CInt(txtTemp.Tag) + vsbarLengthwaysD.Value - 1) Then
                            clsSteelTemp1 = CType(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLengwaysSteelD(CInt(txtTemp.Tag) + vsbarLengthwaysD.Value - 1), cls_SteelType)
                            clsSteelTemp1.iHookNum = iGs
                            clsSteelTemp1.iGrade = iDj
                            clsSteelTemp1.iSteelDis = iZj
                            clsSteelTemp1.sngDiameter = sngZjDis
                        End If
                    End If
                    ' Sending Tab moves focus to the next control in tab order, so Enter works
                    ' like Tab after a valid entry.
                    SendKeys.Send("{Tab}")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter in a row's bound box stores the number as lngBound on the matching bar or bars, then
    ''' returns focus to that row's length editor.
    ''' </summary>
    Private Sub txtBoundLengthwaysD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoundLengthwaysD2.KeyDown, txtBoundLengthwaysD1.KeyDown, txtBoundLengthwaysD3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                byeChange = 1
                Dim txtTemp As TextBox
                Dim sTxtTempName As String
                txtTemp = sender
                sTxtTempName = txtTemp.Text.Trim.ToUpper
                ' An empty box counts as "0", so clearing the field resets the bound to zero
                ' instead of raising the error message.
                If sTxtTempName.Length <= 0 Then
                    sTxtTempName = "0"
                End If
                If IsNumeric(sTxtTempName) = True Then
                    Dim lngBound As Single
                    If sTxtTempName.Length <= 0 Then
                        lngBound = 0
                    Else
                        ' CLng rounds fractional input to a whole number before it is stored.
                        lngBound = CLng(sTxtTempName)
                    End If

                    Dim kTmp As Object
                    Dim Key As Object
                    Dim aryTemp As ArrayList
                    Dim clsSpanTmp As cls_WallSpan
                    Dim clsSteelTemp1 As cls_SteelType, clsSteelTemp2 As cls_SteelType
                    If CurSelSpanID <= 0 Then
                        aryTemp = clsWallInfor.ArrLengthwaysSteelDEqual
                        If CInt(txtTemp.Tag) = 1 Then
                            clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID1)
                        End If
                        If CInt(txtTemp.Tag) = 2 Then
                            clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID2)
                        End If
                        If CInt(txtTemp.Tag) = 3 Then
                            clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID3)
                        End If
                        If clsSteelTemp1 IsNot Nothing Then
                            With clsSteelTemp1
                                For Each kTmp In clsWallInfor.clsWallSpans.Keys
                                    clsSpanTmp = CType(clsWallInfor.clsWallSpans(kTmp), cls_WallSpan)
                                    For Each Key In clsSpanTmp.clsLengwaysSteelD.Keys
                                        clsSteelTemp2 = CType(clsSpanTmp.clsLengwaysSteelD(Key), cls_SteelType)
                                        ' Same matching as the spec box: only bars equal to the
                                        ' shown bar and with the same iNo get the new bound.
                                        If .blnCompSteelTypeEqual(clsSteelTemp2) And clsSteelTemp1.iNo = clsSteelTemp2.iNo Then
                                            clsSteelTemp2.lngBound = lngBound
                                        End If
                                    Next Key
                                Next kTmp
                            End With
                        End If
                    Else
                        ' Uses the same row-to-bar mapping as the spec box, Tag +
                        ' vsbarLengthwaysD.Value - 1.
                        If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLengwaysSteelD.Contains(CInt(txtTemp.Tag) + vsbarLengthwaysD.Value - 1) Then
                            clsSteelTemp1 = CType(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLengwaysSteelD(CInt(txtTemp.Tag) + vsbarLengthwaysD.Value - 1), cls_SteelType)
                            clsSteelTemp1.lngBound = lngBound
                        End If
                    End If
                    Select Case txtTemp.Tag
                        Case 1
                            ctlSteelLengthwaysD1.GetLEditFocus(1)
                        Case 2
                            ctlSteelLengthwaysD2.GetLEditFocus(1)
                        Case 3
                            ctlSteelLengthwaysD3.GetLEditFocus(1)
                    End Select
                Else
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs when editing ends in a preview control's length editor. It copies the nine lengths L1
    ''' to L9 from the control's CSteel into the stored bar or bars, then moves focus to that row's
    ''' spec box.
    ''' </summary>
    Private Sub ctlSteelLengthwaysD_LDataEditEnd(ByVal Sender As Object) Handles ctlSteelLengthwaysD3.LDataEditEnd, ctlSteelLengthwaysD2.LDataEditEnd, ctlSteelLengthwaysD1.LDataEditEnd
        Try
            byeChange = 1
            Dim ctlTemp As SteelControl
            ctlTemp = Sender
            If CurSelSpanID <= 0 Then
                Dim aryTemp As ArrayList, kTmp As Object
                Dim Key As Object
                Dim clsSpanTmp As cls_WallSpan
                Dim clsSteelTemp1 As cls_SteelType, clsSteelTemp2 As cls_SteelType

                aryTemp = clsWallInfor.ArrLengthwaysSteelDEqual
                If CInt(ctlTemp.Tag) = 1 Then
                    clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID1)
                End If
                If CInt(ctlTemp.Tag) = 2 Then
                    clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID2)
                End If
                If CInt(ctlTemp.Tag) = 3 Then
                    clsSteelTemp1 = FindSteelLevel(aryTemp, CurShowLengthwaysDID3)
                End If

                ' Lengths are copied to every bar in every span that blnCompSteelTypeEqual
                ' accepts; it compares iNo too, so bars of other rows keep their lengths. A row
                ' with no bar common to all spans changes nothing.
                If clsSteelTemp1 IsNot Nothing Then
                With clsSteelTemp1
                    For Each kTmp In clsWallInfor.clsWallSpans.Keys
                        clsSpanTmp = CType(clsWallInfor.clsWallSpans(kTmp), cls_WallSpan)
                        For Each Key In clsSpanTmp.clsLengwaysSteelD.Keys
                            clsSteelTemp2 = CType(clsSpanTmp.clsLengwaysSteelD(Key), cls_SteelType)

                            If .blnCompSteelTypeEqual(clsSteelTemp2) Then
                                clsSteelTemp2.lLs("L1") = ctlTemp.CSteel.lLs("L1")
                                clsSteelTemp2.lLs("L2") = ctlTemp.CSteel.lLs("L2")
                                clsSteelTemp2.lLs("L3") = ctlTemp.CSteel.lLs("L3")
                                clsSteelTemp2.lLs("L4") = ctlTemp.CSteel.lLs("L4")
                                clsSteelTemp2.lLs("L5") = ctlTemp.CSteel.lLs("L5")
                                clsSteelTemp2.lLs("L6") = ctlTemp.CSteel.lLs("L6")
                                clsSteelTemp2.lLs("L7") = ctlTemp.CSteel.lLs("L7")
                                clsSteelTemp2.lLs("L8") = ctlTemp.CSteel.lLs("L8")
                                clsSteelTemp2.lLs("L9") = ctlTemp.CSteel.lLs("L9")
                            End If
                        Next Key
                    Next kTmp
                End With
                End If
            Else
                ' kTmp is typed Object, so the lLs calls below are late-bound, which Option Strict
                ' Off allows. A missing bar number skips the copy but still moves focus.
                If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLengwaysSteelD.Contains(CInt(ctlTemp.Tag) + vsbarLengthwaysD.Value - 1) Then
                    Dim kTmp As Object
                    kTmp = CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsLengwaysSteelD(CInt(ctlTemp.Tag) + vsbarLengthwaysD.Value - 1)

                    kTmp.lLs("L1") = ctlTemp.CSteel.lLs("L1")
                    kTmp.lLs("L2") = ctlTemp.CSteel.lLs("L2")
                    kTmp.lLs("L3") = ctlTemp.CSteel.lLs("L3")
                    kTmp.lLs("L4") = ctlTemp.CSteel.lLs("L4")
                    kTmp.lLs("L5") = ctlTemp.CSteel.lLs("L5")
                    kTmp.lLs("L6") = ctlTemp.CSteel.lLs("L6")
                    kTmp.lLs("L7") = ctlTemp.CSteel.lLs("L7")
                    kTmp.lLs("L8") = ctlTemp.CSteel.lLs("L8")
                    kTmp.lLs("L9") = ctlTemp.CSteel.lLs("L9")
                    kTmp = Nothing
                End If
            End If
            ' Focus goes to the spec box of the same row, continuing the code, length, spec order
            ' of entry.
            Select Case ctlTemp.Tag
                Case 1
                    txtSteellengthwaysD1.Focus()
                Case 2
                    txtSteellengthwaysD2.Focus()
                Case 3
                    txtSteellengthwaysD3.Focus()
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a preview control asks for confirmation, then deletes the bar shown in that
    ''' row and renumbers the bars above it.
    ''' </summary>
    Private Sub ctlSteelLengthwaysD_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSteelLengthwaysD3.DoubleClick, ctlSteelLengthwaysD2.DoubleClick, ctlSteelLengthwaysD1.DoubleClick
        Dim ctlTemp As SteelControl
        Dim clsSpanTmp As cls_WallSpan
        ctlTemp = sender
        Try
            ' Answering No leaves the data and byeChange untouched.
            If MsgBox("你确定需要删除该洞口下端竖直筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then Exit Sub
            If CurSelSpanID <= 0 Then
                Dim kTmp As Object
                For Each kTmp In clsWallInfor.clsWallSpans.Keys
                    clsSpanTmp = CType(clsWallInfor.clsWallSpans(kTmp), cls_WallSpan)
                    ' In all-spans mode the same bar number is deleted from every span. The span
                    ' is looked up by its iSpanNo, so keys and iSpanNo must agree.
                    Call DelLengthwaysSteelD(clsSpanTmp.iSpanNo, CType(ctlTemp.Tag, Integer) + vsbarLengthwaysD.Value - 1)
                Next kTmp
            Else
                Call DelLengthwaysSteelD(CurSelSpanID, CType(ctlTemp.Tag, Integer) + vsbarLengthwaysD.Value - 1)
            End If
            ' The rows are redrawn after the delete so the renumbered bars fill the gap.
            SetSpanDataToDlg(CurSelSpanID)
            byeChange = 1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one lower bar for a span from the spec and bound boxes of row iNo and stores it in
    ''' the span's clsLengwaysSteelD. iNo only picks the row; the bar's key comes from
    ''' GetSteelNewNo.
    ''' </summary>
    Private Sub SetLengthwaysSteelD(ByVal iSpanNo As Integer, ByVal iNo As Integer, ByVal sCode As String)
        Try
            Dim clsSpanTmp As cls_WallSpan
            Dim clsLSteelTmp As cls_SteelType

            clsLSteelTmp = New cls_SteelType
            Dim iDj As Integer, iGs As Integer, iID As Integer, iZj As Integer, sngZjDis As Single
            Dim lngBound As Long = 0
            Select Case iNo
                Case 1
                    GetSteelGsDjZjDis(txtSteellengthwaysD1.Text.Trim, iGs, iDj, sngZjDis, iZj)
                    If txtBoundLengthwaysD1.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtBoundLengthwaysD1.Text.Trim)
                    End If
                Case 2
                    GetSteelGsDjZjDis(txtSteellengthwaysD2.Text.Trim, iGs, iDj, sngZjDis, iZj)
                    If txtBoundLengthwaysD2.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtBoundLengthwaysD2.Text.Trim)
                    End If
                Case 3
                    GetSteelGsDjZjDis(txtSteellengthwaysD3.Text.Trim, iGs, iDj, sngZjDis, iZj)
                    If txtBoundLengthwaysD3.Text.Trim.Length <= 0 Then
                        lngBound = 0
                    Else
                        lngBound = CLng(txtBoundLengthwaysD3.Text.Trim)
                    End If

            End Select

            ' GetSteelNewNo is given the span's current bar collection, so the new number depends
            ' on the bars already in that span.
            clsLSteelTmp.iNo = GetSteelNewNo(CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD)
            clsLSteelTmp.sSteelCode = sCode
            ' Hook count and grade fall back to 1 and diameter to 18 when parsing gave zero or
            ' less, as it does when the spec box is empty. The bound type is fixed at 2.
            clsLSteelTmp.iHookNum = IIf(iGs <= 0, 1, iGs)
            clsLSteelTmp.iGrade = IIf(iDj <= 0, 1, iDj)
            clsLSteelTmp.sngDiameter = IIf(sngZjDis <= 0, 18, sngZjDis)
            clsLSteelTmp.iSteelDis = iZj
            clsLSteelTmp.iBoundType = 2
            clsLSteelTmp.lngBound = lngBound

            ' Any bar already stored under this number is removed first, so Add does not meet a
            ' duplicate key and the new bar replaces the old one.
            If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Contains(clsLSteelTmp.iNo) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Remove(clsLSteelTmp.iNo)
            End If
            CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Add(clsLSteelTmp.iNo, clsLSteelTmp)

            clsLSteelTmp = Nothing

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Deletes bar iNo from a span and shifts every higher bar down by one, keeping the numbers
    ''' contiguous. For example, with bars 1 to 4 and iNo 2, bars 3 and 4 become 2 and 3, and keys
    ''' 2, 3 and 4 are removed. The two shifted bars are then re-added under keys 2 and 3.
    ''' </summary>
    Private Sub DelLengthwaysSteelD(ByVal iSpanNo As Integer, ByVal iNo As Integer)
        Dim aryTemp As New ArrayList, aryTemp1 As ArrayList
        Dim lstTemp As cls_SteelType
        Dim iNum As Integer, kTmp As Object
        ' Only the bars' iNo values are changed here and the objects are kept in aryTemp. Their
        ' keys still hold the old numbers until the re-adding below.
        For Each kTmp In CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Keys
            lstTemp = CType(CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD(kTmp), cls_SteelType)
            If lstTemp.iNo > iNo Then
                lstTemp.iNo = lstTemp.iNo - 1
                aryTemp.Add(lstTemp)
            End If
        Next kTmp

        ''删除不需要的竖直筋数据
        aryTemp1 = New ArrayList
        ' Keys to remove are gathered first, so the collection is not changed while its keys are
        ' being enumerated.
        For Each kTmp In CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Keys
            If CInt(kTmp) >= iNo Then
                aryTemp1.Add(kTmp)
            End If
        Next kTmp
        For Each iNum In aryTemp1
            If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Contains(iNum) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Remove(iNum)
            End If
        Next iNum
        ''加入剩下的竖直钢筋
        For Each lstTemp In aryTemp
            ' Each shifted bar is re-added under its new iNo. The Contains check skips a number
            ' that is somehow still present, instead of failing on Add.
            If Not CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Contains(lstTemp.iNo) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Add(lstTemp.iNo, lstTemp)
            End If
        Next lstTemp
        aryTemp = Nothing
        aryTemp1 = Nothing

    End Sub
End Class
