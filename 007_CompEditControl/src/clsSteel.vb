''' <summary>
''' Describes a steel bar three ways: as expression strings, as numeric values, and as computed
''' per-group results. clsSteelExp is serializable and stores shape lengths and increments as
''' strings, and it keeps extra named values in arrPara behind the sSteelJ and sSteelJ1 properties.
''' clsSteelExpData holds the numeric values; Copy deep-copies them together with the clsSteelData
''' result list into another instance. CountSteelData splits the bars into groups and loads each
''' group's counts and lengths into a shared SteelProject.SteelControl. It then runs the control's
''' calculation and records the outputs as one clsSteelData per group, so for each group the control
''' must be set up before CountSteelData is called on it and read right after.
''' </summary>
<Serializable()> Public Class clsSteelExp
    Public ID As Integer

    Public sSteelCode As String
    Public sSteelName As String
    Public sSteelGrade As String
    Public sSteelDia As String
    Public iSteelType As Integer = 1

    Public sSteelTotalExp As String
    Public sSteelGroupExp As String

    Public sL1Exp As String
    Public sL2Exp As String
    Public sL3Exp As String
    Public sL4Exp As String
    Public sL5Exp As String
    Public sL6Exp As String
    Public sL7Exp As String
    Public sL8Exp As String
    Public sL9Exp As String

    Public sL1dx As String
    Public sL2dx As String
    Public sL3dx As String
    Public sL4dx As String
    Public sL5dx As String
    Public sL6dx As String
    Public sL7dx As String
    Public sL8dx As String
    Public sL9dx As String

    ''' <summary>
    ''' Holds boxed structPareName entries; SetPareValue keeps at most one entry per name, so the
    ''' list is a small name-to-value map searched linearly.
    ''' </summary>
    Public arrPara As New ArrayList

    <Serializable()> Public Structure structPareName
        Public sDimName As String
        Public Value As Object
    End Structure

    ''' <summary>
    ''' Returns the value of the first entry whose name matches, or Nothing when none does, so an
    ''' unset sSteelJ or sSteelJ1 reads as Nothing rather than an empty string.
    ''' </summary>
    Private Function GetPareValue(ByVal strDimName As String) As Object
        Dim sp As structPareName

        For Each sp In arrPara
            If sp.sDimName = strDimName Then
                GetPareValue = sp.Value
                Exit Function
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces by removal and re-append, so updating a name moves its entry to the end of arrPara;
    ''' an absent name is simply appended.
    ''' </summary>
    Private Function SetPareValue(ByVal strDimName As String, ByVal objValue As Object) As Object
        Dim sp As structPareName

        For Each sp In arrPara
            If sp.sDimName = strDimName Then
                ' Remove matches the boxed struct by value equality, removing the first entry with
                ' the same name and value, which is the one just found.
                arrPara.Remove(sp)
                ' Leaving the loop right after Remove is required: continuing a For Each over an
                ' ArrayList that has just been modified throws InvalidOperationException.
                Exit For
            End If
        Next
        ' A fresh struct is built rather than reusing sp, which may still hold the removed entry
        ' or the last one enumerated.
        sp = New structPareName

        sp.sDimName = strDimName
        sp.Value = objValue
        arrPara.Add(sp)
    End Function

    ''' <summary>
    ''' Not a field: the value lives in arrPara under the key "sSteelJ", and sSteelJ1 works the same
    ''' way under its own key.
    ''' </summary>
    Public Property sSteelJ() As String
        Get
            sSteelJ = GetPareValue("sSteelJ")
        End Get
        Set(ByVal value As String)
            SetPareValue("sSteelJ", value)
        End Set
    End Property

    Public Property sSteelJ1() As String
        Get
            sSteelJ1 = GetPareValue("sSteelJ1")
        End Get
        Set(ByVal value As String)
            SetPareValue("sSteelJ1", value)
        End Set
    End Property
End Class


