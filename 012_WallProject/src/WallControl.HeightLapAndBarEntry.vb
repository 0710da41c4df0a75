' Handles key presses in the wall editor's text boxes that set values for each span: span length,
' top and bottom board heights, lap lengths and distances at span ends, two steel strings and two
' spacings. Each handler trims the box text and replaces a blank box with a default. On Enter, Up
' or Down it validates the value, sets byeChange to 1, and writes the value into
' clsWallInfor.clsWallSpans, either for the selected span or, when CurSelSpanID is zero or less,
' for every span from 1 to cls_ParentWall.iSpanNos. After storing, a key either hands control to
' MoveNextEditSpan or sends Tab, and DrawWallPic then redraws the wall. Option Strict Off lets the
' untyped locals and the string-to-field assignments convert at run time.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ClassStruPub
Imports SteelProject
Imports System
Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl
    '本层的修改


    Private Sub txtSpanLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpanLen.KeyDown
        ' Both locals are untyped, so they are Object. strNewValue ends up holding either the
        ' trimmed text or the default that replaces a blank box.
        Dim i, strNewValue

        ' Trimming keeps leading and trailing spaces from failing IsNumeric or being stored.
        strNewValue = txtSpanLen.Text.Trim
        ' Any exception is reported to the user. If a store fails partway through the all-spans loop, the
        ' spans already written keep the new value and no redraw happens.
        Try
            ' A blank or whitespace-only box is cleared and counts as zero, so pressing Enter on "
            ' " stores 0 as the span length.
            If Len(Trim(txtSpanLen.Text)) = 0 Then
                txtSpanLen.Text = ""
                strNewValue = "0"
            End If

            ' Enter and Up always commit the value. Down commits only when the value is not empty,
            ' which is always true here because a blank box has already become "0". Any other key
            ' stores nothing, so typing in the box changes no span until one of these keys is
            ' pressed.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Then
                    ' The flag is set before any store, so it stays 1 even if a later write
                    ' throws.
                    byeChange = 1
                    ' A CurSelSpanID of zero or less means no single span is chosen and the value
                    ' goes to every span; with iSpanNos = 3 the loop writes spans 1, 2 and 3.
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            ' Option Strict Off converts the string to the field's type on
                            ' assignment; a failed conversion lands in the Catch below.
                            clsWallInfor.clsWallSpans(i).lSpanLen = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).lSpanLen = strNewValue
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        ' MoveNextEditSpan receives the key and CurSelSpanID even in all-spans
                        ' mode, where the ID is zero or less.
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        ' Enter moves focus to the next control in tab order instead of selecting
                        ' another span.
                        SendKeys.Send("{Tab}")
                    End If

                    ' The redraw runs only after both the store and the focus move succeed, so the
                    ' picture shows the new value.
                    DrawWallPic()
                Else
                    ' A non-numeric entry stores nothing, leaves the box text as typed and does
                    ' not redraw.
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
            MsgBox("数据输入错误" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' In all-spans mode each span's bottom board height follows its top height. The exception is
    ''' span 1 when its bottom node is a basement, which keeps its own bottom value. With one span
    ''' selected, only that span's top height changes.
    ''' </summary>
    Private Sub txtTopBoardDeep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopBoardDeep.KeyDown
        Dim i, strNewValue

        strNewValue = txtTopBoardDeep.Text.Trim
        Try
            If Len(Trim(txtTopBoardDeep.Text)) = 0 Then
                txtTopBoardDeep.Text = ""
                strNewValue = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).lTopBoardH = strNewValue
                            ' The empty Then branch skips the bottom write for a first span over a
                            ' basement. That value is written only by txtDownBoardDeep_KeyDown.
                            If i = 1 And clsWallInfor.clsWallSpans(i).iDownNodeType = e_NodeType.Basement Then
                            Else
                                clsWallInfor.clsWallSpans(i).lDownBoardH = strNewValue
                            End If
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).lTopBoardH = strNewValue
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
            MsgBox("数据输入错误" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub

    ''' <summary>
    ''' With no span selected, this handler can change only span 1, and only when that span's bottom
    ''' node is a basement. In every other all-spans case nothing is stored, yet byeChange is still
    ''' set and the wall is redrawn.
    ''' </summary>
    Private Sub txtDownBoardDeep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownBoardDeep.KeyDown
        Dim strNewValue

        strNewValue = txtDownBoardDeep.Text.Trim
        Try
            If Len(Trim(txtDownBoardDeep.Text)) = 0 Then
                txtDownBoardDeep.Text = ""
                strNewValue = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        ' Spans other than span 1 get their bottom height in all-spans mode from
                        ' txtTopBoardDeep_KeyDown, not from here.
                        If clsWallInfor.clsWallSpans(1).iDownNodeType = e_NodeType.Basement Then
                            clsWallInfor.clsWallSpans(1).lDownBoardH = strNewValue
                        End If
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).lDownBoardH = strNewValue
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception
            MsgBox("数据输入错误" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub

    ''' <summary>
    ''' Sets the lap length at the top of a span. The value is kept as text in the string fields, so
    ''' anything blnCheckAnchorFormat accepts is stored unchanged. Exceptions in this handler are
    ''' caught and dropped without a message.
    ''' </summary>
    Private Sub txtTopDaJieLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopDaJieLen.KeyDown
        Dim i, strNewValue

        strNewValue = txtTopDaJieLen.Text.Trim
        Try
            If Len(Trim(txtTopDaJieLen.Text)) = 0 Then
                txtTopDaJieLen.Text = ""
                strNewValue = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                ' A value passes if it is numeric or if blnCheckAnchorFormat accepts it, so either
                ' form can be stored.
                If IsNumeric(strNewValue) Or blnCheckAnchorFormat(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).sTopDaJieLen = strNewValue
                            clsWallInfor.clsWallSpans(i).sDownDaJieLen = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).sTopDaJieLen = strNewValue
                        ' The top of span n and the bottom of span n+1 share one value. With
                        ' CurSelSpanID = 2 of 3 spans, span 2's top and span 3's bottom are set.
                        ' For the last span there is no next span, so only its own top changes.
                        If Me.CurSelSpanID < cls_ParentWall.iSpanNos Then
                            clsWallInfor.clsWallSpans(Me.CurSelSpanID + 1).sDownDaJieLen = strNewValue
                        End If
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Works like txtTopDaJieLen_KeyDown, with the same top-to-next-bottom pairing, but on the lap
    ''' distance fields sTopDaJieDis and sDownDaJieDis. Exceptions here are also swallowed silently.
    ''' </summary>
    Private Sub txtTopDaJieDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopDaJieDis.KeyDown
        Dim i, strNewValue

        strNewValue = txtTopDaJieDis.Text.Trim
        Try
            If Len(Trim(txtTopDaJieDis.Text)) = 0 Then
                txtTopDaJieDis.Text = ""
                strNewValue = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Or blnCheckAnchorFormat(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).sTopDaJieDis = strNewValue
                            clsWallInfor.clsWallSpans(i).sDownDaJieDis = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).sTopDaJieDis = strNewValue
                        ' When CurSelSpanID equals iSpanNos, the next-span write is skipped, which
                        ' keeps the index inside 1 to iSpanNos.
                        If Me.CurSelSpanID < cls_ParentWall.iSpanNos Then
                            clsWallInfor.clsWallSpans(Me.CurSelSpanID + 1).sDownDaJieDis = strNewValue
                        End If
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors txtTopDaJieLen_KeyDown from the bottom end. In all-spans mode both ends of every
    ''' span get the value, exactly as the top handler does.
    ''' </summary>
    Private Sub txtDownDaJieLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownDaJieLen.KeyDown
        Dim i, strNewValue

        strNewValue = txtDownDaJieLen.Text.Trim
        Try
            If Len(Trim(txtDownDaJieLen.Text)) = 0 Then
                txtDownDaJieLen.Text = ""
                strNewValue = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Or blnCheckAnchorFormat(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).sTopDaJieLen = strNewValue
                            clsWallInfor.clsWallSpans(i).sDownDaJieLen = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).sDownDaJieLen = strNewValue
                        ' The bottom of span n is paired with the top of span n-1. Selecting span
                        ' 3 also sets span 2's top; span 1 has no span below, so only its own
                        ' bottom changes.
                        If Me.CurSelSpanID > 1 Then
                            clsWallInfor.clsWallSpans(Me.CurSelSpanID - 1).sTopDaJieLen = strNewValue
                        End If
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Mirrors txtDownDaJieLen_KeyDown for the lap distance fields, pairing each span's bottom with
    ''' the previous span's top. Exceptions are swallowed silently.
    ''' </summary>
    Private Sub txtDownDaJieDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDownDaJieDis.KeyDown
        Dim i, strNewValue

        strNewValue = txtDownDaJieDis.Text.Trim
        Try
            If Len(Trim(txtDownDaJieDis.Text)) = 0 Then
                txtDownDaJieDis.Text = ""
                strNewValue = "0"
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Or blnCheckAnchorFormat(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).sTopDaJieDis = strNewValue
                            clsWallInfor.clsWallSpans(i).sDownDaJieDis = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).sDownDaJieDis = strNewValue
                        ' With CurSelSpanID = 1 this write is skipped, because span 0 is outside
                        ' the 1-based span range.
                        If Me.CurSelSpanID > 1 Then
                            clsWallInfor.clsWallSpans(Me.CurSelSpanID - 1).sTopDaJieDis = strNewValue
                        End If
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets a steel string for the span or spans. Exceptions are swallowed without a message.
    ''' </summary>
    Private Sub txtLevelSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelSteel.KeyDown
        Dim i, strNewValue

        ' The text is upper-cased before blnCheckSteelData checks it, and the same upper-cased
        ' text is the value stored.
        strNewValue = txtLevelSteel.Text.Trim.ToUpper
        Try
            If Len(Trim(txtLevelSteel.Text)) = 0 Then
                txtLevelSteel.Text = ""
                strNewValue = ""
            End If

            ' A blank box stays an empty string here, not "0". Down on an empty box therefore does
            ' nothing, while Enter or Up still pass the empty string to blnCheckSteelData.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If blnCheckSteelData(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).sLevelSteel = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).sLevelSteel = strNewValue
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        ' This Tab branch runs for Down as well as for Enter, because only Up goes
                        ' to MoveNextEditSpan in this handler.
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same flow as txtLevelSteel_KeyDown, but stores into sLengthwaysSteel. It keeps
    ''' the upper-casing, the empty default, span navigation on Up only, and silent exceptions.
    ''' </summary>
    Private Sub txtLengthwaysSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysSteel.KeyDown
        Dim i, strNewValue

        strNewValue = txtLengthwaysSteel.Text.Trim.ToUpper
        Try
            If Len(Trim(txtLengthwaysSteel.Text)) = 0 Then
                txtLengthwaysSteel.Text = ""
                strNewValue = ""
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If blnCheckSteelData(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).sLengthwaysSteel = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).sLengthwaysSteel = strNewValue
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        ' Down and Enter both reach this Tab branch.
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets the lengthways spacing, and here exceptions are shown to the user. The value is
    ''' upper-cased, which has no effect on digits.
    ''' </summary>
    Private Sub txtLengthwaysDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthwaysDis.KeyDown
        Dim i, strNewValue

        strNewValue = txtLengthwaysDis.Text.Trim.ToUpper
        Try
            If Len(Trim(txtLengthwaysDis.Text)) = 0 Then
                txtLengthwaysDis.Text = ""
                ' The default is the integer 0, not the string "0". Trim turns it into "0", so the
                ' Down check sees a length of 1, and IsNumeric accepts it.
                strNewValue = 0
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).iLengthwayDis = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).iLengthwayDis = strNewValue
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        ' As in the steel handlers, only Up navigates between spans, and Down
                        ' falls through to Tab.
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
            MsgBox("数据输入错误" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same flow as txtLengthwaysDis_KeyDown, but stores into iLevelDis. A blank box
    ''' becomes the integer 0, and only Up calls MoveNextEditSpan.
    ''' </summary>
    Private Sub txtLevelDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLevelDis.KeyDown
        Dim i, strNewValue

        strNewValue = txtLevelDis.Text.Trim.ToUpper
        Try
            If Len(Trim(txtLevelDis.Text)) = 0 Then
                txtLevelDis.Text = ""
                strNewValue = 0
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or (e.KeyCode = Keys.Down And Len(Trim(strNewValue)) > 0) Then
                If IsNumeric(strNewValue) Then
                    byeChange = 1
                    If Me.CurSelSpanID <= 0 Then
                        For i = 1 To cls_ParentWall.iSpanNos
                            clsWallInfor.clsWallSpans(i).iLevelDis = strNewValue
                        Next
                    Else
                        clsWallInfor.clsWallSpans(Me.CurSelSpanID).iLevelDis = strNewValue
                    End If

                    'Ctrl+Up  Ctrl+ Down
                    If e.KeyCode = Keys.Up Then
                        MoveNextEditSpan(e, Me.CurSelSpanID)
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                    DrawWallPic()
                Else
                    MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception
            ' Unlike the lap and steel handlers, which drop exceptions, this handler reports the
            ' exception message to the user.
            MsgBox("数据输入错误" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
