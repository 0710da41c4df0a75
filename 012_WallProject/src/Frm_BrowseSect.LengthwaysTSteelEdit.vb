' Edits up to nine horizontal through-length bar slots (the T set) for the wall span selected in
' the section grid cfgSectLib. Each slot has a code box, a steel box, a bound box and a
' SteelControl drawing. The slot's Tag (1–9) is also the key into the span's clsLengwaysSteelT
' collection. Pressing Enter moves focus from code to the control's lengths, then to steel, to
' bound, and back to the control, and each step writes into the stored steel object. Handlers that
' change data set beChange to 1. Adding a code or deleting a bar re-runs cfgSectLibClick for the
' current row.
Option Strict Off
Option Explicit On

Imports System.Math
Imports SteelProject
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports WallProject.cls_WallLib.cls_WallLib_Rti

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    '水平通长筋

#Region "水平通长"
    '录入水平钢筋代码变化时，设置第i跨水平通长钢筋信息
    Private Sub txtLengthwaysCodeT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysCodeT1.KeyDown, txtLengthwaysCodeT2.KeyDown, txtLengthwaysCodeT3.KeyDown, txtLengthwaysCodeT4.KeyDown, txtLengthwaysCodeT5.KeyDown, txtLengthwaysCodeT6.KeyDown, txtLengthwaysCodeT7.KeyDown, txtLengthwaysCodeT8.KeyDown, txtLengthwaysCodeT9.KeyDown
        ' Runs only on Enter. The span number is read from the UserData of the grid's current row.
        ' The sending box's Tag picks both the key passed to SetLengthwaysTSteel and which slot's
        ' steel box and control are updated below.
        Dim txtTemp As TextBox
        Dim iGrade, iHookNum, iSteelDis As Integer
        Dim iSpanNo As Integer
        Dim sngDiameter As Single
        Try
            If e.KeyCode = Keys.Enter Then
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                beChange = 1
                txtTemp = CType(sender, System.Windows.Forms.TextBox)
                ' A code that fails blnCheckSteelCode leaves at once, with no message and nothing
                ' stored, and the box stays visible for correction.
                If Not ctlLengthwaysT9.blnCheckSteelCode(txtTemp.Text.Trim) Then Exit Sub
                '设置水平通长钢筋数据
                SetLengthwaysTSteel(iSpanNo, txtTemp.Tag, txtTemp.Text.Trim)
                '根据水平通长钢筋的钢筋直径读取并设置库中的数据
                Select Case txtTemp.Tag
                    Case 1
                        ' The same slot's steel text is parsed into grade, hook count, diameter
                        ' and spacing. If parsing fails, the drawing falls back to grade 1, hook
                        ' 1, diameter 18, while the fixed argument 2 is the same either way. The
                        ' box is then hidden and focus goes to the control's first length editor,
                        ' so lengths are typed next. Cases 2 to 9 repeat this for their own slot.
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT1.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT1.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT1.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT1.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT1.GetLEditFocus(1)
                    Case 2
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT2.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT2.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT2.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT2.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT2.GetLEditFocus(1)
                    Case 3
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT3.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT3.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT3.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT3.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT3.GetLEditFocus(1)
                    Case 4
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT4.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT4.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT4.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT4.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT4.GetLEditFocus(1)
                    Case 5
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT5.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT5.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT5.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT5.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT5.GetLEditFocus(1)
                    Case 6
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT6.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT6.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT6.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT6.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT6.GetLEditFocus(1)
                    Case 7
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT7.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT7.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT7.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT7.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT7.GetLEditFocus(1)
                    Case 8
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT8.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT8.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT8.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT8.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT8.GetLEditFocus(1)
                    Case 9
                        If GetSteelGsDjZjDis(txtLengthwaysSteelT9.Text.Trim, iGrade, iHookNum, sngDiameter, iSteelDis) Then
                            ctlLengthwaysT9.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, iGrade, iHookNum, sngDiameter)
                        Else
                            ctlLengthwaysT9.CSteel.SetSteelInfoData(txtTemp.Text.Trim, 2, 1, 1, 18)
                        End If
                        ctlLengthwaysT9.Refresh()
                        txtTemp.Hide()
                        ctlLengthwaysT9.GetLEditFocus(1)
                End Select
                ' Re-runs the grid's row-click handling for the current row once the store and
                ' drawing are updated.
                cfgSectLibClick()
            End If
        Catch ex As Exception
            ' Any exception stops the sequence where it failed and is shown as a critical message
            ' box titled 错误.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
        Exit Sub
    End Sub

    '水平钢筋直径改变时，
    Private Sub txtSteelLengthwaysT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysSteelT1.KeyDown, txtLengthwaysSteelT2.KeyDown, txtLengthwaysSteelT3.KeyDown, txtLengthwaysSteelT4.KeyDown, txtLengthwaysSteelT5.KeyDown, txtLengthwaysSteelT6.KeyDown, txtLengthwaysSteelT7.KeyDown, txtLengthwaysSteelT8.KeyDown, txtLengthwaysSteelT9.KeyDown
        ' Handles Enter in a steel box. The text is trimmed and upper-cased before checking, so
        ' lower-case input is treated the same as upper-case.
        Dim objSteelData As cls_SteelType
        Dim txtTemp As TextBox
        Dim iGrade, iHookNum, iSteelDis As Integer
        Dim iSpanNo As Integer
        Dim sngDiameter As Single
        Dim strTemp As String
        Try
            If e.KeyCode = Keys.Enter Then
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                beChange = 1
                txtTemp = CType(sender, System.Windows.Forms.TextBox)
                strTemp = txtTemp.Text.Trim.ToUpper
                ' If the check fails, nothing is stored but focus still moves on to the bound box.
                ' If the check passes but parsing fails, the Exit Sub leaves focus where it is.
                If Me.blnCheckSteelData(strTemp) Then
                    If Not GetSteelGsDjZjDis(strTemp, iHookNum, iGrade, sngDiameter, iSteelDis) Then Exit Sub
                    ' Only a slot that already exists in the span's collection is updated. The
                    ' fields are written straight onto the stored object, and the drawing control
                    ' is not refreshed here.
                    If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(CInt(txtTemp.Tag)) Then
                        objSteelData = CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT(CInt(txtTemp.Tag))
                        objSteelData.iHookNum = iHookNum
                        objSteelData.iGrade = iGrade
                        objSteelData.iSteelDis = iSteelDis
                        objSteelData.sngDiameter = sngDiameter
                    End If
                End If
                ' The Tag chooses the bound box of the same slot. A Tag outside 1 to 9 matches no
                ' case and focus stays put.
                Select Case txtTemp.Tag
                    Case 1
                        txtLengthwaysBoundT1.Focus()
                    Case 2
                        txtLengthwaysBoundT2.Focus()
                    Case 3
                        txtLengthwaysBoundT3.Focus()
                    Case 4
                        txtLengthwaysBoundT4.Focus()
                    Case 5
                        txtLengthwaysBoundT5.Focus()
                    Case 6
                        txtLengthwaysBoundT6.Focus()
                    Case 7
                        txtLengthwaysBoundT7.Focus()
                    Case 8
                        txtLengthwaysBoundT8.Focus()
                    Case 9
                        txtLengthwaysBoundT9.Focus()
                End Select
            End If
        Catch ex As Exception

        End Try
        Exit Sub
    End Sub

    '水平钢筋箍筋改变时，设置第i跨水平通长钢筋信息
    Private Sub txtBoundLengthwaysT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysBoundT1.KeyDown, txtLengthwaysBoundT2.KeyDown, txtLengthwaysBoundT3.KeyDown, txtLengthwaysBoundT4.KeyDown, txtLengthwaysBoundT5.KeyDown, txtLengthwaysBoundT6.KeyDown, txtLengthwaysBoundT7.KeyDown, txtLengthwaysBoundT8.KeyDown, txtLengthwaysBoundT9.KeyDown
        ' Handles Enter in a bound box and stores its number as lngBound on the slot's steel
        ' object.
        Dim objSteelData As cls_SteelType
        Dim txtTemp As TextBox
        Dim sngTemp As Single
        Dim iSpanNo As Integer
        Dim strTemp As String
        Try
            If e.KeyCode = Keys.Enter Then
                iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
                beChange = 1
                '取得编辑框内的文本
                txtTemp = CType(sender, System.Windows.Forms.TextBox)
                strTemp = txtTemp.Text.Trim.ToUpper
                ' An empty box counts as 0, so clearing it resets the stored bound instead of
                ' raising the error message.
                If strTemp.Trim.Length <= 0 Then strTemp = "0"
                If IsNumeric(strTemp) Then
                    If strTemp.Length <= 0 Then
                        sngTemp = 0
                    Else
                        ' The Long conversion rounds away any fraction, so "12.7" is stored as 13.
                        ' The value passes through the Single sngTemp before reaching lngBound.
                        sngTemp = CType(strTemp, Long)
                    End If
                    If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(CInt(txtTemp.Tag)) Then

                        objSteelData = CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT(CInt(txtTemp.Tag))
                        objSteelData.lngBound = sngTemp
                    End If
                    ' After storing, focus returns to the slot's drawing control, so the cycle
                    ' starts again at the lengths.
                    Select Case txtTemp.Tag
                        Case 1
                            ctlLengthwaysT1.GetLEditFocus(1)
                        Case 2
                            ctlLengthwaysT2.GetLEditFocus(1)
                        Case 3
                            ctlLengthwaysT3.GetLEditFocus(1)
                        Case 4
                            ctlLengthwaysT4.GetLEditFocus(1)
                        Case 5
                            ctlLengthwaysT5.GetLEditFocus(1)
                        Case 6
                            ctlLengthwaysT6.GetLEditFocus(1)
                        Case 7
                            ctlLengthwaysT7.GetLEditFocus(1)
                        Case 8
                            ctlLengthwaysT8.GetLEditFocus(1)
                        Case 9
                            ctlLengthwaysT9.GetLEditFocus(1)
                    End Select

                Else
                    ' Non-numeric text such as "A5" only shows this message; the stored value and
                    ' the focus are left unchanged.
                    MsgBox("数据输入错误，必须为数字", MsgBoxStyle.Critical, "错误")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fires when the user finishes editing lengths on a SteelControl. objSteelData is typed
    ''' Object, so under Option Strict Off the lLs assignments are late-bound. They copy the nine
    ''' entries keyed "L1" to "L9" from the control's CSteel into the stored steel object.
    ''' </summary>
    Private Sub ctlSteelLengthwaysT_LDataEditEnd(ByVal Sender As Object) Handles ctlLengthwaysT1.LDataEditEnd, ctlLengthwaysT2.LDataEditEnd, ctlLengthwaysT3.LDataEditEnd, ctlLengthwaysT4.LDataEditEnd, ctlLengthwaysT5.LDataEditEnd, ctlLengthwaysT6.LDataEditEnd, ctlLengthwaysT7.LDataEditEnd, ctlLengthwaysT8.LDataEditEnd, ctlLengthwaysT9.LDataEditEnd
        Dim objSteelData As Object
        Dim ctlTemp As SteelControl
        Dim iSpanNo As Integer
        Try
            iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            beChange = 1
            ctlTemp = CType(Sender, SteelProject.SteelControl)
            If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(CInt(ctlTemp.Tag)) Then
                objSteelData = CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT(CInt(ctlTemp.Tag))

                objSteelData.lLs("L1") = ctlTemp.CSteel.lLs("L1")
                objSteelData.lLs("L2") = ctlTemp.CSteel.lLs("L2")
                objSteelData.lLs("L3") = ctlTemp.CSteel.lLs("L3")
                objSteelData.lLs("L4") = ctlTemp.CSteel.lLs("L4")
                objSteelData.lLs("L5") = ctlTemp.CSteel.lLs("L5")
                objSteelData.lLs("L6") = ctlTemp.CSteel.lLs("L6")
                objSteelData.lLs("L7") = ctlTemp.CSteel.lLs("L7")
                objSteelData.lLs("L8") = ctlTemp.CSteel.lLs("L8")
                objSteelData.lLs("L9") = ctlTemp.CSteel.lLs("L9")
                ' Clears only the local reference; the stored object stays in the collection with
                ' the copied lengths.
                objSteelData = Nothing
            End If
            ' Focus then moves to the steel box of the same slot. Exceptions in this handler are
            ' swallowed, so a failed copy gives no message.
            Select Case ctlTemp.Tag
                Case 1
                    txtLengthwaysSteelT1.Focus()
                Case 2
                    txtLengthwaysSteelT2.Focus()
                Case 3
                    txtLengthwaysSteelT3.Focus()
                Case 4
                    txtLengthwaysSteelT4.Focus()
                Case 5
                    txtLengthwaysSteelT5.Focus()
                Case 6
                    txtLengthwaysSteelT6.Focus()
                Case 7
                    txtLengthwaysSteelT7.Focus()
                Case 8
                    txtLengthwaysSteelT8.Focus()
                Case 9
                    txtLengthwaysSteelT9.Focus()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a drawing asks for confirmation first. Answering No leaves the data and
    ''' beChange untouched.
    ''' </summary>
    Private Sub ctlSteelLengthwaysT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlLengthwaysT1.DoubleClick, ctlLengthwaysT2.DoubleClick, ctlLengthwaysT3.DoubleClick, ctlLengthwaysT4.DoubleClick, ctlLengthwaysT5.DoubleClick, ctlLengthwaysT6.DoubleClick, ctlLengthwaysT7.DoubleClick, ctlLengthwaysT8.DoubleClick, ctlLengthwaysT9.DoubleClick
        Dim ctlTemp As SteelControl
        Dim iSpanNo As Integer
        ctlTemp = CType(sender, SteelControl)
        Try
            iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            If MsgBox("你确定需要删除该水平通长筋", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then
                Exit Sub
            End If
            '调整序号
            DelLengthwaysTSteel(iSpanNo, ctlTemp.Tag)
            beChange = 1
            ' Re-runs the row-click handling after renumbering, so the slots reflect the shifted
            ' bars.
            cfgSectLibClick()
        Catch ex As Exception

        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Removes bar iNo from the span's collection and shifts every higher-numbered bar down by one,
    ''' keeping each key equal to its object's iNo. Example with keys 1, 2, 3, 4 and iNo 2: objects
    ''' 3 and 4 get iNo 2 and 3, keys 2, 3 and 4 are removed, and the two objects are re-added under
    ''' 2 and 3, giving keys 1, 2, 3.
    ''' </summary>
    Private Sub DelLengthwaysTSteel(ByVal iSpanNo As Int32, ByVal iNo As Int32)
        Dim clsTempSteel As cls_SteelType
        Dim arlTempSteel, arlDel As ArrayList
        Dim iI As Integer
        Dim keyTemp, objTemp As Object

        ' Renumbered objects are gathered in a list because the collection cannot be modified
        ' while its Keys are being enumerated. Only the objects' iNo fields change during this
        ' loop.
        arlTempSteel = New ArrayList
        '修改集合中比被删除序号大的
        For Each keyTemp In CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Keys
            clsTempSteel = CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT(keyTemp)
            If clsTempSteel.iNo > iNo Then
                clsTempSteel.iNo -= 1
                '添加
                arlTempSteel.Add(clsTempSteel)
            End If
        Next

        ' Gathers every key at or above iNo for removal in a separate pass. That covers the
        ' deleted bar's own key and the old keys of the shifted bars.
        arlDel = New ArrayList
        For Each keyTemp In CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Keys
            If CType(keyTemp, Int32) >= iNo Then
                arlDel.Add(keyTemp)
            End If
        Next

        '删除多出的
        For Each objTemp In arlDel
            iI = CType(objTemp, Int32)
            If CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(iI) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Remove(iI)
            End If
        Next
        '再添加
        For Each clsTempSteel In arlTempSteel
            ' Re-adding happens only after every removal, so a new key never meets a stale old
            ' one. The Contains check skips any object whose new number is already present.
            If Not CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Contains(clsTempSteel.iNo) Then
                CType(clsWallInfor.clsWallSpans(iSpanNo), cls_WallSpan).clsLengwaysSteelT.Add(clsTempSteel.iNo, clsTempSteel)
            End If
        Next

        arlTempSteel = Nothing : arlDel = Nothing
    End Sub
#End Region

End Class
