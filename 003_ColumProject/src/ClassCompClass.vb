''' <summary>
''' Models a reinforcing bar as a record: code, grade, diameter, count, picture and hook settings,
''' and nine segment lengths stored in a Hashtable under the keys "L1" to "L9". The constructor sets
''' all nine keys to 0, so the copy and compare methods can read every key on any new instance.
''' CopySteelData writes this bar's values into another existing instance. The three equality
''' methods compare this bar with another bar or with a SteelControl's CSteel; each checks a
''' different set of fields and returns False at the first difference. cls_SteelHookType extends the
''' record with two distances and adds its own copy and compare methods.
''' </summary>
Public Class cls_Steel
    Public sSteelCode As String
    ''' <summary>
    ''' Each instance builds its own table, so copying moves the values key by key and never shares
    ''' the table between two bars.
    ''' </summary>
    Public lLs As New Hashtable
    Public iGrade As Integer
    Public sngDiameter As Single
    ''' <summary>
    ''' Among the equality checks in this file, only blnCompSteelEqual compares this count; all the
    ''' others ignore it.
    ''' </summary>
    Public iNum As Integer
    '下面A、B、C、D属性是为了ZJCOLUM
    Public sSteelName As String = ""
    ''' <summary>
    ''' Starts at 1, not 0, so two bars whose type was never set still match on type in the equality
    ''' checks that compare it.
    ''' </summary>
    Public iSteelType As Integer = 1
    Public iTextNum As Integer = 0
    ''' <summary>
    ''' No copy method here copies this field and no equality method here compares it, so a copy
    ''' target keeps its own picture number.
    ''' </summary>
    Public iSteelPicNo As Integer
    '钢筋弯钩范围（默认是0，表示 都没有弯钩，1表示只有5D；2表示7D;3表示9D）
    Public iHookNum As Integer
    '拷贝钢筋数据的过程
    Public Function CopySteelData(ByRef clsSteel As cls_Steel) As Boolean
        ' Overwrites the target's fields one by one and writes only keys L1 to L9 into its table,
        ' so any other keys the target holds stay as they were.
        With clsSteel
            .iGrade = iGrade
            .sSteelCode = sSteelCode
            .lLs("L1") = lLs("L1")
            .lLs("L2") = lLs("L2")
            .lLs("L3") = lLs("L3")
            .lLs("L4") = lLs("L4")
            .lLs("L5") = lLs("L5")
            .lLs("L6") = lLs("L6")
            .lLs("L7") = lLs("L7")
            .lLs("L8") = lLs("L8")
            .lLs("L9") = lLs("L9")
            .sngDiameter = sngDiameter
            .iNum = iNum
            .sSteelName = sSteelName
            .iSteelType = iSteelType
            .iTextNum = iTextNum
            .iHookNum = iHookNum
        End With
    End Function
    '构造函数
    Public Sub New()
        ' This must run before any copy or compare, because those methods read all nine keys; as a
        ' result, two fresh bars with equal scalar fields also have equal lengths.
        InitParameter()
    End Sub
    ''' <summary>
    ''' Compares code, grade, diameter and the nine lengths with the control's CSteel, ignoring
    ''' count, type, name and hook number; the first difference returns False.
    ''' </summary>
    Public Function blnCtlSteelEqual(ByRef ctlSteel As SteelProject.SteelControl)
        '钢筋代码
        If Not sSteelCode = ctlSteel.CSteel.SteelsCode Then
            Return False
        End If
        '钢筋级别
        If Not iGrade = ctlSteel.CSteel.iGrade Then
            Return False
        End If
        '钢筋直径
        If Not sngDiameter = ctlSteel.CSteel.sngDiameter Then
            Return False
        End If
        'L1
        If Not lLs("L1") = ctlSteel.CSteel.lLs("L1") Then
            Return False
        End If
        'L2
        If Not lLs("L2") = ctlSteel.CSteel.lLs("L2") Then
            Return False
        End If
        'L3
        If Not lLs("L3") = ctlSteel.CSteel.lLs("L3") Then
            Return False
        End If
        'L4
        If Not lLs("L4") = ctlSteel.CSteel.lLs("L4") Then
            Return False
        End If
        'L5
        If Not lLs("L5") = ctlSteel.CSteel.lLs("L5") Then
            Return False
        End If
        'L6
        If Not lLs("L6") = ctlSteel.CSteel.lLs("L6") Then
            Return False
        End If
        'L7
        If Not lLs("L7") = ctlSteel.CSteel.lLs("L7") Then
            Return False
        End If
        'L8
        If Not lLs("L8") = ctlSteel.CSteel.lLs("L8") Then
            Return False
        End If
        'L9
        If Not lLs("L9") = ctlSteel.CSteel.lLs("L9") Then
            Return False
        End If
        ' Reached only when all twelve checks pass.
        Return True
    End Function
    ''' <summary>
    ''' Uses the same checks as blnCtlSteelEqual plus the count, against another cls_Steel. For
    ''' example, two bars that differ only in iNum (2 versus 4) fail here at the count check, but
    ''' they pass blnCompSteelAddEqual if their type and name also match.
    ''' </summary>
    Public Function blnCompSteelEqual(ByRef CompSteel As cls_Steel) As Boolean
        '钢筋代码
        If Not sSteelCode = CompSteel.sSteelCode Then
            Return False
        End If
        '钢筋级别
        If Not iGrade = CompSteel.iGrade Then
            Return False
        End If
        '钢筋直径
        If Not sngDiameter = CompSteel.sngDiameter Then
            Return False
        End If
        '钢筋排数
        If Not iNum = CompSteel.iNum Then
            Return False
        End If
        'L1
        If Not lLs("L1") = CompSteel.lLs("L1") Then
            Return False
        End If
        'L2
        If Not lLs("L2") = CompSteel.lLs("L2") Then
            Return False
        End If
        'L3
        If Not lLs("L3") = CompSteel.lLs("L3") Then
            Return False
        End If
        'L4
        If Not lLs("L4") = CompSteel.lLs("L4") Then
            Return False
        End If
        'L5
        If Not lLs("L5") = CompSteel.lLs("L5") Then
            Return False
        End If
        'L6
        If Not lLs("L6") = CompSteel.lLs("L6") Then
            Return False
        End If
        'L7
        If Not lLs("L7") = CompSteel.lLs("L7") Then
            Return False
        End If
        'L8
        If Not lLs("L8") = CompSteel.lLs("L8") Then
            Return False
        End If
        'L9
        If Not lLs("L9") = CompSteel.lLs("L9") Then
            Return False
        End If
        Return True
    End Function
    '增加钢筋类别的比较(COLUM_SHOW)
    Public Function blnCompSteelAddEqual(ByRef CompSteel As cls_Steel) As Boolean
        '钢筋代码
        If Not sSteelCode = CompSteel.sSteelCode Then
            ' Drops the count check and adds type and name. The order is code, grade, diameter,
            ' type, name, then L1 to L9, stopping at the first mismatch.
            Return False
        End If
        '钢筋级别
        If Not iGrade = CompSteel.iGrade Then
            Return False
        End If
        '钢筋直径
        If Not sngDiameter = CompSteel.sngDiameter Then
            Return False
        End If
        '钢筋类型
        If Not iSteelType = CompSteel.iSteelType Then
            Return False
        End If
        '钢筋名称
        If Not sSteelName = CompSteel.sSteelName Then
            Return False
        End If
        'L1
        If Not lLs("L1") = CompSteel.lLs("L1") Then
            Return False
        End If
        'L2
        If Not lLs("L2") = CompSteel.lLs("L2") Then
            Return False
        End If
        'L3
        If Not lLs("L3") = CompSteel.lLs("L3") Then
            Return False
        End If
        'L4
        If Not lLs("L4") = CompSteel.lLs("L4") Then
            Return False
        End If
        'L5
        If Not lLs("L5") = CompSteel.lLs("L5") Then
            Return False
        End If
        'L6
        If Not lLs("L6") = CompSteel.lLs("L6") Then
            Return False
        End If
        'L7
        If Not lLs("L7") = CompSteel.lLs("L7") Then
            Return False
        End If
        'L8
        If Not lLs("L8") = CompSteel.lLs("L8") Then
            Return False
        End If
        'L9
        If Not lLs("L9") = CompSteel.lLs("L9") Then
            Return False
        End If
        Return True
    End Function
    Private Sub InitParameter()
        ' The table starts empty, so each assignment through the indexer adds its key with an
        ' Integer 0.
        lLs("L1") = 0
        lLs("L2") = 0
        lLs("L3") = 0
        lLs("L4") = 0
        lLs("L5") = 0
        lLs("L6") = 0
        lLs("L7") = 0
        lLs("L8") = 0
        lLs("L9") = 0
    End Sub
