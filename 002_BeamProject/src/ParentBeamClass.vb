Option Strict Off
Option Explicit On
Imports System.Reflection
''' <summary>
''' Base class of BeamClass and BeamSpanClass: the beam settings shared by every beam and span,
''' and the steel-string helpers the beam code calls. The beam counterpart of cls_ParentColum
''' (003) and cls_ParentWall (012).
''' </summary>
Public Class ParentBeamClass
    Public CurExeDir As String = Assembly.GetExecutingAssembly.Location
    Public Shared clsPara As New cls_CountPara                  '算量所需要的信息
    Public Shared byeComBaoHuCengDeep As Byte = 25              '保护层的厚度
    Public Shared byeComHunNiTuNo As Byte = 30                  '混泥土强度等级
    Public Shared byeComSteelDis As Byte = 25                   '钢筋排距
    Public Shared sClass As String = "框架梁"                    '框架梁/非框架梁/框支梁
    ''' <summary>
    ''' 100 or more is a length in mm, less is a multiple of the section height.
    ''' </summary>
    Public Shared sngComHookJMLen As Single = 1.5               '箍筋加密长
    Public Shared iComHookToKuaDis As Integer = 50              '箍筋距支座边
    Public Shared iComXuanBiDuanDeep As Integer = 25            '悬臂端保护层
    Public Shared iCountGsFs As Integer = 3                     '计算根数的方法
    Public Shared iComWanQiSteelToKuaDis As Integer = 50        '弯起筋距支座边
    Public Shared iComWanQiSteelJiaoDu As Integer = 800         '梁高不小于此值时弯起筋按60度，否则45度
    Public Shared iComDiaoJiaoDuToBuBeam As Integer = 800       '梁高不大于此值时吊筋按45度，否则60度
    Public Shared iComDiaoJinAddLen As Integer = 50             '吊筋底部每边加长
    Public Shared iComDa10DaJieLen As Integer = 150             '直径不小于10的架立筋搭接长度
    Public Shared iComXiao10DaJieLen As Integer = 150           '直径小于10的架立筋搭接长度
    ' Rules read by GetDaJieLen: a number, LAE, LA, D, n*D, n*LAE or n*LA.
    Public Shared sComWanGouLeng As String = "15*D"             '弯钩长度
    Public Shared sComMAnchorSteelLen As String = "LAE"         '通长筋锚固长度
    Public Shared sComFKBMaoGuLen As String = "12*D"            '非框架梁底筋锚固长度
    Public Shared sComBMaoGuLen As String = "LAE"               '底筋锚固长度
    Public Shared sComInsertLen As String = "LAE"               '附加筋插入长度
    Public Shared sComDiaoJinToBeam As String = "25"            '吊筋距梁顶
    Public Shared sComDiaoJinShuPingChang As String = "20*D"    '吊筋水平段长
    Public Shared sComWanQiSteelAnchorlen As String = "LAE"     '弯起筋锚固长度
    ' A fraction of the span length (such as 1/3) or a length in mm.
    Public Shared sComTDuanDian As String = "1/3"               '上排负筋断点
    Public Shared sComBDuanDian As String = "1/4"               '下排负筋断点
    Public Shared sComBXuanBiDuanBian As String = "3/4"         '悬臂下排负筋断点
    Public Shared sngComBotSteelDis As String = "1/10"          '不入支座筋端距
    Public Shared blnKCoat As Boolean = False                   '可涂层
    Public Shared blnkDisturb As Boolean = False                '可扰动

    '通过数字1 取得L1
    Public Function GetLString(ByVal iL As Integer) As String
        If iL < 1 Or iL > 9 Then Return "L1"
        Return "L" & iL
    End Function
    ''' <summary>
    ''' la = fa*fy*d/ft with the clsPara tables, times 1.25 for coated and 1.1 for disturbed bars.
    ''' The beam has no seismic-grade setting, so Lae is the same length.
    ''' </summary>
    Public Function CountAnchorLengLa(ByVal Grade As String, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        Dim iResult As Integer = CInt(clsPara.Getfa(Grade) * clsPara.Getfy(Grade) * Dia / clsPara.Getft(HunNiTuNo))
        If blnKCoat Then iResult = CInt(iResult * 1.25)
        If blnkDisturb Then iResult = CInt(iResult * 1.1)
        Return iResult
    End Function
    Public Function CountAnchorLengLae(ByVal Grade As String, ByVal Dia As Single, ByVal HunNiTuNo As Integer) As Integer
        Return CountAnchorLengLa(Grade, Dia, HunNiTuNo)
    End Function
    ''' <summary>
    ''' "1/3" gives 0.3333, a number gives itself, anything else 0.
    ''' </summary>
    Public Function GetFractionValue(ByVal Fraction As String) As Single
        Dim iLocation As Integer
        Try
            If IsNumeric(Fraction) Then Return CSng(Fraction)
            iLocation = InStr(Fraction, "/")
            If iLocation <= 0 Then Return 0
            Return CSng(Mid(Fraction, 1, iLocation - 1)) / CSng(Mid(Fraction, iLocation + 1))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' "4B20" gives number 4, grade 2 (A-D = 1-4) and diameter 20; "B20" gives number 1.
    ''' </summary>
    Public Function GetSteelGsDjZj(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single) As Boolean
        Dim I As Integer
        Dim sTemp As String = ""
        Steel = UCase(Trim(Steel))
        Gs = 0
        Dj = 0
        Zj = 0
        Try
            For I = 1 To Len(Steel)
                sTemp = Mid(Steel, I, 1)
                If Not IsNumeric(sTemp) Then
                    Gs = IIf(I > 1, CInt(Val(Mid(Steel, 1, I - 1))), 1)
                    Zj = CSng(Mid(Steel, I + 1))
                    Exit For
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Dj = InStr("ABCD", sTemp)
        Return Gs > 0 And Zj > 0 And Dj > 0
    End Function
    ''' <summary>
    ''' Splits "4B20+2B18" on "+" into steels; False for an empty string.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        steels.Clear()
        Steel = UCase(Trim(Steel))
        If Len(Steel) = 0 Then Return False
        steels.AddRange(Steel.Split("+"c))
        Return True
    End Function
    ''' <summary>
    ''' Diameter of the first group of a steel string: "2B12+2B14" gives 12.
    ''' </summary>
    Public Function GetZj(ByVal Steel As String) As Single
        Dim arr As New ArrayList
        Dim Gs, Dj As Integer
        Dim Zj As Single
        If GetSteelTypeNum(Steel, arr) Then GetSteelGsDjZj(arr(0), Gs, Dj, Zj)
        Return Zj
    End Function
    ''' <summary>
    ''' "A10-100" sets iDis to 100 and returns "A10"; without a spacing iDis is 0.
    ''' </summary>
    Public Function GetYaoLaSteelDis(ByVal Steel As String, ByRef iDis As Integer) As String
        Dim iPos As Integer = InStr(Steel, "-")
        iDis = 0
        If iPos <= 0 Then Return Steel
        iDis = CInt(Val(Mid(Steel, iPos + 1)))
        Return Mid(Steel, 1, iPos - 1)
    End Function
    '求斜边长 √(a²+b²)
    Public Function GetSQRTaSqubSqu(ByVal a As Double, ByVal b As Double) As Long
        Return CLng(Math.Sqrt(a * a + b * b))
    End Function
End Class
