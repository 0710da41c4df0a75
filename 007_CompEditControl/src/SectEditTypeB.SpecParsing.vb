' Validates and takes apart the rebar notation typed into the section editor, then keeps the
' hook/stirrup list and its scrollbar in step with the user. blnSteelDataFormat accepts two
' shapes: a count-led bar such as "4B25", or a grade-led stirrup such as "A10-100/200". A valid
' string comes back through its ByRef argument with grade aliases turned into letters, and the
' diameter is checked against the shared CSteelLib.ArrSteelRouW table. The GetHook* helpers then
' cut one normalized piece by its "-", "/", "," or "+" separators, and GetSteelTypeNum first
' splits a multi-group string on "+". SetHookSteel merges parsed entries into the class-level
' clsHook list, and the mouse handlers scroll HookVBar.
Option Strict Off
Option Explicit On

Imports CompEditControl.CEditControll
Imports System.Windows
Imports System.Math
Imports SteelProject.CForebearClass
Imports SteelProject.TypeClass
Partial Public Class SectEditTypeB
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns True only for a well-formed single bar group and then replaces sSteelData with the
    ''' normalized text. The argument is already trimmed and uppercased by the first statement, so a
    ''' caller sees that change even when False is returned. Every rejection except an exception
    ''' shows a message box first.
    ''' </summary>
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        ' Lookup table: entries 0-3 are the grade letters, and entries 4-7 are aliases that the
        ' code later folds onto the letter four places earlier.
        Dim bEdit(7) As Char

        Try
            '全部换成大写
            sSteelData = sSteelData.Trim.ToUpper
            ' A表示 I、Ⅰ级钢筋；B表示 II级钢筋 ；C表示 Ⅲ级钢筋；D表示 Ⅳ级钢筋
            bEdit(0) = "A"
            bEdit(1) = "B"
            bEdit(2) = "C"
            bEdit(3) = "D"
            bEdit(4) = "."
            bEdit(5) = "+"
            bEdit(6) = "-"
            bEdit(7) = "*"

            'B25+7-10*13.56/15.87+B18+B10*8/13
            Dim iChar As Integer = 0
            Dim iCode As Integer
            Dim iMark2 As Integer
            Dim iMark3 As Integer
            Dim sDia As String
            Dim sDistance1, sDistance2 As String
            Dim sResult As String
            Dim knum As Integer

            iMark2 = 0
            ' An empty or all-blank entry is rejected here, before the first character is indexed.
            If sSteelData.Length <= 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                Return (False)
            End If

            Dim cEdit() As Char = sSteelData.ToCharArray()
            ' A leading digit selects the count form (count, grade, diameter). Anything else must
            ' be a grade character that opens the stirrup form.
            If IsNumeric(cEdit(iChar)) Then
                sResult = CStr(cEdit(iChar))
                iMark2 = iMark2 + 1
                iChar = iChar + 1
                Do
                    ' Running out of characters while still reading the count means no grade was
                    ' given, so the string is rejected without a message.
                    If iChar >= cEdit.GetLength(0) Then Return (False)
                    If Not IsNumeric(cEdit(iChar)) Then
                        'null表示单级钢筋的非加密区钢筋数据，non表示钢筋底层钢筋数据
                        iCode = 0

                        While iCode < 8
                            If cEdit(iChar) = bEdit(iCode) Then
                                Exit While
                            End If
                            '检查输入字符是否与A,B,C,D等类型钢筋一致
                            iCode = iCode + 1
                        End While
                        If iCode = 8 Then
                            'iCode= 8证明没有与A,B,C,D等类型钢筋一致的钢筋类型，提示重新输入
                            MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                            Return (False)
                        End If
                        'iCode== 4,5,6,7时，等同于A,B,C,D,iCode汇集为A,B,C,D类型的钢筋
                        If iCode >= 4 Then iCode = iCode - 4
                        ' Worked example: in "4+25" the "+" matches index 5, which folds to 1, so
                        ' "B" is appended and the result becomes "4B25".
                        sResult = sResult & CStr(bEdit(iCode))
                        iMark2 = iMark2 + 1
                        iChar = iChar + 1
                        Exit Do

                    End If
                    sResult = sResult & CStr(cEdit(iChar))
                    iMark2 = iMark2 + 1
                    iChar = iChar + 1
                Loop

                iCode = 0
                ' Everything after the grade is taken as the diameter. Only digits and "." are
                ' allowed, so the count form cannot carry spacings.
                For iChar = iChar To cEdit.GetLength(0) - 1
                    If Not (IsNumeric(cEdit(iChar)) Or CStr(cEdit(iChar)) = ".") Then

                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return (False)
                    End If
                    sResult = sResult & CStr(cEdit(iChar))
                    iMark2 = iMark2 + 1
                    sDia = sDia & CStr(cEdit(iChar))
                Next iChar

                ' sDia may still be empty here, as with "4B", and the table lookup decides whether
                ' that passes.
                If Not blnCheckSteelDia(sDia) Then Return (False)

                sSteelData = sResult

                Return (True)
            Else
                ' Stirrup form: the first character must itself be a grade letter or an alias, and
                ' there is no count prefix.
                iCode = 0
                While iCode < 8
                    If cEdit(iChar) = bEdit(iCode) Then Exit While
                    iCode = iCode + 1
                End While
                If iCode = 8 Then
                    'iCode= 8证明没有与A,B,C,D等类型钢筋一致的钢筋类型，提示重新输入
                    MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                    Return (False)
                End If
                'iCode== 4,5,6,7时，等同于A,B,C,D,iCode汇集为A,B,C,D类型的钢筋
                If iCode >= 4 Then iCode = iCode - 4
                sResult = sResult & CStr(bEdit(iCode))
                iMark2 = iMark2 + 1
                iChar = iChar + 1

                iCode = 0
                For iChar = iChar To cEdit.GetLength(0) - 1
                    If Not (IsNumeric(cEdit(iChar)) Or CStr(cEdit(iChar)) = ".") Then

                        Exit For
                    End If
                    sResult = sResult & CStr(cEdit(iChar))
                    sDia = sDia & CStr(cEdit(iChar))
                    iMark2 = iMark2 + 1
                    iCode = iCode + 1
                Next iChar
                'iMark2用于记录输入的总字符数，iCode用于记录直径输入的字符数
                iMark3 = iChar
                knum = iMark2

                ' The diameter must have at least one character, and something must follow it. A
                ' bare "A10" fails here even though the count form would accept a diameter alone.
                If iChar >= cEdit.GetLength(0) Or iCode = 0 Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If

                If Not blnCheckSteelDia(sDia) Then Return (False)

                ' The diameter must be followed by "-", which introduces the first spacing.
                If CStr(cEdit(iChar)) <> "-" Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If

                sResult = sResult & CStr(cEdit(iChar))
                iMark2 = iMark2 + 1
                iChar = iChar + 1

                iCode = 0
                ' The first spacing accepts digits only, so "." ends it.
                For iChar = iChar To cEdit.GetLength(0) - 1
                    If Not (IsNumeric(cEdit(iChar))) Then
                        Exit For
                    End If
                    sResult = sResult & CStr(cEdit(iChar))

                    sDistance1 = sDistance1 & CStr(cEdit(iChar))
                    iMark2 = iMark2 + 1
                    iCode = iCode + 1
                Next iChar

                ' After the first spacing, the only character that may follow is "/".
                If iChar < cEdit.GetLength(0) Then
                    If CStr(cEdit(iChar)) <> "/" Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If

                End If


                ' A "-" with no digits after it, as in "A10-/200", is rejected here.
                If iCode = 0 Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")

                    Return False
                End If

                knum = iMark2

                ' The optional "/" part: a second spacing of digits only, which must run to the
                ' end of the string.
                If iChar < cEdit.GetLength(0) Then
                    sResult = sResult & CStr(cEdit(iChar))
                    iChar = iChar + 1
                    iCode = 0
                    For iChar = iChar To cEdit.GetLength(0) - 1
                        If Not IsNumeric(cEdit(iChar)) Then
                            Exit For
                        End If
                        sResult = sResult & CStr(cEdit(iChar))
                        sDistance2 = sDistance2 & CStr(cEdit(iChar))
                        iMark2 = iMark2 + 1
                        iCode = iCode + 1
                    Next iChar

                    If iChar < cEdit.GetLength(0) Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return (False)
                    End If

                    knum = iMark2

                    ' Both spacings must exist, and the first must be smaller. "A10-100/200"
                    ' passes, but "A10-200/100" and "A10-100/" are rejected.
                    If sDistance1 IsNot Nothing And sDistance2 IsNot Nothing Then
                        If CInt(sDistance1) >= CInt(sDistance2) Then
                            MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.Critical, "错误")
                            Return (False)
                        End If
                    Else
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        blnSteelDataFormat = False
                        Exit Function
                    End If

                End If

                sSteelData = sResult

                Return (True)

            End If

        Catch exp As Exception
            ' Any exception, including a diameter like "1.2.3" that will not convert in
            ' blnCheckSteelDia, ends here as False with no message.
            Return (False)
        End Try

    End Function
    ''' <summary>
    ''' Looks up the parsed diameter in the shared CSteelLib.ArrSteelRouW list. It returns True on
    ''' the first entry whose sngDia equals the value exactly. When there is no match, it shows the
    ''' diameter message and returns False.
    ''' </summary>
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        Dim sngSteelDia As Single

        ' This conversion sits before the Try, so a string that will not convert raises to the
        ' caller instead of showing the message below.
        sngSteelDia = CSng(sSteelDia)

        Try
            Dim i As Integer
            For i = 0 To CSteelLib.ArrSteelRouW.Count
                If CType(CSteelLib.ArrSteelRouW.Item(i), SteelProject.CRouW).sngDia = sngSteelDia Then
                    Return (True)
                End If
            Next
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            Return (False)
        Catch exp As Exception
            MsgBox("你输入的钢筋直径不正确!", MsgBoxStyle.Critical, "错误")
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Splits a multi-group bar string into steels at each "+". For example, "B25+B18+B10" gives
    ''' three items. The text is trimmed and uppercased first, and the list is cleared even when
    ''' False is returned for empty input.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        '清空被调入的数组
        steels.Clear()
        Steel = UCase(Trim(Steel))
        If Len(Steel) > 0 Then
            ' Strings of four characters or fewer are added whole without splitting. Adjacent "+"
            ' signs in a longer string add an empty item.
            If Len(Steel) > 4 Then
                Dim ipr As Integer = InStr(Steel, "+", CompareMethod.Text)
                While (ipr > 0)

                    steels.Add(Mid(Steel, 1, ipr - 1))
                    Steel = Mid(Steel, ipr + 1, Len(Steel))
                    ipr = InStr(Steel, "+", CompareMethod.Text)

                End While
            End If
            ' The text after the last "+", or the whole string when nothing was split, is always
            ' added last.
            steels.Add(Steel)
            GetSteelTypeNum = True
            Exit Function
        Else
            GetSteelTypeNum = False
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Reads only the first character. A letter gives 1-4 through GetGradeInteger, and a leading
    ''' digit gives 0. So "5A10/20" returns 0, while "A10/20" returns 1.
    ''' </summary>
    Public Function GetHookGrade(ByVal sHookType As String) As Integer
        'A,B,C,D钢筋，A表示I、Ⅰ级钢筋；B表示II级钢筋 ；C表示Ⅲ级钢筋；D表示Ⅳ级钢筋
        '处理字符串：5A10/20
        Dim sGrade As String

        sGrade = Mid(sHookType, 1, 1)
        If IsNumeric(sGrade) Then
            '用户没有输入钢筋类型，默认为I级钢筋
            Return (0)
        Else
            Return (GetGradeInteger(sGrade))
        End If

    End Function

    ''' <summary>
    ''' Expects a single grade character before the diameter, so the count prefix must be stripped
    ''' first. Returns 0 when the extracted text is not numeric.
    ''' </summary>
    Public Function GetHookDiameter(ByVal sHookType As String) As Single
        '处理字符串：A10/20
        sHookType = sHookType.Trim()
        Dim i As Integer = InStr(sHookType, "-", CompareMethod.Text)
        Dim sDia As String
        If i > 0 Then
            ' Example: in "A10-100/200", "-" is at position 4, so two characters from position 2
            ' give "10".
            sDia = Mid(sHookType, 2, i - 2)
            If Not IsNumeric(sDia) Then Return (0)
            Return (CSng(sDia))
        Else
            ' Without "-", everything after the first character is used. "A10" gives 10, while
            ' "A10/20" yields "10/20", which is not numeric, so it gives 0.
            sDia = Mid(sHookType, 2, sHookType.Length - 1)
            If Not IsNumeric(sDia) Then Return (0)
            Return (CSng(sDia))
        End If
    End Function

    ''' <summary>
    ''' Returns the integer after the first "/". For example, "5A10/20" gives 20 and "A10-100/200"
    ''' gives 200. It returns 0 when there is no "/" or the tail is not numeric.
    ''' </summary>
    Public Function GetHookDis(ByVal sHookType As String) As Integer
        '处理字符串：5A10/20
        sHookType.Trim()
        Dim i As Integer = InStr(sHookType, "/", CompareMethod.Text)
        Dim sDis As String

        If i > 0 Then
            sDis = Mid(sHookType, i + 1, sHookType.Length - i)
            If Not IsNumeric(sDis) Then Return (0)
            Return (CInt(sDis))
        Else
            Return (0)
        End If

    End Function

    ''' <summary>
    ''' Returns the spacing between "-" and "/". In "5A10-15/20", "-" is at 5 and "/" is at 8, so
    ''' the two characters "15" give 15. With "-" but no "/", the whole tail is used instead.
    ''' </summary>
    Public Function GetHookJMDis(ByVal sHookType As String) As Integer
        '处理字符串：5A10-15/20
        '错误处理返回0
        sHookType.Trim()
        Dim i As Integer = InStr(sHookType, "-", CompareMethod.Text)
        Dim j As Integer = InStr(sHookType, "/", CompareMethod.Text)

        Dim sDis As String

        If i > 0 And j > 0 Then
            sDis = Mid(sHookType, i + 1, j - i - 1)
            If Not IsNumeric(sDis) Then Return (0)
            Return (CInt(sDis))
        ElseIf i > 0 Then
            'i>0且j=0，最后一层
            sDis = Mid(sHookType, i + 1, sHookType.Length - i)
            If Not IsNumeric(sDis) Then Return (0)
            Return (CInt(sDis))
        Else
            Return (0)
        End If

    End Function

    ''' <summary>
    ''' Maps 1-4 back to "A"-"D", the reverse of GetGradeInteger. Any other value, including the 0
    ''' from GetHookGrade, gives "A".
    ''' </summary>
    Private Function GetGradeString(ByVal iGrade As Integer) As String
        Select Case iGrade
            Case 1
                Return ("A")
            Case 2
                Return ("B")
            Case 3
                Return ("C")
            Case 4
                Return ("D")
            Case Else
                Return ("A")
        End Select
    End Function

    ''' <summary>
    ''' Case-insensitive grade letter to 1-4. Anything else, including an empty string, falls back
    ''' to 1.
    ''' </summary>
    Private Function GetGradeInteger(ByVal sGrade As String) As Integer

        Select Case sGrade
            Case "A", "a"
                Return (1)
            Case "B", "b"
                Return (2)
            Case "C", "c"
                Return (3)
            Case "D", "d"
                Return (4)
            Case Else
                Return (1)     '默认输入的是空白字符默认为A等级
        End Select
    End Function

    ''' <summary>
    ''' Returns the number before the first "," (or before the first "+" if there is no comma), but
    ''' only when that whole prefix is numeric. "3,15" gives 3, while "2A10/20,15" falls back to 1.
    ''' </summary>
    Private Function GetHookNum(ByVal sHook As String) As Integer
        '2A10/20,15          错误：处理了返回列表
        '2A10/20+10A10/20    错误：处理了返回列表
        sHook.Trim()
        Dim i As Integer = InStr(sHook, ",", CompareMethod.Text)
        If i <= 0 Then
            i = InStr(sHook, "+", CompareMethod.Text)
        End If
        Dim sNum As String

        If i > 0 Then
            sNum = Mid(sHook, 1, i - 1)
            If IsNumeric(sNum) Then Return (CInt(sNum))
        End If
        '默认情况返回1
        Return (1)
    End Function

    ''' <summary>
    ''' Returns the text after the first "," (or "+") when it is numeric. "2A10/20,15" gives "15",
    ''' and "2A10/20+10A10/20" returns the input unchanged.
    ''' </summary>
    Private Function GetHookCode(ByVal sHook As String) As String
        '2A10/20,15          默认情况返回(15)；
        '2A10/20+10A10/20    错误：处理了返回列表
        sHook.Trim()
        Dim i As Integer = InStr(sHook, ",", CompareMethod.Text)
        If i <= 0 Then
            i = InStr(sHook, "+", CompareMethod.Text)
        End If
        Dim sNum As String

        If i > 0 Then
            sNum = Mid(sHook, i + 1, sHook.Length - i)
            If IsNumeric(sNum) Then Return (sNum)
        End If


        Return (sHook)

    End Function

    ''' <summary>
    ''' Merges a hook steel into clsHook. If the first entry that blnCompSteelAddEqual reports as
    ''' equal is found, its iHookNum is increased by the incoming count and nothing is added.
    ''' Otherwise the given object is appended.
    ''' </summary>
    Public Sub SetHookSteel(ByVal clsSteel As cls_Steel)
        '对同一层弯起钢筋或加强箍
        For i As Integer = 0 To clsHook.Count - 1
            If CType(clsHook.Item(i), cls_Steel).blnCompSteelAddEqual(clsSteel) Then
                CType(clsHook.Item(i), cls_Steel).iHookNum = CType(clsHook.Item(i), cls_Steel).iHookNum + clsSteel.iHookNum
                Exit Sub
            End If
        Next
        '不存在相等的钢筋数据
        clsHook.Add(clsSteel)

    End Sub

    Public Delegate Sub DataChangeEventHandler(ByRef sender As Object)
    Public Delegate Sub DrawPromptTxtEventHandler(ByVal sender As Object, ByVal sExplian As String)
    Public Delegate Sub SetHookHNTBHCEventHandler(ByRef sender As Object)

    ''' <summary>
    ''' Moves HookVBar by exactly one step per wheel event, whatever the size of Delta, and clamps
    ''' the value to Minimum and Maximum. A Delta of zero takes the scroll-up path.
    ''' </summary>
    Private Sub HkSteelControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles HkSteelControl1.MouseWheel, HkSteelControl2.MouseWheel

        Dim v As Long
        'Scroll down
        If e.Delta < 0 Then
            v = HookVBar.Value + 1
            If v <= HookVBar.Maximum Then
                HookVBar.Value = v
            Else
                HookVBar.Value = HookVBar.Maximum
            End If
        Else
            'Scroll up
            v = HookVBar.Value - 1

            If v >= HookVBar.Minimum Then
                HookVBar.Value = v
            Else
                HookVBar.Value = HookVBar.Minimum
            End If
        End If

    End Sub

    ''' <summary>
    ''' Focuses whichever of the two steel controls was clicked, so that input such as the wheel
    ''' handled above goes to that control.
    ''' </summary>
    Private Sub HkSteelControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HkSteelControl1.Click, HkSteelControl2.Click
        CType(sender, SteelProject.SteelControl).Focus()

    End Sub

End Class
