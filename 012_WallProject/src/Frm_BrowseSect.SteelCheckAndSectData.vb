' Partial form code that checks and normalises rebar notation strings, renumbers a span's
' clsLengwaysSteelD collection after a deletion, and copies results computed by the embedded
' CtlCompEdit control into the wall span selected in the grid cfgSectLib. The selected span is
' found each time as Val of the current grid row's UserData, used as an index into
' clsWallInfor.clsWallSpans; a value of 0 or less means no span, and span writes are skipped. A
' recalculation first pushes wall settings into CtlCompEdit, then runs CountSteelData, then
' SetSectSteelData copies each computed parameter into the span, and finally cfgSectLibClick
' refreshes the grid and beChange is set to 1. Validation goes from blnCheckSteelData to
' blnSteelDataFormat to blnCheckSteelDia, and each level shows its own message box before
' returning False.
Imports VB = Microsoft.VisualBasic

Imports SteelProject

Imports C1.Win.C1FlexGrid

Imports System.Windows.Forms
Imports CompEditControl

Imports ClassGraphics.clsScreenLib
Imports ClassGraphics.clsBorderLib
Imports ClassGraphics.clsMatchLib

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region "全局变量定义"
#End Region

    ''' <summary>
    ''' Deletes entry iNo from the span's clsLengwaysSteelD and closes the gap by shifting later
    ''' entries down one. It relies on each entry's key being equal to its iNo, because it shifts by
    ''' the object's iNo but deletes by key. Example with keys 1..4 and iNo = 2: objects 3 and 4
    ''' become iNo 2 and 3, keys 2, 3 and 4 are removed, and the two objects are re-added under keys
    ''' 2 and 3.
    ''' </summary>
    Private Sub DelLengthwaysDSteel(ByVal iSpanNo As Integer, ByVal iNo As Integer)

        Dim aryTempCopy As ArrayList
        Dim clsSteelExp As cls_SteelType
        Dim objKey As Object

        Dim aryDelKey As ArrayList

        Dim iKey As Integer

        '梁纵筋改变.
        '删除所有该区域内的纵筋.
        '复制纵筋原数据
        aryTempCopy = New ArrayList
        ' Only the objects are changed inside this loop, never the collection being enumerated.
        ' Removal is left to a separate pass over a key list.
        For Each objKey In CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Keys
            clsSteelExp = CType(CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Item(objKey), cls_SteelType)
            If clsSteelExp.iNo > iNo Then
                clsSteelExp.iNo -= 1
                aryTempCopy.Add(clsSteelExp)
            End If
        Next

        aryDelKey = New ArrayList
        ' Key iNo itself is deleted here along with every later key. The later entries come back
        ' through aryTempCopy under their new numbers.
        For Each objKey In CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Keys
            If CInt(objKey) >= iNo Then aryDelKey.Add(objKey)
        Next
        '需要删除其中iNo之后的数据.
        For Each iKey In aryDelKey
            If (CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Contains(iKey)) Then
                CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Remove(iKey)
            End If
        Next

        '重新的纵筋数据复制到新的纵筋集合.
        For Each clsSteelExp In aryTempCopy
            ' The Contains guard skips an object whose new number is already a key, so a duplicate
            ' never raises on Add.
            If (CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Contains(clsSteelExp.iNo)) = False Then
                CType(clsWallInfor.clsWallSpans.Item(iSpanNo), cls_WallSpan).clsLengwaysSteelD.Add(clsSteelExp.iNo, clsSteelExp)
            End If
        Next
        aryTempCopy = Nothing
        aryDelKey = Nothing
    End Sub
    '设置是否选择
    Private Sub cfgSectLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cfgSectLib.Click
        cfgSectLibClick()
    End Sub
    '检测钢筋输入的数据是否有效

    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean

        Dim aryList As New ArrayList

        Dim sTemp As String = ""
        Dim sNewSteelData As String = ""
        Dim iNoData As Integer = 0

        ' If GetSteelTypeNum returns False the loop is skipped, sSteelData becomes empty and the
        ' function still returns True.
        If clsWallInfor.GetSteelTypeNum(sSteelData, aryList) Then
            '依次检查每个数据是否有效.
            For Each sTemp In aryList
                If sTemp.Length <= 0 Then
                    MsgBox("输入钢筋数据格式错误", MsgBoxStyle.Critical, "错误")
                    Exit Function
                End If
                ' The leading count is stripped only when the part contains "-" and starts with a
                ' digit. A part such as "4A8" with no "-" goes to blnSteelDataFormat whole and is
                ' handled by its digit-first branch.
                iNoData = InStr(sTemp, "-", CompareMethod.Text)
                Dim sFistChar As String
                Dim iDataSteelNum As Integer = 0
                sFistChar = Mid(sTemp, 1, 1)
                If iNoData >= 1 And IsNumeric(sFistChar) = True Then
                    '主体筋数目不为空.
                    iDataSteelNum = Val(sTemp)
                    ' Example: "4A8-100/200" gives Val = 4, CStr(4).Length + 1 = 2, and sTemp
                    ' becomes "A8-100/200".
                    sTemp = Mid(sTemp, (CStr(iDataSteelNum).Length + 1), sTemp.Length)
                End If
                ' blnSteelDataFormat works on sTemp by reference, so the string re-prefixed with
                ' the count and appended below is the normalised form. Upper case and grade
                ' aliases have already been replaced at this point.
                If blnSteelDataFormat(sTemp) = True Then
                    If iDataSteelNum <> 0 Then
                        sTemp = CStr(iDataSteelNum) & sTemp
                    End If
                    If sNewSteelData.Length = 0 Then
                        sNewSteelData = sTemp
                    Else
                        sNewSteelData = sNewSteelData & "+" & sTemp
                    End If
                Else
                    Return False
                End If
            Next
        End If
        ' Reached only when every part passed, or when GetSteelTypeNum failed.
        sSteelData = sNewSteelData

        blnCheckSteelData = True
    End Function
    ''' <summary>
    ''' Parses one rebar spec character by character and, on success, writes the normalised text
    ''' back through sSteelData. Two forms are accepted. One is digits, then a grade, then a
    ''' diameter. The other is a grade, then a diameter, then "-", then a spacing, with an optional
    ''' "/" and a second spacing. Every rejection shows a message box except an exception, which the
    ''' Catch turns into a silent False.
    ''' </summary>
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        '钢筋数据格式:<钢筋等级><直径>-加密间距/非加密间距 例:A8-100/200

        Const iSteelLevelMaxLen As Integer = 4

        Dim iCount As Integer
        Dim sTempData As String
        Dim iPtrNext As Integer
        Dim sStepOne As String
        Dim sStepTwo As String
        Dim sStepTwoIn As String
        Dim sStepThree As String
        Dim i As Integer
        Dim ii As Integer

        Dim arySteelLevel(7) As Char


        Dim iTemp As Long
        Dim iTemp2 As Long

        Try
            ' Trimming and upper-casing come first, so "a8-100/200" is accepted and returned as
            ' "A8-100/200".
            sSteelData = sSteelData.Trim
            sSteelData = sSteelData.ToUpper

            ' Indices 0 to 3 are the grade letters. Indices 4 to 7 are aliases that the code maps
            ' back by subtracting 4, so "." becomes A, "+" becomes B, "-" becomes C and "*"
            ' becomes D.
            arySteelLevel(0) = "A"
            arySteelLevel(1) = "B"
            arySteelLevel(2) = "C"
            arySteelLevel(3) = "D"
            arySteelLevel(4) = "."
            arySteelLevel(5) = "+"
            arySteelLevel(6) = "-"
            arySteelLevel(7) = "*"
            '
            iCount = 0
            iPtrNext = 0

            ' An empty or all-blank spec counts as valid and is left empty.
            If sSteelData.Length <= 0 Then
                blnSteelDataFormat = True
                Exit Function
            End If
            Dim aryChar As Char()
            ' Example of the digit-first branch: "4.8" reads the count "4", maps "." to "A", then
            ' takes "8" as the diameter, giving "4A8". Any other first character must be a grade
            ' letter or an alias, which starts the spaced form in the Else branch.
            aryChar = sSteelData.ToCharArray
            '检测钢筋等级是否有效
            If IsNumeric(aryChar(iPtrNext)) = True Then
                '最少有一个钢筋等级
                sStepOne = aryChar(iPtrNext)
                iCount = iCount + 1
                iPtrNext += 1
                Do
                    ' Reaching the end while still reading count digits means no grade followed,
                    ' as in "12".
                    If iPtrNext >= aryChar.GetLength(0) Then
                        '钢筋格式错误
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")

                        blnSteelDataFormat = False
                        Exit Function
                    End If
                    If (IsNumeric(aryChar(iPtrNext))) = False Then
                        '检查钢筋等级是否有效
                        '跳出
                        i = 0
                        For i = 0 To (arySteelLevel.GetLength(0) - 1)
                            If aryChar(iPtrNext) = arySteelLevel(i) Then
                                Exit For
                            End If
                        Next
                        ' The For loop ran to completion, so i equals the array length only when
                        ' the character matched none of the eight grade characters.
                        If i = arySteelLevel.GetLength(0) Then
                            '钢筋等级无效
                            MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")

                            blnSteelDataFormat = False
                            Exit Function
                        End If
                        '钢筋等级之间只能有一个  "."
                        If i >= 4 Then
                            ' The same alias mapping as the other branch, written with a literal 4
                            ' instead of iSteelLevelMaxLen.
                            i = i - 4
                        End If
                        sStepOne = sStepOne & arySteelLevel(i)
                        iCount = iCount + 1
                        iPtrNext += 1
                        Exit Do
                    End If
                    sStepOne = sStepOne & CStr(aryChar(iPtrNext))
                    iCount = iCount + 1

                    iPtrNext += 1
                Loop
                i = 0
                ' Everything after the grade must be digits or "." and counts as the diameter. No
                ' spacing is allowed in this form, so "4A8-100" is rejected here.
                For i = iPtrNext To (aryChar.GetLength(0) - 1)
                    If (IsNumeric(aryChar(i))) = False And aryChar(i) <> "." Then
                        '格式错误
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        blnSteelDataFormat = False
                        Exit Function
                    End If
                    sStepOne = sStepOne & CStr(aryChar(i))
                    iCount = iCount + 1
                    sStepTwo = sStepTwo & aryChar(i)
                Next
                If blnCheckSteelDia(sStepTwo) = False Then
                    blnSteelDataFormat = False
                    Exit Function
                End If
                ' sStepOne holds the rebuilt text with aliases replaced, and it is returned
                ' through the ByRef argument.
                sSteelData = sStepOne
                blnSteelDataFormat = True
                Exit Function
            Else
                ' Spaced form. The first character must be a grade or an alias, and it is
                ' normalised exactly as in the digit-first branch.
                i = 0
                For i = 0 To (arySteelLevel.GetLength(0) - 1)
                    If aryChar(iPtrNext) = arySteelLevel(i) Then
                        Exit For
                    End If
                Next
                If i = arySteelLevel.GetLength(0) Then
                    '钢筋等级无效
                    MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                    blnSteelDataFormat = False
                    Exit Function
                End If
                If i >= iSteelLevelMaxLen Then
                    '钢筋等级之间只能有一个  "."
                    i = i - iSteelLevelMaxLen
                End If
                sStepOne = sStepOne & arySteelLevel(i)
                iCount = iCount + 1
                iPtrNext += 1
                i = 0
                ' The diameter runs until the first character that is neither a digit nor ".". ii
                ' counts how many characters it has.
                For i = iPtrNext To (aryChar.GetLength(0) - 1)
                    If (IsNumeric(aryChar(i))) = False And aryChar(i) <> "." Then
                        Exit For '钢筋直径
                    End If
                    sStepOne = sStepOne & CStr(aryChar(i))
                    sStepTwo = sStepTwo & CStr(aryChar(i))
                    iCount = iCount + 1
                    ii += 1
                Next
                iTemp = i
                iTemp2 = iCount
                ' Rejects both "A8", where nothing follows the diameter, and "A-100", where the
                ' diameter is empty.
                If (i >= aryChar.GetLength(0)) Or (ii = 0) Then
                    '格式错误
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    blnSteelDataFormat = False
                    Exit Function
                End If
                '检查是否有非法的钢筋直径
                If blnCheckSteelDia(sStepTwo) = False Then
                    blnSteelDataFormat = False
                    Exit Function
                End If
                ' The character that stopped the diameter loop must be the "-" that starts the
                ' spacing.
                If aryChar(i) <> "-" Then
                    '非法
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    blnSteelDataFormat = False
                    Exit Function
                End If
                sStepOne = sStepOne & CStr(aryChar(i))
                iCount = iCount + 1
                i += 1

                ii = 0
                ' Reads the first spacing, the dense one according to the format comment above, as
                ' digits only. ii is reset to count them.
                For i = i To aryChar.GetLength(0) - 1
                    If (IsNumeric(aryChar(i))) = False Then
                        Exit For
                    End If
                    sStepOne = sStepOne & CStr(aryChar(i))
                    sStepTwoIn = sStepTwoIn & CStr(aryChar(i))
                    iCount = iCount + 1

                    ii += 1

                Next
                ' A stop before the end of the string must be caused by "/". Anything else, such
                ' as "A8-100X", is rejected.
                If i < aryChar.GetLength(0) Then
                    '不是最后一个字母
                    '就必须是  /
                    If CStr(aryChar(i)) <> "/" Then
                        '格式错误
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        blnSteelDataFormat = False
                        Exit Function
                    End If
                End If
                ' "A8-/200" stops here because no digit follows "-".
                If ii = 0 Then
                    '格式错误
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    blnSteelDataFormat = False
                    Exit Function
                End If
                iTemp2 = iCount

                ' Second spacing after "/". It must use up the rest of the string, so
                ' "A8-100/200X" fails at the next check.
                If i < aryChar.GetLength(0) Then
                    '还有
                    sStepOne = sStepOne & CStr(aryChar(i))
                    i += 1
                    ii = 0
                    For i = i To aryChar.GetLength(0) - 1
                        If (IsNumeric(aryChar(i))) = False Then
                            '非法
                            '钢筋数据错误
                            Exit For
                        End If
                        sStepOne = sStepOne & CStr(aryChar(i))
                        sStepThree = sStepThree & CStr(aryChar(i))
                        iCount = iCount + 1
                        ii = ii + 1
                    Next
                    If i < aryChar.GetLength(0) Then
                        '所有的字符于应该全部检测完毕。
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        blnSteelDataFormat = False
                        Exit Function
                    End If
                    iTemp2 = iCount
                    If (sStepTwoIn Is Nothing = False) And (sStepThree Is Nothing = False) Then
                        ' Example: "A8-100/200" passes because 100 < 200, while "A8-200/100" and
                        ' "A8-100/100" are rejected. A trailing "/" leaves sStepThree as Nothing
                        ' and falls to the Else message.
                        If CInt(sStepTwoIn) >= CInt(sStepThree) Then
                            MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.Critical, "错误")
                            blnSteelDataFormat = False
                            Exit Function
                        End If
                    Else
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        blnSteelDataFormat = False
                        Exit Function
                    End If
                End If
                sSteelData = sStepOne
                blnSteelDataFormat = True
                Exit Function
            End If
        Catch ex As Exception
            ' Unexpected failures end here without a message. Examples are CSng throwing in
            ' blnCheckSteelDia on a diameter such as "8.8.8", or CInt overflowing on a very long
            ' spacing.
            blnSteelDataFormat = False
        End Try
    End Function
    '检测钢筋直径是否有效
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        ' Accepts a diameter only if it equals the sngDia of some CRouW entry in
        ' CForebearClass.CSteelLib.ArrSteelRouW. Both the no-match path and any exception during
        ' the lookup show the same message and return False.
        Dim i As Integer
        ' The conversion runs before the Try, so a non-numeric diameter throws to the caller.
        ' blnSteelDataFormat catches it and returns False.
        Dim sngDia As Single = CSng(sSteelDia)
        Try
            '循环检测是否有这一直径的钢筋
            For i = 0 To CForebearClass.CSteelLib.ArrSteelRouW.Count
                ' The comparison is an exact Single equality, so "8" and "8.0" both match a
                ' library diameter of 8.
                If CType(CForebearClass.CSteelLib.ArrSteelRouW.Item(i), CRouW).sngDia = sngDia Then
                    blnCheckSteelDia = True
                    Exit Function
                End If
            Next i
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            blnCheckSteelDia = False
        Catch ex As Exception
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            blnCheckSteelDia = False
        End Try
    End Function

    ''' <summary>
    ''' Setting DialogResult closes the form when it is shown modally and reports Cancel to the
    ''' caller.
    ''' </summary>
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub butSelHookLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelHookLib.Click
        butSelSectLib()
    End Sub
    ''' <summary>
    ''' Lets the user choose a section library for the selected span and loads that library into
    ''' CtlCompEdit. The span index is read before the dialog opens, so the write-back goes to the
    ''' row that was selected when the button was pressed.
    ''' </summary>
    Private Sub butSelSectLib()
        Dim iRow As Integer
        Dim frm_Sel As New Frm_SelWallSectLib
        iRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If frm_Sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sLibPath As String
            ' With library name "W1" the file is "<dir>\CompLib\W1_8.CLIB".
            sLibPath = frm_Sel.GetDirOrFile(sCurExeDir, Frm_SelWallSectLib.DirOrFile.iDir) & "\CompLib\" & frm_Sel.sSelSectLibName & "_8" & ".CLIB"
            ' The library file is loaded into the editor even when no span row is selected.
            CtlCompEdit.ShowCompDebug(sLibPath)
            If iRow > 0 Then
                ' Only a real change of library name resets the span. arrDyData is cleared in that
                ' case, so data kept for the old library is not carried over to the new one.
                If CType(clsWallInfor.clsWallSpans(iRow), cls_WallSpan).sSectLibName <> frm_Sel.sSelSectLibName Then
                    CType(clsWallInfor.clsWallSpans(iRow), cls_WallSpan).sSectLibName = frm_Sel.sSelSectLibName
                    CType(clsWallInfor.clsWallSpans(iRow), cls_WallSpan).arrDyData.Clear()
                End If

            End If
            ' beChange is set on every OK result, including when the same library was chosen
            ' again.
            beChange = 1
        Else
            ' When the dialog is cancelled the grid selection handler is run again to restore the
            ' editor's view of the current row.
            cfgSectLibClick()
        End If
        frm_Sel.Dispose()

    End Sub
#Region "重新计算"
    ''' <summary>
    ''' Recalculation requested from inside CtlCompEdit. It does the same steps as
    ''' butCountHook_Click, and the order matters. The span and parent-wall settings must reach the
    ''' editor before CountSteelData runs. SetSectSteelData must follow so that it copies the
    ''' freshly computed clsParaValue.
    ''' </summary>
    Private Sub CtlCompEdit_clk_CountSteel(ByVal sender As Object) Handles CtlCompEdit.clk_CountSteel
        Dim iRow As Integer
        iRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iRow > 0 Then
            ' Floor height is pushed only for a real span. With no row selected the editor keeps
            ' its previous floor height, while the remaining settings come from cls_ParentWall and
            ' are always pushed.
            CtlCompEdit.SetSYSFloorH(CType(clsWallInfor.clsWallSpans(iRow), cls_WallSpan).GetLevelSpanLen)
        End If
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentWall.iBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentWall.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentWall.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentWall.blnKCoat)
        CtlCompEdit.CountSteelData()

        ' If the user declines the overwrite prompt, the editor has already recalculated but the
        ' span keeps its old data. beChange is still set to 1.
        SetSectSteelData()
        cfgSectLibClick()
        beChange = 1
    End Sub


    ''' <summary>
    ''' Button version of the recalculation. Its steps and order are the same as in
    ''' CtlCompEdit_clk_CountSteel.
    ''' </summary>
    Private Sub butCountHook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCountHook.Click
        Dim iRow As Integer
        iRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iRow > 0 Then
            CtlCompEdit.SetSYSFloorH(CType(clsWallInfor.clsWallSpans(iRow), cls_WallSpan).GetLevelSpanLen)
        End If
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentWall.iBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentWall.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentWall.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentWall.blnKCoat)
        CtlCompEdit.CountSteelData()
        SetSectSteelData()
        cfgSectLibClick()
        beChange = 1
    End Sub
#End Region
    ''' <summary>
    ''' Copies every computed parameter from CtlCompEdit.clsParaValue into the selected span. If any
    ''' of the span's six steel collections already holds an entry, the user is asked first, and
    ''' answering No leaves the span untouched. Each setter reads the grid row again, so
    ''' cfgSectLib.Row must not change while this runs.
    ''' </summary>
    Private Sub SetSectSteelData()
        Dim iCurRow As Integer
        Dim blnSureChange As Boolean
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        blnSureChange = False
        If iCurRow > 0 Then
            If (CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsLevelSteel.Count >= 1 Or _
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsLevelSteelL.Count >= 1 Or _
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsLevelSteelR.Count >= 1 Or _
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsLengwaysSteel.Count >= 1 Or _
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsLengwaysSteelD.Count >= 1 Or _
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsLengwaysSteelT.Count >= 1) Then
                If MsgBox("你确定从新计算，并且覆盖当前数据？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If
        '重新计算主筋
        SetHollowData()
        ' CountSteelType runs last so that it sees the span after every string, size and bound
        ' below has been written.
        SetShuZhiJinData()
        SetShuiPingJinData()
        SetWallDeepData()
        SetLengthwaySteelBound()
        SetHideColumWidthData()
        SetHideBeamHeigthData()
        SetLaSteelData()
        SetHideBeamYData()
        SetShuiPingFanWeiData()
        SetShuZhiFanWeiData()
        CountSteelType()

        cfgSectLibClick()
    End Sub
    '墙支座计算钢筋种类
    Private Sub CountSteelType()
        ' Passes the editor's arrSteelExpData to the span's CountWallSpanSteelType. It does
        ' nothing when no span row is selected.
        Dim iCurRow As Integer
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).CountWallSpanSteelType(CtlCompEdit.arrSteelExpData)
        End If
    End Sub
    ''' <summary>
    ''' Only the hollow under key 1 is maintained. It is created on first use, and its height,
    ''' width, X and Y are then overwritten from the editor.
    ''' </summary>
    Private Sub SetHollowData()
        Dim iCurRow As Integer
        Dim objValue As Object
        Dim clsHollowExp As cls_Hollow
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue

        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iCurRow > 0 Then
            If CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsHollow.Contains(1) = False Then
                clsHollowExp = New cls_Hollow
                CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsHollow.Add(1, clsHollowExp)
            End If
            '设置洞口的数据.
            CType(CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngHeigth = clsParaValue.lngHollowHeight
            CType(CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngWidth = clsParaValue.lngHollowWidth
            CType(CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngX = clsParaValue.lngHollowX
            CType(CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).clsHollow.Item(1), cls_Hollow).lngY = clsParaValue.lngHollowY
        End If
        clsParaValue = Nothing
    End Sub
    ''' <summary>
    ''' Copies sLaJin to sLaSteel, lngLaJinShuiP to iLevelDis and lngLaJinShuiZ to iLengthwayDis.
    ''' The two Long values are narrowed into the span's fields.
    ''' </summary>
    Private Sub SetLaSteelData()
        Dim iCurRow As Integer
        Dim sSectLib As String
        Dim objValue As Object
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).sLaSteel = clsParaValue.sLaJin
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).iLevelDis = clsParaValue.lngLaJinShuiP
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).iLengthwayDis = clsParaValue.lngLaJinShuiZ
        End If
        clsParaValue = Nothing
    End Sub
    ''' <summary>
    ''' Copies lngHideColum into iHideColumW without any check, so a zero from the editor overwrites
    ''' the stored width.
    ''' </summary>
    Private Sub SetHideColumWidthData()
        Dim iCurRow As Integer
        Dim sSectLib As String
        Dim objValue As Object
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).iHideColumW = clsParaValue.lngHideColum
        End If
        clsParaValue = Nothing
    End Sub

    ''' <summary>
    ''' Copies lngHideBeam into iHideBeamH without any check, so a zero from the editor overwrites
    ''' the stored height.
    ''' </summary>
    Private Sub SetHideBeamHeigthData()
        Dim iCurRow As Integer
        Dim sSectLib As String
        Dim objValue As Object
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).iHideBeamH = clsParaValue.lngHideBeam
        End If
        clsParaValue = Nothing
    End Sub
    Private Sub SetLengthwaySteelBound()
        Dim iCurRow As Integer
        Dim sSectLib As String
        Dim objValue As Object
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        ' A zero lngTongLen is treated as "not yet calculated", and the span's existing lSpanW is
        ' kept. Contrast the setters that copy a zero through.
        If clsParaValue.lngTongLen = 0 Then
            '用户未计算
            Exit Sub
        End If

        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).lSpanW = clsParaValue.lngTongLen
        End If
        clsParaValue = Nothing
    End Sub
    Private Sub SetWallDeepData()
        Dim iCurRow As Integer
        Dim sSectLib As String
        Dim objValue As Object
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        ' Same rule as SetLengthwaySteelBound: a zero lngWallDeep leaves lSpanH unchanged.
        If clsParaValue.lngWallDeep = 0 Then
            '用户未计算
            Exit Sub
        End If

        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).lSpanH = clsParaValue.lngWallDeep
        End If
        clsParaValue = Nothing
    End Sub
    ''' <summary>
    ''' Copies sShuiPingJin into sLevelSteel as it stands. No format check is done here, and an
    ''' empty string is copied too.
    ''' </summary>
    Private Sub SetShuiPingJinData()
        Dim iCurRow As Integer
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).sLevelSteel = clsParaValue.sShuiPingJin
        End If
        clsParaValue = Nothing
    End Sub
    ''' <summary>
    ''' Copies sShuZhiJin into sLengthwaysSteel as it stands, with the same lack of checks as the
    ''' other steel string.
    ''' </summary>
    Private Sub SetShuZhiJinData()
        Dim iCurRow As Integer
        Dim sSectLib As String
        Dim objValue As Object
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)

        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).sLengthwaysSteel = clsParaValue.sShuZhiJin

        End If
        clsParaValue = Nothing
    End Sub

    Private Sub SetHideBeamYData()
        Dim iCurRow As Integer
        Dim objValue As Object
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).lHideBeamY = clsParaValue.lngHideBeamY
        End If
        clsParaValue = Nothing
    End Sub

    Private Sub SetShuiPingFanWeiData()
        Dim iCurRow As Integer
        Dim objValue As Object
        Dim sTempValue As String
        Dim lngTmpValue As Long
        sTempValue = ""
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue

        '获取各个长度的数据,然后隔开.

        For Each lngTmpValue In clsParaValue.arrShuiPingBound
            ' The bounds are joined with ";" and no trailing separator, so {300, 1200, 300}
            ' becomes "300;1200;300". An empty list gives an empty string, which is still written
            ' to the span.
            If sTempValue.Length <= 0 Then
                sTempValue = lngTmpValue.ToString
            Else
                sTempValue = sTempValue & ";" & lngTmpValue.ToString
            End If
        Next

        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).sShuiPingFanWei = sTempValue
        End If
        clsParaValue = Nothing
    End Sub
    Private Sub SetShuZhiFanWeiData()
        Dim iCurRow As Integer
        Dim objValue As Object
        Dim sTempValue As String
        Dim lngTmpValue As Long
        sTempValue = ""
        iCurRow = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim clsParaValue As clsWallParaData = CtlCompEdit.clsParaValue

        '获取各个长度的数据,然后隔开.

        For Each lngTmpValue In clsParaValue.arrShuZhiBound
            If sTempValue.Length <= 0 Then
                sTempValue = lngTmpValue.ToString
            Else
                sTempValue = sTempValue & ";" & lngTmpValue.ToString
            End If
        Next

        ' Same joining rule as SetShuiPingFanWeiData, applied to arrShuZhiBound, and the result is
        ' stored in sShuZhiFanWei.
        If iCurRow > 0 Then
            CType(clsWallInfor.clsWallSpans(iCurRow), cls_WallSpan).sShuZhiFanWei = sTempValue
        End If
        clsParaValue = Nothing
    End Sub

End Class
