' Places a fixed-size section rectangle of the second kind at the clicked point, but only while no
' section element of either kind exists. On a left click it walks NormalElements; a match shows an
' information box and leaves. Otherwise the new rectangle is drawn with the scroll bar offsets,
' its Fill is called and it is appended to NormalElements. The right click only resets the step
' counter, redrawing the board when the counter is 1.
Imports ClassGraphics.ClassGraphics.CShared
Imports ClassGraphics.ClassGraphics.CElement
Imports ClassGraphics.ClassGraphics.modClassGraphic


Namespace ClassGraphics
Public Class CCreateSectRcetangleB
    Implements ICommand

    Private m_Step As Integer
    Private mStartP As PointF
    Private mEndP As PointF
    ''' <summary>
    ''' Constant size of the created section: with a click at (10,10) the end corner is (462,230).
    ''' </summary>
    Private iSectW As Integer = 452
    Private iSectH As Integer = 220
    Public Sub LButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.LButtonDown
        Dim mPStart As New PointF
        Dim aSectionRectangleB As CSectRectangleB
        Dim obj As Object
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                ' Cleared right away, so placement never waits for a second click.
                m_Step = 0

                ' Either section kind blocks creation, so the board holds at most one section
                ' element through this command.
                For Each obj In NormalElements
                    If obj.GetType Is GetType(CSectRectangleA) Or obj.GetType Is GetType(CSectRectangleB) Then
                        MsgBox("系统只支持一个截面控件！", MsgBoxStyle.Information, "提示")
                        Exit Sub
                    End If

                Next

                mStartP = aPos
                mEndP.X = mStartP.X + iSectW
                mEndP.Y = mStartP.Y + iSectH
                aSectionRectangleB = New CSectRectangleB(mStartP, mEndP)
                aSectionRectangleB.Draw(g, CElement.GraphicDrawMode.Normal, HScrollBar1.Value, VScrollBar1.Value)
                aSectionRectangleB.Fill(g)
                NormalElements.Add(aSectionRectangleB)

                Exit Select


        End Select

    End Sub

    Public Sub MouseMove(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseButtons) Implements ICommand.MouseMove

    End Sub

    Public Sub RButtonDown(ByRef g As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF) Implements ICommand.RButtonDown
        If m_Step = 1 Then
            ReDrawBoard()
        End If
        m_Step = 0
    End Sub


    Public Sub Click(ByVal aPos As System.Drawing.PointF) Implements ICommand.Click

    End Sub

    Public Sub DoubleClick(ByVal aPos As System.Drawing.PointF) Implements ICommand.DoubleClick

    End Sub


    Public Sub MouseUp(ByRef e As System.Drawing.Graphics, ByVal aPos As System.Drawing.PointF, ByVal keyDown As System.Windows.Forms.MouseEventArgs) Implements ICommand.MouseUp

    End Sub

End Class
End Namespace
