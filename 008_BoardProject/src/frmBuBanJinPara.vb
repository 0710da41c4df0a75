' Holds two serialisable rebar parameter sets and two IComparer classes used for sorting. The
' parameter classes store their settings as text, several as formula-like expressions, and
' CopyPara copies every field into a target, creating it when the caller passes Nothing.
' cls_ZhiZhuoJinPara also parses its distribution-bar text, such as "A6-250", into a grade number
' and a diameter. One comparer orders cls_GangJinInterP objects by their pInter point. The other
' orders PointF values by the direction of the line between the two points.
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic

<Serializable()> _
Public Class cls_BuBanJinPara '不等高的搭接的计算
    Public sParaName As String = "" '参数名字
    Public sGJNameFS As String = "自动编号" '钢筋的名字描述
    Public sZhiZhuoBianDis As String = "250mm" '支座边的距离
    Public sType As String = "底筋" 'string 底筋 面筋
    Public bPingJun As Boolean = False 'boolean 如果设置了平均尾部的钢筋搭接距离 支座边的距离要和尾部的搭接计算
    ''' <summary>
    ''' Several defaults are expression text such as "Max(支座宽/2,5*d)". They are stored as written,
    ''' and nothing here evaluates them.
    ''' </summary>
    Public sMianJinMaoGu As String = "支座宽-保护层" '面筋的伸入长度
    Public sDiJinShenRuChang As String = "Max(支座宽/2,5*d)" '底筋的伸入长度
    Public sLWanZhe As String = "板厚-2*保护层"
    Public sRWanZhe As String = "板厚-2*保护层"
    Public sLTiaoZhenLen As String = "" '左调整的长度
    Public sRTiaoZhenLen As String = "" '右调整的长度
    ''' <summary>
    ''' Because the target is passed ByRef, a Nothing target is replaced by a new instance that the
    ''' caller then sees.
    ''' </summary>
    Public Sub CopyPara(ByRef clsPara As cls_BuBanJinPara)
        If clsPara Is Nothing Then
            clsPara = New cls_BuBanJinPara
        End If
        clsPara.sParaName = Me.sParaName
        clsPara.sGJNameFS = Me.sGJNameFS
        clsPara.sZhiZhuoBianDis = Me.sZhiZhuoBianDis
        clsPara.sType = Me.sType
        clsPara.bPingJun = Me.bPingJun
        clsPara.sMianJinMaoGu = Me.sMianJinMaoGu
        clsPara.sDiJinShenRuChang = Me.sDiJinShenRuChang
        clsPara.sLWanZhe = Me.sLWanZhe
        clsPara.sRWanZhe = Me.sRWanZhe
        clsPara.sLTiaoZhenLen = Me.sLTiaoZhenLen
        clsPara.sRTiaoZhenLen = Me.sRTiaoZhenLen
    End Sub
