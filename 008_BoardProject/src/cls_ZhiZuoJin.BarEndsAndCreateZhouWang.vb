' Two classes share this file. The cls_ZhiZuoJin part works out where a support bar lying on a
' segment starts and ends, based on the anchoring mode in clsZhiZhuoJinPara. It also works out how
' long its bent legs are, from the slab depth under a point, and gives the bar an auto-numbered
' name. cls_CreateZhouWang holds a pending set of grid lines and arcs picked in a dialog, and the
' mouse moves it around. A left click, or a typed distance along a hovered segment, shifts it into
' place, adds it to clsTuYuans and rebuilds the homes. A right click discards it. Option Strict
' Off allows the late-bound Object-to-type assignments used below, such as clsLine = clsObj and
' lsTmp = selObj.
Option Strict Off
Option Explicit On
Imports System.Drawing
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base
    ''' <summary>
    ''' Returns the left end of a bar on segment P1→P2 at the support described by clsGJInter. The
    ''' mode string is upper-cased before matching, which only matters for the "LA" and
    ''' "0.4*LA+15*D" cases. An unknown mode returns pInter. Width-based modes fall back to P1 when
    ''' iZhiZuoKuan is not positive.
    ''' </summary>
    Private Function GetLeftLenPointF(ByVal P1 As PointF, ByVal P2 As PointF, ByRef clsGJInter As cls_GangJinInterP) As PointF
        Dim P As PointF
        Dim P11 As PointF
        Dim P22 As PointF
        Dim sngBaoHuDisDraw As Single
        Dim LS As LINESEG
        Dim i As Integer
        Dim sngLen As Double

        ' Cover in drawing units; for example, a cover of 15 at sngBiLiChi 0.1 gives 1.5.
        sngBaoHuDisDraw = iBaoHuCengDeep * sngBiLiChi
        LS.s = P1
        LS.e = P2
        Select Case clsZhiZhuoJinPara.sZhiZhuoMaoGu.ToUpper
            Case "支座轴线"
                GetLeftLenPointF = P1
            Case "支座宽-保护层"
                If clsGJInter.iZhiZuoKuan > 0 Then
                    ' Takes the support edge that is farther from the opposite end P2. ClPoint1 is
                    ' given that edge, the scaled cover and LS, and yields two candidates; the one
                    ' nearer P1 is kept. A zero result falls back to the intersection point
                    ' pInter.
                    If DistPtoP(clsGJInter.pLAux, P2) > DistPtoP(clsGJInter.pRAux, P2) Then
                        i = ClPoint1(clsGJInter.pLAux, sngBaoHuDisDraw, LS, P11, P22)
                        If i Then
                            If DistPtoP(P11, P1) < DistPtoP(P22, P1) Then
                                GetLeftLenPointF = P11
                            Else
                                GetLeftLenPointF = P22
                            End If
                        Else
                            GetLeftLenPointF = clsGJInter.pInter
                        End If
                    Else
                        i = ClPoint1(clsGJInter.pRAux, sngBaoHuDisDraw, LS, P11, P22)
                        If i Then
                            If DistPtoP(P11, P1) < DistPtoP(P22, P1) Then
                                GetLeftLenPointF = P11
                            Else
                                GetLeftLenPointF = P22
                            End If
                        Else
                            GetLeftLenPointF = clsGJInter.pInter
                        End If
                    End If
                Else
                    GetLeftLenPointF = P1
                End If
            Case "支座宽/2"
                If clsGJInter.iZhiZuoKuan > 0 Then
                    ' Midpoint of the two support edges; for example, edges at (0,0) and (40,0)
                    ' give (20,0).
                    P.X = (clsGJInter.pLAux.X + clsGJInter.pRAux.X) / 2
                    P.Y = (clsGJInter.pLAux.Y + clsGJInter.pRAux.Y) / 2
                    GetLeftLenPointF = P
                Else
                    GetLeftLenPointF = P1
                End If
            Case "LA"
                Dim iResult As Integer
                Dim sngLa As Single
                Dim P0 As PointF
                ' GetLA is converted to drawing units, so 600 at sngBiLiChi 0.1 gives 60. Math.Abs
                ' keeps the distance passed to ClPoint1 non-negative.
                sngLen = GetLA()
                sngLa = sngLen * sngBiLiChi
                If clsGJInter.iZhiZuoKuan > 0 Then
                    ' Measures from the edge nearer LS.e, or from pInter when there is no width.
                    ' The candidate farther from LS.e is then taken as the left end.
                    If DistPtoP(clsGJInter.pLAux, LS.e) < DistPtoP(clsGJInter.pRAux, LS.e) Then
                        P0 = clsGJInter.pLAux
                    Else
                        P0 = clsGJInter.pRAux
                    End If
                Else
                    P0 = clsGJInter.pInter
                End If
                iResult = ClPoint1(P0, Math.Abs(sngLa), LS, P11, P22)
                If DistPtoP(P11, LS.e) > DistPtoP(P22, LS.e) Then
                    GetLeftLenPointF = P11
                Else
                    GetLeftLenPointF = P22
                End If
            Case "0.4*LA+15*D"
                Dim iResult As Integer
                Dim sngLa As Single
                Dim P0 As PointF
                ' For example, GetLA 600 and sngDia 10 give 0.4*600 + 15*10 = 390, or 39 drawing
                ' units at scale 0.1.
                sngLen = 0.4 * GetLA() + 15 * sngDia
                sngLa = sngLen * sngBiLiChi
                If clsGJInter.iZhiZuoKuan > 0 Then
                    If DistPtoP(clsGJInter.pLAux, LS.e) < DistPtoP(clsGJInter.pRAux, LS.e) Then
                        P0 = clsGJInter.pLAux
                    Else
                        P0 = clsGJInter.pRAux
                    End If
                Else
                    P0 = clsGJInter.pInter
                End If
                iResult = ClPoint1(P0, Math.Abs(sngLa), LS, P11, P22)
                If DistPtoP(P11, LS.e) > DistPtoP(P22, LS.e) Then
                    GetLeftLenPointF = P11
                Else
                    GetLeftLenPointF = P22
                End If
            Case Else
                GetLeftLenPointF = clsGJInter.pInter
        End Select
    End Function
    ''' <summary>
    ''' Mirror of GetLeftLenPointF for the right end, with P1 and P2 swapped. The cover mode uses
    ''' the edge farther from P1 and keeps the candidate nearer P2. The LA modes measure from the
    ''' edge nearer LS.s and keep the candidate farther from LS.s. Width fallbacks return P2.
    ''' </summary>
    Private Function GetRigthLenPointF(ByVal P1 As PointF, ByVal P2 As PointF, ByRef clsGJInter As cls_GangJinInterP) As PointF
        Dim sngLen As Double
        Dim P As PointF
        Dim P11 As PointF
        Dim P22 As PointF
        Dim sngBaoHuDisDraw As Single
        Dim LS As LINESEG
        Dim i As Integer

        sngBaoHuDisDraw = iBaoHuCengDeep * sngBiLiChi
        LS.s = P1
        LS.e = P2
        Select Case clsZhiZhuoJinPara.sZhiZhuoMaoGu.ToUpper
            Case "支座轴线"
                GetRigthLenPointF = P2
            Case "支座宽-保护层"
                If clsGJInter.iZhiZuoKuan > 0 Then
                    If DistPtoP(clsGJInter.pLAux, P1) > DistPtoP(clsGJInter.pRAux, P1) Then
                        i = ClPoint1(clsGJInter.pLAux, sngBaoHuDisDraw, LS, P11, P22)
                        If i Then
                            If DistPtoP(P11, P2) < DistPtoP(P22, P2) Then
                                GetRigthLenPointF = P11
                            Else
                                GetRigthLenPointF = P22
                            End If
                        Else
                            GetRigthLenPointF = clsGJInter.pInter
                        End If
                    Else
                        i = ClPoint1(clsGJInter.pRAux, sngBaoHuDisDraw, LS, P11, P22)
                        If i Then
                            If DistPtoP(P11, P2) < DistPtoP(P22, P2) Then
                                GetRigthLenPointF = P11
                            Else
                                GetRigthLenPointF = P22
                            End If
                        Else
                            GetRigthLenPointF = clsGJInter.pInter
                        End If
                    End If
                Else
                    GetRigthLenPointF = P2
                End If
            Case "支座宽/2"
                If clsGJInter.iZhiZuoKuan > 0 Then
                    P.X = (clsGJInter.pLAux.X + clsGJInter.pRAux.X) / 2
                    P.Y = (clsGJInter.pLAux.Y + clsGJInter.pRAux.Y) / 2
                    GetRigthLenPointF = P
                Else
                    GetRigthLenPointF = P2
                End If
            Case "LA"
                Dim iResult As Integer
                Dim sngLa As Single
                Dim P0 As PointF
                sngLen = GetLA()
                sngLa = sngLen * sngBiLiChi
                If clsGJInter.iZhiZuoKuan > 0 Then
                    If DistPtoP(clsGJInter.pLAux, LS.s) < DistPtoP(clsGJInter.pRAux, LS.s) Then
                        P0 = clsGJInter.pLAux
                    Else
                        P0 = clsGJInter.pRAux
                    End If
                Else
                    P0 = clsGJInter.pInter
                End If
                iResult = ClPoint1(P0, Math.Abs(sngLa), LS, P11, P22)
                If DistPtoP(P11, LS.s) > DistPtoP(P22, LS.s) Then
                    GetRigthLenPointF = P11
                Else
                    GetRigthLenPointF = P22
                End If
            Case "0.4*LA+15*D"
                Dim iResult As Integer
                Dim sngLa As Single
                Dim P0 As PointF
                sngLen = 0.4 * GetLA() + 15 * sngDia
                sngLa = sngLen * sngBiLiChi
                If clsGJInter.iZhiZuoKuan > 0 Then
                    If DistPtoP(clsGJInter.pLAux, LS.s) < DistPtoP(clsGJInter.pRAux, LS.s) Then
                        P0 = clsGJInter.pLAux
                    Else
                        P0 = clsGJInter.pRAux
                    End If
                Else
                    P0 = clsGJInter.pInter
                End If
                iResult = ClPoint1(P0, Math.Abs(sngLa), LS, P11, P22)
                If DistPtoP(P11, LS.s) > DistPtoP(P22, LS.s) Then
                    GetRigthLenPointF = P11
                Else
                    GetRigthLenPointF = P22
                End If
            Case Else
                GetRigthLenPointF = clsGJInter.pInter
        End Select
    End Function
    ''' <summary>
    ''' Bent-leg length at the left end. With a slab-depth mode, the depth is read at pL; if that
    ''' gives 0, it is read at the midpoint of pL and pR. For example, depth 120 and cover 15 give
    ''' 120 - 2*15 = 90 for "板厚-2*保护层" and 105 for "板厚-保护层".
    ''' </summary>
    Private Function GetLeftWanZheLen(ByVal pL As PointF, ByVal pR As PointF) As Integer
        Dim strTemp As String
        Dim i As Integer
        Dim p As PointF
        strTemp = (clsZhiZhuoJinPara.sLWanZhe)
        Select Case strTemp
            Case "板厚-2*保护层"
                i = GetBanDeep(pL)
                If i = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    Dim iTmp As Integer
                    iTmp = GetBanDeep(p)
                    If (iTmp > 0) Then
                        If i = 0 Then i = iTmp - 2 * iBaoHuCengDeep
                    Else
                        ' 150 is returned when neither pL nor the midpoint lies in any slab
                        ' polygon.
                        GetLeftWanZheLen = 150
                        Exit Function
                    End If
                Else
                    i = i - 2 * iBaoHuCengDeep
                End If
            Case "板厚-保护层"
                i = GetBanDeep(pL)
                If i = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    Dim iTmp As Integer
                    iTmp = GetBanDeep(p)
                    If (iTmp > 0) Then
                        If i = 0 Then i = iTmp - iBaoHuCengDeep
                    Else
                        GetLeftWanZheLen = 150
                        Exit Function
                    End If
                Else
                    i = i - iBaoHuCengDeep
                End If
            Case Else
                ' Any other setting is read as a number, so "100" gives 100 and non-numeric text
                ' gives 0.
                i = Val(clsZhiZhuoJinPara.sLWanZhe)
        End Select
        GetLeftWanZheLen = i
    End Function
    ''' <summary>
    ''' Same as GetLeftWanZheLen, but the depth is read first at pR before falling back to the
    ''' midpoint and then to 150.
    ''' </summary>
    Private Function GetRigthWanZheLen(ByVal pL As PointF, ByVal pR As PointF) As Integer
        Dim strTemp As String
        Dim i As Integer
        Dim p As PointF
        strTemp = (clsZhiZhuoJinPara.sRWanZhe)
        Select Case strTemp
            Case "板厚-2*保护层"
                i = GetBanDeep(pR)
                If i = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    Dim iTmp As Integer
                    iTmp = GetBanDeep(p)
                    If (iTmp > 0) Then
                        If i = 0 Then i = iTmp - 2 * iBaoHuCengDeep
                    Else
                        GetRigthWanZheLen = 150
                        Exit Function
                    End If
                Else
                    i = i - 2 * iBaoHuCengDeep
                End If
            Case "板厚-保护层"
                i = GetBanDeep(pR)
                If i = 0 Then
                    p.X = (pL.X + pR.X) / 2
                    p.Y = (pL.Y + pR.Y) / 2
                    Dim iTmp As Integer
                    iTmp = GetBanDeep(p)
                    If (iTmp > 0) Then
                        If i = 0 Then i = iTmp - iBaoHuCengDeep
                    Else
                        GetRigthWanZheLen = 150
                        Exit Function
                    End If
                Else
                    i = i - iBaoHuCengDeep
                End If
            Case Else
                i = Val(clsZhiZhuoJinPara.sRWanZhe)
        End Select
        GetRigthWanZheLen = i
    End Function
    ''' <summary>
    ''' Returns iBanDeep of the first polygon in clsHomes.arrPolyeHome that contains p. If no
    ''' polygon contains p, it returns 0, the default of the unassigned i. Callers treat 0 as "not
    ''' in a slab".
    ''' </summary>
    Private Function GetBanDeep(ByRef p As PointF) As Integer
        Dim clsP As POLYEHOME
        Dim i As Integer
        For Each clsP In clsHomes.arrPolyeHome
            If clsP.OnPolygon(p) Then
                Return clsP.iBanDeep
            End If
        Next
        Return i
    End Function
    ''' <summary>
    ''' Edge distance: the cover depth, half of iJMDis, or the setting read as a number.
    ''' </summary>
    Private Function GetZhiZhuoBianDis() As Integer
        Dim strTemp As String
        strTemp = clsZhiZhuoJinPara.sZhiZhuoBianDis.Trim()
        If strTemp = "保护层距离" Then
            GetZhiZhuoBianDis = iBaoHuCengDeep
        ElseIf strTemp = "钢筋间距/2" Then
            ' The half is rounded into an Integer with banker's rounding, so 150 gives 75 and 125
            ' gives 62.
            GetZhiZhuoBianDis = iJMDis / 2
        Else
            GetZhiZhuoBianDis = Val(strTemp)
        End If
    End Function
    ''' <summary>
    ''' A non-empty name other than "自动编号" is used as it stands. Otherwise the bar gets the smallest
    ''' positive integer that no cls_ZhiZuoJin in arrGangJin uses as a numeric name.
    ''' </summary>
    Public Function GetGJNameCode() As String
        Dim strG As String
        Dim i As Integer
        Dim blnIsFound As Boolean
        Dim objItem As Object
        strG = clsZhiZhuoJinPara.sGJNameFS
        If strG <> "自动编号" And strG.Length > 0 Then
            sName = strG
        Else
            ' Counts up from 1 and rescans the whole list for each candidate. For example,
            ' existing names "1", "2" and "4" yield 3. Only objects of exactly type cls_ZhiZuoJin
            ' are checked, and non-numeric names are ignored.
            i = 1
            blnIsFound = False
            Do
                blnIsFound = False
                For Each objItem In arrGangJin
                    If objItem.GetType Is GetType(cls_ZhiZuoJin) Then
                        If IsNumeric(CType(objItem, cls_ZhiZuoJin).sName) Then
                            If Val(CType(objItem, cls_ZhiZuoJin).sName) = i Then
                                blnIsFound = True
                            End If
                        End If
                    End If
                Next
                If blnIsFound Then
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop
            ' Sets sName as well as returning it, so the chosen number sticks to this bar.
            sName = CStr(i)
        End If
        Return sName
    End Function
    ''' <summary>
    ''' Anchorage value from CountAnchorLengLa, using this bar's grade, diameter and concrete
    ''' number; both LA modes above scale it to drawing units.
    ''' </summary>
    Public Function GetLA() As Integer
        GetLA = CountAnchorLengLa(iGrade, sngDia, iHunNiTuNo)
    End Function