End Class
'需要扩展的类
Public Class cls_SteelHookType
    Inherits cls_Steel
    Public blnComp As Boolean = False
    ''' <summary>
    ''' Distance from the bar to the member edge, per the comparison labels below; it starts at 0,
    ''' is copied by CopySteelHookType and is compared by both equality methods of this class.
    ''' </summary>
    Public iDis As Integer = 0
    ''' <summary>
    ''' Cover distance, per the comparison labels below; it is copied and compared in the same way
    ''' as iDis.
    ''' </summary>
    Public iJMDis As Integer = 0
    Public Sub CopySteelHookType(ByRef clsHookType As cls_SteelHookType)
        ' Copies every field CopySteelData copies, plus iDis and iJMDis; blnComp and iSteelPicNo
        ' stay as they are in the target.
        With clsHookType
            .iGrade = iGrade
            .sSteelCode = sSteelCode
            .lLs("L1") = lLs("L1")
            .lLs("L2") = lLs("L2")
            .lLs("L3") = lLs("L3")
            .lLs("L4") = lLs("L4")
            .lLs("L5") = lLs("L5")
            .lLs("L6") = lLs("L6")
            .lLs("L7") = lLs("L7")
            .lLs("L8") = lLs("L8")
            .lLs("L9") = lLs("L9")
            .sngDiameter = sngDiameter
            .iNum = iNum
            .sSteelName = sSteelName
            .iSteelType = iSteelType
            .iTextNum = iTextNum
            .iHookNum = iHookNum
            .iDis = iDis
            .iJMDis = iJMDis
        End With
    End Sub
    '增加钢筋类别的比较(COLUM_SHOW)
    Public Function blnCompSteelTypeAddEqual(ByRef CompSteel As cls_SteelHookType) As Boolean
        '钢筋代码
        If Not sSteelCode = CompSteel.sSteelCode Then
            ' Adds the cover distance and the edge distance to the checks of blnCompSteelAddEqual;
            ' count and hook number are still ignored.
            Return False
        End If
        '钢筋级别
        If Not iGrade = CompSteel.iGrade Then
            Return False
        End If
        '钢筋直径
        If Not sngDiameter = CompSteel.sngDiameter Then
            Return False
        End If
        '保护层距离
        If Not iJMDis = CompSteel.iJMDis Then
            Return False
        End If
        '钢筋到构件边的距离
        If Not iDis = CompSteel.iDis Then
            Return False
        End If
        '钢筋类型
        If Not iSteelType = CompSteel.iSteelType Then
            Return False
        End If
        '钢筋名称
        If Not sSteelName = CompSteel.sSteelName Then
            Return False
        End If
        'L1
        If Not lLs("L1") = CompSteel.lLs("L1") Then
            Return False
        End If
        'L2
        If Not lLs("L2") = CompSteel.lLs("L2") Then
            Return False
        End If
        'L3
        If Not lLs("L3") = CompSteel.lLs("L3") Then
            Return False
        End If
        'L4
        If Not lLs("L4") = CompSteel.lLs("L4") Then
            Return False
        End If
        'L5
        If Not lLs("L5") = CompSteel.lLs("L5") Then
            Return False
        End If
        'L6
        If Not lLs("L6") = CompSteel.lLs("L6") Then
            Return False
        End If
        'L7
        If Not lLs("L7") = CompSteel.lLs("L7") Then
            Return False
        End If
        'L8
        If Not lLs("L8") = CompSteel.lLs("L8") Then
            Return False
        End If
        'L9
        If Not lLs("L9") = CompSteel.lLs("L9") Then
            Return False
        End If
        Return True
    End Function
    '钢筋的比较
    Public Function blnCompSteelTypeEqual(ByVal CompSteel As cls_SteelHookType)
        '钢筋代码
        If Not sSteelCode = CompSteel.sSteelCode Then
            ' The strictest check in this file: it compares the same fields as
            ' blnCompSteelTypeAddEqual plus iHookNum, and its different order does not change the
            ' result. For example, two bars that differ only in iHookNum (1 versus 2) pass
            ' blnCompSteelTypeAddEqual but fail here.
            Return False
        End If
        '保护层距离
        If Not iJMDis = CompSteel.iJMDis Then
            Return False
        End If
        '钢筋级别
        If Not iGrade = CompSteel.iGrade Then
            Return False
        End If
        '钢筋直径
        If Not sngDiameter = CompSteel.sngDiameter Then
            Return False
        End If
        '钢筋类型
        If Not iSteelType = CompSteel.iSteelType Then
            Return False
        End If
        '距离
        If Not iDis = CompSteel.iDis Then
            Return False
        End If
        '钢筋弯钩数
        If Not iHookNum = CompSteel.iHookNum Then
            Return False
        End If
        '钢筋名称
        If Not sSteelName = CompSteel.sSteelName Then
            Return False
        End If
        'L1
        If Not lLs("L1") = CompSteel.lLs("L1") Then
            Return False
        End If
        'L2
        If Not lLs("L2") = CompSteel.lLs("L2") Then
            Return False
        End If
        'L3
        If Not lLs("L3") = CompSteel.lLs("L3") Then
            Return False
        End If
        'L4
        If Not lLs("L4") = CompSteel.lLs("L4") Then
            Return False
        End If
        'L5
        If Not lLs("L5") = CompSteel.lLs("L5") Then
            Return False
        End If
        'L6
        If Not lLs("L6") = CompSteel.lLs("L6") Then
            Return False
        End If
        'L7
        If Not lLs("L7") = CompSteel.lLs("L7") Then
            Return False
        End If
        'L8
        If Not lLs("L8") = CompSteel.lLs("L8") Then
            Return False
        End If
        'L9
        If Not lLs("L9") = CompSteel.lLs("L9") Then
            Return False
        End If
        ' Reached only when all seventeen checks pass: eight scalar fields and nine lengths.
        Return True
    End Function
End Class
