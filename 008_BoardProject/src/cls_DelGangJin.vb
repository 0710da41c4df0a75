' Implements a two-click delete tool for entries in Mdu_Data.arrGangJin, driven by mouse events
' from the drawing board. m_Step counts left clicks. The first click either removes the entry that
' OnGangJinPointF finds at the point and resets, or stores mStartP. While m_Step is 1, MouseMove
' draws a selection rectangle to the cursor and passes its bounds to OnRectGangJin. The second
' click removes every entry OnRectGangJin returns, and RButtonDown cancels.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Graphics
Imports System.Drawing

<Serializable()> _
Partial Public Class cls_DelGangJin
    Inherits cls_Base
    ''' <summary>
    ''' Left clicks taken in the current gesture: 0 is idle, and 1 means a rectangle corner is
    ''' pending.
    ''' </summary>
    Private m_Step As Integer

    ''' <summary>
    ''' Corner fixed by the first click, paired with the cursor position to form the selection
    ''' rectangle.
    ''' </summary>
    Private mStartP As PointF

    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, _
                          ByVal aPos As PointF, _
                          ByVal X As Integer, ByVal Y As Integer, _
                          ByVal sngScale As Single)
        Dim aStartP As PointF
        aStartP = New PointF
        ' Incrementing before the Select sends an idle tool to Case 1 and a pending one to Case 2.
        m_Step = m_Step + 1
        Select Case m_Step


            Case 1
                mStartP = aPos
                ' A hit on an existing entry deletes only that entry and skips the rectangle
                ' stage.
                If ClickDelGangJin(aPos, sngScale) Then
                    m_Step = 0
                End If
            Case 2
                aStartP = mStartP
                Dim aLine As cls_Rectangle
                aLine = New cls_Rectangle(mStartP, aPos, False)
                CType(aLine.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
                aLine.Draw(g, SelShowMode.AllYiZhi, X, Y)
                Dim aRect As RectangleF
                ' Width and Height come from the top-left and bottom-right corners, for example
                ' pointRB.X minus pointLT.X.
                aRect.X = aLine.pointLT.X
                aRect.Y = aLine.pointLT.Y
                aRect.Width = aLine.pointRB.X - aLine.pointLT.X
                aRect.Height = aLine.pointRB.Y - aLine.pointLT.Y
                DelSelGangJin(aRect)
                aLine = Nothing
                m_Step = 0
        End Select

    End Sub


    Public Sub MouseMove(ByRef picDrawBoard As System.Windows.Forms.PictureBox, ByRef g As System.Drawing.Graphics, _
           ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        Dim aRect As RectangleF
        If m_Step = 1 Then
            Dim aLine As cls_Rectangle
            aLine = New cls_Rectangle(mStartP, aPos, False)
            CType(aLine.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            aLine.Draw(g, SelShowMode.AllYiZhi, X, Y)

            aRect.X = aLine.pointLT.X
            aRect.Y = aLine.pointLT.Y
            aRect.Width = aLine.pointRB.X - aLine.pointLT.X
            aRect.Height = aLine.pointRB.Y - aLine.pointLT.Y
            aLine = Nothing
            OnRectGangJin(aRect)
        Else
            OnGangJinPointF(aPos, sngScale)
        End If

    End Sub

    Private Function ClickDelGangJin(ByVal aPos As PointF, ByVal sngScale As Single) As Boolean
        Dim aGangjin
        aGangjin = OnGangJinPointF(aPos, sngScale)
        ' Returns True whenever an entry was found, even one no longer in the list, so the click
        ' still ends the gesture.
        If Not aGangjin Is Nothing Then
            If Mdu_Data.arrGangJin.Contains(aGangjin) Then
                Mdu_Data.arrGangJin.Remove(aGangjin)
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Function DelSelGangJin(ByVal rect As RectangleF) As Boolean
        Dim arr As ArrayList
        Dim agangjin
        arr = OnRectGangJin(rect)
        For Each agangjin In arr
            ' Each returned entry is removed only if the list still holds it.
            If Mdu_Data.arrGangJin.Contains(agangjin) Then
                Mdu_Data.arrGangJin.Remove(agangjin)
            End If
        Next
    End Function

    Public Sub RButtonDown(ByRef picDrawBoard As System.Windows.Forms.PictureBox)
        If m_Step = 1 Then
            ' Redraws the board to clear the rubber-band rectangle that MouseMove left.
            picDrawBoard.Refresh()
        End If
        m_Step = 0
    End Sub

    Public Sub ShowFrmDelGangJin(ByVal p As Point)
        Mdu_Data.frmDelGangJin.Location = p
        Mdu_Data.frmDelGangJin.Location = p
        Mdu_Data.frmDelGangJin.Show()
    End Sub

End Class 
