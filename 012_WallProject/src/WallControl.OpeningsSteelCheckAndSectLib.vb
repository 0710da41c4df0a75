' Handles keyboard entry of the second wall opening's height and offsets, validates and normalises
' reinforcement bar strings, and drives section-library selection and the steel count for the wall
' control. The three KeyDown handlers write a numeric value into opening 2, either on the selected
' span or, when CurSelSpanID is zero or less, on every span from 1 to cls_ParentWall.iSpanNos;
' spans without that opening get one from AddWallHollow. blnCheckSteelData splits a combined bar
' string into parts, strips a leading count, and passes each part to blnSteelDataFormat, which
' checks its diameter through blnCheckSteelDia; the normalised parts are then rejoined. The count
' handlers copy wall-level settings into CtlCompEdit, run CountSteelData and then refresh the
' section display, and the handlers that change wall data set byeChange to 1.
Imports CompEditControl
Imports WallProject.cls_Wall
Imports SteelProject
Imports System.Math
Imports System.Windows.Forms.SendKeys

Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

#Region "声明函数段"
#End Region

#Region "数据显示输入段"

#Region "数据录入前符合性检查"
    ''' <summary>
    ''' Applies the typed height to opening 2 on Enter, Up or Down; other keys pass through
    ''' untouched. Any exception during the update is swallowed without a message.
    ''' </summary>
    Private Sub txtHollow2H_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow2H.KeyDown
        Dim i As Object

        Dim sNewData As Object = txtHollow2H.Text.Trim
        Try
            ' Blank input clears the box and is stored as "0"; because the box is now empty,
            ' AddWallHollow also reads it as 0, so both branches store the same value.
            If Len(Trim(txtHollow2H.Text)) = 0 Then
                txtHollow2H.Text = ""
                sNewData = "0"
            End If
            ' And binds tighter than Or, so the length test only qualifies the Down key; with
            ' blank input already mapped to "0" the test always passes.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(sNewData)) > 0 Then
                If IsNumeric(sNewData) Then
                    byeChange = 1
                    ' Zero or a negative CurSelSpanID means no single span is selected, so the
                    ' value goes to every span from 1 to cls_ParentWall.iSpanNos.
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            If CType(clsWallInfor.clsWallSpans(i), cls_WallSpan).clsHollow.Contains(2) Then
                                ' sNewData is an Object holding the trimmed text, so this
                                ' assignment relies on late-bound conversion; the IsNumeric test
                                ' above is what keeps it from failing.
                                CType(CType(clsWallInfor.clsWallSpans(i), cls_WallSpan).clsHollow(2), cls_Hollow).lngHeigth = sNewData
                            Else
                                ' Where a span has no opening 2 yet, AddWallHollow creates one from the
                                ' opening-2 boxes, this one included.
                                AddWallHollow(i, 2)
                            End If
                        Next
                    Else
                        If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsHollow.Contains(2) Then
                            CType(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsHollow(2), cls_Hollow).lngHeigth = sNewData
                        Else
                            AddWallHollow(CurSelSpanID, 2)
                        End If
                    End If
                    ' Up and Down hand editing to another span through MoveNextEditSpan; Enter
                    ' sends Tab so focus moves to the next control in tab order.
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    ' Non-numeric text changes no span and sends no Tab, so focus stays in the
                    ' box.
                    MsgBox("数据输入错误", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the height handler, but the value comes from txtHollow2DisL and is written to
    ''' lngX of opening 2.
    ''' </summary>
    Private Sub txtHollow2DisX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow2DisL.KeyDown
        Dim i As Object
        Dim sNewData As Object = txtHollow2DisL.Text.Trim
        Try
            If Len(Trim(txtHollow2DisL.Text)) = 0 Then
                txtHollow2DisL.Text = ""
                sNewData = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(sNewData)) > 0 Then
                If IsNumeric(sNewData) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            If CType(clsWallInfor.clsWallSpans(i), cls_WallSpan).clsHollow.Contains(2) Then
                                CType(CType(clsWallInfor.clsWallSpans(i), cls_WallSpan).clsHollow(2), cls_Hollow).lngX = sNewData
                            Else
                                AddWallHollow(i, 2)
                            End If
                        Next
                    Else
                        If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsHollow.Contains(2) Then
                            CType(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsHollow(2), cls_Hollow).lngX = sNewData
                        Else
                            AddWallHollow(CurSelSpanID, 2)
                        End If
                    End If
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same flow again, reading txtHollow2DisD and writing lngY of opening 2.
    ''' </summary>
    Private Sub txtHollow2DisY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHollow2DisD.KeyDown
        Dim i As Object
        Dim sNewData As Object = txtHollow2DisD.Text.Trim

        Try
            If Len(Trim(txtHollow2DisD.Text)) = 0 Then
                txtHollow2DisD.Text = ""
                sNewData = "0"
            End If
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(sNewData)) > 0 Then
                If IsNumeric(sNewData) Then
                    byeChange = 1
                    If CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos

                            If CType(clsWallInfor.clsWallSpans(i), cls_WallSpan).clsHollow.Contains(2) Then
                                CType(CType(clsWallInfor.clsWallSpans(i), cls_WallSpan).clsHollow(2), cls_Hollow).lngY = sNewData
                            Else
                                AddWallHollow(i, 2)
                            End If
                        Next
                    Else
                        If CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsHollow.Contains(2) Then
                            CType(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).clsHollow(2), cls_Hollow).lngY = sNewData
                        Else
                            AddWallHollow(CurSelSpanID, 2)
                        End If
                    End If
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#End Region

#Region "数据处理计算段"
    ''' <summary>
    ''' Rewrites the combined bar string in place. On success it returns True with sSteelData
    ''' replaced by the normalised parts. On the first bad part it returns False and sSteelData
    ''' keeps its old value. If GetSteelTypeNum returns False, no part is checked, sSteelData
    ''' becomes empty and the result is True.
    ''' </summary>
    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean
        Dim sSteelOneLevelData As String = ""
        Dim arrSteelData As New ArrayList
        Dim sFormatSteelData As String = ""
        Dim iCurSearchPos As Integer = 0

        If clsWallInfor.GetSteelTypeNum(sSteelData, arrSteelData) Then
            For Each sSteelOneLevelData In arrSteelData
                ' An empty part shows an error and leaves through Exit Function, so the result is
                ' the default False.
                If sSteelOneLevelData.Length <= 0 Then
                    MsgBox("输入钢筋数据格式错误", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Exit Function
                End If
                ' A count prefix is only split off for parts that contain a spacing dash, such as
                ' "2C20-200"; parts without a dash, such as "4C20", keep their digits for the
                ' count branch of blnSteelDataFormat.
                iCurSearchPos = InStr(sSteelOneLevelData, "-", CompareMethod.Text)

                Dim iSteelC As Integer = 0
                Dim sSteelC As String = ""
                sSteelC = Mid(sSteelOneLevelData, 1, 1)
                If iCurSearchPos >= 1 And IsNumeric(sSteelC) Then
                    ' Val reads the leading integer, and the same number of characters is cut off:
                    ' "2C20-200" gives iSteelC 2 and leaves "C20-200".
                    iSteelC = CInt(Val(sSteelOneLevelData))
                    sSteelOneLevelData = Mid(sSteelOneLevelData, CStr(iSteelC).Length + 1, sSteelOneLevelData.Length)
                End If

                If blnSteelDataFormat(sSteelOneLevelData) Then
                    If iSteelC <> 0 Then
                        ' The count is put back in front only after the rest has been normalised,
                        ' so "2c20-200" comes out as "2C20-200".
                        sSteelOneLevelData = CStr(iSteelC) & sSteelOneLevelData
                    End If
                    ' Parts are joined with "+", so the parts "4C20" and "C10-100/200" give
                    ' "4C20+C10-100/200".
                    sFormatSteelData = IIf(sFormatSteelData.Length = 0, sSteelOneLevelData, sFormatSteelData & "+" & sSteelOneLevelData)
                Else
                    blnCheckSteelData = False
                    Exit Function
                End If
            Next
        End If
        sSteelData = sFormatSteelData
        blnCheckSteelData = True
    End Function

    ''' <summary>
    ''' Validates one bar part and rewrites sSteelData in normalised, upper-case form. Two shapes
    ''' are accepted. The count form is digits, a grade and a diameter ("4C20"). The spacing form is
    ''' a grade, a diameter, "-", a spacing and an optional "/" with a second spacing
    ''' ("C10-100/200"). Empty input is accepted unchanged. Each rejection shows a message and
    ''' returns False, except exceptions, which return False silently.
    ''' </summary>
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        'sSteelData:钢筋数据
        Dim sDia As String
        Dim sLZhuJiSteelArea As String
        Dim sEncryption As String
        Dim iCurPos As Integer = 0
        Dim iCurSteelPos As Integer
        Dim SCinterval As Integer
        Dim iCurDatalen As Integer
        Dim arrSteelType(7) As Char
        Dim iTemp As Integer = 0
        Dim sChangeSteelData As String

        Try
            sSteelData = sSteelData.Trim.ToUpper
            ' Indexes 0 to 3 hold the grade letters; indexes 4 to 7 hold alternate keys that map
            ' onto them by subtracting 4, so "." becomes A, "+" B, "-" C and "*" D.
            arrSteelType(0) = "A"
            arrSteelType(1) = "B"
            arrSteelType(2) = "C"
            arrSteelType(3) = "D"
            arrSteelType(4) = "."
            arrSteelType(5) = "+"
            arrSteelType(6) = "-"
            arrSteelType(7) = "*"
            iCurPos = 0
            iCurDatalen = 0
            If sSteelData.Length <= 0 Then
                blnSteelDataFormat = True
                Exit Function
            End If
            Dim arrSteelData() As Char = sSteelData.ToCharArray
            ' Count form: a leading digit means the part starts with a bar count.
            If IsNumeric(arrSteelData(iCurPos)) Then
                sChangeSteelData = CStr(arrSteelData(iCurPos))
                iCurDatalen = iCurDatalen + 1
                iCurPos = iCurPos + 1
                Do
                    ' A part made only of digits reaches the end here and is rejected, because a
                    ' grade must follow the count.
                    If iCurPos >= arrSteelData.GetLength(0) Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    If Not IsNumeric(arrSteelData(iCurPos)) Then
                        Exit Do
                    End If
                    sChangeSteelData = sChangeSteelData & arrSteelData(iCurPos)
                    iCurDatalen = iCurDatalen + 1
                    iCurPos = iCurPos + 1
                Loop

                iTemp = 0
                ' Linear search over the eight grade characters; iTemp ends at 8 when none
                ' matches.
                Do While 1 = 1
                    If arrSteelData(iCurPos) = arrSteelType(iTemp) Then
                        Exit Do
                    End If
                    iTemp = iTemp + 1
                    If iTemp > 7 Then
                        Exit Do
                    End If
                Loop

                If iTemp = 8 Then
                    MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                ' Alternate characters are replaced by their letter, so "4+20" is stored as
                ' "4B20".
                If iTemp >= 4 Then
                    iTemp = iTemp - 4
                End If
                sChangeSteelData = sChangeSteelData & arrSteelType(iTemp)
                iCurDatalen = iCurDatalen + 1
                iCurPos = iCurPos + 1
                iTemp = 0
                ' Everything after the grade must be digits or a dot and forms the diameter; a
                ' dash here is an error, so the count form carries no spacing.
                Do While iCurPos <= arrSteelData.GetLength(0) - 1
                    If Not IsNumeric(arrSteelData(iCurPos)) And Not CStr(arrSteelData(iCurPos)) = "." Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    sChangeSteelData = sChangeSteelData & arrSteelData(iCurPos)
                    iCurDatalen = iCurDatalen + 1
                    sDia = sDia & arrSteelData(iCurPos)
                    iCurPos = iCurPos + 1
                Loop

                ' The diameter must match an entry in the steel library before the part is
                ' accepted.
                If Not blnCheckSteelDia(sDia) Then
                    Return False
                End If
                sSteelData = sChangeSteelData
                Return True
            End If

            ' Spacing form: the first character itself must be a grade character, mapped the same
            ' way as in the count form.
            iTemp = 0
            Do While 1 = 1
                If arrSteelData(iCurPos) = arrSteelType(iTemp) Then
                    Exit Do
                End If
                iTemp = iTemp + 1
                If iTemp > 7 Then
                    Exit Do
                End If
            Loop

            If iTemp = 8 Then
                MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Return False
            End If
            If iTemp >= 4 Then
                iTemp = iTemp - 4
            End If

            sChangeSteelData = sChangeSteelData & arrSteelType(iTemp)
            iCurDatalen = iCurDatalen + 1
            iCurPos = iCurPos + 1
            iTemp = 0
            ' Diameter digits stop at the first other character, which must be the dash checked
            ' below.
            Do While iCurPos <= arrSteelData.GetLength(0) - 1
                If Not IsNumeric(arrSteelData(iCurPos)) And Not CStr(arrSteelData(iCurPos)) = "." Then
                    Exit Do
                End If
                sChangeSteelData = sChangeSteelData & arrSteelData(iCurPos)
                sDia = sDia & arrSteelData(iCurPos)
                iCurDatalen = iCurDatalen + 1
                iTemp = iTemp + 1
                iCurPos = iCurPos + 1
            Loop


            iCurSteelPos = iCurPos
            SCinterval = iCurDatalen
            ' Rejects a part that ends right after the diameter ("C20") or has no diameter digits
            ' ("C-200").
            If iCurPos >= arrSteelData.GetLength(0) Or iTemp = 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Return False
            End If


            If Not blnCheckSteelDia(sDia) Then
                Return False
            End If


            ' After the diameter only "-" is allowed, introducing the spacing.
            If Not CStr(arrSteelData(iCurPos)) = "-" Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Return False
            Else
                sChangeSteelData = sChangeSteelData & arrSteelData(iCurPos)
                iCurDatalen = iCurDatalen + 1
                iCurPos = iCurPos + 1
                iTemp = 0
                ' Digits after the dash form the first spacing; the first non-digit ends it.
                Do While iCurPos <= arrSteelData.GetLength(0) - 1
                    If Not IsNumeric(arrSteelData(iCurPos)) Then
                        Exit Do
                    End If
                    sChangeSteelData = sChangeSteelData & arrSteelData(iCurPos)
                    sLZhuJiSteelArea = sLZhuJiSteelArea & arrSteelData(iCurPos)
                    iCurDatalen = iCurDatalen + 1
                    iTemp = iTemp + 1
                    iCurPos = iCurPos + 1
                Loop

                ' The only character allowed to follow the first spacing is "/".
                If iCurPos < arrSteelData.GetLength(0) Then
                    If CStr(arrSteelData(iCurPos)) = "/" Then
                    Else
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                End If
                ' A dash with no digits after it ("C10-") is rejected.
                If iTemp = 0 Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Return False
                Else
                    SCinterval = iCurDatalen
                End If

                ' Optional second spacing after "/"; any character left after its digits is
                ' rejected.
                If iCurPos < arrSteelData.GetLength(0) Then
                    sChangeSteelData = sChangeSteelData & arrSteelData(iCurPos)
                    iCurPos = iCurPos + 1
                    iTemp = 0
                    Do While iCurPos <= arrSteelData.GetLength(0) - 1
                        If Not IsNumeric(arrSteelData(iCurPos)) Then
                            Exit Do
                        End If
                        sChangeSteelData = sChangeSteelData & arrSteelData(iCurPos)
                        sEncryption = sEncryption & arrSteelData(iCurPos)
                        iCurDatalen = iCurDatalen + 1
                        iTemp = iTemp + 1
                        iCurPos = iCurPos + 1
                    Loop
                    If iCurPos < arrSteelData.GetLength(0) Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    SCinterval = iCurDatalen

                    ' Both spacings must be present and the first must be smaller than the second:
                    ' "C10-100/200" passes, while "C10-200/100" and "C10-100/" are rejected.
                    If Not (sLZhuJiSteelArea Is Nothing) And Not (sEncryption Is Nothing) Then
                        If CInt(sLZhuJiSteelArea) >= CInt(sEncryption) Then
                            MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                            Return False
                        End If
                    Else
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                End If
            End If
            ' Without "/", the part ends after the first spacing and is returned normalised, so
            ' "c10-200" becomes "C10-200".
            sSteelData = sChangeSteelData
            Return True

        Catch ex As Exception
            ' Conversion or index errors, such as a spacing too large for CInt, return False
            ' without a message.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the diameter in CForebearClass.CSteelLib.ArrSteelRouW by exact Single equality with
    ''' each CRouW.sngDia. A match returns True; otherwise a message is shown and False is returned.
    ''' CSng runs before the Try, so a non-numeric diameter throws to the caller, where the Catch in
    ''' blnSteelDataFormat turns it into False.
    ''' </summary>
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        Dim sSteelDiaTemp As Single = CSng(sSteelDia)
        Dim iTemp As Integer
        Try
            For iTemp = 0 To CForebearClass.CSteelLib.ArrSteelRouW.Count
                If CType(CForebearClass.CSteelLib.ArrSteelRouW(iTemp), CRouW).sngDia = sSteelDiaTemp Then
                    Return True
                End If
            Next
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            Return False
        Catch ex As Exception
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates opening iHollow on span iSpan from the current opening text boxes, but only when the
    ''' span has no opening under that key. Numbers above 2 are ignored, and any number other than 1
    ''' reads the opening-2 boxes. Non-numeric box text becomes 0, and exceptions are swallowed.
    ''' </summary>
    Public Sub AddWallHollow(ByVal iSpan As Integer, ByVal iHollow As Integer)
        Dim clsWallHollow As New cls_Hollow
        Dim strTmp As String
        Try
            If CType(clsWallInfor.clsWallSpans(iSpan), cls_WallSpan).clsHollow.Contains(iHollow) Or iHollow > 2 Then
                Exit Sub
            Else
                clsWallHollow.iNo = iHollow
                ' IIf evaluates both texts and picks one by iHollow; for example, iHollow 2 with
                ' txtHollow2DisL holding "150" gives lngX 150.
                strTmp = IIf(iHollow = 1, Me.txtHollow1DisL.Text, Me.txtHollow2DisL.Text).Trim()
                clsWallHollow.lngX = IIf(IsNumeric(strTmp), strTmp, 0)
                strTmp = IIf(iHollow = 1, Me.txtHollow1DisD.Text, Me.txtHollow2DisD.Text).Trim()
                clsWallHollow.lngY = IIf(IsNumeric(strTmp), strTmp, 0)
                strTmp = IIf(iHollow = 1, Me.txtHollow1W.Text, Me.txtHollow2W.Text).Trim()
                clsWallHollow.lngWidth = IIf(IsNumeric(strTmp), strTmp, 0)
                strTmp = IIf(iHollow = 1, Me.txtHollow1H.Text, Me.txtHollow2H.Text).Trim()
                clsWallHollow.lngHeigth = IIf(IsNumeric(strTmp), strTmp, 0)
                ' The opening is keyed by its number, which is the key the Contains checks in the
                ' KeyDown handlers look up.
                CType(clsWallInfor.clsWallSpans(iSpan), cls_WallSpan).clsHollow.Add(iHollow, clsWallHollow)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the steel count from the menu with the same steps as the other count handlers, except
    ''' that it does not call SetSYSFloorH.
    ''' </summary>
    Private Sub ConMenCountType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConMenCountType.Click
        SetAllDytxtData()
        ' Wall-wide cover depth, concrete number and the two flags are pushed into CtlCompEdit
        ' before CountSteelData runs, and only after it are SetSectSteelData and SetSectLibInfor
        ' called for the current selection.
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentWall.iBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentWall.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentWall.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentWall.blnKCoat)
        CtlCompEdit.CountSteelData()
        SetSectSteelData()
        SetSectLibInfor(CurSelSpanID)
        byeChange = 1
    End Sub
    ''' <summary>
    ''' The button only delegates to butSelSectLib, so both share one selection path.
    ''' </summary>
    Private Sub butSelSect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelSect.Click
        butSelSectLib()
    End Sub
