' Places slab support bars. cls_CreateMaDengJin turns mouse events on the drawing board into
' cls_MaDengJin objects and appends them to arrGangJin; cls_MaDengJin draws, labels, hit-tests,
' scales and counts them. The placement mode is read again from frmMaDengJin on every event. In
' mode 0 a left click creates one support for the slab under it. In mode 1 clicks or a two-click
' rectangle build a set of slabs in arrHomes, and a right click creates one support for their
' merged outline. Slabs count as joined only when they hold the very same edge object, and the
' merged outline is made of the edges not shared by two selected slabs.
Option Strict Off
Option Explicit On

Imports System.Math
<Serializable()> Public Class cls_CreateMaDengJin
    Inherits cls_Base

    ''' <summary>
    ''' Placement mode last read from frmMaDengJin. Each mouse handler refreshes it before
    ''' branching: 0 is one slab per click and 1 is multi-slab selection.
    ''' </summary>
    Private iBZFW As Integer = 0


    ''' <summary>
    ''' Slab under the cursor in mode 0. LButtonDown sets it from the click, MouseMove follows the
    ''' hover and RButtonDown clears it.
    ''' </summary>
    Private clsPolyHome As POLYEHOME
    Private m_Pos As PointF
    Private m_Pos1 As PointF
    Private m_Step As Integer
    ''' <summary>
    ''' Slabs selected in mode 1. A clicked slab joins only if it shares an edge object with a slab
    ''' already here, while a rectangle pick replaces the whole list.
    ''' </summary>
    Private arrHomes As New ArrayList

    ''' <summary>
    ''' Merged outline of arrHomes: the line and arc edges not shared by two selected slabs. It is
    ''' recomputed after clicks and handed to the new support on a right click.
    ''' </summary>
    Private arrWaiBiXian As New ArrayList
    ''' <summary>
    ''' Mode-1 click counter. It stays 1 after a first click on empty space, so the next left click
    ''' closes a selection rectangle; it returns to 0 after a slab click, a finished rectangle or
    ''' any right click.
    ''' </summary>
    Private m_Lstep As Integer
    ''' <summary>
    ''' First corner of the selection rectangle, stored on every mode-1 first click.
    ''' </summary>
    Private mStartP As PointF
    Private mEndP As PointF

    ''' <summary>
    ''' Mode 0 creates a support at once. Mode 1 only edits the selection and leaves creating the
    ''' support to RButtonDown.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)

        iBZFW = frmMaDengJin.GetBuZhiFanWei
        If iBZFW = 0 Then
            clsPolyHome = OnPolygonHome(aPos)

            If clsPolyHome Is Nothing Then Exit Sub

            With clsPolyHome


                Dim clsMaDengJin As New cls_MaDengJin
                ' Form settings are applied first, so the slab-derived fields assigned below
                ' override anything the form set for them.
                frmMaDengJin.SetMaDengJinData(clsMaDengJin)

                ' The support keeps the slab's own edge ArrayList as its outline, the same
                ' instance and not a copy.
                clsMaDengJin.arrPolyObj = .arrObj

                ' The symbol is laid out starting from the slab center; see CountPos for the six
                ' points.
                clsMaDengJin.CountPos(clsPolyHome.GetHomesCenter)

                ' Height is slab depth less cover on both faces: depth 120 and cover 15 give 90. A
                ' result of 0 or less falls back to 150.
                clsMaDengJin.iZhiChenHeight = clsPolyHome.iBanDeep - iBaoHuCengDeep * 2

                If clsMaDengJin.iZhiChenHeight <= 0 Then clsMaDengJin.iZhiChenHeight = 150
                arrGangJin.Add(clsMaDengJin)

            End With
        ElseIf iBZFW = 1 Then
            ' The first click of a pair makes this 1; reaching 2 means this click is the opposite
            ' rectangle corner.
            m_Lstep += 1
            If m_Lstep = 1 Then
                mStartP = aPos
                Dim clsPolyHome1 As POLYEHOME
                clsPolyHome1 = OnPolygonHome(aPos)
                ' On empty space m_Lstep stays 1, so the next left click closes a rectangle from
                ' mStartP.
                If clsPolyHome1 Is Nothing Then

                Else
                    If arrHomes.Count >= 1 Then
                        Dim clsPolyHome2 As POLYEHOME
                        Dim bHave As Boolean = False
                        ' Clicking a slab that is already selected removes it. The removal is
                        ' undone, with a message, when the remaining outline no longer forms one
                        ' closed loop (see bWaiBaoXianOK).
                        For Each clsPolyHome2 In arrHomes
                            If clsPolyHome2 Is clsPolyHome1 Then
                                bHave = True
                                arrHomes.Remove(clsPolyHome2)

                                arrWaiBiXian = FindWaiBaoXian(arrHomes)

                                If bWaiBaoXianOK(arrWaiBiXian) = False Then
                                    MsgBox("删除楼板错误,无法连接多块楼板!", MsgBoxStyle.Critical, "错误")
                                    arrHomes.Add(clsPolyHome2)
                                End If
                                ' The list was just changed, and continuing a For Each over a
                                ' modified ArrayList would throw, so the loop is left here.
                                Exit For
                            End If
                        Next

                        ' A new slab joins only if one of its edges is the same object as an edge
                        ' of a selected slab; otherwise the user is warned and the list stays as
                        ' it is.
                        If bHave = False Then
                            Dim bIsXaingTong As Boolean = False
                            Dim obj1 As Object
                            For Each obj1 In clsPolyHome1.arrObj
                                If FindXiangTong(obj1, clsPolyHome1, arrHomes) = True Then
                                    bIsXaingTong = True
                                    Exit For
                                End If
                            Next

                            If bIsXaingTong = False Then
                                MsgBox("选择楼板错误,无法连接多快楼板!", MsgBoxStyle.Critical, "错误")
                            Else
                                arrHomes.Add(clsPolyHome1)
                            End If

                        End If
                        ' Recomputing the outline also resets the DrawMode of every edge in the
                        ' selected slabs, so the display follows the new selection.
                        arrWaiBiXian = FindWaiBaoXian(arrHomes)
                    Else
                        ' A single slab shares nothing, so its whole edge list is the outline.
                        arrHomes.Add(clsPolyHome1)
                        arrWaiBiXian = clsPolyHome1.arrObj
                    End If

                    ' A slab click completes the step, so the next click starts a fresh pair.
                    m_Lstep = 0
                End If
            Else
                ' Second corner: the rectangle is drawn in selection style and turned into a
                ' RectangleF based on its top-left corner.
                Dim clsRect As New cls_Rectangle(mStartP, aPos, False)
                Dim rectf As RectangleF
                With clsRect

                    CType(.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
                    .Draw(g, SelShowMode.AllYiZhi, X, Y)
                    rectf.X = .pointLT.X
                    rectf.Y = .pointLT.Y
                    rectf.Width = .pointRB.X - .pointLT.X
                    rectf.Height = .pointRB.Y - .pointLT.Y
                    arrHomes.Clear()
                    ' The rectangle pick replaces the selection with the slabs OnPolygonHome finds
                    ' in it, with no adjacency check. The outline is rebuilt later by RButtonDown.
                    arrHomes = OnPolygonHome(rectf)
                End With
                clsRect = Nothing

                m_Lstep = 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' In mode 1 a right click on a selected slab turns the selection into one support; a right
    ''' click anywhere else discards the selection.
    ''' </summary>
    Public Sub RButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        iBZFW = frmMaDengJin.GetBuZhiFanWei
        If iBZFW = 0 Then
            clsPolyHome = Nothing
        ElseIf iBZFW = 1 Then

            ' Any right click also abandons a half-drawn rectangle.
            m_Lstep = 0
            If arrHomes.Count <= 0 Then
                Exit Sub
            End If
            Dim clsPolyHome1 As POLYEHOME
            clsPolyHome1 = OnPolygonHome(aPos)
            If clsPolyHome1 IsNot Nothing Then
                Dim clsPolyHome2 As POLYEHOME
                Dim bHave As Boolean = False

                For Each clsPolyHome2 In arrHomes
                    If clsPolyHome2 Is clsPolyHome1 Then
                        bHave = True
                        Exit For
                    End If
                Next

                ' The null test repeats the outer check, so only bHave decides here.
                If bHave = False Or clsPolyHome1 Is Nothing Then
                    arrHomes.Clear()
                Else
                    ' The outline is recomputed so the support gets the current edges; this also
                    ' re-marks their DrawMode.
                    arrWaiBiXian = FindWaiBaoXian(arrHomes)

                    Dim clsMaDengJin As New cls_MaDengJin
                    frmMaDengJin.SetMaDengJinData(clsMaDengJin)
                    ' The merged outline becomes the support's polygon, which GetMaDengJinGS later
                    ' turns into a count.
                    clsMaDengJin.arrPolyObj = arrWaiBiXian

                    ' Position and height come from the right-clicked slab only, not the whole
                    ' group, with the same 150 fallback as mode 0.
                    clsMaDengJin.CountPos(clsPolyHome1.GetHomesCenter)
                    clsMaDengJin.iZhiChenHeight = clsPolyHome1.iBanDeep - iBaoHuCengDeep * 2
                    If clsMaDengJin.iZhiChenHeight <= 0 Then clsMaDengJin.iZhiChenHeight = 150
                    arrGangJin.Add(clsMaDengJin)
                    ' Clearing drops only the list. The edges keep whatever DrawMode
                    ' FindWaiBaoXian last gave them.
                    arrHomes.Clear()
                End If

            Else
                arrHomes.Clear()

            End If

        End If
    End Sub


    ''' <summary>
    ''' Preview only: repaints the board, then shows the hover state. In mode 1 it never changes
    ''' arrHomes.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)


        ' Refresh repaints first so the rubber rectangle drawn below is not stacked on top of
        ' earlier frames.
        picDrawBoard.Refresh()
        iBZFW = frmMaDengJin.GetBuZhiFanWei

        If iBZFW = 0 Then
            Dim clsPolyHome1 As POLYEHOME
            clsPolyHome1 = OnPolygonHome(aPos)

            If clsPolyHome1 IsNot Nothing Then
                ' When the hovered slab is the one already held it is cleared, and the next move
                ' over it sets it again.
                If clsPolyHome Is clsPolyHome1 Then
                    clsPolyHome = Nothing
                Else
                    clsPolyHome = clsPolyHome1
                End If
            Else
                clsPolyHome = Nothing
            End If

            labTS.Text = "单击左键选择布置马凳筋的楼板"
        ElseIf iBZFW = 1 Then

            ' Temporary selection for the preview, built fresh on each move.
            Dim arrHomes1 As New ArrayList
            If m_Lstep = 1 Then
                Dim p0 As PointF
                p0 = mStartP
                Dim clsRect1 As New cls_Rectangle(mStartP, aPos, False)
                Dim rectf As RectangleF
                With clsRect1

                    CType(.arrLines(0), LINESEG).DrawMode = GraphicDrawMode.SelRect
                    .Draw(g, SelShowMode.AllYiZhi, X, Y)
                    rectf.X = .pointLT.X
                    rectf.Y = .pointLT.Y
                    rectf.Width = .pointRB.X - .pointLT.X
                    rectf.Height = .pointRB.Y - .pointLT.Y
                    arrHomes1 = OnPolygonHome(rectf)

                    ' The return value is dropped. The call is made for the DrawMode it sets,
                    ' which highlights the outline of the slabs inside the rectangle.
                    FindWaiBaoXian(arrHomes1)
                End With
                clsRect1 = Nothing

            Else
                Dim clsPolyHome1 As POLYEHOME
                clsPolyHome1 = OnPolygonHome(aPos)
                Dim obj1 As Object
                ' Copy of arrHomes, so the hovered slab can be tried in without changing the real
                ' selection.
                For Each obj1 In arrHomes
                    arrHomes1.Add(obj1)
                Next

                If clsPolyHome1 IsNot Nothing Then

                    If arrHomes1.Count >= 1 Then
                        Dim clsPolyHome2 As POLYEHOME
                        Dim bHave As Boolean = False
                        For Each clsPolyHome2 In arrHomes1
                            If clsPolyHome2 Is clsPolyHome1 Then
                                bHave = True
                                Exit For
                            End If
                        Next

                        ' Same joining rule as LButtonDown. A selected slab under the cursor
                        ' previews no change, although clicking it would remove it.
                        If bHave = False Then
                            Dim bIsXaingTong As Boolean = False
                            Dim obj As Object
                            For Each obj In clsPolyHome1.arrObj
                                If FindXiangTong(obj, clsPolyHome1, arrHomes1) = True Then
                                    bIsXaingTong = True
                                    Exit For
                                End If
                            Next

                            If bIsXaingTong = True Then
                                arrHomes1.Add(clsPolyHome1)
                            End If
                        End If
                    Else
                        arrHomes1.Add(clsPolyHome1)
                    End If
                End If
                ' Highlights the outline the next click would produce.
                FindWaiBaoXian(arrHomes1)

            End If

            labTS.Text = "单击左键选择加入布置马凳筋的楼板，单击右键完成布置"
        End If

    End Sub

    ''' <summary>
    ''' Builds the merged outline of a slab set. An edge is kept and drawn as Home when no other
    ''' slab in the set holds the same object, and drawn Normal otherwise. Two rectangles sharing
    ''' one LINESEG object give 4 + 4 edges; the shared one is met twice and dropped both times, so
    ''' 6 remain. Objects other than LINESEG and ARCSEG are skipped.
    ''' </summary>
    Private Function FindWaiBaoXian(ByVal arrHome As ArrayList) As ArrayList
        Dim arrWaiBaoXian As New ArrayList

        Dim clsPolyHome As POLYEHOME
        For Each clsPolyHome In arrHome

            Dim objWaiTuDao As Object
            For Each objWaiTuDao In clsPolyHome.arrObj
                If objWaiTuDao.GetType Is GetType(LINESEG) Then
                    If FindXiangTong(objWaiTuDao, clsPolyHome, arrHome) = False Then
                        arrWaiBaoXian.Add(objWaiTuDao)
                        CType(objWaiTuDao, LINESEG).DrawMode = GraphicDrawMode.Home
                    Else
                        CType(objWaiTuDao, LINESEG).DrawMode = GraphicDrawMode.Normal
                    End If
                ElseIf objWaiTuDao.GetType Is GetType(ARCSEG) Then
                    If FindXiangTong(objWaiTuDao, clsPolyHome, arrHome) = False Then
                        arrWaiBaoXian.Add(objWaiTuDao)
                        CType(objWaiTuDao, ARCSEG).DrawMode = GraphicDrawMode.Home
                    Else
                        CType(objWaiTuDao, ARCSEG).DrawMode = GraphicDrawMode.Normal
                    End If
                End If

            Next
        Next

        Return arrWaiBaoXian

    End Function

    ''' <summary>
    ''' True when the same object instance appears in the edge list of any slab in arrHome other
    ''' than clsPH. Distinct objects with equal coordinates do not count, and an empty list gives
    ''' False.
    ''' </summary>
    Private Function FindXiangTong(ByRef obj As Object, ByRef clsPH As POLYEHOME, ByRef arrHome As ArrayList) As Boolean
        Dim clsPolyHome1 As POLYEHOME
        For Each clsPolyHome1 In arrHome
            If clsPolyHome1 IsNot clsPH Then
                Dim obj1 As Object
                For Each obj1 In clsPolyHome1.arrObj
                    If obj Is obj1 Then
                        Return True
                    End If
                Next
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Checks that an outline is one closed chain using every edge. Starting from the far end of
    ''' the first edge, it hops to another edge that touches the current end within 1 unit, until it
    ''' comes back within 1 unit of the start. A 6-edge outline closes after 5 hops with i = 6,
    ''' equal to the count, so True. Closing earlier, as with two separate loops, gives False, and
    ''' so does a dead end. Null or empty counts as valid.
    ''' </summary>
    Private Function bWaiBaoXianOK(ByRef arrWBX As ArrayList) As Boolean
        If arrWBX Is Nothing Then Return True
        If arrWBX.Count <= 0 Then Return True


        Dim nCount, i As Integer
        nCount = arrWBX.Count
        i = 1
        Dim ArcP1, ArcP2 As PointF

        Dim objWaiTuDao As Object = arrWBX.Item(0)

        If objWaiTuDao.GetType Is GetType(ARCSEG) Then
            ArcP1 = CType(objWaiTuDao, ARCSEG).s
            ArcP2 = CType(objWaiTuDao, ARCSEG).e
        ElseIf objWaiTuDao.GetType Is GetType(LINESEG) Then
            ArcP1 = CType(objWaiTuDao, LINESEG).s
            ArcP2 = CType(objWaiTuDao, LINESEG).e

        End If
        ' The loop ends only through a Return: when the chain closes, or when FindObjPointf finds
        ' no next edge.
        While (True)
            If DistPtoP(ArcP2, ArcP1) <= 1 Then
                If i = nCount Then
                    Return True
                Else
                    Return False
                End If
            End If

            objWaiTuDao = FindObjPointf(ArcP2, objWaiTuDao, arrWBX)
            If objWaiTuDao Is Nothing Then Return False

            ' Moves ArcP2 to the far end of the found edge, whichever of its ends touched.
            If objWaiTuDao.GetType Is GetType(ARCSEG) Then
                If DistPtoP((CType(objWaiTuDao, ARCSEG).s), ArcP2) <= 1 Then
                    ArcP2 = CType(objWaiTuDao, ARCSEG).e
                ElseIf DistPtoP((CType(objWaiTuDao, ARCSEG).e), ArcP2) <= 1 Then
                    ArcP2 = CType(objWaiTuDao, ARCSEG).s
                End If
            ElseIf objWaiTuDao.GetType Is GetType(LINESEG) Then
                If DistPtoP((CType(objWaiTuDao, LINESEG).s), ArcP2) <= 1 Then
                    ArcP2 = CType(objWaiTuDao, LINESEG).e
                ElseIf DistPtoP((CType(objWaiTuDao, LINESEG).e), ArcP2) <= 1 Then
                    ArcP2 = CType(objWaiTuDao, LINESEG).s
                End If
            End If
            i = i + 1
        End While

    End Function

    ''' <summary>
    ''' Returns the first edge in the list, other than obj, with either end within 1 unit of p, or
    ''' Nothing. Only the current edge is excluded, so list order decides between neighbours.
    ''' </summary>
    Private Function FindObjPointf(ByVal p As PointF, ByRef obj As Object, ByRef arrWBX As ArrayList) As Object
        Dim obj1 As Object
        For Each obj1 In arrWBX
            If obj1 IsNot obj Then
                If obj1.GetType Is GetType(ARCSEG) Then
                    If DistPtoP((CType(obj1, ARCSEG).s), p) <= 1 Then Return obj1
                    If DistPtoP((CType(obj1, ARCSEG).e), p) <= 1 Then Return obj1
                ElseIf obj1.GetType Is GetType(LINESEG) Then
                    If DistPtoP((CType(obj1, LINESEG).s), p) <= 1 Then Return obj1
                    If DistPtoP((CType(obj1, LINESEG).e), p) <= 1 Then Return obj1
                End If

            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Moves the settings form to p and shows it; the handlers read its mode on every event.
    ''' </summary>
    Public Sub ShowFrmMaDenJin(ByVal p As Point)

        frmMaDengJin.Location = p
        frmMaDengJin.Show()

    End Sub

End Class


''' <summary>
''' One support bar. It holds its settings, the outline polygon it covers and a six-point symbol in
''' PsGJ that is drawn, hit-tested and scaled as five connected segments.
''' </summary>
<Serializable()> Public Class cls_MaDengJin
    Inherits cls_Base

    ''' <summary>
    ''' Grade code for GetGradeString; GetGangJinStr accepts only 1 to 4.
    ''' </summary>
    Public iGrade As Integer = 1
    Public sngDia As Single = 10
    ''' <summary>
    ''' Spacing, used in the label and as the divisor in GetMaDengJinGS.
    ''' </summary>
    Public iJMDis As Integer = 1000
    Public arrPolyObj As New ArrayList

    Public iBuZhiFanWei As Integer = 0
    ''' <summary>
    ''' Shown as the pair (iKuaLiLen,iZhiChenLen) on the second label line.
    ''' </summary>
    Public iKuaLiLen As Integer
    Public iZhiChenLen As Integer
    ''' <summary>
    ''' Slab depth minus twice the cover, or 150 when that is 0 or less. GetMaDengJinHeight fills it
    ''' in when it is still 0 or less.
    ''' </summary>
    Public iZhiChenHeight As Integer

    ''' <summary>
    ''' Steel normally and SteelSelected after a hit test; Draw takes pen color, width and dash
    ''' style from it.
    ''' </summary>
    Public DrawMode As GraphicDrawMode = GraphicDrawMode.Steel
    Public iNo As Integer ' 编号


    ''' <summary>
    ''' Six symbol points set by CountPos, indices 0 to 5, giving five segments.
    ''' </summary>
    Public PsGJ(5) As PointF

    ''' <summary>
    ''' Draws the five segments with X subtracted and Y added. If labels are on, it then writes the
    ''' bar text and the length pair near the middle of the last segment.
    ''' </summary>
    Public Sub Draw(ByRef Grap As Graphics, ByVal gSelMode As SelShowMode, ByVal X As Integer, ByVal Y As Integer)

        If bShowMaDenJin = False Then Exit Sub

        Dim Pt1, Pt2 As PointF, SelDataArr(2)
        Dim i As Integer
        Dim Pt2F As New PointF, Pt1F As New PointF, colorSel As Color, width As Integer, style As System.Drawing.Drawing2D.DashStyle
        Dim Pen1 As Pen
        Dim Bursh As SolidBrush
        SelDataArr = DrawSetting(Me.DrawMode)
        i = 0
        Do Until i > 4
            Pt1 = PsGJ(i)
            Pt2 = PsGJ(i + 1)
            Pt1F.X = Pt1.X - X
            Pt1F.Y = Pt1.Y + Y
            Pt2F.X = Pt2.X - X
            Pt2F.Y = Pt2.Y + Y

            colorSel = SelDataArr(0)
            width = SelDataArr(1)
            style = SelDataArr(2)
            ' The previous pen is disposed before it is replaced.
            If Pen1 IsNot Nothing Then Pen1.Dispose()
            Pen1 = New Pen(colorSel, width)
            Pen1.DashStyle = style
            Grap.DrawLine(Pen1, Pt1F, Pt2F)
            i = i + 1
        Loop

        If bShowGangJinLab Then
            Dim Font1 As Font
            ' Paired with the call after the labels, which passes -1 in the same place; the text
            ' position below uses a negated Y.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)

            With Grap
                Dim PtF As PointF = New PointF, PenT As Pen
                PenT = New Pen(txtLabelLineColor, 1)
                Pen1.DashStyle = txtLabelLineStyle
                Font1 = New Font("宋体", txtLabelSize, FontStyle.Regular)

                Bursh = New SolidBrush(txtLabelColor)
                ' Pt1F and Pt2F still hold the last segment, PsGJ(4) to PsGJ(5). The text is
                ' placed 25 left of its midpoint and offset 15 in Y, then Y is negated.
                PtF.X = Pt1F.X + (Pt2F.X - Pt1F.X) / 2 - 25
                PtF.Y = -(Pt1F.Y + (Pt2F.Y - Pt1F.Y) / 2 + 15)

                .DrawString(GetGangJinStr(), Font1, Bursh, PtF)

                ' The second line sits 15 further along Y for the length pair.
                PtF.Y += 15

                .DrawString("(" & iKuaLiLen & "," & iZhiChenLen & ")", Font1, Bursh, PtF)
                PenT.Dispose()
                Font1.Dispose()
                Bursh.Dispose()

            End With
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
        End If
        Pen1.Dispose()


    End Sub
    ''' <summary>
    ''' Grade 1, diameter 10 and spacing 1000 give GetGradeString(1) followed by 10-1000. Any
    ''' out-of-range value gives an empty label.
    ''' </summary>
    Public Function GetGangJinStr() As String
        If (iGrade < 1 Or iGrade > 4) Then Return ""
        If sngDia <= 0 Then Return ""
        If iJMDis <= 0 Then Return ""
        Return GetGradeString(iGrade) & sngDia & "-" & iJMDis
    End Function

    ''' <summary>
    ''' For pos (0,0) the points are (0,0), (5,10), (5,30), (25,30), (25,10) and (30,20). The middle
    ''' three segments form three sides of a 20 by 20 square, with short end segments on each side.
    ''' </summary>
    Public Sub CountPos(ByVal pos As PointF)

        Dim p1, p2, p3, p4, p5, p6 As PointF
        p1 = pos
        p2.X = pos.X + 5
        p2.Y = pos.Y + 10

        p3.X = p2.X
        p3.Y = p2.Y + 20

        p4.X = p3.X + 20
        p4.Y = p3.Y

        p5.X = p4.X
        p5.Y = p4.Y - 20

        p6.X = p5.X + 5
        p6.Y = p5.Y + 10

        PsGJ(0) = p1
        PsGJ(1) = p2
        PsGJ(2) = p3
        PsGJ(3) = p4
        PsGJ(4) = p5
        PsGJ(5) = p6

    End Sub
    ''' <summary>
    ''' When no height is stored, it probes PsGJ(0) to PsGJ(4) for the first point inside a slab and
    ''' derives the height from that slab. The fallback is 150, and the result is kept in
    ''' iZhiChenHeight.
    ''' </summary>
    Public Function GetMaDengJinHeight() As Integer
        If iZhiChenHeight <= 0 Then
            Dim i As Integer = 0
            While (i <= 4)

                Dim clsPolyHome As POLYEHOME = OnPolygonHome(PsGJ(i))

                If clsPolyHome IsNot Nothing Then
                    iZhiChenHeight = clsPolyHome.iBanDeep - iBaoHuCengDeep * 2
                    Exit While
                End If
                i += 1
            End While

        End If
        If iZhiChenHeight <= 0 Then iZhiChenHeight = 150
        Return iZhiChenHeight
    End Function

    ''' <summary>
    ''' Support count is the absolute outline area divided by 1,000,000 and by iJMDis / 1000. An
    ''' area of 6,000,000 gives 6 at spacing 1000 and 12 at spacing 500. The Double result is
    ''' rounded when assigned to the Integer return.
    ''' </summary>
    Public Function GetMaDengJinGS() As Integer
        Dim clspolyhome As New POLYEHOME
        Dim PolyPoints() As PointF
        Dim sngArea As Integer

        ' A temporary POLYEHOME wraps the outline edges only to reuse its point extraction.
        clspolyhome.arrObj = arrPolyObj

        sngArea = 1000000

        clspolyhome.GetPolygonPoints(PolyPoints, 1)

        GetMaDengJinGS = Abs(Area_of_Polygon(PolyPoints) / sngArea) / (iJMDis / 1000)

    End Function

    ''' <summary>
    ''' Scales all six points about the origin; the edges in arrPolyObj are left unchanged here.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        Dim i As Integer
        For i = 0 To 5
            PsGJ(i).X *= sgd
            PsGJ(i).Y *= sgd
        Next

    End Sub

    ''' <summary>
    ''' Hit test using a cross at aPos with arms 4 / sngScale long each way, so scale 2 gives 2. It
    ''' tests the cross against each of the five segments: a hit marks the bar SteelSelected and
    ''' returns True, and a miss leaves it Steel. With supports hidden it returns False without
    ''' touching DrawMode.
    ''' </summary>
    Public Function OnMdiMeF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean

        If bShowMaDenJin = False Then Exit Function

        Dim arrLinesPoint1, arrLinesPoint2 As LINESEG, p0 As PointF, i As Integer
        Dim tPTF As PointF, mDist As Single
        Dim newSeg As LINESEG
        arrLinesPoint1 = New LINESEG : arrLinesPoint2 = New LINESEG
        mDist = 4 / sngScale
        arrLinesPoint2.s.X = aPos.X - mDist
        arrLinesPoint2.s.Y = aPos.Y
        arrLinesPoint2.e.X = aPos.X + mDist
        arrLinesPoint2.e.Y = aPos.Y

        newSeg = New LINESEG


        newSeg.s.X = aPos.X
        newSeg.s.Y = aPos.Y - mDist
        newSeg.e.X = aPos.X
        newSeg.e.Y = aPos.Y + mDist

        For i = 0 To 4
            arrLinesPoint1.s = PsGJ(i)
            arrLinesPoint1.e = PsGJ(i + 1)
            If Intersection((arrLinesPoint1), (arrLinesPoint2), tPTF) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                OnMdiMeF = True
                Exit Function
            ElseIf Intersection((arrLinesPoint1), (newSeg), tPTF) Then

                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            Else
                Me.DrawMode = GraphicDrawMode.Steel
            End If
        Next

        OnMdiMeF = False


    End Function

    ''' <summary>
    ''' Same cross test as OnMdiMeF, but only while the delete form has all items or supports
    ''' ticked; otherwise it returns False with DrawMode unchanged.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean

        If bShowMaDenJin = False Then Return False

        If frmDelGangJin.ckDelAll.Checked = True Or frmDelGangJin.ckDelMaDengJin.Checked = True Then
            Dim arrLinesPoint1, arrLinesPoint2 As LINESEG, p0 As PointF, i As Integer
            Dim tPTF As PointF, mDist As Single
            Dim newSeg As LINESEG
            arrLinesPoint1 = New LINESEG : arrLinesPoint2 = New LINESEG
            mDist = 4 / sngScale
            arrLinesPoint2.s.X = aPos.X - mDist
            arrLinesPoint2.s.Y = aPos.Y
            arrLinesPoint2.e.X = aPos.X + mDist
            arrLinesPoint2.e.Y = aPos.Y

            newSeg = New LINESEG


            newSeg.s.X = aPos.X
            newSeg.s.Y = aPos.Y - mDist
            newSeg.e.X = aPos.X
            newSeg.e.Y = aPos.Y + mDist

            For i = 0 To 4
                arrLinesPoint1.s = PsGJ(i)
                arrLinesPoint1.e = PsGJ(i + 1)
                If Intersection((arrLinesPoint1), (arrLinesPoint2), tPTF) Then
                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                ElseIf Intersection((arrLinesPoint1), (newSeg), tPTF) Then

                    Me.DrawMode = GraphicDrawMode.SteelSelected
                    Return True
                Else
                    Me.DrawMode = GraphicDrawMode.Steel
                End If
            Next

            Return False
        Else

        End If

    End Function

    ''' <summary>
    ''' Rectangle pick under the same delete-form condition as OnMeF. The rectangle's top, right,
    ''' bottom and left edges are arrLineRECT and arrLinesPointLK(1) to arrLinesPointLK(3).
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As Boolean

        If bShowMaDenJin = False Then Exit Function

        If frmDelGangJin.ckDelAll.Checked = True Or frmDelGangJin.ckDelMaDengJin.Checked = True Then
            Dim arrLinesPoint1, arrLinesPointLK(3) As LINESEG, p0 As PointF, i As Integer
            Dim tPTF As PointF, mDist As Single
            Dim arrLineRECT As LINESEG

            arrLinesPoint1 = New LINESEG

            arrLineRECT = New LINESEG
            arrLineRECT.s.X = Rect.X
            arrLineRECT.s.Y = Rect.Y
            arrLineRECT.e.X = Rect.X + Rect.Width
            arrLineRECT.e.Y = Rect.Y

            arrLinesPointLK(1) = New LINESEG
            arrLinesPointLK(1).s = arrLineRECT.e
            arrLinesPointLK(1).e.X = Rect.X + Rect.Width
            arrLinesPointLK(1).e.Y = Rect.Y + Rect.Height

            arrLinesPointLK(2) = New LINESEG
            arrLinesPointLK(2).s = arrLinesPointLK(1).e
            arrLinesPointLK(2).e.X = Rect.X
            arrLinesPointLK(2).e.Y = Rect.Y + Rect.Height


            arrLinesPointLK(3) = New LINESEG
            arrLinesPointLK(3).s = arrLinesPointLK(2).e
            arrLinesPointLK(3).e = arrLineRECT.s


            ' Each segment from PsGJ(0) to PsGJ(5) is tested. A crossing of any rectangle
            ' edge, or either end of a segment inside the rectangle, selects the support.
            For i = 0 To 4
            arrLinesPoint1.s = PsGJ(i)
            arrLinesPoint1.e = PsGJ(i + 1)
            If Intersection((arrLinesPoint1), (arrLineRECT), tPTF) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            ElseIf Intersection((arrLinesPoint1), (arrLinesPointLK(1)), tPTF) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            ElseIf Intersection((arrLinesPoint1), (arrLinesPointLK(2)), tPTF) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            ElseIf Intersection((arrLinesPoint1), (arrLinesPointLK(3)), tPTF) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            ElseIf Rect.Contains(arrLinesPoint1.s) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            ElseIf Rect.Contains(arrLinesPoint1.e) Then
                Me.DrawMode = GraphicDrawMode.SteelSelected
                Return True
            Else


                Me.DrawMode = GraphicDrawMode.Steel
            End If
            Next
            Return False


        Else

        End If

    End Function


End Class
