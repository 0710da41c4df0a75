' Lets the user place and edit text labels on the drawing board through two shared floating
' TextBoxes: sText for typing a new label, and a yellow eText for editing an existing one. A left
' click first hit-tests the CDynamicText elements in CShared.NormalElements. A hit opens eText
' over that label, and a miss opens sText at the click. Enter in sText adds a new CDynamicText
' numbered from CShared.CurrentIndex. Enter in eText swaps in an edited copy, then moves the
' editor to the label with the next Index. The key handlers are shared and run long after the
' click, so everything they need lives in shared fields.
Namespace ClassGraphics
Public Class CCreateDynamicText
    Implements ICommand

    ''' <summary>
    ''' Font family, size and style for every new label; edited labels keep the font of the label
    ''' they replace.
    ''' </summary>
    Public Shared pFontName As New FontFamily("宋体")
    Public Shared pSize As Integer = 15
    Public Shared pStyle As FontStyle = FontStyle.Regular
    ''' <summary>
    ''' Both boxes are shared WithEvents fields, so the shared KeyDown and LostFocus handlers stay
    ''' bound to whichever box is current.
    ''' </summary>
    Public Shared WithEvents eText As TextBox
    Public Shared WithEvents sText As TextBox
    Public Shared WithEvents newText As CDynamicText
    Public Shared WithEvents CurrentText As CDynamicText


    ''' <summary>
    ''' Board point of the last click that opened sText; the new label is placed there when Enter is
    ''' pressed.
    ''' </summary>
    Public Shared curPos As PointF
    ''' <summary>
    ''' Raised with the dynamic text that a click picks, or Nothing when a click misses every text.
    ''' CAD passes it on as cadDyTxt.
    ''' </summary>
    Public Shared Event GetFocus(ByVal sender As CDynamicText)
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        ' A click that hits an existing label goes to editing instead of opening a new box.
        ' PickTwo takes a view point, so the scroll comes off the board point here.
        If CheckIsClickTxt(New PointF(aPos.X - CShared.HScrollBar1.Value, aPos.Y - CShared.VScrollBar1.Value)) Then
            Return
        End If
        ' Handlers hear that no text is selected before the new box opens.
        newText_GetFocus(Nothing)
        curPos = aPos
        ' Any earlier new-text box is disposed first, so only one is open at a time; an open edit
        ' box is closed the same way further down.
        If Not sText Is Nothing Then
            sText.Dispose()
        End If
        sText = New TextBox
        sText.BorderStyle = BorderStyle.FixedSingle
        sText.Width = 200
        sText.Parent = CShared.DrawBoard
        ' The box sits at the view point, the board point less the scroll offsets; a click at
        ' (300,200) with scroll (50,20) puts it at (250,180).
        sText.Left = aPos.X - CShared.HScrollBar1.Value
        sText.Top = aPos.Y - CShared.VScrollBar1.Value
        sText.ImeMode = Windows.Forms.ImeMode.On
        sText.Focus()
        If Not eText Is Nothing Then
            eText.Dispose()
        End If
    End Sub
    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, _
                        ByVal keyDown As System.Windows.Forms.MouseButtons) _
        Implements ICommand.MouseMove
    End Sub
    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) _
        Implements ICommand.RButtonDown
    End Sub
    Public Shared Sub sText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sText.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If sText.Text = "" Then
                    sText.Dispose()
                Else
                    ' The label stores the typed text upper-cased and trimmed, at the board point
                    ' saved in curPos.
                    newText = New CDynamicText(sText.Text.ToUpper().Trim, pFontName, pSize, curPos, pStyle)
                    ' CurrentIndex is raised after use, so the next label made here gets the next
                    ' number, which the Enter walk in eText_KeyDown follows.
                    newText.Index = CShared.CurrentIndex
                    CShared.CurrentIndex += 1
                    ' A Graphics is created for this one draw and disposed right after, since the
                    ' key handler is not given one.
                    Dim g As Graphics = CShared.DrawBoard.CreateGraphics
                    newText.Draw(g, CElement.GraphicDrawMode.Normal, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
                    g.Dispose()
                    ' A new text gets a unique variable name, which is also its first debug value.
                    newText.sName = CSharedSect.GetDynamicTxtName(newText.Content)
                    newText.sDebugText = newText.sName
                    CShared.NormalElements.Add(newText)
                    sText.Dispose()
                End If

            Case Keys.Escape
                sText.Dispose()
        End Select
    End Sub
    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick
        ' The double-click point is passed on as given, without taking off the scroll offsets.
        CheckIsClickTxt(aPos)

    End Sub

    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click

    End Sub
    ''' <summary>
    ''' Checks labels in list order and opens the edit box for the first one whose PickTwo accepts
    ''' the point, returning True; False means no label was hit and nothing changed.
    ''' </summary>
    Public Function CheckIsClickTxt(ByVal aPos As PointF) As Boolean
        Dim tmpType As Type = GetType(CDynamicText)
        Dim i As Integer
        For i = 0 To CShared.NormalElements.Count - 1
            ' The type must match exactly, so elements of types derived from CDynamicText are
            ' skipped.
            If CShared.NormalElements(i).GetType() Is tmpType Then
                If CShared.NormalElements(i).PickTwo(aPos) = True Then
                    CurrentText = CShared.NormalElements(i)
                    If Not eText Is Nothing Then
                        eText.Dispose()
                    End If
                    eText = New TextBox
                    eText.BorderStyle = BorderStyle.FixedSingle
                    eText.BackColor = Color.Yellow
                    eText.Width = 180
                    eText.Text = CurrentText.Content
                    eText.Parent = CShared.DrawBoard
                    ' The edit box is placed at the label's stored position, converted to view
                    ' coordinates.
                    eText.Left = CurrentText.Position.X - CShared.HScrollBar1.Value
                    eText.Top = CurrentText.Position.Y - CShared.VScrollBar1.Value

                    eText.ImeMode = Windows.Forms.ImeMode.On
                    ' SelectAll lets the first keystroke replace the old content.
                    eText.SelectAll()
                    eText.Focus()
                    If Not sText Is Nothing Then
                        sText.Dispose()
                    End If
                    newText_GetFocus(CurrentText)
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Relays to the shared GetFocus event; the sender reaches handlers as a CDynamicText or
    ''' Nothing.
    ''' </summary>
    Public Shared Sub newText_GetFocus(ByRef sender As Object)
        RaiseEvent GetFocus(sender)
    End Sub

    Private Shared Sub eText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eText.KeyDown
        Dim i As Integer
        Select Case e.KeyCode
            Case Keys.Enter
                If eText.Text <> "" Then
                    ' The replacement keeps the old Index so the walk order stays the same, and
                    ' the font, name, kind, colour, help, debug text and data groups of the old text.
                    Dim oldText As CDynamicText = CurrentText
                    ' The replacement is added at the end of the list, so list order changes while
                    ' Index stays the same.
                    CShared.NormalElements.Remove(CurrentText)
                    CurrentText = New CDynamicText(eText.Text.ToUpper().Trim, oldText.FontName, oldText.Size, oldText.Position, oldText.Style)
                    CurrentText.Index = oldText.Index
                    CurrentText.sName = oldText.sName
                    CurrentText.iType = oldText.iType
                    CurrentText.LineColor = oldText.LineColor
                    CurrentText.ContentHelp = oldText.ContentHelp
                    CurrentText.sDebugText = oldText.sDebugText
                    CurrentText.arrInitData = oldText.arrInitData
                    CShared.NormalElements.Add(CurrentText)
                    eText.Dispose()
                    CShared.ReDrawBoard()
                End If

                ' After Enter, even with an empty box, the editor moves to the label with the next
                ' higher Index, or wraps round to Index 0. When there is none, the box closes.
                Dim al As New ArrayList
                Dim tmpType As Type = GetType(CDynamicText)

                For i = 0 To CShared.NormalElements.Count - 1
                    If CShared.NormalElements(i).GetType Is tmpType Then
                        ' CurrentText here is the replacement, or the unchanged label when the box
                        ' was empty; both carry the same Index.
                        If CShared.NormalElements(i).Index > CurrentText.Index Then
                            al.Add(CShared.NormalElements(i))
                        End If
                    End If
                Next
                ' The walk wraps to Index 0 only when no label has a higher Index; with indices 0,
                ' 2 and 5 and the current label at 5, it goes to 0.
                If al.Count = 0 Then
                    For i = 0 To CShared.NormalElements.Count - 1
                        If CShared.NormalElements(i).GetType Is tmpType AndAlso CShared.NormalElements(i).Index = 0 Then al.Add(CShared.NormalElements(i))
                    Next
                End If
                If al.Count = 0 Then
                    eText.Dispose()
                    Exit Sub
                End If
                ' The smallest Index above the current one wins: current 2 with candidates 5, 3, 7
                ' in list order gives nextIndex 3.
                Dim nextIndex As Integer = al(0).Index, nextText As CDynamicText
                For i = 1 To al.Count - 1
                    If al(i).Index < nextIndex Then
                        nextIndex = al(i).Index
                        nextText = al(i)
                    End If
                Next

                For i = 0 To CShared.NormalElements.Count - 1
                    If CShared.NormalElements(i).GetType Is tmpType Then
                        ' If several labels share nextIndex, each one reopens the box, and the
                        ' last in list order keeps it.
                        If CShared.NormalElements(i).Index = nextIndex Then
                            CurrentText = CShared.NormalElements(i)
                            ' The top-left corner of the label's path bounds is passed to PickTwo,
                            ' and the edit box opens only if PickTwo accepts it.
                            Dim tmpPos As PointF = New PointF(CurrentText.GPath.GetBounds().X, CurrentText.GPath.GetBounds().Y)

                            If CShared.NormalElements(i).PickTwo(tmpPos) = True Then
                                If Not eText Is Nothing Then
                                    eText.Dispose()
                                End If
                                eText = New TextBox
                                eText.BorderStyle = BorderStyle.FixedSingle
                                eText.BackColor = Color.Yellow
                                eText.Width = 180
                                eText.Text = CurrentText.Content
                                eText.Parent = CShared.DrawBoard
                                eText.Left = CurrentText.Position.X - CShared.HScrollBar1.Value
                                eText.Top = CurrentText.Position.Y - CShared.VScrollBar1.Value

                                eText.ImeMode = Windows.Forms.ImeMode.On
                                eText.SelectAll()
                                eText.Focus()
                                newText_GetFocus(CurrentText)
                            End If
                        End If
                    End If
                Next
            Case Keys.Escape
                ' Escape closes the edit box and leaves the label as it was.
                eText.Dispose()

        End Select
    End Sub

    Private Shared Sub eText_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eText.LostFocus
        ' Losing focus only hides the box; it is disposed on the next click, Enter or Escape.
        eText.Hide()
    End Sub

    Private Shared Sub sText_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sText.LostFocus
        sText.Hide()
    End Sub

    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp

    End Sub
End Class

End Namespace