#End Region

#Region "选择配筋库"
    ''' <summary>
    ''' The library file is "&lt;dir&gt;\CompLib\&lt;name&gt;_8.CLIB". It is loaded into CtlCompEdit
    ''' before the spans are updated.
    ''' </summary>
    Private Sub butSelSectLib()
        Dim Frm_WallSelCompLib As New Frm_SelWallSectLib
        Dim strFilePath As String
        ' On OK the chosen library is loaded into CtlCompEdit first, then assigned to the selected
        ' span, or to every span when CurSelSpanID is zero or less.
        If Frm_WallSelCompLib.ShowDialog = Windows.Forms.DialogResult.OK Then
            strFilePath = Frm_WallSelCompLib.GetDirOrFile(sCurExeDir, Frm_SelWallSectLib.DirOrFile.iDir) & "\CompLib\" & Frm_WallSelCompLib.sSelSectLibName & "_8.CLIB"
            CtlCompEdit.ShowCompDebug(strFilePath)
            Dim keySpan
            If CurSelSpanID > 0 Then
                ' A span's arrDyData is cleared only when its library name actually changes;
                ' choosing the same library again keeps the data already entered.
                If Not CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).sSectLibName = Frm_WallSelCompLib.sSelSectLibName Then
                    CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).sSectLibName = Frm_WallSelCompLib.sSelSectLibName
                    CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).arrDyData.Clear()
                End If
            Else
                For Each keySpan In clsWallInfor.clsWallSpans.Keys
                    If Not CType(clsWallInfor.clsWallSpans(keySpan), cls_WallSpan).sSectLibName = Frm_WallSelCompLib.sSelSectLibName Then
                        CType(clsWallInfor.clsWallSpans(keySpan), cls_WallSpan).sSectLibName = Frm_WallSelCompLib.sSelSectLibName
                        CType(clsWallInfor.clsWallSpans(keySpan), cls_WallSpan).arrDyData.Clear()
                    End If
                Next
            End If
            ' byeChange is set on every OK, even when no span's library changed.
            byeChange = 1
        Else
            ' On cancel nothing is assigned; the section display is refreshed for the current
            ' selection.
            SetSectLibInfor(CurSelSpanID)
        End If
        ' The dialog is disposed on both paths, after its selected name has been read.
        Frm_WallSelCompLib.Dispose()
    End Sub