End Class
<Serializable()> _
Public Class cls_ZhiZhuoJinPara '支座钢筋的对话框的实体
    Public sParaName As String = "" '参数名字
    Public sGJNameFS As String = "自动编号" '钢筋的名字描述
    Public sLWanZhe As String = "板厚-2*保护层"
    Public sRWanZhe As String = "板厚-2*保护层"
    Public sZhiZhuoBianDis As String = "150mm" '支座边的距离
    Public sZhiZhuoMaoGu As String = "支座宽-保护层" '支座伸出墙中的长度
    Public sFenBuDaJieLen As String = "根据系统定义" '分布筋的长度的接长设置
    Public sFenBuJinJSLen As String = "和负筋搭接计算" '分布筋的根数的计算方式
    Public sFenBuJin As String = "A6-250" '分布筋的 A6-250 表示A级钢筋 是6mm的钢筋 250的是距离
    Public bFenBuWanGou As Boolean = False '分布筋是否伸出布置范围
    Public bPingJun As Boolean = False '弯起钢筋是否平均布置
    Public sFenBuJinJSgs As String = "向上取整" '分布筋的根数计算方式 向上取整 或者向下取整
    ''' <summary>
    ''' Same contract as the other CopyPara: a Nothing target is created, and every field is copied
    ''' into it.
    ''' </summary>
    Public Sub CopyPara(ByRef clsPara As cls_ZhiZhuoJinPara)
        If clsPara Is Nothing Then
            clsPara = New cls_ZhiZhuoJinPara
        End If
        clsPara.sParaName = Me.sParaName
        clsPara.sGJNameFS = Me.sGJNameFS
        clsPara.sZhiZhuoBianDis = Me.sZhiZhuoBianDis
        clsPara.sLWanZhe = Me.sLWanZhe
        clsPara.sRWanZhe = Me.sRWanZhe
        clsPara.sFenBuDaJieLen = Me.sFenBuDaJieLen
        clsPara.sFenBuJinJSLen = Me.sFenBuJinJSLen
        clsPara.sFenBuJin = Me.sFenBuJin
        clsPara.sFenBuJinJSgs = Me.sFenBuJinJSgs
        clsPara.sZhiZhuoMaoGu = Me.sZhiZhuoMaoGu
        clsPara.bFenBuWanGou = Me.bFenBuWanGou
        clsPara.bPingJun = Me.bPingJun
    End Sub
    '分布筋的钢筋的级别
    Public Function iFenBuJinGrade() As Integer
        ' The first non-digit character decides the grade. A, B, C or D in either case give 1 to
        ' 4, and any other character gives 1. For example, "A6-250" gives 1 and "C8-200" gives 3.
        ' Empty or all-digit text also gives 1.
        Dim i As Integer
        Dim sChar As String
        Dim l As Integer
        l = Me.sFenBuJin.Length
        For i = 1 To l
            sChar = Mid(Me.sFenBuJin, i, 1)
            If Not IsNumeric(sChar) Then
                Select Case sChar
                    Case "A", "a"
                        iFenBuJinGrade = 1
                    Case "B", "b"
                        iFenBuJinGrade = 2
                    Case "C", "c"
                        iFenBuJinGrade = 3
                    Case "D", "d"
                        iFenBuJinGrade = 4
                    Case Else
                        iFenBuJinGrade = 1
                End Select
                Exit Function
            End If
        Next
        iFenBuJinGrade = 1
    End Function
    '支座的钢筋的直径
    Public Function sngFenBuJinDia() As Single
        ' The diameter is the text after the first non-digit in the part before "-". For example,
        ' "A6-250" becomes "A6", then "6", which gives 6. If that part is empty or all digits, 6.5
        ' is returned. The text after the letter must be convertible by CSng.
        Dim i As Integer, l As Integer, InStrI As Integer
        Dim sChar As String
        Dim sFenBuJin1 As String
        ' The part before the "-", or the whole text when it has none.
        InStrI = InStr(Me.sFenBuJin, "-", CompareMethod.Text)
        sFenBuJin1 = If(InStrI > 0, Mid(Me.sFenBuJin, 1, InStrI - 1), Me.sFenBuJin)
        l = sFenBuJin1.Length
        For i = 1 To l
            sChar = Mid(sFenBuJin1, i, 1)
            If Not IsNumeric(sChar) Then
                sngFenBuJinDia = Val(CSng(Mid(sFenBuJin1, i + 1, sFenBuJin1.Length)))
                Exit Function
            End If
        Next
        sngFenBuJinDia = 6.5
    End Function
