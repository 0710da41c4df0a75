' Creates and edits static text on the drawing board through floating TextBox controls. A left
' click either opens an edit box over a static text it hits or opens an entry box at the click
' point. Enter in the entry box adds a new CStaticText to NormalElements. Enter in the edit box
' replaces the hit text with a new element carrying the new content. The boxes, the text being
' edited and the click point live in shared fields, so there is at most one box of each kind, and
' opening one disposes the other.
Imports System.Drawing.Drawing2D.HatchStyle
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports ClassGraphics.ClassGraphics.CElement
Namespace ClassGraphics
Public Class CCreateStaticText
    Implements ICommand
    ''' <summary>
    ''' Shared WithEvents: assigning a new TextBox to this field wires the KeyDown and LostFocus
    ''' handlers below to it, so each box is hooked up just by being assigned.
    ''' </summary>
    Public Shared WithEvents sText As TextBox
    Public Shared WithEvents eText As TextBox
    ''' <summary>
    ''' Set by CheckIsClickTxt; eText_KeyDown copies its font, size, position and style and removes
    ''' it from NormalElements.
    ''' </summary>
    Public Shared CurrentText As CStaticText
    ''' <summary>
    ''' Board position of the last click on empty space; it becomes the new text's position when
    ''' Enter is pressed in sText.
    ''' </summary>
    Public Shared curPos As PointF
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        ' A hit on an existing static text opens its edit box instead of a new entry box.
        If CheckIsClickTxt(aPos) Then Exit Sub
        curPos = aPos
        If sText IsNot Nothing Then sText.Dispose()
        sText = New TextBox
        sText.BorderStyle = BorderStyle.FixedSingle
        sText.Width = 200
        sText.Parent = CShared.DrawBoard
        ' Control coordinates are board coordinates less the scroll offsets: a click at board
        ' (300,120) with scroll (100,0) puts the box at (200,120).
        sText.Left = aPos.X - CShared.HScrollBar1.Value
        sText.Top = aPos.Y - CShared.VScrollBar1.Value
        sText.ImeMode = ImeMode.On
        sText.Focus()
        ' Disposing any open edit box leaves the new entry box as the only one.
        If eText IsNot Nothing Then eText.Dispose()
    End Sub
    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove

    End Sub
    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        ShowFontDlg()
    End Sub
    Public Shared Sub sText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sText.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter
                ' An empty entry only closes the box, and nothing is added.
                If sText.Text = "" Then
                    sText.Dispose()
                    Exit Select
                End If
                ' Font name, size and style come from the shared settings pFontName, pSize and
                ' pStyle; the position is the stored board click point.
                Dim curTxt As New CStaticText(sText.Text, pFontName, pSize, curPos, pStyle)
                Dim g As Graphics = DrawBoard.CreateGraphics
                ' Drawn at once with the current scroll, so the text shows without a full repaint.
                curTxt.Draw(g, CElement.GraphicDrawMode.Normal, HScrollBar1.Value, VScrollBar1.Value)
                g.Dispose()
                NormalElements.Add(curTxt)
                sText.Dispose()
            Case System.Windows.Forms.Keys.Escape
                sText.Dispose()
        End Select
    End Sub
    Private Shared Sub eText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eText.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter
                ' Whitespace-only text is refused; the message box can take focus and hide the box
                ' through eText_LostFocus, so the box is shown and focused again.
                If eText.Text.Trim.Length <= 0 Then
                    MsgBox("文本不能为空", MsgBoxStyle.Critical)
                    eText.Show()
                    eText.Focus()
                    Exit Select
                End If
                ' The old element is removed before the repaint; the replacement keeps its font,
                ' size, position and style but is appended at the end of NormalElements.
                NormalElements.Remove(CurrentText)
                Dim curTxt As New CStaticText(eText.Text, CurrentText.FontName, CurrentText.Size, CurrentText.Position, CurrentText.Style)


                Dim g As Graphics = DrawBoard.CreateGraphics
                curTxt.Draw(g, CElement.GraphicDrawMode.Normal, HScrollBar1.Value, VScrollBar1.Value)
                g.Dispose()
                NormalElements.Add(curTxt)
                ' The repaint clears the old text's pixels, since that element is no longer in the
                ' list.
                DrawBoard.Invalidate()
                eText.Dispose()

            Case System.Windows.Forms.Keys.Escape
                eText.Dispose()
        End Select
    End Sub

    Public Sub Click(ByVal aPos As PointF) Implements ICommand.Click
    End Sub


    Public Sub DoubleClick(ByVal aPos As PointF) Implements ICommand.DoubleClick
        ' The Boolean result is ignored; a hit still opens the edit box.
        CheckIsClickTxt(aPos)
    End Sub

    Private Function CheckIsClickTxt(ByVal aPos As PointF) As Boolean
        Dim i As Integer
        Dim ttype As Type = GetType(CStaticText)
        ' Only elements whose runtime type is exactly CStaticText are tested (GetType Is skips
        ' subclasses), and the first hit in list order wins.
        For i = 0 To NormalElements.Count - 1
            If NormalElements.Item(i).GetType Is ttype Then
                If NormalElements.Item(i).PickTwo(aPos) = True Then
                    CurrentText = CType(NormalElements.Item(i), CStaticText)
                    If eText IsNot Nothing Then eText.Dispose()
                    eText = New TextBox
                    eText.BorderStyle = BorderStyle.FixedSingle
                    eText.BackColor = Color.Gray
                    eText.Width = 180

                    ' The box opens with the current content fully selected, so typing replaces
                    ' it.
                    eText.Text = CurrentText.Content
                    eText.Parent = CShared.DrawBoard
                    eText.Left = CurrentText.Position.X - CShared.HScrollBar1.Value
                    eText.Top = CurrentText.Position.Y - CShared.VScrollBar1.Value
                    eText.ImeMode = ImeMode.On
                    eText.SelectAll()
                    eText.Focus()
                    If sText IsNot Nothing Then sText.Dispose()
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    Private Shared Sub eText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eText.LostFocus
        ' Losing focus only hides the box; it is disposed on Enter or Escape, or when the next
        ' edit box is created.
        eText.Hide()
    End Sub
    Private Shared Sub sText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sText.LostFocus
        sText.Hide()
    End Sub

    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp
    End Sub
End Class
End Namespace