#End Region

#Region "计算钢筋量"
    ''' <summary>
    ''' Handles the count request raised by CtlCompEdit's clk_CountSteel event, with the same steps
    ''' as butCountData_Click.
    ''' </summary>
    Private Sub ctlCompEdit_clk_CountSteel(ByVal sender As Object) Handles CtlCompEdit.clk_CountSteel
        SetAllDytxtData()
        ' Floor height comes from the selected span's GetLevelSpanLen; with no span selected, the
        ' span under key 1 is used, so that key must exist.
        If CurSelSpanID > 0 Then
            CtlCompEdit.SetSYSFloorH(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).GetLevelSpanLen)
        Else
            CtlCompEdit.SetSYSFloorH(CType(clsWallInfor.clsWallSpans(1), cls_WallSpan).GetLevelSpanLen)
        End If
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentWall.iBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentWall.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentWall.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentWall.blnKCoat)
        CtlCompEdit.CountSteelData()
        SetSectSteelData()
        SetSectLibInfor(CurSelSpanID)
        byeChange = 1
    End Sub

    ''' <summary>
    ''' Same sequence as the event handler above, started from the count button.
    ''' </summary>
    Private Sub butCountData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCountData.Click
        SetAllDytxtData()
        If CurSelSpanID > 0 Then
            CtlCompEdit.SetSYSFloorH(CType(clsWallInfor.clsWallSpans(CurSelSpanID), cls_WallSpan).GetLevelSpanLen)
        Else
            CtlCompEdit.SetSYSFloorH(CType(clsWallInfor.clsWallSpans(1), cls_WallSpan).GetLevelSpanLen)
        End If
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentWall.iBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentWall.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentWall.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentWall.blnKCoat)
        CtlCompEdit.CountSteelData()
        SetSectSteelData()
        SetSectLibInfor(CurSelSpanID)
        byeChange = 1
    End Sub
#End Region
End Class
