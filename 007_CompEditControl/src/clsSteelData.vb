''' <summary>
''' Holds one computed group of a steel bar: its code, grade, diameter, count and L1 to L9 lengths,
''' plus connection data, geometric and quantity formulas, lengths, and per-bar weights. The record
''' is serializable, and CountSteelData in clsSteelExpData creates one per group. Copy transfers
''' every field into another instance, creating that instance when the caller passes Nothing.
''' </summary>
<Serializable()> Public Class clsSteelData
    Public sSteelCode As String
    Public iSteelNum As Integer
    Public iSteelGrade As Integer
    Public sngSteelDia As Single
    Public iSteelType As Integer
    Public sSteelName As String
    Public iSteelJ As Integer
    Public iSteelJ1 As Integer
    Public lngL1 As Long
    Public lngL2 As Long
    Public lngL3 As Long
    Public lngL4 As Long
    Public lngL5 As Long
    Public lngL6 As Long
    Public lngL7 As Long
    Public lngL8 As Long
    Public lngL9 As Long

    Public iConnectNum As Integer   '每根通长钢筋接头个数
    Public lConnectLen As Long      '每根通长钢筋的连接长度  例如 3300+1000*2+3300+1000*2+2000

    '*****  搭接长度 需要几个字段来表达 iConnectNum*******
    '例如 
    ' <100,L1+0> <100,L2+L1+L3> < 100, L1 >  
    '通过第一根钢筋的总长和、总重和 + 钢筋的第一个搭接位置 + 通长钢筋的连接个数
    '得到第2根第3根钢筋的位置和状态

    '总长/总重 可以通过表达式计算 缺省的情况下是用 总长 = 3300 *4+2000  
    '               需要搭接的时候需要油来分析出总长表达式
    Public ConnectType As Integer          ' 0 表示搭接 1 表示焊接 
    Public sGeoExpress As String = ""     '几何长度表达式
    Public sAeoExpress As String = ""     '算量长度表达式
    Public lGeoLeng As Long              '几何长度
    Public lAeoLeng As Long              '算量长度
    Public sngGeoWeight As Single '1根钢筋几何重
    Public sngAeoWeight As Single  '1根钢筋算量重

    ''' <summary>
    ''' Assigns each field explicitly, so any new field must also be added here, or copies,
    ''' including those made by clsSteelExpData.Copy, will silently keep its default.
    ''' </summary>
    Public Sub Copy(ByRef objSteelData As clsSteelData)
        ' Because the parameter is ByRef, a caller's Nothing variable is replaced by the new
        ' instance that then receives the values.
        If objSteelData Is Nothing Then
            objSteelData = New clsSteelData
        End If
        objSteelData.sSteelCode = Me.sSteelCode
        objSteelData.iSteelNum = Me.iSteelNum
        objSteelData.iSteelGrade = Me.iSteelGrade
        objSteelData.sngSteelDia = Me.sngSteelDia
        objSteelData.iSteelType = Me.iSteelType
        objSteelData.sSteelName = Me.sSteelName
        objSteelData.iSteelJ = Me.iSteelJ
        objSteelData.iSteelJ1 = Me.iSteelJ1
        objSteelData.lngL1 = Me.lngL1
        objSteelData.lngL2 = Me.lngL2
        objSteelData.lngL3 = Me.lngL3
        objSteelData.lngL4 = Me.lngL4
        objSteelData.lngL5 = Me.lngL5
        objSteelData.lngL6 = Me.lngL6
        objSteelData.lngL7 = Me.lngL7
        objSteelData.lngL8 = Me.lngL8
        objSteelData.lngL9 = Me.lngL9
        objSteelData.iConnectNum = Me.iConnectNum
        objSteelData.lConnectLen = Me.lConnectLen
        objSteelData.ConnectType = Me.ConnectType
        objSteelData.sGeoExpress = Me.sGeoExpress
        objSteelData.sAeoExpress = Me.sAeoExpress
        objSteelData.lGeoLeng = Me.lGeoLeng
        objSteelData.lAeoLeng = Me.lAeoLeng
        objSteelData.sngGeoWeight = Me.sngGeoWeight
        objSteelData.sngAeoWeight = Me.sngAeoWeight

    End Sub
End Class
