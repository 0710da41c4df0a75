' Holds settings shared by the board and rebar drawing code, together with the plane-geometry
' routines that hit-testing and drawing rely on. The anchor-length methods take a bar grade, a
' diameter and a concrete number. They either look up a factor in clsMaoGu and multiply it by the
' diameter, or apply the formula from clsPara, and then scale the result by the shared coating and
' disturbance flags. The hit-test methods walk arrGangJin, clsTuYuans.arrTuYuans,
' clsHollows.arrHollows or clsHomes.arrPolyeHome. They dispatch on the exact runtime type and
' return the first match in list order, or collect every match inside a rectangle. Lower down are
' distances, polar angles, cross products, point-on-segment tests, line, circle and arc
' intersections, ray-cast polygon containment, centroid and area. Shared fields are one copy for
' the whole process, so changing them affects every caller.
Option Strict Off
Option Explicit On 
Imports System.Math
Imports System.Drawing.Drawing2D
<Serializable()> Public Class cls_Base
    ''' <summary>
    ''' Lookup object for the table branch of both anchor-length methods, which is used only while
    ''' sCurGuiFan equals "03G101规范".
    ''' </summary>
    Public Shared clsMaoGu As New cls_MaoGu

    '钢筋
    '锚固长度
    Public Shared sCurGuiFan As String = "03G101规范"
    ''' <summary>
    ''' The default 3 is the code that GetCountGsFangShiString maps to "取整加一".
    ''' </summary>
    Public Shared iCountGsFs As Integer = 3
    ''' <summary>
    ''' Compared against 4 in CountAnchorLengLae: 4 or more uses Get03G101La, and below 4 passes
    ''' this value into Get03G101Lae. With the default 7, the La table is used.
    ''' </summary>
    Public Shared byeComKangZhenGrade As Byte = 7
    Public Shared byeChange As Byte = 0


    Public Shared sgHollowMianJi As Single = 0.3
    Public Shared sgMixCountDis As Single = 10 '两端附加弯钩长度


    ''' <summary>
    ''' Supplies Getfa, Getfy and Getft for the formula branch of both anchor-length methods.
    ''' </summary>
    Public Shared clsPara As New cls_CountPara
    ''' <summary>
    ''' The result is an Integer, so each assignment to CountAnchorLengLae rounds to the nearest
    ''' whole number, halves to even. Example: a table factor of 35 with Dia 12.5 gives 437.5,
    ''' stored as 438; with blnkDisturb set, 438 * 1.1 = 481.8 is stored as 482.
    ''' </summary>
    Public Function CountAnchorLengLae(ByVal iGrade As Integer, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        If sCurGuiFan = "03G101规范" Then
            If byeComKangZhenGrade >= 4 Then
                ' The last argument is 0 when blnKCoat is True and 1 otherwise; the seismic-grade
                ' table is skipped for grades of 4 and above.
                CountAnchorLengLae = clsMaoGu.Get03G101La(iGrade, Dia, HunNiTuNo, IIf(blnKCoat, 0, 1))
            Else
                CountAnchorLengLae = clsMaoGu.Get03G101Lae(iGrade, Dia, HunNiTuNo, byeComKangZhenGrade, IIf(blnKCoat, 0, 1))
            End If
            ' The table value is a multiple of the diameter, so multiplying by Dia turns it into a
            ' length in the same unit as Dia.
            CountAnchorLengLae = CountAnchorLengLae * Dia

        Else
            ' The formula branch already includes Dia, so it is not multiplied again. Coating
            ' applies a 1.25 factor here instead of the 0/1 table flag.
            CountAnchorLengLae = clsPara.Getfa(iGrade) * clsPara.Getfy(iGrade) * Dia / clsPara.Getft(HunNiTuNo)
            If blnKCoat Then
                CountAnchorLengLae *= 1.25
            End If
        End If
        ' The disturbance factor applies after either branch. In the formula branch it compounds
        ' with coating: 1.25 * 1.1 overall, rounded at each step.
        If blnkDisturb Then
            CountAnchorLengLae *= 1.1
        End If
        CountAnchorLengLae = CountAnchorLengLae

    End Function

    ''' <summary>
    ''' Same steps as CountAnchorLengLae, except the table branch always uses Get03G101La and
    ''' ignores byeComKangZhenGrade.
    ''' </summary>
    Public Function CountAnchorLengLa(ByVal iGrade As Integer, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer

        If sCurGuiFan = "03G101规范" Then
            CountAnchorLengLa = clsMaoGu.Get03G101La(iGrade, Dia, HunNiTuNo, IIf(blnKCoat, 0, 1))
            CountAnchorLengLa = CountAnchorLengLa * Dia

        Else
            CountAnchorLengLa = clsPara.Getfa(iGrade) * clsPara.Getfy(iGrade) * Dia / clsPara.Getft(HunNiTuNo)
            If blnKCoat Then
                CountAnchorLengLa *= 1.25
            End If
        End If
        If blnkDisturb Then
            CountAnchorLengLa *= 1.1
        End If
        CountAnchorLengLa = CountAnchorLengLa

    End Function
    ''' <summary>
    ''' Maps the codes 0 to 3 to their rounding-mode strings. Any other code gives the same string
    ''' as 3, so out-of-range values act as mode 3.
    ''' </summary>
    Public Function GetCountGsFangShiString(ByVal iFS As Integer) As String
        Select Case iFS
            Case 0
                Return "四舍五入"
            Case 1
                Return "向上取整"
            Case 2
                Return "向下取整"
            Case 3
                Return "取整加一"
            Case Else
                Return "取整加一"
        End Select
    End Function
    ''' <summary>
    ''' Inverse of GetCountGsFangShiString. Strings other than the four known ones return 3, so a
    ''' round trip keeps 0 to 3 and turns everything else into 3.
    ''' </summary>
    Public Function GetCountGsFangShiInteger(ByVal sFS As String) As Integer
        Select Case sFS
            Case "四舍五入"
                Return 0
            Case "向上取整"
                Return 1
            Case "向下取整"
                Return 2
            Case "取整加一"
                Return 3
            Case Else
                Return 3
        End Select
    End Function
    ''' <summary>
    ''' Removes from arrGangJin every bar that holds DelObj, matched by reference with Is rather
    ''' than by value. The scan and the removal are two separate passes because changing an
    ''' ArrayList inside its own For Each throws.
    ''' </summary>
    Public Sub DelZhouXianData(ByRef DelObj As Object)
        Dim arrAux As New ArrayList
        '删除所有《钢筋引用》中对应对象
        Dim o, oo As Object
        For Each o In arrGangJin
            ' Types are compared exactly with GetType Is, so an object of a derived class is not
            ' matched by any branch and is never removed.
            If o.GetType Is GetType(cls_ZhiZuoJin) Then
                For Each oo In CType(o, cls_ZhiZuoJin).arrObjLeft
                    ' Exit For leaves only the inner loop. A cls_ZhiZuoJin that holds DelObj on
                    ' both its left and right sides is added to arrAux twice, and the second
                    ' Remove finds nothing and does nothing.
                    If oo Is DelObj Then
                        arrAux.Add(o)
                        Exit For
                    End If
                Next
                For Each oo In CType(o, cls_ZhiZuoJin).arrObjRight
                    If oo Is DelObj Then
                        arrAux.Add(o)
                        Exit For
                    End If
                Next
            ElseIf o.GetType Is GetType(cls_BuBanJin) Then
                For Each oo In CType(o, cls_BuBanJin).arrPolyObj
                    If oo Is DelObj Then
                        arrAux.Add(o)
                        Exit For
                    End If
                Next

            ElseIf o.GetType Is GetType(cls_MaDengJin) Then
                For Each oo In CType(o, cls_MaDengJin).arrPolyObj
                    If oo Is DelObj Then
                        arrAux.Add(o)
                        Exit For
                    End If
                Next

            End If
        Next
        ' Removal happens only after the whole scan, once no enumeration of arrGangJin is active.
        For Each o In arrAux
            arrGangJin.Remove(o)
        Next
    End Sub
    ''' <summary>
    ''' Reads the grade from the first character of a bar string. "B12-200" gives "B", which maps to
    ''' 2. A leading digit such as "12-200" means there is no grade letter and returns 0. Unknown
    ''' letters map to 1 through GetGradeInteger.
    ''' </summary>
    Public Function GetGangJinGrade(ByVal strGJ As String) As Integer
        Dim sGrade As String
        sGrade = Mid(strGJ, 1, 1)
        If IsNumeric(sGrade) Then Return 0
        Return GetGradeInteger(sGrade)
    End Function
    ''' <summary>
    ''' Takes the text between the first character and the first "-" as the diameter. "B12-200"
    ''' finds "-" at position 4, so Mid(s, 2, 2) gives "12" and returns 12. Without a dash, "C10"
    ''' returns 10. Non-numeric text returns 0.
    ''' </summary>
    Public Function GetGangJinDiameter(ByVal strGJ As String) As Single
        Dim sDia As String
        strGJ = strGJ.Trim()
        Dim iPOS As Integer
        iPOS = InStr(strGJ, "-", CompareMethod.Text)
        If iPOS > 0 Then
            sDia = Mid(strGJ, 2, iPOS - 2)
            If Not IsNumeric(sDia) Then Return 0
            Return CType(sDia, Single)
        Else
            sDia = Mid(strGJ, 2, strGJ.Length - 1)
            If Not IsNumeric(sDia) Then Return 0
            Return CType(sDia, Single)
        End If
    End Function
    ''' <summary>
    ''' Accepts A to D in either case, mapped to 1 to 4. Anything else is treated as grade 1.
    ''' </summary>
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "A", "a"
                Return 1
            Case "B", "b"
                Return 2
            Case "C", "c"
                Return 3
            Case "D", "d"
                Return 4
            Case Else
                Return 1
        End Select

    End Function
    ''' <summary>
    ''' Inverse of GetGradeInteger for the grades 1 to 4.
    ''' </summary>
    Public Function GetGradeString(ByVal iGrade As Integer) As String
        Select Case iGrade
            Case 1
                Return "A"
            Case 2
                Return "B"
            Case 3
                Return "C"
            Case 4
                Return "D"
            Case Else
                Return 1
        End Select

    End Function
    ''' <summary>
    ''' Finds the point at distance iLen from L.s in the direction of L.e. ClPoint1 intersects the
    ''' full line with a circle around L.s, and the branches keep the candidate on the L.e side.
    ''' Example: L from (0,0) to (10,0) with iLen 4 gives (4,0) and (-4,0); e.X &gt; s.X, so (4,0)
    ''' is returned. If no branch assigns a value, the default PointF (0,0) comes back.
    ''' </summary>
    Public Function GetLinePointF(ByRef L As LINESEG, ByVal iLen As Single) As PointF
        Dim res As Integer
        Dim p1, p2 As PointF
        res = ClPoint1(L.s, iLen, L, p1, p2)
        If res = 1 Or res = 2 Then
            ' Segments whose X extent is within 1 unit are treated as vertical, so Y decides the
            ' side, because X differences between the candidates would be close to zero there.
            If Abs(L.e.X - L.s.X) <= 1 Then
                If L.e.Y > L.s.Y Then
                    If p1.Y > p2.Y Then
                        GetLinePointF = p1
                    ElseIf p1.Y < p2.Y Then
                        GetLinePointF = p2
                    End If
                ElseIf L.e.Y < L.s.Y Then
                    If p1.Y < p2.Y Then
                        GetLinePointF = p1
                    ElseIf p1.Y > p2.Y Then
                        GetLinePointF = p2
                    End If
                Else
                    GetLinePointF = p1
                End If
            Else
                If L.e.X > L.s.X Then
                    If p1.X > p2.X Then
                        GetLinePointF = p1
                    ElseIf p1.X < p2.X Then
                        GetLinePointF = p2
                    End If
                ElseIf L.e.X < L.s.X Then
                    If p1.X < p2.X Then
                        GetLinePointF = p1
                    ElseIf p1.X > p2.X Then
                        GetLinePointF = p2
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Divides the drawing distance by the scale sngBiLiChi and rounds to two decimals through the
    ''' formatted string. Example: 250 drawing units at scale 0.5 gives 500.00.
    ''' </summary>
    Public Function GetShiJiLen(ByVal m_Begin As PointF, ByVal m_End As PointF) As Single
        Return CType((DistPtoP(m_Begin, m_End) / sngBiLiChi).ToString("0.00"), Single)
    End Function
    ''' <summary>
    ''' Rotates p about o by Angle degrees, counterclockwise in math axes, which looks clockwise on
    ''' a screen whose Y axis points down. Example: o (0,0), p (1,0) and 90 give (0,1). p is ByVal,
    ''' so the caller's point is not moved.
    ''' </summary>
    Public Function Rotate(ByVal o As PointF, ByVal p As PointF, ByVal Angle As Single) As PointF
        '角度
        Dim cita As Single
        '把角度转化为弧度
        cita = Angle * (PI / 180)
        p.X = p.X - o.X
        p.Y = p.Y - o.Y
        Dim pp As New PointF
        pp.X = p.X * Cos(cita) - p.Y * Sin(cita) + o.X
        pp.Y = p.Y * Cos(cita) + p.X * Sin(cita) + o.Y
        Rotate = pp
    End Function
    ''' <summary>
    ''' GetAngle in degrees, from 0 up to just under 360, measured from the +X axis around pCt.
    ''' </summary>
    Public Function GetAngleBegin(ByVal pCt As PointF, ByVal pS As PointF) As Single
        Dim Angle As Single
        Angle = GetAngle(pCt, pS)
        GetAngleBegin = Angle * 180 / PI
    End Function
    ''' <summary>
    ''' Adds 360 when the end angle is at or below the start angle, so that end minus start is
    ''' always in (0, 360]. Example: start 350 and end 10 give 370, a sweep of 20. Equal angles give
    ''' a full 360.
    ''' </summary>
    Public Function GetAngleEnd(ByVal pCt As PointF, ByVal pS As PointF, ByVal pE As PointF) As Single
        Dim Angle As Single
        Angle = GetAngle(pCt, pE)
        Angle = Angle * 180 / PI
        If Angle <= GetAngleBegin(pCt, pS) Then Angle = 360 + Angle
        GetAngleEnd = Angle
    End Function
    ''' <summary>
    ''' A point within 1 unit of either endpoint counts as on the arc. Otherwise the
    ''' counterclockwise sweep from arc.s to rp is compared with arc.AngleLen in degrees. The radius
    ''' is not checked here; IntersectionArcLine and IntersectionArcArc pass only points that
    ''' already lie on the circle.
    ''' </summary>
    Public Function OnArc(ByRef arc As ARCSEG, ByVal rp As PointF) As Boolean
        If DistPtoP(rp, arc.s) <= 1 Or DistPtoP(rp, arc.e) <= 1 Then Return True
        Dim angleS As Single
        Dim AngleP As Single
        angleS = GetAngleBegin(arc.pCenter, arc.s)
        AngleP = GetAngleEnd(arc.pCenter, arc.s, rp) - angleS
        If AngleP <= arc.AngleLen Then
            Return True
        Else
            Return False
        End If
    End Function
    '判断所在区域
    Public Function OnPolygonHome(ByVal aPos As PointF) As POLYEHOME
        ' Resets every shape and home to the Normal draw mode first, which clears earlier
        ' highlighting. It then returns the first home in list order whose OnPolygon accepts the
        ' point, or Nothing.
        clsTuYuans.SetAllTuYuanDrawMode(cls_Base.GraphicDrawMode.Normal)
        clsHomes.SetDrawMode(cls_Base.GraphicDrawMode.Normal)
        Dim p As POLYEHOME
        For Each p In clsHomes.arrPolyeHome
            If p.OnPolygon(aPos) Then Return p
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Same reset as the point version, but collects every home that OnPolygon accepts for the
    ''' rectangle. The list is empty when nothing matches.
    ''' </summary>
    Public Function OnPolygonHome(ByVal Rect As RectangleF) As ArrayList
        Dim arrHomes As New ArrayList
        clsTuYuans.SetAllTuYuanDrawMode(cls_Base.GraphicDrawMode.Normal)
        clsHomes.SetDrawMode(cls_Base.GraphicDrawMode.Normal)
        Dim p As POLYEHOME
        For Each p In clsHomes.arrPolyeHome
            If p.OnPolygon(Rect) Then arrHomes.Add(p)
        Next
        Return arrHomes
    End Function
    ''' <summary>
    ''' Shared references to form controls, so code anywhere in the program reads and writes the
    ''' same toolbar, canvas, panels and text boxes.
    ''' </summary>
    Public Shared tbShowZZJ, tbShowBBJ, tbShowMDJ As ToolBarButton
    Public Shared DrawBoard As PictureBox
    Public Shared PLen As Panel
    Public Shared txtJD, txtLen As TextBox
    Public Shared Ppos As Panel
    Public Shared txtPos As TextBox
    Public Shared txtTotalLen As TextBox
    Public Shared pZhouXian As Panel
    Public Shared lbZhouXian As Label
    Public Shared labTS As Label
    ''' <summary>
    ''' Sizes are divided by sngScale so the marker keeps the same screen size under a scaled
    ''' Graphics. At scale 2 the pen is 2 wide and the side is 5. The pen line is centred on the
    ''' rectangle edge, so the red fill drawn afterwards covers its inner half and only the outer
    ''' white rim stays visible.
    ''' </summary>
    Public Sub FillOnPointRect(ByRef Grap As System.Drawing.Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        Dim sngW As Single = 4 / sngScale
        Dim sngZ As Single = 10 / sngScale
        Dim rec As New Rectangle(CType(aPos.X - sngW - X, Integer), CType(aPos.Y - sngW + Y, Integer), CType(sngZ, Integer), CType(sngZ, Integer))
        Dim mySolidbrush As New SolidBrush(Color.Red)
        Dim myPen As New Pen(Color.White, sngW)
        Grap.DrawRectangle(myPen, rec)
        Grap.FillRectangle(mySolidbrush, rec)
        myPen.Dispose() : mySolidbrush.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the first bar in arrGangJin order whose OnMeF accepts the point, so earlier bars win
    ''' where bars overlap. Returns Nothing on no hit.
    ''' </summary>
    Public Function OnGangJinPointF(ByRef P As PointF, ByVal sngScale As Single) As Object
        Dim mas As Object
        For Each mas In arrGangJin
            If mas.GetType Is GetType(cls_ZhiZuoJin) Then
                If CType(mas, cls_ZhiZuoJin).OnMeF(P, sngScale) Then Return mas
            ElseIf mas.GetType Is GetType(cls_BuBanJin) Then
                If CType(mas, cls_BuBanJin).OnMeF(P, sngScale) Then Return mas
            ElseIf mas.GetType Is GetType(cls_MaDengJin) Then
                If CType(mas, cls_MaDengJin).OnMeF(P, sngScale) Then Return mas
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Same search as OnGangJinPointF, but each bar is tested with its OnMdiMeF instead of OnMeF.
    ''' </summary>
    Public Function OnMdiGangJinPointF(ByRef P As PointF, ByVal sngScale As Single) As Object
        Dim mas As Object
        For Each mas In arrGangJin
            If mas.GetType Is GetType(cls_ZhiZuoJin) Then
                If CType(mas, cls_ZhiZuoJin).OnMdiMeF(P, sngScale) Then Return mas
            ElseIf mas.GetType Is GetType(cls_BuBanJin) Then
                If CType(mas, cls_BuBanJin).OnMdiMeF(P, sngScale) Then Return mas
            ElseIf mas.GetType Is GetType(cls_MaDengJin) Then
                If CType(mas, cls_MaDengJin).OnMdiMeF(P, sngScale) Then Return mas
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Collects every bar whose OnMeRectangle accepts the rectangle, in list order; other runtime
    ''' types are ignored.
    ''' </summary>
    Public Function OnRectGangJin(ByVal Rect As RectangleF) As ArrayList
        Dim arrGJ As New ArrayList
        Dim mas As Object
        For Each mas In arrGangJin
            If mas.GetType Is GetType(cls_ZhiZuoJin) Then
                If CType(mas, cls_ZhiZuoJin).OnMeRectangle(Rect) Then arrGJ.Add(mas)
            ElseIf mas.GetType Is GetType(cls_BuBanJin) Then
                If CType(mas, cls_BuBanJin).OnMeRectangle(Rect) Then arrGJ.Add(mas)
            ElseIf mas.GetType Is GetType(cls_MaDengJin) Then
                If CType(mas, cls_MaDengJin).OnMeRectangle(Rect) Then arrGJ.Add(mas)
            End If
        Next
        Return arrGJ
    End Function

    ''' <summary>
    ''' Returns whatever the first shape's OnPointF reports, which is not necessarily the shape
    ''' object itself. The search stops at the first non-Nothing result.
    ''' </summary>
    Public Function OnTuYuanPointF(ByRef P As PointF, ByVal sngScale As Single) As Object
        Dim mas, tu As Object
        For Each mas In clsTuYuans.arrTuYuans
            If mas.GetType Is GetType(cls_Line) Then
                tu = CType(mas, cls_Line).OnPointF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Polygon) Then
                tu = CType(mas, cls_Polygon).OnPointF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Rectangle) Then
                tu = CType(mas, cls_Rectangle).OnPointF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Circle) Then
                tu = CType(mas, cls_Circle).OnPointF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Arc) Then
                tu = CType(mas, cls_Arc).OnPointF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Arc2P) Then
                tu = CType(mas, cls_Arc2P).OnPointF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Arc3P) Then
                tu = CType(mas, cls_Arc3P).OnPointF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Same walk as OnTuYuanPointF, but through each shape's OnMeF, returning its first non-Nothing
    ''' result.
    ''' </summary>
    Public Function OnTuYuanMeFObj(ByRef P As PointF, ByVal sngScale As Single) As Object
        Dim mas, tu As Object
        For Each mas In clsTuYuans.arrTuYuans
            If mas.GetType Is GetType(cls_Line) Then
                tu = CType(mas, cls_Line).OnMeF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Polygon) Then
                tu = CType(mas, cls_Polygon).OnMeF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Rectangle) Then
                tu = CType(mas, cls_Rectangle).OnMeF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Circle) Then
                tu = CType(mas, cls_Circle).OnMeF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Arc) Then
                tu = CType(mas, cls_Arc).OnMeF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Arc2P) Then
                tu = CType(mas, cls_Arc2P).OnMeF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_Arc3P) Then
                tu = CType(mas, cls_Arc3P).OnMeF(P, sngScale)
                If Not tu Is Nothing Then Return tu
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Boolean form of OnTuYuanMeF for callers that only need to know whether anything is hit.
    ''' </summary>
    Public Function OnTuYuanMeF(ByRef P As PointF, ByVal sngScale As Single) As Boolean
        Dim mas As Object
        For Each mas In clsTuYuans.arrTuYuans
            If mas.GetType Is GetType(cls_Line) Then
                If Not CType(mas, cls_Line).OnMeF(P, sngScale) Is Nothing Then Return True
            ElseIf mas.GetType Is GetType(cls_Polygon) Then
                If Not CType(mas, cls_Polygon).OnMeF(P, sngScale) Is Nothing Then Return True
            ElseIf mas.GetType Is GetType(cls_Rectangle) Then
                If Not CType(mas, cls_Rectangle).OnMeF(P, sngScale) Is Nothing Then Return True
            ElseIf mas.GetType Is GetType(cls_Circle) Then
                If Not CType(mas, cls_Circle).OnMeF(P, sngScale) Is Nothing Then Return True
            ElseIf mas.GetType Is GetType(cls_Arc) Then
                If Not CType(mas, cls_Arc).OnMeF(P, sngScale) Is Nothing Then Return True
            ElseIf mas.GetType Is GetType(cls_Arc2P) Then
                If Not CType(mas, cls_Arc2P).OnMeF(P, sngScale) Is Nothing Then Return True
            ElseIf mas.GetType Is GetType(cls_Arc3P) Then
                If Not CType(mas, cls_Arc3P).OnMeF(P, sngScale) Is Nothing Then Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Searches shapes and then hollows, each only when the matching check box on frmDelComp is
    ''' ticked (or ckAll is). A shape hit therefore wins over a hollow at the same point. ObjParent
    ''' receives the shape or hollow that owns the returned object and is set to Nothing on a miss.
    ''' </summary>
    Public Function GetOnPointTuYuan(ByRef P As PointF, ByVal sngScale As Single, ByRef ObjParent As Object) As Object
        Dim mas, tu As Object
        If frmDelComp.ckAll.Checked Or frmDelComp.ckZZ.Checked Then
            For Each mas In clsTuYuans.arrTuYuans
                If mas.GetType Is GetType(cls_Line) Then
                    tu = CType(mas, cls_Line).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_Polygon) Then
                    tu = CType(mas, cls_Polygon).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_Rectangle) Then
                    tu = CType(mas, cls_Rectangle).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_Circle) Then
                    tu = CType(mas, cls_Circle).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_Arc) Then
                    tu = CType(mas, cls_Arc).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_Arc2P) Then
                    tu = CType(mas, cls_Arc2P).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_Arc3P) Then
                    tu = CType(mas, cls_Arc3P).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                End If
            Next
        End If
        If frmDelComp.ckAll.Checked Or frmDelComp.ckHollow.Checked Then
            For Each mas In clsHollows.arrHollows
                If mas.GetType Is GetType(cls_RectHollow) Then
                    tu = CType(mas, cls_RectHollow).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_CirlceHollow) Then
                    tu = CType(mas, cls_CirlceHollow).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                ElseIf mas.GetType Is GetType(cls_PolygonHollow) Then
                    tu = CType(mas, cls_PolygonHollow).OnMeF(P, sngScale)
                    If Not tu Is Nothing Then ObjParent = mas : Return tu
                End If
            Next
        End If
        ObjParent = Nothing
        Return Nothing
    End Function
    ''' <summary>
    ''' Hollow-only point search with no check-box filter and no parent output.
    ''' </summary>
    Public Function GetOnHollowPointF(ByVal p As PointF, ByVal sngScale As Single) As Object
        Dim mas, tu As Object
        For Each mas In clsHollows.arrHollows
            If mas.GetType Is GetType(cls_RectHollow) Then
                tu = CType(mas, cls_RectHollow).OnMeF(p, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_CirlceHollow) Then
                tu = CType(mas, cls_CirlceHollow).OnMeF(p, sngScale)
                If Not tu Is Nothing Then Return tu
            ElseIf mas.GetType Is GetType(cls_PolygonHollow) Then
                tu = CType(mas, cls_PolygonHollow).OnMeF(p, sngScale)
                If Not tu Is Nothing Then Return tu
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Only lines, polygons and rectangles are tested, so circles and arcs are never returned by a
    ''' rectangle pick.
    ''' </summary>
    Public Function GetOnRcetTuYuan(ByRef rect As RectangleF, ByRef ObjParent As Object) As Object
        Dim mas, tu As Object
        For Each mas In clsTuYuans.arrTuYuans
            If mas.GetType Is GetType(cls_Line) Then
                tu = CType(mas, cls_Line).OnMeRectangle(rect)
                If Not tu Is Nothing Then ObjParent = mas : Return tu
            ElseIf mas.GetType Is GetType(cls_Polygon) Then
                tu = CType(mas, cls_Polygon).OnMeRectangle(rect)
                If Not tu Is Nothing Then ObjParent = mas : Return tu
            ElseIf mas.GetType Is GetType(cls_Rectangle) Then
                tu = CType(mas, cls_Rectangle).OnMeRectangle(rect)
                If Not tu Is Nothing Then ObjParent = mas : Return tu
            End If
        Next
        ObjParent = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Intersects two circles. Subtracting their equations after moving P1 to the origin gives the
    ''' chord line A*x + B*y = c. Returns 2 for crossing, 1 for touching and 0 when apart or nested.
    ''' Example: (0,0) r 5 and (8,0) r 5 give c = 32, x = 4, y = ±3, so (4,3) and (4,-3) with result
    ''' 2. Centres that coincide exactly, with radii less than 1 apart, return 3.
    ''' </summary>
    Public Function c2point(ByVal P1 As PointF, ByVal r1 As Single, ByVal P2 As PointF, ByVal r2 As Single, ByRef rp1 As PointF, ByRef rp2 As PointF) As Integer
        Dim t As Integer = CircleRelation(P1, r1, P2, r2)
        Dim A, B As Single
        ' Separate or nested circles return before the outputs are touched, so callers must not
        ' read rp1 or rp2 then.
        If t = 1 Or t = 5 Then Return 0 '两圆无交点
        A = P2.X - P1.X
        B = P2.Y - P1.Y

        Dim c As Single = (A * A + B * B + r1 * r1 - r2 * r2) / 2
        ' Centres sharing X make the chord horizontal, at y = c / B. Abs inside Sqrt keeps
        ' near-tangent cases from taking the root of a slightly negative value.
        If Abs(A) <= 0.01 And B <> 0 Then
            rp1.Y = c / B
            rp2.Y = rp1.Y
            rp1.X = Sqrt(Abs(r1 * r1 - rp1.Y * rp1.Y))
            rp2.X = -rp1.X
        ElseIf A <> 0 And Abs(B) <= 0.01 Then
            rp1.X = c / A
            rp2.X = rp1.X
            rp1.Y = Sqrt(Abs(r1 * r1 - rp1.X * rp2.X))
            rp2.Y = -rp1.Y
        ElseIf A <> 0 And B <> 0 Then
            ' Substituting x = (c - B*y) / A into x² + y² = r1² gives (A² + B²)y² - 2Bc*y + c² -
            ' r1²A² = 0, and de is its quarter discriminant.
            Dim de As Single = B * B * c * c - (A * A + B * B) * (c * c - r1 * r1 * A * A)
            rp1.Y = (B * c + Sqrt(Abs(de))) / (A * A + B * B)
            rp2.Y = (B * c - Sqrt(Abs(de))) / (A * A + B * B)
            rp1.X = (c - B * rp1.Y) / A
            rp2.X = (c - B * rp2.Y) / A
        ElseIf Abs(A) <= 0.0001 And Abs(B) <= 0.0001 Then
            Return 3
        End If
        ' Moves both points back from the P1-centred frame into drawing coordinates.
        rp1.X = rp1.X + P1.X
        rp1.Y = rp1.Y + P1.Y
        rp2.X = rp2.X + P1.X
        rp2.Y = rp2.Y + P1.Y

        ' Relation 3 means two crossing points; the tangent relations 2 and 4 report a single
        ' point in rp1 while rp2 is still filled. A relation of 0 reaches the end without a Return
        ' and yields 0.
        If t = 3 Then Return 2
        If t = 4 Or t = 2 Then Return 1
    End Function
    '两圆关系
    Public Function CircleRelation(ByVal p1 As PointF, ByVal r1 As Single, ByVal p2 As PointF, ByVal r2 As Single)
        Dim Dist As Single
        Dist = System.Math.Sqrt((p1.X - p2.X) * (p1.X - p2.X) + (p1.Y - p2.Y) * (p1.Y - p2.Y))
        If (Math.Abs(Dist - r1 - r2) < 1) Then
            '两圆外切
            Return 2
        End If
        If (Math.Abs(Dist - Math.Abs(r1 - r2)) < 1) Then
            '两圆内切
            Return 4
        End If
        If (Dist > r1 + r2) Then
            '两圆外离
            Return 1
        End If
        '内含
        If (Dist < Math.Abs(r1 - r2)) Then
            Return 5
        End If
        If (Math.Abs(r1 - r2) < Dist And Dist < r1 + r2) Then
            '两圆相交
            Return 3
        End If
        Return 0
    End Function
        ''' <summary>
        ''' DrawSetting turns each member into a colour, width and dash style for drawing.
        ''' </summary>
        Public Enum GraphicDrawMode
            Normal = 1
            Selected = 2
            OnMe = 3
            TempZZ1 = 4
            TempZZ2 = 5
            SelRect = 6
            Home = 7
            Drag = 8
            Steel = 9
            SteelSelected = 10
        End Enum
        Public Enum SelShowMode
            AllYiZhi = 1
            Normal = 2
            No = 3
            OnlyMe = 4
            XiangSu = 5
            Temp = 6
            Selected = 7
        End Enum
    ''' <summary>
    ''' Shared colours, so changing one affects every instance. DrawSetting reads clrLineColor for
    ''' the Normal and Drag modes.
    ''' </summary>
    Public Shared clrLineColor As System.Drawing.Color = System.Drawing.Color.White
    Public Shared clsAuxLineColor As System.Drawing.Color = System.Drawing.Color.Aqua
    Public Shared clrBoardColor As System.Drawing.Color = System.Drawing.Color.Gray

    Public Shared bShowZhiZhuoJin As Boolean = True
    Public Shared bShowBuBanJin As Boolean = True
    Public Shared bShowMaDenJin As Boolean = True

    Public Shared bShowBoardLab As Boolean = True
    Public Shared bShowGangJinLab As Boolean = False
    Public Shared bShowFenBuJin As Boolean = False

    Public Shared bCountHome As Boolean = True

    Public Shared iBaoHuCengDeep As Integer = 15
    Public Shared iHunNiTuNo As Integer = 30

    ''' <summary>
    ''' In the table branch it selects argument 0 (set) or 1 (clear); in the formula branch it
    ''' multiplies the length by 1.25.
    ''' </summary>
    Public Shared blnKCoat As Boolean = False
    ''' <summary>
    ''' Multiplies both anchor lengths by 1.1 after either branch.
    ''' </summary>
    Public Shared blnkDisturb As Boolean = False
    '是否搅拌
    Public Function DrawSetting(ByVal gDrawMode As GraphicDrawMode) As Object
        Dim arrSetting(2) As Object
        Select Case gDrawMode
            Case GraphicDrawMode.Normal
                arrSetting(0) = clrLineColor
                arrSetting(1) = iLineW
                arrSetting(2) = iLineStyle
            Case GraphicDrawMode.TempZZ1, GraphicDrawMode.TempZZ2
                arrSetting(0) = clrSelLineColor
                arrSetting(1) = iLineW * 2
                arrSetting(2) = iLineStyle
            Case GraphicDrawMode.Selected
                arrSetting(0) = clrSelLineColor
                arrSetting(1) = iLineW * 2
                arrSetting(2) = System.Drawing.Drawing2D.DashStyle.Dash
            Case GraphicDrawMode.OnMe
                arrSetting(0) = clrSelLineColor
                arrSetting(1) = iLineW * 2
                arrSetting(2) = iLineStyle
            Case GraphicDrawMode.SelRect
                arrSetting(0) = System.Drawing.Color.Gray
                arrSetting(1) = iLineW
                arrSetting(2) = System.Drawing.Drawing2D.DashStyle.Dot

            Case GraphicDrawMode.Home
                arrSetting(0) = System.Drawing.Color.BlueViolet
                arrSetting(1) = iLineW * 6
                arrSetting(2) = iLineStyle
            Case GraphicDrawMode.Drag
                arrSetting(0) = clrLineColor
                arrSetting(1) = iLineW
                arrSetting(2) = iLineStyle
            Case GraphicDrawMode.Steel
                arrSetting(0) = System.Drawing.Color.Red
                arrSetting(1) = 2
                arrSetting(2) = iLineStyle

            Case GraphicDrawMode.SteelSelected
                arrSetting(0) = System.Drawing.Color.Red
                arrSetting(1) = 4
                arrSetting(2) = System.Drawing.Drawing2D.DashStyle.Dot
        End Select

        Return arrSetting
    End Function
    ''' <summary>
    ''' Instance fields rather than Shared, so each cls_Base instance keeps its own width, selection
    ''' colour and style, while clrLineColor is shared.
    ''' </summary>
    Public iLineW As Integer = 1
    Public clrSelLineColor As System.Drawing.Color = System.Drawing.Color.Yellow
    Public clrSelBoardColor As System.Drawing.Color = System.Drawing.Color.DarkGray

    ''' <summary>
    ''' The dash style used by every mode in DrawSetting that does not force Dash or Dot.
    ''' </summary>
    Public iLineStyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
    Public bShowAux As Boolean = False
    Public bShowLabel As Boolean = False
    Public bShowLabelArc As Boolean = False
    Public txtLabelSize As Integer = 10
    Public txtLabelColor As System.Drawing.Color = System.Drawing.Color.Green
    Public txtLabelLineColor As System.Drawing.Color = System.Drawing.Color.Gray
    Public txtLabelLineStyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
    Public clrHollowLineColor As Color = Color.Gray
    Public clrHollowSelLineColor As Color = Color.Yellow
    Public HollowSelLineStyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

    ''' <summary>
    ''' Euclidean distance; it is Shared, so it can be called without an instance, unlike the other
    ''' geometry methods.
    ''' </summary>
    Public Shared Function DistPtoP(ByVal p1 As PointF, ByVal p2 As PointF) As Single
        '2点间的距离
        Dim dx, dy As Single
        dx = p2.X - p1.X
        dy = p2.Y - p1.Y
        DistPtoP = Math.Sqrt(dx * dx + dy * dy)
    End Function
    ''' <summary>
    ''' Polar angle of p1 to p2 in radians, from the +X axis. The reference angle atan(|dy| / |dx|)
    ''' is placed into a quadrant by the signs of dx and dy. Example: p2 - p1 = (-1,1) gives π/4,
    ''' which quadrant 2 turns into 3π/4.
    ''' </summary>
    Public Function GetAngle(ByVal p1 As PointF, ByVal p2 As PointF) As Single
        '极坐标系0度角到p1，p2点的角度[0,2pi]
        Dim Dx As Single = Math.Abs(p2.X - p1.X)
        ' A vertical offset would divide by zero, so Dx becomes 0.0001 and Atan returns almost
        ' π/2. Coincident points give 0.
        If p2.X = p1.X Then Dx = 0.0001
        Dim nAngle As Single, Angle As Single
        Dim Dx1 As Single
        Dx1 = Math.Abs(p2.Y - p1.Y) / Dx
        nAngle = Math.Atan(Dx1)
        If p2.X >= p1.X And p2.Y >= p1.Y Then
            '1
            Angle = nAngle
        ElseIf p2.X <= p1.X And p2.Y >= p1.Y Then
            '2
            Angle = PI - nAngle
        ElseIf p2.X <= p1.X And p2.Y <= p1.Y Then
            '3
            Angle = PI + nAngle
        ElseIf p2.X >= p1.X And p2.Y <= p1.Y Then
            '4
            Angle = 2 * PI - nAngle
        End If
        Return Angle
    End Function
    ''' <summary>
    ''' Circumcentre of three points, from the two perpendicular-bisector equations a*x + b*y = e/2
    ''' and c*x + d*y = f/2. g reduces to 2(ad - bc). Example: (0,0), (2,0) and (0,2) give g = 8 and
    ''' q = (1,1), so r = √2. Nearly collinear points (|g| &lt; 1) return False and leave q and r
    ''' untouched.
    ''' </summary>
    Public Function bCocircle(ByVal p1 As PointF, ByVal p2 As PointF, ByVal p3 As PointF, ByRef q As PointF, ByRef r As Single) As Boolean
        Const eps As Single = 1
        Dim a As Single = p2.X - p1.X
        Dim b As Single = p2.Y - p1.Y
        Dim c As Single = p3.X - p1.X
        Dim d As Single = p3.Y - p1.Y
        Dim e As Single = a * (p1.X + p2.X) + b * (p1.Y + p2.Y)
        Dim f As Single = c * (p1.X + p3.X) + d * (p1.Y + p3.Y)
        Dim g As Single = 2 * (a * (p3.Y - p2.Y) - b * (p3.X - p2.X))
        If (Abs(g) < eps) Then Return False
        q.X = (d * e - b * f) / g
        q.Y = (a * f - c * e) / g
        r = DistPtoP(p1, q)
        Return True
    End Function
    '叉积
    Public Function Multiply(ByVal sp As PointF, ByVal ep As PointF, ByVal op As PointF) As Double
        Return ((sp.X - op.X) * (ep.Y - op.Y) - (ep.X - op.X) * (sp.Y - op.Y))
    End Function
    '   名称：
    '   判断点是否在线段上
    '   输出：
    '   判断结果（TRUE在线段上/FALSE不在）

    Public Function OnLine(ByVal sp As PointF, ByVal ep As PointF, ByVal op As PointF) As Boolean
        ' The cross product equals the segment length times the point's distance from the line, so
        ' the tolerance narrows on long segments. On a 100-unit segment a point must lie within
        ' 0.01 units.
        If Abs(Multiply(sp, op, ep)) <= 1.0F Then
            ' Each product is zero or negative when op lies between the endpoints on that axis.
            ' Allowing up to 1 admits points slightly past the ends.
            If (op.X - sp.X) * (op.X - ep.X) <= 1.0F And (op.Y - sp.Y) * (op.Y - ep.Y) <= 1.0F Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function
    ''' <summary>
    ''' Intersects the full lines with Cramer's rule. The formulas treat MakeLine's a, b and c as
    ''' the line a*x + b*y + c = 0. A determinant below 1 in magnitude is treated as parallel, and
    ''' interP is left unchanged.
    ''' </summary>
    Public Function LineIntersect(ByVal L1 As LINESEG, ByVal L2 As LINESEG, ByRef interP As PointF) As Boolean
        L1.MakeLine()
        L2.MakeLine()
        Dim d As Single
        d = L1.a * L2.b - L2.a * L1.b
        If Math.Abs(d) < 1 Then
            Return False
        End If
        interP.X = (L2.c * L1.b - L1.c * L2.b) / d
        interP.Y = (L2.a * L1.c - L1.a * L2.c) / d
        Return True
    End Function
    ''' <summary>
    ''' Segment intersection: the full-line crossing must also lie within both segments, using
    ''' OnLine's tolerance.
    ''' </summary>
    Public Function Intersection(ByVal L1 As LINESEG, ByVal L2 As LINESEG, ByRef interP As PointF) As Boolean
        L1.MakeLine()
        L2.MakeLine()
        If LineIntersect(L1, L2, interP) Then
            Return OnLine(L1.s, L1.e, interP) And OnLine(L2.s, L2.e, interP)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same test as Intersection for callers that do not need the point.
    ''' </summary>
    Public Function IntersectionLineLine(ByVal L1 As LINESEG, ByVal L2 As LINESEG) As Boolean
        L1.MakeLine()
        L2.MakeLine()
        Dim interP As PointF
        If LineIntersect(L1, L2, interP) Then
            Return OnLine(L1.s, L1.e, interP) And OnLine(L2.s, L2.e, interP)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ClPoint counts only circle points that lie on the segment, and when exactly one is on it
    ''' that point is in s1. Each such point must then pass the angular test in OnArc.
    ''' </summary>
    Public Function IntersectionArcLine(ByRef Arc As ARCSEG, ByRef L As LINESEG) As Boolean
        Dim iR As Integer
        Dim s1, p As PointF
        iR = ClPoint(Arc.pCenter, Arc.r, L, s1, p)
        If iR = 0 Then
            '无交点
        ElseIf iR = 1 Then
            '一个交点
            If OnArc(Arc, s1) Then Return True
        ElseIf iR = 2 Then
            '2个交点
            If OnArc(Arc, s1) Then Return True
            If OnArc(Arc, p) Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' c2point fills both outputs even for tangency, so both candidates are checked against both
    ''' arcs in the one-point case as well.
    ''' </summary>
    Public Function IntersectionArcArc(ByRef arc As ARCSEG, ByRef arc1 As ARCSEG) As Boolean
        Dim iR As Integer
        Dim s1, p As PointF
        iR = c2point(arc.pCenter, arc.r, arc1.pCenter, arc1.r, s1, p)
        If iR = 1 Then
            '一个交点
            If OnArc(arc, s1) And OnArc(arc1, s1) Then Return True
            If OnArc(arc, p) And OnArc(arc1, p) Then Return True
        ElseIf iR = 2 Then
            '2个交点
            If OnArc(arc, s1) And OnArc(arc1, s1) Then Return True
            If OnArc(arc, p) And OnArc(arc1, p) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Circle and segment intersection. The line is moved so the circle centre sits at the origin,
    ''' then solved separately for near-horizontal, near-vertical and general lines. Example: centre
    ''' (0,0) with r 5 and a horizontal segment from (-10,3) to (10,3) gives d = 3 and x = ±4, and
    ''' both points are on the segment, so the result is 2.
    ''' </summary>
    Public Function ClPoint(ByVal p As PointF, ByVal r As Single, ByVal L1 As LINESEG, ByRef rp1 As PointF, ByRef rp2 As PointF) As Integer
        L1.MakeLine()
        Dim a As Single = L1.a
        Dim b As Single = L1.b
        Dim c As Single = L1.c
        Dim [iS], interP As Integer
        interP = 0
        ' Moves the line into the frame centred on p by folding the centre's coordinates into c.
        c = c + a * p.X + b * p.Y
        If Math.Abs(a) <= 0.0001 And b <> 0 Then
            Dim d As Single = -c / b
            If r * r < d * d Then
                interP = 0
            ElseIf r * r = d * d Then
                interP = 1
                rp1.Y = d
                rp1.X = 0
            Else
                interP = 2
                rp2.Y = d
                rp1.Y = rp2.Y
                rp1.X = Math.Sqrt(r * r - d * d)
                rp2.X = -rp1.X
            End If

        ElseIf a <> 0 And Math.Abs(b) <= 0.0001 Then
            Dim d As Single = -c / a
            If r * r < d * d Then
                interP = 0
            ElseIf r * r = d * d Then
                interP = 1
                rp1.X = d
                rp1.Y = 0
            Else
                interP = 2
                rp1.X = d
                rp2.X = d
                rp1.Y = Math.Sqrt(r * r - d * d)
                rp2.Y = -rp1.Y
            End If
        ElseIf a <> 0 And b <> 0 Then
            ' Quarter discriminant of (a² + b²)y² + 2bc*y + c² - a²r² = 0, obtained by
            ' substituting x = (-c - b*y) / a into x² + y² = r².
            Dim d As Single = b * b * c * c - (a * a + b * b) * (c * c - a * a * r * r)
            If d < 0 Then
                interP = 0
            ElseIf d = 0 Then
                interP = 1
                rp1.Y = (-b * c) / (a * a + b * b)
                rp1.X = (-c - b * rp1.Y) / a
            Else
                interP = 2
                rp1.Y = (-b * c + Math.Sqrt(d)) / (a * a + b * b)
                rp2.Y = (-b * c - Math.Sqrt(d)) / (a * a + b * b)

                rp1.X = (-c - b * rp1.Y) / a
                rp2.X = (-c - b * rp2.Y) / a
            End If
        End If
        rp1.X = rp1.X + p.X
        rp1.Y = rp1.Y + p.Y
        rp2.X = rp2.X + p.X
        rp2.Y = rp2.Y + p.Y
        [iS] = 0
        ' Counts how many candidates lie on the segment. When only rp2 is on it, it is copied into
        ' rp1, so callers can always read the first hit from rp1.
        If interP >= 1 Then
            If OnLine(L1.s, L1.e, rp1) Then
                [iS] = [iS] + 1
            End If
            If OnLine(L1.s, L1.e, rp2) Then
                [iS] = [iS] + 1
                If [iS] = 1 Then rp1 = rp2
            End If
            ClPoint = [iS]
        Else
            ClPoint = interP
        End If
    End Function
    ''' <summary>
    ''' Same solution as ClPoint, but returns the count for the full line without the segment
    ''' filter. GetLinePointF and PingXingLine need points that may lie beyond the segment's ends.
    ''' </summary>
    Public Function ClPoint1(ByVal p As PointF, ByVal r As Single, ByVal L1 As LINESEG, ByRef rp1 As PointF, ByRef rp2 As PointF) As Integer
        L1.MakeLine()
        Dim a As Single = L1.a
        Dim b As Single = L1.b
        Dim c As Single = L1.c
        Dim interP As Integer
        interP = 0
        c = c + a * p.X + b * p.Y
        If Math.Abs(a) <= 0.0001 And b <> 0 Then
            Dim d As Single = -c / b
            If r * r < d * d Then
                interP = 0
            ElseIf r * r = d * d Then
                interP = 1
                rp1.Y = d
                rp1.X = 0
            Else
                interP = 2
                rp2.Y = d
                rp1.Y = d
                rp1.X = Math.Sqrt(r * r - d * d)
                rp2.X = -rp1.X
            End If

        ElseIf a <> 0 And Math.Abs(b) <= 0.0001 Then
            Dim d As Single = -c / a
            If r * r < d * d Then
                interP = 0
            ElseIf r * r = d * d Then
                interP = 1
                rp1.X = d
                rp1.Y = 0
            Else
                interP = 2
                rp1.X = d
                rp2.X = d
                rp1.Y = Math.Sqrt(r * r - d * d)
                rp2.Y = -rp1.Y
            End If
        ElseIf a <> 0 And b <> 0 Then
            Dim d As Single = b * b * c * c - (a * a + b * b) * (c * c - a * a * r * r)
            If d < 0 Then
                interP = 0
            ElseIf d = 0 Then
                interP = 1
                rp1.Y = (-b * c) / (a * a + b * b)
                rp1.X = (-c - b * rp1.Y) / a
            Else
                interP = 2
                rp1.Y = (-b * c + Math.Sqrt(d)) / (a * a + b * b)
                rp2.Y = (-b * c - Math.Sqrt(d)) / (a * a + b * b)

                rp1.X = (-c - b * rp1.Y) / a
                rp2.X = (-c - b * rp2.Y) / a
            End If
        End If
        rp1.X = rp1.X + p.X
        rp1.Y = rp1.Y + p.Y
        rp2.X = rp2.X + p.X
        rp2.Y = rp2.Y + p.Y

        ClPoint1 = interP

    End Function

    ''' <summary>
    ''' Accepts p inside a square with side max(dx, dy) + 6, anchored 3 units before the segment's
    ''' lower corner.
    ''' </summary>
    Private Function InterLine(ByVal s As PointF, ByVal e As PointF, ByVal p As PointF) As Boolean
        Dim dd, dx, dy As Single
        dx = Math.Abs(s.X - e.X)
        dy = Math.Abs(s.Y - e.Y)
        dd = Math.Max(dx, dy)
        Dim rRect As New RectangleF(Math.Min(s.X, e.X) - 3, Math.Min(s.Y, e.Y) - 3, 6 + dd, 6 + dd)
        If rRect.Contains(p) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Perpendicular distance from p to the full line through L: the cross product divided by the
    ''' segment length.
    ''' </summary>
    Public Function PtoLdist(ByVal p As PointF, ByVal L As LINESEG) As Single
        PtoLdist = Math.Abs(Multiply(p, L.e, L.s)) / DistPtoP(L.s, L.e)
    End Function
    ''' <summary>
    ''' Acute angle between the line and the X axis in degrees, from 0 to 90, using the absolute
    ''' slope. Example: slope -1 gives 45; horizontal gives 0 and vertical gives 90.
    ''' </summary>
    Public Function alpha90Angle(ByRef L As LINESEG) As Single
        L.MakeLine()
        If Math.Abs(L.a) < 0.0001 Then
            alpha90Angle = 0
        ElseIf Math.Abs(L.b) < 0.0001 Then
            alpha90Angle = 90
        Else
            Dim k As Single
            k = Math.Abs(Me.slope(L))
            If (k > 0) Then alpha90Angle = Math.Atan(k) * 180 / PI Else alpha90Angle = Math.Atan(k) * 180 / PI
        End If
    End Function

    ''' <summary>
    ''' Direction angle of the line. A negative slope is turned into its supplement, so a slope of
    ''' -1 gives 180 - 45 = 135.
    ''' </summary>
    Public Function alpha180Angle(ByRef L As LINESEG) As Single '取值范围[0,180)
        L.MakeLine()
        If Math.Abs(L.a) < 0.0001 Then
            alpha180Angle = 0
        ElseIf Math.Abs(L.b) < 0.0001 Then
            alpha180Angle = 90
        Else
            Dim k As Single
            k = Me.slope(L)
            If (k > 0) Then alpha180Angle = Math.Atan(k) * 180 / PI Else alpha180Angle = 180 + Math.Atan(k) * 180 / PI
        End If
    End Function

    ''' <summary>
    ''' Slope of a*x + b*y + c = 0 is -a/b. Near-vertical lines return Single.MaxValue instead of
    ''' dividing by zero.
    ''' </summary>
    Public Function slope(ByRef L As LINESEG) As Single
        L.MakeLine()
        If Math.Abs(L.a) < 0.0001 Then
            slope = 0
        ElseIf Math.Abs(L.b) < 0.0001 Then
            slope = Single.MaxValue
        Else
            slope = -L.a / L.b
        End If
    End Function
    ''' <summary>
    ''' Returns the angle from s to e about o in degrees, in [0,360), counterclockwise in math axes.
    ''' Exactly opposite vectors return 180. For s=(1,0) and e=(0,-1), the cross product is -1, so
    ''' 360-90=270 is returned.
    ''' </summary>
    Public Function angle(ByVal o As PointF, ByVal s As PointF, ByVal e As PointF) As Single
        Dim cosfi, fi, norm As Double
        Dim dsx As Double = s.X - o.X
        Dim dsy As Double = s.Y - o.Y
        Dim dex As Double = e.X - o.X
        Dim dey As Double = e.Y - o.Y
        cosfi = dsx * dex + dsy * dey
        norm = (dsx * dsx + dsy * dsy) * (dex * dex + dey * dey)
        ' Divides by the product of the two lengths to get the cosine. The clamps that follow keep
        ' rounding just past ±1 out of Acos.
        cosfi /= Math.Sqrt(norm)
        If (cosfi >= 1.0) Then Return 0
        If (cosfi <= -1.0) Then Return 180
        fi = Math.Acos(cosfi)
        If (dsx * dey - dsy * dex > 0) Then
            Return CType(fi * (180 / PI), Single)
        End If
        Return CType(180 + (PI - fi) * (180 / PI), Single)
    End Function
    ''' <summary>
    ''' Returns 1 when p lies on an edge, 0 when inside and 2 when outside, by casting a ray from p
    ''' towards +X and counting crossings. Example: square (0,0), (10,0), (10,10), (0,10) with p =
    ''' (5,5) crosses only the edge at x = 10, giving an odd count of 1, which returns 0.
    ''' </summary>
    Public Function Insidepolygon(ByRef Polygon() As PointF, ByVal p As PointF) As Integer
        Dim counter, i, N As Integer
        Dim n1, n2 As LINESEG
        Dim count As Integer
        N = Polygon.GetLength(0)
        counter = 0
        n1 = New LINESEG
        n2 = New LINESEG
        n1.s = p
        n1.e = p
        ' The ray reaches Single.MaxValue in X, so in practice it extends past every vertex to the
        ' right of p.
        n1.e.X = Single.MaxValue
        count = N
        For i = 0 To N - 1
            n2.s = Polygon(i)
            n2.e = Polygon((i + 1) Mod count)
            If OnLine(n2.s, n2.e, p) Then
                Return 1
            End If
            ' Proper crossings count once. When the ray passes through vertex i+1, it counts only
            ' if the neighbouring vertices lie on opposite sides of the ray. If vertex i+2 is also
            ' on the ray, the edge runs along it, and the vertices before and after that edge are
            ' compared instead. The indices wrap with Mod, so the polygon must not repeat its
            ' first vertex.
            If InterSect_A(n1, n2) Or (OnLine(n1.s, n1.e, Polygon((i + 1) Mod count)) And (Not OnLine(n1.s, n1.e, Polygon((i + 2) Mod count)) And Multiply(Polygon(i), Polygon((i + 1) Mod count), n1.s) * Multiply(Polygon((i + 1) Mod count), Polygon((i + 2) Mod count), n1.s) > 0.0 Or OnLine(n1.s, n1.e, Polygon((i + 2) Mod count)) And Multiply(Polygon(i), Polygon((i + 2) Mod count), n1.s) * Multiply(Polygon((i + 2) Mod count), Polygon((i + 3) Mod count), n1.s) > 0.0)) Then
                counter += 1
            End If
        Next
        If ((counter Mod 2) = 1) Then
            Return 0
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' Proper crossing: the segments meet, but no endpoint of either lies on the other.
    ''' </summary>
    Private Function InterSect_A(ByVal u As LINESEG, ByVal v As LINESEG) As Boolean
        Return Intersect(u, v) And Not OnLine(u.s, u.e, v.s) And Not OnLine(u.s, u.e, v.e) And Not OnLine(v.s, v.e, u.e) And Not OnLine(v.s, v.e, u.s)
    End Function
    ''' <summary>
    ''' Bounding boxes must overlap, and each segment's endpoints must lie on opposite sides of the
    ''' other segment, with zero allowed for touching.
    ''' </summary>
    Private Function Intersect(ByVal u As LINESEG, ByVal v As LINESEG) As Boolean
        Return Math.Max(u.s.X, u.e.X) >= Math.Min(v.s.X, v.e.X) And Math.Max(v.s.X, v.e.X) >= Math.Min(u.s.X, u.e.X) And Math.Max(u.s.Y, u.e.Y) >= Math.Min(v.s.Y, v.e.Y) And Math.Max(v.s.Y, v.e.Y) >= Math.Min(u.s.Y, u.e.Y) And Multiply(v.s, u.e, u.s) * Multiply(u.e, v.e, u.s) >= 0.0 And Multiply(u.s, v.e, v.s) * Multiply(v.e, u.e, v.s) >= 0.0
    End Function
    Private Function PtoLdist(ByVal p As PointF, ByVal s As PointF, ByVal e As PointF) As Single
        PtoLdist = Math.Abs(Multiply(p, e, s)) / DistPtoP(s, e)
    End Function
    ''' <summary>
    ''' True only when the centre lies strictly inside the box and the radius is below its distance
    ''' to all four side lines. The corners are expected in order around the rectangle with pr1.X
    ''' &lt; pr2.X and pr3.Y &lt; pr2.Y, for example (0,10), (10,10), (10,0), (0,0). A centre at
    ''' (5,5) passes with r 4 but fails with r 5.
    ''' </summary>
    Public Function CircleRecRelation(ByVal pc As PointF, ByVal r As Single, ByVal pr1 As PointF, ByVal pr2 As PointF, ByVal pr3 As PointF, ByVal pr4 As PointF) As Boolean '判断园的包含的性
        If pr1.X < pc.X And pc.X < pr2.X And pr3.Y < pc.Y And pc.Y < pr2.Y Then
            Dim L1 As New LINESEG
            Dim L2 As New LINESEG
            Dim L3 As New LINESEG
            Dim L4 As New LINESEG
            L1.s = pr1
            L1.e = pr2
            L2.s = pr2
            L2.e = pr3
            L3.s = pr3
            L3.e = pr4
            L4.s = pr4
            L4.e = pr1
            If r < PtoLdist(pc, L1) And r < PtoLdist(pc, L2) And r < PtoLdist(pc, L3) And r < PtoLdist(pc, L4) Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Centroid by fanning triangles out from mPs(0) and keeping a running average of their
    ''' centroids, weighted by signed area. The signs let concave shapes work. Example: for the
    ''' square (0,0), (2,0), (2,2), (0,2), the triangles give (4/3, 2/3) and (2/3, 4/3), each with
    ''' area 2, which average to (1,1).
    ''' </summary>
    Public Function GravityCenter(ByRef mPs() As PointF) As PointF
        Dim i, k As Integer
        Dim sA, sXX, sYY, s As Single
        Dim tp As PointF
        Dim cXX, cYY, cc, nXX, nYY As Single
        k = mPs.GetLength(0)
        sA = 0
        sXX = 0
        sYY = 0
        For i = 0 To k - 2
            nXX = (mPs(0).X + mPs(i).X + mPs(i + 1).X) / 3
            nYY = (mPs(0).Y + mPs(i).Y + mPs(i + 1).Y) / 3
            s = Multiply(mPs(i), mPs(i + 1), mPs(0)) / 2.0
            ' While the accumulated area is still about zero (the i = 0 triangle always
            ' degenerates), the running centroid restarts from the current triangle instead of
            ' dividing by that area.
            If Math.Abs(sA) <= 0.0001 Then
                cXX = nXX
                cYY = nYY
                sA = sA + s
                Continue For
            End If
            cc = s / sA
            ' Equal to (cXX*sA + s*nXX) / (sA + s), written with the ratio cc = s / sA.
            cXX = (cXX + cc * nXX) / (1 + cc)
            cYY = (cYY + cc * nYY) / (1 + cc)
            sA = sA + s
        Next
        tp.X = cXX
        tp.Y = cYY
        GravityCenter = tp
    End Function
    Private Function dotmultiply(ByVal p1 As PointF, ByVal p2 As PointF, ByVal p0 As PointF) As Single
        dotmultiply = ((p1.X - p0.X) * (p2.X - p0.X) + (p1.Y - p0.Y) * (p2.Y - p0.Y))
    End Function
    ''' <summary>
    ''' Projection parameter of p on L: 0 at L.s, 1 at L.e, and outside [0,1] beyond the ends.
    ''' </summary>
    Private Function relation(ByVal p As PointF, ByRef L As LINESEG) As Single
        Dim l1 As New LINESEG
        l1.s = L.s
        l1.e = p
        relation = (dotmultiply(l1.e, L.e, L.s) / (DistPtoP(L.s, L.e) * DistPtoP(L.s, L.e)))
    End Function
    ''' <summary>
    ''' Foot of the perpendicular from p on the full line, s + t(e - s). Example: L from (0,0) to
    ''' (10,0) with p = (3,4) gives t = 0.3 and (3,0).
    ''' </summary>
    Public Function Perpendicular(ByVal p As PointF, ByVal L As LINESEG) As PointF
        Dim r As Single
        r = relation(p, L)
        Perpendicular.X = L.s.X + CType(r * (L.e.X - L.s.X), Single)
        Perpendicular.Y = L.s.Y + CType(r * (L.e.Y - L.s.Y), Single)
    End Function
    ''' <summary>
    ''' Shoelace sum of y_i(x_{i-1} - x_{i+1}) / 2, divided by sngBiLiChi twice to turn squared
    ''' drawing units into real units. The sign follows vertex order. Example: (0,0), (10,0),
    ''' (10,10), (0,10) gives 100 at scale 1 and 25 at scale 2. Fewer than three points give 0.
    ''' </summary>
    Public Function Area_of_Polygon(ByRef mps() As PointF) As Single
        Dim i, k As Integer
        Dim s As Single
        k = mps.GetLength(0)
        If k < 3 Then
            Area_of_Polygon = 0
            Exit Function
        End If
        s = (mps(0).Y * ((mps(k - 1).X - mps(1).X) / sngBiLiChi))
        For i = 1 To k - 1
            s = s + mps(i).Y * ((mps(i - 1).X - mps((i + 1) Mod k).X) / sngBiLiChi)
        Next
        Area_of_Polygon = s / 2.0 / sngBiLiChi
    End Function
    ''' <summary>
    ''' Returns the first point with the smallest X; the strict comparison keeps the earliest point
    ''' on ties. An empty array returns the default PointF.
    ''' </summary>
    Public Function GetMinX(ByRef mps() As PointF) As PointF
        Dim p As PointF
        Dim minx As Single = Single.MaxValue
        For Each p In mps
            If p.X < minx Then
                minx = p.X
                GetMinX = p
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the first point with the largest X, with the same tie and empty-array behaviour as
    ''' GetMinX.
    ''' </summary>
    Public Function GetMaxX(ByRef mps() As PointF) As PointF
        Dim p As PointF
        Dim maxx As Single = Single.MinValue

        For Each p In mps
            If p.X > maxx Then
                maxx = p.X
                GetMaxX = p
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the first point with the smallest Y, with the same tie and empty-array behaviour as
    ''' GetMinX.
    ''' </summary>
    Public Function GetMinY(ByRef mps() As PointF) As PointF
        Dim p As PointF
        Dim minY As Single = Single.MaxValue
        For Each p In mps
            If p.Y < minY Then
                minY = p.Y
                GetMinY = p
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the first point with the largest Y, with the same tie and empty-array behaviour as
    ''' GetMinX.
    ''' </summary>
    Public Function GetMaxY(ByRef mps() As PointF) As PointF
        Dim p As PointF
        Dim maxY As Single = Single.MinValue
        For Each p In mps
            If p.Y > maxY Then
                maxY = p.Y
                GetMaxY = p
            End If
        Next
    End Function
    ''' <summary>
    ''' Finds the point o at distance sDis from s towards e, moved back to e if it falls past e. It
    ''' returns a segment from o with the same length as L but running in the direction L.e to L.s.
    ''' Example: L from (0,0) to (0,10), s = (0,0), e = (20,0) and sDis = 5 give o = (5,0) and a
    ''' result from (5,0) to (5,-10).
    ''' </summary>
    Public Function PingXingLine(ByVal L As LINESEG, ByVal s As PointF, ByVal e As PointF, ByVal sDis As Single) As LINESEG
        Dim o As PointF
        Dim Lin As New LINESEG
        Lin.s = s
        Lin.e = e

        Dim A1 As New ARCSEG
        A1.pCenter = s
        A1.r = sDis
        Dim p1, p2 As PointF
        If ClPoint1(s, sDis, Lin, p1, p2) = 0 Then Return Nothing
        ' Of the two circle points, the one nearer to e lies on the s to e side.
        If DistPtoP(p1, e) < DistPtoP(p2, e) Then
            o = p1
        Else
            o = p2
        End If
        If Not OnLine(Lin.s, Lin.e, o) Then
            o = Lin.e
        End If
        Dim l1 As New LINESEG
        l1.s = o
        l1.e.X = l1.s.X + L.s.X - L.e.X
        l1.e.Y = l1.s.Y + L.s.Y - L.e.Y
        Return l1
    End Function
    ''' <summary>
    ''' Offset arc sharing the centre, with radius r + sDis, so a negative sDis shrinks it. Only the
    ''' centre and the radius are set on the new arc. A radius of 1 or less returns Nothing.
    ''' </summary>
    Public Function PingXingArc(ByVal Arc As ARCSEG, ByVal sDis As Single) As ARCSEG
        Dim a1 As ARCSEG
        a1 = New ARCSEG
        a1.pCenter = Arc.pCenter
        a1.r = Arc.r + sDis
        If a1.r <= 1 Then
            Return Nothing
        Else
            Return a1
        End If
    End Function
End Class