End Class
<Serializable()> _
Public Class clsSortGangJinInterPointF
    Implements IComparer
    ''' <summary>
    ''' Orders by pInter with a tolerance of 1. X values more than 1 apart put the larger X first;
    ''' otherwise Y values more than 1 apart put the larger Y first; otherwise the two count as
    ''' equal. For example, with (10,0) and (10.5,5) the X values differ by only 0.5, so Y decides
    ''' and (10.5,5) comes first. Objects that are not cls_GangJinInterP compare as equal.
    ''' </summary>
    Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim c1, c2 As cls_GangJinInterP
        Try
            c1 = CType(obj1, cls_GangJinInterP)
            c2 = CType(obj2, cls_GangJinInterP)
        Catch ex As Exception
            Return 0
        End Try

        If System.Math.Abs(c1.pInter.X - c2.pInter.X) > CType(1, Single) Then
            If c1.pInter.X > c2.pInter.X Then
                Return -1
            ElseIf c1.pInter.X < c2.pInter.X Then
                Return 1
            Else
                Return 0
            End If
        Else
            If System.Math.Abs(c1.pInter.Y - c2.pInter.Y) > CType(1, Single) Then
                If c1.pInter.Y > c2.pInter.Y Then
                    Return -1
                ElseIf c1.pInter.Y < c2.pInter.Y Then
                    Return 1
                Else
                    Return 0
                End If
            End If
        End If
        Return 0
    End Function
End Class
<Serializable()> _
Public Class clsSortPointF
    Implements IComparer
    ''' <summary>
    ''' Orders two points by the angle of the line from obj1 to obj2. If the angle is within 1 of 0
    ''' or 180, or below 90, the points sort by X ascending. If it is near 90 they sort by Y
    ''' ascending, and above 90 by X descending.
    ''' </summary>
    Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim c1 As Integer
        Dim L As New LINESEG
        Dim p1, p2 As PointF
        Try
            p1 = obj1
            p2 = obj2
            L.s = p1
            L.e = p2
        Catch ex As Exception
            Return 0
        End Try
        ' c1 is an Integer, so the angle is rounded first. For example, 179.4 becomes 179, which
        ' falls in the near-horizontal case.
        c1 = alpha180Angle(L)
        If System.Math.Abs(c1 - 180) <= 1 Or c1 <= 1 Then
            If p1.X > p2.X Then
                Return 1
            ElseIf p1.X < p2.X Then
                Return -1
            Else
                Return 0
            End If
        ElseIf System.Math.Abs(c1 - 90) <= 1 Then
            If p1.Y > p2.Y Then
                Return 1
            ElseIf p1.Y < p2.Y Then
                Return -1
            Else
                Return 0
            End If
        Else
            If c1 < 90 Then
                If p1.X > p2.X Then
                    Return 1
                ElseIf p1.X < p2.X Then
                    Return -1
                Else
                    Return 0
                End If
            ElseIf c1 > 90 Then
                If p1.X > p2.X Then
                    Return -1
                ElseIf p1.X < p2.X Then
                    Return 1
                Else
                    Return 0
                End If
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' A positive slope maps to an angle between 0 and 90 through Atan. A negative slope has 180
    ''' added, which places it between 90 and 180.
    ''' </summary>
    Private Function alpha180Angle(ByRef L As LINESEG) As Single
        'Y轴是整个坐标系的负方向
        L.MakeLine()
        If Abs(L.a) < 0.0001 Then '0度
            alpha180Angle = 0
        ElseIf Abs(L.b) < 0.0001 Then '90度
            alpha180Angle = 90
        Else
            Dim sngSlope As Single = slope(L)
            If sngSlope > 0 Then
                alpha180Angle = Atan(sngSlope) * 180 / PI
            Else
                alpha180Angle = 180 + Atan(sngSlope) * 180 / PI
            End If
        End If
    End Function
    ''' <summary>
    ''' The slope is -a/b, using the a and b values that MakeLine fills in. A vertical line returns
    ''' Single.MaxValue instead of dividing by zero.
    ''' </summary>
    Private Function slope(ByRef L As LINESEG) As Single
        'Y轴是整个坐标系的负方向
        L.MakeLine()
        If Abs(L.a) < 0.0001 Then '0度
            slope = 0
        ElseIf Abs(L.b) < 0.0001 Then '90度
            slope = Single.MaxValue
        Else
            slope = -(L.a / L.b)
        End If
    End Function
End Class