End Class
''' <summary>
''' Places a grid picked in a dialog onto the drawing. The pending items stay in arrZhouWangTU and
''' follow the cursor through zwdx and zwdy until a commit or cancel empties the list.
''' </summary>
<Serializable()> Public Class cls_CreateZhouWang
    Inherits cls_Base
    ''' <summary>
    ''' zwdx holds the cursor X and zwdy the negated cursor Y, both set by MoveZhouWangTU. Draw
    ''' subtracts them when previewing and AddZhouWangTU applies them when committing.
    ''' </summary>
    Public zwdx, zwdy As Single '转换距离
    Public arrZhouWangTU As New ArrayList '轴网
    ''' <summary>
    ''' The segment or object last hovered in MouseMove; InputLinePos uses it to place the grid at a
    ''' typed distance.
    ''' </summary>
    Private selObj As Object
    ''' <summary>
    ''' On OK, the dialog's grid list becomes the pending list; on cancel, any pending grid is
    ''' dropped.
    ''' </summary>
    Public Sub ShowZhouWang()
        If frmZhouXian.ShowDialog = DialogResult.OK Then
            arrZhouWangTU = frmZhouXian.arrZhouWangTY
        Else
            arrZhouWangTU.Clear()
        End If
    End Sub
    Public Sub ShowArcZhouWang()
        If frmArcZhouXian.ShowDialog = DialogResult.OK Then
            arrZhouWangTU = frmArcZhouXian.arrArcZhouWangTY
        Else
            arrZhouWangTU.Clear()
        End If
    End Sub
    ''' <summary>
    ''' If the point lookup finds nothing, the second lookup is tried. The grid is then moved to the
    ''' click position and committed at once.
    ''' </summary>
    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        If OnTuYuanPointF(aPos, sngScale) Is Nothing Then
            OnTuYuanMeF(aPos, sngScale)
        End If
        MoveZhouWangTU(g, aPos.X, aPos.Y, sngScale)
        AddZhouWangTU(sngScale)
    End Sub
    ''' <summary>
    ''' Keeps the preview under the cursor. It hit-tests a point first and then another object. When
    ''' a hit is found, it draws the distance label on a short-lived Graphics that the Using block
    ''' disposes. With no hit, it hides the Ppos panel.
    ''' </summary>
    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        MoveZhouWangTU(g, aPos.X, aPos.Y, sngScale)
        selObj = OnTuYuanPointF(aPos, sngScale)
        If Not (selObj Is Nothing) Then
            FillOnPointRect(g, aPos, X, Y, sngScale)
            Using gTmp As Graphics = picDrawBoard.CreateGraphics
                DrawLenDis(gTmp, selObj, aPos, X, Y)
            End Using
        Else
            selObj = OnTuYuanMeFObj(aPos, sngScale)
            If selObj IsNot Nothing Then
                Using gTmp As Graphics = picDrawBoard.CreateGraphics
                    DrawLenDis(gTmp, selObj, aPos, X, Y)
                End Using
            Else
                Ppos.Hide()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only a LINESEG produces a label and fills the text boxes; any other type hides Ppos.
    ''' </summary>
    Private Sub DrawLenDis(ByRef Grap As Graphics, ByRef obj As Object, ByVal apos As PointF, ByVal x As Single, ByVal y As Single)
        Dim ClLen As cls_Line
        If obj.GetType Is GetType(LINESEG) Then
            ClLen = New cls_Line(CType(obj, LINESEG).s, apos, False)
            ClLen.bShowLabel = True
            ClLen.bShowLabelArc = False
            ' Switches the Y scale to 1 for the label and back to -1 afterwards. This keeps the
            ' label text unflipped while the board keeps its flipped Y axis.
            SetGraphicsLabelOrg(Grap, 1, 0, 0, 1, sngOrgX, sngOrgY)
            ClLen.DrawLabel(Grap, CLng(x), CLng(y))
            SetGraphicsLabelOrg(Grap, 1, 0, 0, -1, sngOrgX, sngOrgY)
            ' Converts the distance from the segment start to the cursor into real units; for
            ' example, 25 drawing units at scale 0.1 show as "250.00". The text is selected and
            ' focused so the user can type a new distance straight over it.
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
    ''' Places and commits the grid at the point that GetLinePointF gives for the typed length, in
    ''' drawing units, on the hovered segment. Nothing is placed unless selObj is a LINESEG. The
    ''' board is refreshed in every case.
    ''' </summary>
    Public Function InputLinePos(ByRef picDrawBoard As PictureBox, ByVal sngPosLen As Single, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        If Not (selObj Is Nothing) Then
            If selObj.GetType Is GetType(LINESEG) Then
                Dim lsTmp As LINESEG
                lsTmp = selObj
                aPos = GetLinePointF(lsTmp, sngPosLen * sngBiLiChi)
                selObj = lsTmp
                Using gTmp As Graphics = picDrawBoard.CreateGraphics
                    MoveZhouWangTU(gTmp, aPos.X, aPos.Y, sngScale)
                End Using
                AddZhouWangTU(sngScale)
                Ppos.Hide()
            End If
        End If
        picDrawBoard.Refresh()
    End Function
    ''' <summary>
    ''' Previews each pending line or arc at the cursor offset; items of any other type are skipped.
    ''' </summary>
    Public Sub Draw(ByRef Grap As Graphics, ByVal x As Single, ByVal y As Single)
        Dim clsObj As Object
        For Each clsObj In arrZhouWangTU
            If clsObj.GetType Is GetType(cls_Line) Then
                CType(clsObj, cls_Line).Draw(Grap, SelShowMode.Normal, x - zwdx, y - zwdy)
            ElseIf clsObj.GetType Is GetType(cls_Arc) Then
                CType(clsObj, cls_Arc).Draw(Grap, SelShowMode.Normal, x - zwdx, y - zwdy)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Y is stored negated so that AddZhouWangTU's "- zwdy" adds the cursor Y. For example, the
    ''' cursor at (100, 50) gives zwdx 100 and zwdy -50, and a point at (0,0) moves to (100, 50).
    ''' </summary>
    Private Sub MoveZhouWangTU(ByRef Grap As Graphics, ByVal x As Single, ByVal y As Single, ByVal sngScale As Single)
        zwdx = x
        zwdy = -y
    End Sub
    ''' <summary>
    ''' Applies the current offset to each pending line's start and end, and to each arc's start,
    ''' end and centre. Each item is then handed to clsTuYuans.
    ''' </summary>
    Private Sub AddZhouWangTU(ByVal sngScale As Single)
        Dim clsObj As Object
        Dim clsArc As cls_Arc
        Dim clsLine As cls_Line
        Dim objArc As ARCSEG
        Dim objLine As LINESEG

        For Each clsObj In arrZhouWangTU
            If clsObj.GetType Is GetType(cls_Line) Then
                clsLine = clsObj
                clsLine.mStartP.X = clsLine.mStartP.X + zwdx
                clsLine.mStartP.Y = clsLine.mStartP.Y - zwdy
                clsLine.mEndP.X = clsLine.mEndP.X + zwdx
                clsLine.mEndP.Y = clsLine.mEndP.Y - zwdy
                For Each objLine In clsLine.arrLines
                    objLine.s.X = objLine.s.X + zwdx
                    objLine.s.Y = objLine.s.Y - zwdy
                    objLine.e.X = objLine.e.X + zwdx
                    objLine.e.Y = objLine.e.Y - zwdy
                Next
            ElseIf clsObj.GetType Is GetType(cls_Arc) Then
                clsArc = clsObj
                clsArc.mStartP.X = clsArc.mStartP.X + zwdx
                clsArc.mStartP.Y = clsArc.mStartP.Y - zwdy
                clsArc.mEndP.X = clsArc.mEndP.X + zwdx
                clsArc.mEndP.Y = clsArc.mEndP.Y - zwdy
                clsArc.mPointCenter.X = clsArc.mPointCenter.X + zwdx
                clsArc.mPointCenter.Y = clsArc.mPointCenter.Y - zwdy
                For Each objArc In clsArc.arrArcs
                    objArc.s.X = objArc.s.X + zwdx
                    objArc.s.Y = objArc.s.Y - zwdy
                    objArc.e.X = objArc.e.X + zwdx
                    objArc.e.Y = objArc.e.Y - zwdy
                    objArc.pCenter.X = objArc.pCenter.X + zwdx
                    objArc.pCenter.Y = objArc.pCenter.Y - zwdy
                Next
            End If
        Next
        ' Items are added only after all of them have been shifted, so every one of them uses the
        ' same offset.
        For Each clsObj In arrZhouWangTU
            clsTuYuans.AddTuYuan(clsObj, sngScale)
        Next
        ' Emptying the list ends the preview, so a later click cannot add the same items twice.
        ' CreateAllHome then rebuilds the homes from the updated figures.
        arrZhouWangTU.Clear()
        clsCreateHome.CreateAllHome()
    End Sub
    ''' <summary>
    ''' Discards the pending grid without adding anything and redraws the board without the preview.
    ''' </summary>
    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        arrZhouWangTU.Clear()
        picDrawBoard.Refresh()
    End Sub
End Class
