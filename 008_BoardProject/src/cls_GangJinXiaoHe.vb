''' <summary>
''' A mouse tool that toggles the bShowAllGJ flag on cls_BuBanJin and cls_ZhiZuoJin objects, with
''' m_step counting left clicks. If the first click's OnGangJinPointF result is not Nothing, m_step
''' returns to 0, and that object is toggled when it is one of the two types. Otherwise mStartP is
''' kept, and each MouseMove refreshes the picture box and draws a selection rectangle from that
''' point to the cursor. The second click toggles every matching object OnRectGangJin returns for
''' that rectangle, and setting the flag always runs CountGangJin first. A right click clears the
''' flag across arrGangJin only when m_step is 0, and always resets m_step.
''' </summary>
<Serializable()> Public Class cls_GangJinXiaoHe
    Inherits cls_Base

    Private mStartP As PointF
    Private m_step As Integer

    Public Sub New()
    End Sub

    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        m_step = m_step + 1
        Dim aData As Object

        Select Case m_step
            Case 1
                mStartP = aPos
                aData = OnGangJinPointF(aPos, sngScale)
                If Not aData Is Nothing Then
                    If aData.GetType Is GetType(cls_BuBanJin) Then
                        With CType(aData, cls_BuBanJin)
                            If Not .bShowAllGJ Then
                                .CountGangJin()
                                .bShowAllGJ = True
                            Else
                                .bShowAllGJ = False
                            End If
                        End With
                    ElseIf aData.GetType Is GetType(cls_ZhiZuoJin) Then
                        With CType(aData, cls_ZhiZuoJin)
                            If Not .bShowAllGJ Then
                                .CountGangJin()
                                .bShowAllGJ = True
                            Else
                                .bShowAllGJ = False
                            End If
                        End With
                    End If
                    m_step = 0
                End If
            Case 2
                Dim p1 As PointF = mStartP
                Dim r1 As New cls_Rectangle(mStartP, aPos, False)
                CType(r1.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
                r1.Draw(g, SelShowMode.AllYiZhi, X, Y)

                Dim selRect As New RectangleF
                selRect.X = r1.pointLT.X
                selRect.Y = r1.pointLT.Y
                selRect.Width = r1.pointRB.X - r1.pointLT.X
                selRect.Height = r1.pointRB.Y - r1.pointLT.Y
                Dim s As ArrayList
                Dim v As Object
                s = OnRectGangJin(selRect)
                For Each v In s
                    If v.GetType Is GetType(cls_BuBanJin) Then
                        With CType(v, cls_BuBanJin)
                            If Not .bShowAllGJ Then
                                .CountGangJin()
                                .bShowAllGJ = True
                            Else
                                .bShowAllGJ = False
                            End If
                        End With
                    ElseIf v.GetType Is GetType(cls_ZhiZuoJin) Then
                        With CType(v, cls_ZhiZuoJin)
                            If Not .bShowAllGJ Then
                                .CountGangJin()
                                .bShowAllGJ = True
                            Else
                                .bShowAllGJ = False
                            End If
                        End With
                    End If
                Next


                r1 = Nothing
                m_step = 0
        End Select
    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        picDrawBoard.Refresh()
        Dim selRect As New RectangleF
        If m_step = 1 Then
            Dim r1 As New cls_Rectangle(mStartP, aPos, False)
            CType(r1.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
            r1.Draw(g, SelShowMode.AllYiZhi, X, Y)

            selRect.X = r1.pointLT.X
            selRect.Y = r1.pointLT.Y
            selRect.Width = r1.pointRB.X - r1.pointLT.X
            selRect.Height = r1.pointRB.Y - r1.pointLT.Y
            r1 = Nothing

            OnRectGangJin(selRect)

        Else
            OnGangJinPointF(aPos, sngScale)

        End If

    End Sub
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        Dim aBu As cls_BuBanJin
        Dim aZhi As cls_ZhiZuoJin
        Dim v As Object
        If m_step = 0 Then
            For Each v In arrGangJin
                If v.GetType Is GetType(cls_BuBanJin) Then
                    aBu = CType(v, cls_BuBanJin)
                    aBu.bShowAllGJ = False
                ElseIf v.GetType Is GetType(cls_ZhiZuoJin) Then
                    aZhi = CType(v, cls_ZhiZuoJin)
                    aZhi.bShowAllGJ = False
                End If
            Next
        End If
        m_step = 0
    End Sub

End Class
