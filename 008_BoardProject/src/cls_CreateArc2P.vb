''' <summary>
''' Runs the interactive tool for placing a two-point arc, driven by the m_Step counter: the first
''' click or typed position stores the start, and the second stores the end, asks for the sweep
''' angle and adds a finished cls_Arc2P to clsTuYuans before clsCreateHome rebuilds. MouseMove
''' previews the arc from the stored start at a fixed 60° and records in selObj what the cursor
''' snaps to, showing a length readout for line segments. InputLinePos reuses that selObj to place a
''' point at a typed distance along a line, and RButtonDown steps the tool back.
''' </summary>
<Serializable()> Public Class cls_CreateArc2P
    Inherits cls_Base

    Private m_Step As Integer       '     0.创建完毕   1.等待钩选起点    2. 等到勾选终点
    Private m_Begin As PointF
    Private m_End As PointF

    ''' <summary>
    ''' Last object found under the cursor by MouseMove; InputLinePos acts only when it is a
    ''' LINESEG.
    ''' </summary>
    Private selObj As Object

    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim tuyuan As cls_Arc2P
        Dim iDu As Integer
        Dim sTemp As String
        ' The endpoint query runs first; OnTuYuanMeF is consulted only when it returns Nothing.
        If OnTuYuanPointF(aPos, sngScale) Is Nothing Then
            OnTuYuanMeF(aPos, sngScale)
        End If
        m_Step = m_Step + 1
        Select Case m_Step
            Case 1
                m_Begin = aPos
            Case 2
                iDu = 60
                sTemp = "请输入两点弧的角度(1°- 359°) :"
TryAgain:
                ' Val turns a cancelled box or non-numeric text into 0, which steps back to 1 and
                ' keeps the start point; values above 359 loop back with the out-of-range prompt.
                ' A decimal such as 45.7 becomes the Integer 46.
                iDu = Val(InputBox(sTemp, "输入", iDu.ToString, , ) & "")
                If iDu <= 0 Then
                    m_Step = 1
                    Exit Sub
                ElseIf iDu >= 1 And iDu <= 359 Then
                Else
                    sTemp = "角度输入超出范围，请重新输入两点弧的角度(1°- 359°) :"
                    GoTo TryAgain
                End If
                m_End = aPos
                tuyuan = New cls_Arc2P(m_Begin, m_End, iDu, True)
                tuyuan.Draw(g, SelShowMode.XiangSu, X, Y)
                clsTuYuans.AddTuYuan(tuyuan, sngScale)
                clsCreateHome.CreateAllHome()
                ' Returning to 0 makes the next click start a new arc.
                m_Step = 0
        End Select
    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Select Case m_Step
            Case 1
                ' The board is repainted before the preview is drawn, so each preview replaces the
                ' last instead of piling up.
                picDrawBoard.Refresh()
                Dim tuyuan As New cls_Arc2P(m_Begin, aPos, 60, False)
                tuyuan.Draw(g, SelShowMode.XiangSu, X, Y)
                tuyuan = Nothing
            Case Else
                picDrawBoard.Refresh()
        End Select
        selObj = OnTuYuanPointF(aPos, sngScale)        ' 抓取图元端点
        If Not selObj Is Nothing Then
            FillOnPointRect(g, aPos, X, Y, sngScale)        ' 高亮度显示图元端点
            Dim gLen As Graphics = picDrawBoard.CreateGraphics
            DrawLenDis(gLen, selObj, aPos, X, Y)
            gLen.Dispose()
            Exit Sub
        End If
        selObj = OnTuYuanMeFObj(aPos, sngScale)        ' 抓取图元本身
        If Not selObj Is Nothing Then
            Dim gLen As Graphics = picDrawBoard.CreateGraphics
            DrawLenDis(gLen, selObj, aPos, X, Y)
            gLen.Dispose()
            Exit Sub
        End If
        ' Reached only when neither snap query found anything, since both branches exit early.
        Ppos.Hide()
    End Sub

    ''' <summary>
    ''' The typed distance sngPosLen, in the units shown in txtPos, is multiplied by sngBiLiChi into
    ''' drawing units, and GetLinePointF gives the point that far along the snapped line; that point
    ''' then goes through the same step logic as LButtonDown. Example: 12.5 with sngBiLiChi 10 asks
    ''' for 125 drawing units.
    ''' </summary>
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single) As Object
        Dim tuyuan As cls_Arc2P
        Dim iDu As Integer
        Dim sTemp As String
        If Not selObj Is Nothing Then
            If selObj.GetType Is GetType(LINESEG) Then
                aPos = GetLinePointF(selObj, sngPosLen * sngBiLiChi)
                m_Step = m_Step + 1
                Select Case m_Step
                    Case 1
                        m_Begin = aPos
                    Case 2
                        iDu = 60
                        sTemp = "请输入两点弧的角度(1°- 359°) :"
TryAgain:
                        iDu = Val(InputBox(sTemp, "输入", iDu.ToString, , ) & "")
                        If iDu <= 0 Then
                            m_Step = 1
                            Exit Function
                        ElseIf iDu >= 1 And iDu <= 359 Then
                        Else
                            sTemp = "角度输入超出范围，请重新输入两点弧的角度(1°- 359°) :"
                            GoTo TryAgain
                        End If
                        m_End = aPos
                        tuyuan = New cls_Arc2P(m_Begin, m_End, iDu, True)
                        Dim gArc As Graphics = picDrawBoard.CreateGraphics
                        tuyuan.Draw(gArc, SelShowMode.XiangSu, X, Y)
                        gArc.Dispose()
                        clsTuYuans.AddTuYuan(tuyuan, sngScale)
                        clsCreateHome.CreateAllHome()
                        m_Step = 0
                End Select
                Ppos.Hide()
            End If
        End If
        picDrawBoard.Refresh()

    End Function
    ''' <summary>
    ''' txtPos gets the cursor's distance from the line's start and txtTotalLen the full line
    ''' length, both divided by sngBiLiChi with two decimals, e.g. 250 units at sngBiLiChi 10 shows
    ''' 25.00; txtPos is selected and focused so typing replaces it.
    ''' </summary>
    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, ByVal x As Single, ByVal y As Single)
        If obj.GetType Is GetType(LINESEG) Then
            Dim l As New cls_Line(CType(obj, LINESEG).s, apos, False)
            l.bShowLabel = True
            l.bShowLabelArc = False
            ' The label is drawn with a positive Y factor, and the negative factor is restored
            ' right after so later drawing on Grap keeps its usual orientation.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            l.DrawLabel(Grap, x, y)
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            txtPos.Text = (DistPtoP(CType(obj, LINESEG).s, apos) / sngBiLiChi).ToString("0.00")
            txtPos.SelectAll()
            txtPos.Focus()
            txtTotalLen.Text = (DistPtoP(CType(obj, LINESEG).s, CType(obj, LINESEG).e) / sngBiLiChi).ToString("0.00")
            Ppos.Show()
        Else
            Ppos.Hide()
        End If
    End Sub
    ''' <summary>
    ''' From step 1 the stored start point is dropped and the tool returns to 0; the repaint removes
    ''' any preview.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        If m_Step = 2 Then
            m_Step = 1
        Else
            m_Step = 0
        End If
        picDrawBoard.Refresh()
    End Sub
End Class
