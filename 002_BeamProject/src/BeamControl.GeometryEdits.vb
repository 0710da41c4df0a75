' Handles Enter, Up and Down in the beam control's geometry text boxes and turns the typed numbers
' into fields of the BeamSpanClass objects kept in clsBeamInfor.clsBeamSpans. Most handlers follow
' one path: read the box, treat blank text as 0, validate, write the value, set byeChange to 1,
' then move on. Up and Down pass the key and CurSelSpanID to MoveNextEditSpan, and Enter sends a
' Tab. A CurSelSpanID of 0 sends the value to every span; otherwise the selected span gets it, and
' support widths are also copied into the facing side of each neighbouring span. The Shared flags
' blnAXBSpan and blnZXBSpan decide whether the first and last spans' end values may be written.
Option Strict Off
Option Explicit On
Partial Public Class BeamControl
	Inherits System.Windows.Forms.UserControl
	
    ''' <summary>
    ''' Takes a single "height*width" entry for the span named by CurShowSpanLabID rather than
    ''' CurSelSpanID. It parses each part with Val, so text after a part's leading number is
    ''' ignored: "500*600mm" gives 500 and 600.
    ''' </summary>
    Private Sub SectHW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSectHW.KeyDown
        Dim H As String = ""
        Dim W As String = ""
        Dim strTemp As String = txtSectHW.Text
        Try
            ' Blank text becomes "0", which has no '*', so pressing Enter on an empty box ends in
            ' the Catch message rather than storing zeros.
            If Len(Trim(txtSectHW.Text)) = 0 Then
                txtSectHW.Text = ""
                strTemp = "0"
            End If

            ' Unlike the other boxes, Up and Down are not routed to MoveNextEditSpan here; all
            ' three keys end with the same Tab.
            If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                ' Only the first two '*'-separated parts are used, so "500*600*700" stores 500 and
                ' 600. With no '*' the lookup of part 1 throws and the Catch reports the error.
                H = strTemp.Split("*"c)(0)
                W = strTemp.Split("*"c)(1)

                ' Val yields 0 for text that does not start with a number, so "abc*600" or "0*600"
                ' fails this test. The user then sees the format hint, and no span is touched.
                If Val(H) > 0 And Val(W) > 0 Then
                    byeChange = 1
                    ' A CurShowSpanLabID of 0 or less still counts as a change and still moves
                    ' focus, but it writes no span. Under Option Strict Off the Double from Val is
                    ' converted implicitly on assignment.
                    If CurShowSpanLabID > 0 Then
                        CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).iSectHeight = Val(H)
                        CType(clsBeamInfor.clsBeamSpans(CurShowSpanLabID), BeamSpanClass).iSectWidth = Val(W)
                    End If
                    ' SendKeys.Send queues a Tab keystroke, so focus moves to the next control in
                    ' tab order.
                    SendKeys.Send("{Tab}")
                Else
                    MsgBox("数据输入错误: 高*宽  例如 500*600", vbOKOnly + vbExclamation)
                    txtSectHW.Focus()
                    txtSectHW.SelectAll()
                End If
            End If
        Catch ex As Exception
            ' Any exception from splitting or storing lands here with a generic message. The text
            ' is reselected so the user can retype it at once.
            MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            txtSectHW.Focus()
            txtSectHW.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Stores a section height, into every span when CurSelSpanID is 0 and into the selected span
    ''' otherwise.
    ''' </summary>
    Private Sub SectH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SectH.KeyDown
        Dim SpanLoop As Object
        Dim strSectH As String
        strSectH = SectH.Text
        ' Clearing the box and pressing Enter therefore stores 0 rather than being rejected.
        If Len(Trim(SectH.Text)) = 0 Then
            SectH.Text = ""
            strSectH = "0"
        End If
        ' And binds tighter than Or, so the length test applies only to the Down key. Blank text
        ' was already replaced by "0", so the test always passes and all three keys behave alike.
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strSectH)) > 0 Then
            ' IsNumeric also accepts decimals, and CInt rounds half to even: "250.5" stores 250
            ' and "251.5" stores 252. A number that would round beyond Integer range is
            ' rejected like any other bad entry.
            If IsNumeric(Trim(strSectH)) AndAlso FitsInteger(Math.Round(CDbl(Trim(strSectH)))) Then
                'changed
                byeChange = 1
                ' CurSelSpanID 0 stands for the whole beam: the loop writes the same height to
                ' each span key.
                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iSectHeight = CInt(Trim(strSectH))
                    Next
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iSectHeight = CInt(Trim(strSectH))
                End If
                ' Up and Down hand the key and the current span to MoveNextEditSpan. Enter instead
                ' sends a Tab, so focus moves to the next control.
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as SectH, but it writes the section width, iSectWidth.
    ''' </summary>
    Private Sub SectW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SectW.KeyDown
        Dim SpanLoop As Object
        Dim strSectW As String
        strSectW = SectW.Text
        If Len(Trim(SectW.Text)) = 0 Then
            SectW.Text = ""
            strSectW = "0"
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strSectW)) > 0 Then
            ' IsNumeric accepts decimals, and CInt rounds them half to even, so "300.5" stores
            ' 300.
            If IsNumeric(Trim(strSectW)) Then
                'changed
                byeChange = 1

                ' As with the height, 0 means every span and any other value means the selected
                ' span only.
                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iSectWidth = CInt(Trim(strSectW))
                    Next
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iSectWidth = CInt(Trim(strSectW))
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores one support width into iLLWidth and iRLWidth. The code treats span n's iRLWidth and
    ''' span n+1's iLLWidth as one shared value and always writes both.
    ''' </summary>
    Private Sub LZZW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LZZW.KeyDown
        Dim SpanLoop As Object
        Dim strLZZW As String
        strLZZW = LZZW.Text
        If Len(Trim(LZZW.Text)) = 0 Then
            LZZW.Text = ""
            strLZZW = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strLZZW)) > 0 Then
            If IsNumeric(Trim(strLZZW)) Then
                'changed
                byeChange = 1

                ' In whole-beam mode each span gets both sides, except where the end flags below
                ' hold a value back.
                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        ' Span key 1's left-side value is skipped while the Shared flag blnAXBSpan
                        ' is set. LXBH uses the same flag to decide whether span 1 gets
                        ' iXBSectHeight.
                        If CInt(SpanLoop) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iLLWidth = CInt(Trim(strLZZW))
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iLLWidth = CInt(Trim(strLZZW))
                        End If
                        ' Likewise the last span, keyed by iBeamSpans, keeps its right-side value
                        ' while blnZXBSpan is set.
                        If CInt(SpanLoop) = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iRLWidth = CInt(Trim(strLZZW))

                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iRLWidth = CInt(Trim(strLZZW))
                        End If
                    Next
                Else
                    ' For a selected span the left side is handled first. Span 1 is written only
                    ' when blnAXBSpan is clear; any other span writes the previous span's right
                    ' side and its own left side. Example: with three spans, CurSelSpanID 2 and
                    ' 400 typed, span 1 iRLWidth, span 2 iLLWidth, span 3 iLLWidth and span 2
                    ' iRLWidth all become 400.
                    If CurSelSpanID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iLLWidth = CInt(Trim(strLZZW))
                        End If
                    Else
                        ' Relies on spans being keyed by consecutive numbers, so that CurSelSpanID
                        ' - 1 and CurSelSpanID + 1 name the neighbours.
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID - 1), BeamSpanClass).iRLWidth = CInt(Trim(strLZZW))
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iLLWidth = CInt(Trim(strLZZW))
                    End If
                    'second span
                    If CurSelSpanID = clsBeamInfor.iBeamSpans Then
                        ' The right side mirrors the left. The last span is written only when
                        ' blnZXBSpan is clear; otherwise both the next span's left side and this
                        ' span's right side get the value.
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iRLWidth = CInt(Trim(strLZZW))
                        End If
                    Else
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID + 1), BeamSpanClass).iLLWidth = CInt(Trim(strLZZW))
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iRLWidth = CInt(Trim(strLZZW))
                    End If
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same neighbour rules as LZZW, applied to the other pair of fields: iLRWidth on the left side
    ''' and iRRWidth on the right. Here span n's iRRWidth and span n+1's iLRWidth are kept equal.
    ''' </summary>
    Private Sub RZZW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RZZW.KeyDown
        Dim SpanLoop As Object
        Dim strRZZW As String
        strRZZW = RZZW.Text
        If Len(Trim(RZZW.Text)) = 0 Then
            RZZW.Text = ""
            strRZZW = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strRZZW)) > 0 Then
            If IsNumeric(Trim(strRZZW)) Then
                'changed
                byeChange = 1

                ' In the whole-beam loop, span 1's iLRWidth and the last span's iRRWidth follow
                ' the end flags, and every other side is written.
                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        If CInt(SpanLoop) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iLRWidth = CInt(Trim(strRZZW))
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iLRWidth = CInt(Trim(strRZZW))
                        End If
                        'second span
                        If CInt(SpanLoop) = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iRRWidth = CInt(Trim(strRZZW))
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).iRRWidth = CInt(Trim(strRZZW))
                        End If
                    Next
                Else
                    If CurSelSpanID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iLRWidth = CInt(Trim(strRZZW))
                        End If
                    Else
                        ' Writing the previous span's iRRWidth here keeps the shared value in step
                        ' when the user edits from the right-hand span of the pair.
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID - 1), BeamSpanClass).iRRWidth = CInt(Trim(strRZZW))
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iLRWidth = CInt(Trim(strRZZW))
                    End If
                    'second span
                    If CurSelSpanID = clsBeamInfor.iBeamSpans Then
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iRRWidth = CInt(Trim(strRZZW))
                        End If
                    Else
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID + 1), BeamSpanClass).iLRWidth = CInt(Trim(strRZZW))
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).iRRWidth = CInt(Trim(strRZZW))
                    End If
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes iXBSectHeight of span key 1 only, whatever CurSelSpanID is, and only when blnAXBSpan
    ''' is set. With the flag clear the entry is still accepted: byeChange becomes 1 and focus
    ''' moves, but nothing is stored.
    ''' </summary>
    Private Sub LXBH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LXBH.KeyDown
        Dim strLXBH As String
        strLXBH = LXBH.Text
        If Len(Trim(LXBH.Text)) = 0 Then
            LXBH.Text = ""
            strLXBH = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strLXBH)) > 0 Then
            If IsNumeric(Trim(strLXBH)) Then
                'changed
                byeChange = 1

                If BeamSpanClass.blnAXBSpan = True Then
                    CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).iXBSectHeight = CInt(Trim(strLXBH))
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of LXBH for the right end: the target is the span keyed by iBeamSpans, and the gate
    ''' is blnZXBSpan.
    ''' </summary>
    Private Sub RXBH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RXBH.KeyDown
        Dim strRXBH As String
        strRXBH = RXBH.Text
        If Len(Trim(RXBH.Text)) = 0 Then
            RXBH.Text = ""
            strRXBH = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strRXBH)) > 0 Then
            If IsNumeric(Trim(strRXBH)) Then
                'changed
                byeChange = 1

                If BeamSpanClass.blnZXBSpan = True Then
                    CType(clsBeamInfor.clsBeamSpans(clsBeamInfor.iBeamSpans), BeamSpanClass).iXBSectHeight = CInt(Trim(strRXBH))
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Span length goes into lSpanLength, on every span or on the selected one.
    ''' </summary>
    Private Sub SpanLen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SpanLen.KeyDown
        Dim SpanLoop As Object
        Dim StrSpanLen As String
        StrSpanLen = SpanLen.Text
        If Len(Trim(SpanLen.Text)) = 0 Then
            SpanLen.Text = ""
            StrSpanLen = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(StrSpanLen)) > 0 Then
            If IsNumeric(Trim(StrSpanLen)) Then
                'changed
                byeChange = 1

                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).lSpanLength = CInt(Trim(StrSpanLen))
                    Next
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lSpanLength = CInt(Trim(StrSpanLen))
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If

                ' Of these handlers only this one calls Refurbish. It does so on accepted input
                ' only, after the value is stored and the focus move is queued.
                Refurbish()
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same all-or-selected pattern, writing lSpanHookJMLen.
    ''' </summary>
    Private Sub GJJiaMiLen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GJJiaMiLen.KeyDown
        Dim SpanLoop As Object
        Dim strGJJiaMiLen As String
        strGJJiaMiLen = GJJiaMiLen.Text
        If Len(Trim(GJJiaMiLen.Text)) = 0 Then
            GJJiaMiLen.Text = ""
            strGJJiaMiLen = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strGJJiaMiLen)) > 0 Then
            If IsNumeric(Trim(strGJJiaMiLen)) Then
                'changed
                byeChange = 1

                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).lSpanHookJMLen = CInt(Trim(strGJJiaMiLen))
                    Next
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lSpanHookJMLen = CInt(Trim(strGJJiaMiLen))
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same all-or-selected pattern, writing lBotSteelDis.
    ''' </summary>
    Private Sub BOTSteelZZDis_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BOTSteelZZDis.KeyDown
        Dim SpanLoop As Object
        Dim StrBotSteelZZDis As String
        StrBotSteelZZDis = BOTSteelZZDis.Text
        If Len(Trim(BOTSteelZZDis.Text)) = 0 Then
            BOTSteelZZDis.Text = ""
            StrBotSteelZZDis = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(StrBotSteelZZDis)) > 0 Then
            If IsNumeric(Trim(StrBotSteelZZDis)) Then
                'changed
                byeChange = 1

                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).lBotSteelDis = CInt(Trim(StrBotSteelZZDis))
                    Next
                Else
                    CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lBotSteelDis = CInt(Trim(StrBotSteelZZDis))
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes lLTDuanDianLenght, and span 1 is skipped while blnAXBSpan is set. Unlike the support
    ''' widths, there is no last-span rule and neighbouring spans are not touched.
    ''' </summary>
    Private Sub LTDuanDianLen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LTDuanDianLen.KeyDown
        Dim SpanLoop As Object
        Dim strLTDuanDianLen As String
        strLTDuanDianLen = LTDuanDianLen.Text
        If Len(Trim(LTDuanDianLen.Text)) = 0 Then
            LTDuanDianLen.Text = ""
            strLTDuanDianLen = "0"
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down And Len(Trim(strLTDuanDianLen)) > 0 Then
            ' The range test uses the unrounded value, so a decimal just above Integer.MaxValue,
            ' such as 2147483647.4, is refused even though CInt would round it into range. SectH
            ' rounds before testing.
            If IsNumeric(Trim(strLTDuanDianLen)) AndAlso FitsInteger(CDbl(Trim(strLTDuanDianLen))) Then
                'changed
                byeChange = 1

                ' In whole-beam mode every span is written, except span key 1 while blnAXBSpan is
                ' set.
                If CurSelSpanID = 0 Then
                    For Each SpanLoop In clsBeamInfor.clsBeamSpans.Keys
                        If CInt(SpanLoop) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).lLTDuanDianLenght = CInt(Trim(strLTDuanDianLen))
                            End If
                        Else
                            CType(clsBeamInfor.clsBeamSpans(SpanLoop), BeamSpanClass).lLTDuanDianLenght = CInt(Trim(strLTDuanDianLen))
                        End If
                    Next
                Else
                    If CurSelSpanID = 1 Then
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lLTDuanDianLenght = CInt(Trim(strLTDuanDianLen))
                        End If
                    Else
                        CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).lLTDuanDianLenght = CInt(Trim(strLTDuanDianLen))
                    End If
                End If
                If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
                    MoveNextEditSpan(e, CurSelSpanID)
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                MsgBox("数据输入错误", vbOKOnly + vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when a typed number converts to Integer without overflow.
    ''' </summary>
    Private Function FitsInteger(ByVal dValue As Double) As Boolean
        ' Both bounds are inclusive and exactly representable as Double: 2147483647 passes and
        ' 2147483648 fails.
        Return dValue >= Integer.MinValue AndAlso dValue <= Integer.MaxValue
    End Function

End Class
