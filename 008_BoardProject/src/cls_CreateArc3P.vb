''' <summary>
''' Drives the three-click creation of a cls_Arc3P: m_Step counts the accepted points, and
''' LButtonDown or InputLinePos records the first two points and on the third builds, draws and
''' registers the arc, then resets the count to 0. MouseMove previews the arc for the current step
''' and shows length feedback for whatever lies under the cursor, keeping it in selObj for
''' InputLinePos. RButtonDown steps back one point.
''' </summary>
<Serializable()> _
Public Class cls_CreateArc3P
    Inherits cls_Base

    '1 为第一步
    '0 目标已经完成；
    Private m_Step As Integer
    Private m_Begin As PointF
    Private m_Center As PointF
    Private m_End As PointF
    Private selObj As Object


    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        ' The figure hit test runs only when no point is found under the cursor.
        If OnTuYuanPointF(aPos, sngScale) Is Nothing Then
            OnTuYuanMeF(aPos, sngScale)
        End If

        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                m_Begin = aPos
            Case 2
                m_Center = aPos
            Case 3
                ' The finished arc is drawn, added through clsTuYuans.AddTuYuan and followed by
                ' CreateAllHome before the count returns to 0 for the next arc.
                Dim canh As New cls_Arc3P(m_Begin, m_Center, aPos, True)
                canh.Draw(g, SelShowMode.AllYiZhi, X, Y)
                clsTuYuans.AddTuYuan(canh, sngScale)
                clsCreateHome.CreateAllHome()
                m_Step = 0
        End Select
    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim canh2P As cls_Arc2P
        Dim canh3P As cls_Arc3P
        Select Case m_Step
            Case 1
                picDrawBoard.Refresh()
                '绘制第一步的图象效果：
                canh2P = New cls_Arc2P(m_Begin, aPos, 60, False)
                canh2P.Draw(g, SelShowMode.AllYiZhi, X, Y)
                canh2P = Nothing
            Case 2
                picDrawBoard.Refresh()
                '绘制第二步的图象效果：
                canh3P = New cls_Arc3P(m_Begin, m_Center, aPos, False)
                canh3P.Draw(g, SelShowMode.AllYiZhi, X, Y)
            Case Else
                picDrawBoard.Refresh()
        End Select

        ' selObj keeps what is found here for InputLinePos. A point hit is tried before a figure
        ' hit, and the position panel is hidden when neither finds anything.
        selObj = OnTuYuanPointF(aPos, sngScale)
        If Not selObj Is Nothing Then
            Call FillOnPointRect(g, aPos, X, Y, sngScale)
            Using gLen As Graphics = picDrawBoard.CreateGraphics
                Call DrawLenDis(gLen, selObj, aPos, X, Y)
            End Using
        Else
            selObj = OnTuYuanMeFObj(aPos, sngScale)
            If Not selObj Is Nothing Then
                Using gLen As Graphics = picDrawBoard.CreateGraphics
                    Call DrawLenDis(gLen, selObj, aPos, X, Y)
                End Using
            Else
                ppos.Hide()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses a typed distance along the hovered LINESEG as the next point. For example, sngPosLen
    ''' 12.5 with sngBiLiChi 2 places it 25 drawing units along the line. The step then advances as
    ''' for a click; any other selObj only refreshes the board.
    ''' </summary>
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        If Not selObj Is Nothing Then
            If selObj.GetType Is GetType(LINESEG) Then
                aPos = GetLinePointF(selObj, sngPosLen * sngBiLiChi)
                m_Step = m_Step + 1
                Select Case m_Step
                    Case 1
                        m_Begin = aPos
                    Case 2
                        m_Center = aPos
                    Case 3
                        Dim canh As New cls_Arc3P(m_Begin, m_Center, aPos, True)
                        Using gArc As Graphics = picDrawBoard.CreateGraphics
                            canh.Draw(gArc, SelShowMode.AllYiZhi, X, Y)
                        End Using
                        clsTuYuans.AddTuYuan(canh, sngScale)
                        clsCreateHome.CreateAllHome()
                        m_Step = 0
                End Select
                ppos.Hide()
            End If
        End If
        picDrawBoard.Refresh()
    End Function

    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, ByVal x As Single, ByVal y As Single)
        Dim canh As cls_Line

        If obj.GetType Is GetType(LINESEG) Then
            canh = New cls_Line(CType(obj, LINESEG).s, apos, False)
            canh.bShowLabel = True
            canh.bShowLabelArc = False
            ' Only the label is drawn between these two calls, which differ only in the sign of
            ' one factor.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            canh.DrawLabel(Grap, x, y)
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            ' Distances are shown divided by sngBiLiChi with two decimals, e.g. 25 units with
            ' sngBiLiChi 2 shows 12.50. The box is selected and focused so that typing replaces
            ' the value.
            txtPos.Text = (DistPtoP(CType(obj, LINESEG).s, apos) / sngBiLiChi).ToString("0.00")
            txtPos.SelectAll()
            txtPos.Focus()
            txtTotalLen.Text = (DistPtoP(CType(obj, LINESEG).s, CType(obj, LINESEG).e) / sngBiLiChi).ToString("0.00")

            ppos.Show()
        Else
            ppos.Hide()
        End If


    End Sub

    ''' <summary>
    ''' Steps back one point: 2 goes to 1, and 1 or 0 go to 0.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_Step = 3 Then
            m_Step = 2
        ElseIf m_Step = 2 Then
            m_Step = 1
        Else
            m_Step = 0
        End If
        picDrawBoard.Refresh()
    End Sub

    Public Sub New()

    End Sub
End Class