''' <summary>
''' Numeric result of evaluating a steel expression; not marked Serializable, unlike clsSteelExp and
''' clsSteelData.
''' </summary>
Public Class clsSteelExpData
    Public sSteelValName As String = ""
    Public sSteelInputVal As String = ""
    Public sSteelCode As String = ""
    Public sSteelName As String = ""

    Public iSteelTotal As Integer   '钢筋总数
    Public iSteelType As Integer '钢筋类型
    Public iSteelGrade As Integer '钢筋级别
    Public sngSteelDia As Single '钢筋直径
    Public iSteelJ As Integer    '第N根钢筋    
    Public iSteelJ1 As Integer   ''' 加2011-05-05,按桩顶标高表达时,第一根钢筋距离顶部距离。
    Public iSteelGroup As Integer '钢筋组数 要与iSteelJ 连用

    Public lngL1Leng As Long     '每个弯钩长 先存值 再存收缩调整后的值    
    Public lngL2Leng As Long
    Public lngL3Leng As Long
    Public lngL4Leng As Long
    Public lngL5Leng As Long
    Public lngL6Leng As Long
    Public lngL7Leng As Long
    Public lngL8Leng As Long
    Public lngL9Leng As Long
    Public lngL1dx As Long
    Public lngL2dx As Long
    Public lngL3dx As Long
    Public lngL4dx As Long
    Public lngL5dx As Long
    Public lngL6dx As Long
    Public lngL7dx As Long
    Public lngL8dx As Long
    Public lngL9dx As Long
    Public arrSteelData As New ArrayList      '一个钢筋实例的数据  包含一个钢筋的所有信息

    ''' <summary>
    ''' ByRef lets a caller pass Nothing and receive a newly created copy in the same variable;
    ''' otherwise the given instance is overwritten field by field.
    ''' </summary>
    Public Sub Copy(ByRef objSteelExpData As clsSteelExpData)
        Dim objSteelData As clsSteelData
        Dim objDupSteelData As clsSteelData
        If objSteelExpData Is Nothing Then
            objSteelExpData = New clsSteelExpData
        End If

        objSteelExpData.sSteelValName = Me.sSteelValName
        objSteelExpData.sSteelInputVal = Me.sSteelInputVal
        objSteelExpData.sSteelCode = Me.sSteelCode
        objSteelExpData.sSteelName = Me.sSteelName

        objSteelExpData.iSteelTotal = Me.iSteelTotal
        objSteelExpData.iSteelType = Me.iSteelType
        objSteelExpData.iSteelGrade = Me.iSteelGrade
        objSteelExpData.sngSteelDia = Me.sngSteelDia
        objSteelExpData.iSteelJ = Me.iSteelJ
        objSteelExpData.iSteelJ1 = Me.iSteelJ1
        objSteelExpData.iSteelGroup = Me.iSteelGroup

        objSteelExpData.lngL1Leng = Me.lngL1Leng
        objSteelExpData.lngL2Leng = Me.lngL2Leng
        objSteelExpData.lngL3Leng = Me.lngL3Leng
        objSteelExpData.lngL4Leng = Me.lngL4Leng
        objSteelExpData.lngL5Leng = Me.lngL5Leng
        objSteelExpData.lngL6Leng = Me.lngL6Leng
        objSteelExpData.lngL7Leng = Me.lngL7Leng
        objSteelExpData.lngL8Leng = Me.lngL8Leng
        objSteelExpData.lngL9Leng = Me.lngL9Leng
        objSteelExpData.lngL1dx = Me.lngL1dx
        objSteelExpData.lngL2dx = Me.lngL2dx
        objSteelExpData.lngL3dx = Me.lngL3dx
        objSteelExpData.lngL4dx = Me.lngL4dx
        objSteelExpData.lngL5dx = Me.lngL5dx
        objSteelExpData.lngL6dx = Me.lngL6dx
        objSteelExpData.lngL7dx = Me.lngL7dx
        objSteelExpData.lngL8dx = Me.lngL8dx
        objSteelExpData.lngL9dx = Me.lngL9dx

        ' Clearing first drops whatever results the target already had, and each entry is then
        ' cloned through clsSteelData.Copy, so source and target never share result objects.
        objSteelExpData.arrSteelData.Clear()
        For Each objSteelData In Me.arrSteelData
            objDupSteelData = New clsSteelData
            objSteelData.Copy(objDupSteelData)
            objSteelExpData.arrSteelData.Add(objDupSteelData)
            objDupSteelData = Nothing
        Next

    End Sub

    '按每组根数拆分钢筋组(每组的L长度按Lxdx递增),并用钢筋控件计算长度和重量
    Public Sub CountSteelData(ByRef ctlSteel As SteelProject.SteelControl)
        ' Index n of arrL and arrDx corresponds to L(n+1); the values are snapshotted once, so the
        ' loop below works from the state at call time.
        Dim arrL() As Long = {lngL1Leng, lngL2Leng, lngL3Leng, lngL4Leng, lngL5Leng, lngL6Leng, lngL7Leng, lngL8Leng, lngL9Leng}
        Dim arrDx() As Long = {lngL1dx, lngL2dx, lngL3dx, lngL4dx, lngL5dx, lngL6dx, lngL7dx, lngL8dx, lngL9dx}
        Dim iGroupNum As Integer = 1, k As Integer, n As Integer
        Dim clsData As clsSteelData

        arrSteelData.Clear()
        ' Grouping applies only when a group size is set and at least one increment is nonzero;
        ' e.g. iSteelTotal=10, iSteelGroup=3 gives Ceiling(3.33)=4 groups, and with iSteelTotal=0
        ' this gives 0 groups and arrSteelData ends empty.
        If iSteelGroup > 0 And Array.Exists(arrDx, Function(d As Long) d <> 0) Then
            iGroupNum = Math.Ceiling(iSteelTotal / iSteelGroup)
        End If
        For k = 0 To iGroupNum - 1
            clsData = New clsSteelData
            clsData.sSteelCode = sSteelCode
            clsData.sSteelName = sSteelName
            clsData.iSteelType = iSteelType
            clsData.iSteelGrade = iSteelGrade
            clsData.sngSteelDia = sngSteelDia
            clsData.iSteelJ = iSteelJ
            clsData.iSteelJ1 = iSteelJ1
            ' With one group it takes the whole total; otherwise it takes the group size capped by
            ' what remains, e.g. 10 bars in groups of 3 gives 3, 3, 3, then Min(3, 10-9)=1.
            clsData.iSteelNum = IIf(iGroupNum = 1, iSteelTotal, Math.Min(iSteelGroup, iSteelTotal - k * iSteelGroup))

            ' The same control is reused for every group, so the bar code, count, grade and
            ' diameter are reset on each pass before the lengths are set.
            ctlSteel.CSteel.SetSteelInfoData(sSteelCode, clsData.iSteelNum, iSteelGrade, sngSteelDia)
            For n = 0 To 8
                ' Group k gets its base length plus k increments, e.g. L1=3000 with L1dx=100 gives
                ' 3000, 3100 and 3200 for k=0, 1 and 2.
                ctlSteel.CSteel.lLs("L" & (n + 1)) = arrL(n) + k * arrDx(n)
            Next
            ' The lengths are read back from the control rather than taken from arrL, so the
            ' record holds whatever the control stores after assignment.
            clsData.lngL1 = ctlSteel.CSteel.lLs("L1")
            clsData.lngL2 = ctlSteel.CSteel.lLs("L2")
            clsData.lngL3 = ctlSteel.CSteel.lLs("L3")
            clsData.lngL4 = ctlSteel.CSteel.lLs("L4")
            clsData.lngL5 = ctlSteel.CSteel.lLs("L5")
            clsData.lngL6 = ctlSteel.CSteel.lLs("L6")
            clsData.lngL7 = ctlSteel.CSteel.lLs("L7")
            clsData.lngL8 = ctlSteel.CSteel.lLs("L8")
            clsData.lngL9 = ctlSteel.CSteel.lLs("L9")

            ' The calculation runs only after the info and all nine lengths are set, and its
            ' outputs are copied out before the next iteration reconfigures the shared control.
            ctlSteel.CountSteelData()
            clsData.lGeoLeng = ctlSteel.lGeoLength
            clsData.lAeoLeng = ctlSteel.lActLength
            clsData.sngGeoWeight = ctlSteel.sngGeoWeight
            clsData.sngAeoWeight = ctlSteel.sngActWeight
            clsData.iConnectNum = ctlSteel.iGeoConnectN
            clsData.lConnectLen = ctlSteel.iGeoConnectLen
            clsData.sGeoExpress = ctlSteel.CSteel.sGeoFormula
            clsData.sAeoExpress = ctlSteel.CSteel.sActFormula
            arrSteelData.Add(clsData)
        Next
    End Sub
End Class
