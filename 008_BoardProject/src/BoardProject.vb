''' <summary>
''' Orders arc intersection points by angle around an arc centre and measures the length of drawn
''' steel bars. The comparer reads cls_GangJinInterP items: it takes the first item's centre, builds
''' a reference point one radius along +X from it, and ranks both items' intersection points by
''' their angle from that reference. The angle helper returns 0 to 360 degrees and uses a cross
''' product to choose the half-turn. DrawSteelClass gives a bar's length either as the straight
''' distance between its end points or as an arc length, scaled by the shared sngBiLiChi in both
''' cases.
''' </summary>
<Serializable()> Public Class clsSortArcPointF
    Implements IComparer
    Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim iPointAngle1 As Integer, iPointAngle2 As Integer
        Dim pPointTemp As New System.Drawing.PointF
        Dim pGangJinP1 As cls_GangJinInterP
        Dim pGangJinP2 As cls_GangJinInterP
        Try
            ' Items that cannot be cast to cls_GangJinInterP make the cast throw; the catch
            ' reports them as equal.
            pGangJinP1 = obj1
            pGangJinP2 = obj2
        Catch ex As Exception
            Return 0
        End Try
        pPointTemp = pGangJinP1.pCenter
        pPointTemp.X = pPointTemp.X + pGangJinP1.ir
        iPointAngle1 = angle(pGangJinP1.pCenter, pPointTemp, pGangJinP1.pInter)  '//start angle; p's angle(0-360)
        ' Both angles use the first item's centre and reference point, and are stored as Integer,
        ' so angles that round to the same degree (44.6 and 45.4 both become 45) compare equal.
        iPointAngle2 = angle(pGangJinP1.pCenter, pPointTemp, pGangJinP2.pInter)  '//p1 angle
        If iPointAngle1 < iPointAngle2 Then
            Return -1
        ElseIf iPointAngle1 > iPointAngle2 Then
            Return 1
        Else
            Return 0
        End If
    End Function
    Private Function angle(ByVal o As System.Drawing.PointF, ByVal s As System.Drawing.PointF, ByVal e As System.Drawing.PointF) As Single
        Dim cosfi, fi, norm As Double
        'dsx 为O到S在x轴的距离，以下类似
        Dim dsx As Double = s.X - o.X
        Dim dsy As Double = s.Y - o.Y
        Dim dex As Double = e.X - o.X
        Dim dey As Double = e.Y - o.Y
        '计算cosfi(X1,y1)*(X2,y2)=|X1|*X2=|y1|*|y2|*cosfi
        cosfi = dsx * dex + dsy * dey
        ' If s or e coincides with o, norm is 0 and cosfi becomes NaN.
        norm = (dsx * dsx + dsy * dsy) * (dex * dex + dey * dey)
        '标准化
        cosfi = cosfi / Math.Sqrt(norm)

        ' Rounding can push cosfi just past ±1, where Acos would give NaN, so those cases return 0
        ' or 180 directly.
        If cosfi >= 1.0 Then Return 0
        If cosfi <= -1.0 Then Return 180

        fi = Math.Acos(cosfi)

        ' A positive cross product keeps fi, otherwise the result is 360 - fi; for example, fi =
        ' 90° with a negative cross gives 180 + 90 = 270.
        If (dsx * dey - dsy * dex > 0) Then
            Return (CSng(fi * (180.0F / Math.PI)))
        End If
        Return (CSng(180.0F + (Math.PI - fi) * (180.0F / Math.PI)))
    End Function
End Class

<Serializable()> Public Class cls_GangJinInterP
    Public pInter As System.Drawing.PointF, pLAux As System.Drawing.PointF, pRAux As System.Drawing.PointF  '交点/左辅助点/右辅助点
    Public iPianXin As Integer, iZhiZuoKuan As Integer, iBanDeep As Integer    '偏心/直座宽/板厚
    Public ir As Integer, pCenter As System.Drawing.PointF  '圆弧段半径/中心点
End Class
<Serializable()> Public Class DrawSteelClass
    Public LPos As System.Drawing.PointF     '钢筋左端点
    Public RPos As System.Drawing.PointF    '钢筋右端点
    Public iLH As Integer   '钢筋左偏心
    Public iRH As Integer   '钢筋右偏心
    Public iTDtype As Integer = 0  '钢筋/结构筋类型
    Public ArcGJ As New ARCSEG
    Public iGJyangShi As Integer = 0   '记录画钢筋的类型是圆弧还是线段
    Public Function GetGangJinLen() As Integer
        Dim iLen As Integer
        If iGJyangShi = 0 Then
            ' The scaled distance is stored as Integer, so it is rounded.
            iLen = DistPtoP(LPos, RPos) / sngBiLiChi
        ElseIf iGJyangShi = 1 Then
            Dim r As Single = ArcGJ.r / sngBiLiChi
            Dim a As Single = ArcGJ.AngleLen
            Dim l As Single = 2 * Math.PI * r
            ' The arc length is the circumference times AngleLen/360; for example, scaled r = 100
            ' and AngleLen = 90 give 157.08, stored as 157.
            iLen = l * a / 360
        Else
        End If
        ' Any iGJyangShi other than 0 or 1 leaves iLen at 0.
        Return iLen
    End Function
    Private Shared Function DistPtoP(ByVal p1 As System.Drawing.PointF, ByVal p2 As System.Drawing.PointF) As Single
        ' '求点到点的距离
        Dim a As Single = p2.X - p1.X
        Dim b As Single = p2.Y - p1.Y
        Return Math.Sqrt(a * a + b * b)
    End Function
End Class
