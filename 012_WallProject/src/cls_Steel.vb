''' <summary>
''' Holds one reinforcing bar's code, grade, diameter, count, name and type, plus nine calculated
''' lengths in lLs under keys L1 to L9. The constructor sets each of those keys to 0, so every key
''' exists before any copy or comparison. CopySteelData writes these values into another instance.
''' Three comparison methods each test a different set of fields: one against the bar behind a
''' picked SteelControl, one for full equality, and one for spotting duplicates when adding a bar.
''' </summary>
Public Class cls_Steel
    Public sSteelCode As String         '钢筋类别代码
    Public lLs As New Hashtable         '钢筋长度
    Public iGrade As Integer            '钢筋级别
    Public sngDiameter As Single        '钢筋直径
    Public iNum As Integer              '根数
    Public sSteelName As String = ""    '钢筋名称
    Public iSteelType As Integer = 1     '钢筋类型(1：纵筋,2:环筋,3:连梁钢筋,4:拉筋,5:墙钢筋,6:斜筋)
    Public iTextNum As Integer = 0      '钢筋标注类型号 0:标注   1:搭接长度标注  
    '2010.04.01 增加钢筋根数文字标注类型号 0:标注   2:钢筋根数标注  
    Public iHookNum As Integer          '钢筋汇总时的总根号数
    Public iSteelPicNo As Integer

    '复制钢筋数据,clsSteel存放输出数据
    Public Function CopySteelData(ByRef clsSteel As cls_Steel) As Boolean

        With clsSteel
            .iGrade = iGrade
            .sSteelCode = sSteelCode

            .lLs.Item("L1") = lLs.Item("L1")
            .lLs.Item("L2") = lLs.Item("L2")
            .lLs.Item("L3") = lLs.Item("L3")

            .lLs.Item("L4") = lLs.Item("L4")
            .lLs.Item("L5") = lLs.Item("L5")
            .lLs.Item("L6") = lLs.Item("L6")

            .lLs.Item("L7") = lLs.Item("L7")
            .lLs.Item("L8") = lLs.Item("L8")
            .lLs.Item("L9") = lLs.Item("L9")

            .sngDiameter = sngDiameter
            .iNum = iNum
            .sSteelName = sSteelName
            .iSteelType = iSteelType
            .iTextNum = iTextNum
            .iHookNum = iHookNum
        End With
        Return True
    End Function

    ''' <summary>
    ''' Every bar starts with L1 to L9 present and set to 0. A bar that only sets L1 therefore
    ''' compares L2 to L9 as 0 against 0.
    ''' </summary>
    Sub New()
        InitParameter()
    End Sub

    '判断两根钢筋是否相等：参数CtlSteel为点中的钢筋控件
    Public Function blnCtlSteelEqual(ByRef ctlSteel As SteelProject.SteelControl)


        '只要有一个相数据不同则返回FALSE
        With DirectCast(ctlSteel.CSteel, SteelProject.CSteelParentClass)
            ' DirectCast throws InvalidCastException if ctlSteel.CSteel is not a
            ' CSteelParentClass. iHookNum is matched against lTotalNo. Count, name and type are
            ' not compared, so a bar with a different count still matches the picked control. No
            ' return type is declared, so the result is a boxed Boolean.
            If sSteelCode <> ctlSteel.CSteel.SteelsCode Then Return False
            If iGrade <> .iGrade Then Return False
            If sngDiameter <> .sngDiameter Then Return False
            If iHookNum <> ctlSteel.CSteel.lTotalNo Then Return False
            If lLs.Item("L1") <> .lLs.Item("L1") Then Return False
            If lLs.Item("L2") <> .lLs.Item("L2") Then Return False
            If lLs.Item("L3") <> .lLs.Item("L3") Then Return False
            If lLs.Item("L4") <> .lLs.Item("L4") Then Return False
            If lLs.Item("L5") <> .lLs.Item("L5") Then Return False
            If lLs.Item("L6") <> .lLs.Item("L6") Then Return False
            If lLs.Item("L7") <> .lLs.Item("L7") Then Return False
            If lLs.Item("L8") <> .lLs.Item("L8") Then Return False
            If lLs.Item("L9") <> .lLs.Item("L9") Then Return False
        End With

        Return True

    End Function

    '判断两根钢筋是否相等
    Public Function blnCompSteelEqual(ByRef CompSteel As cls_Steel) As Boolean

        '只要有一个相数据不同则返回FALSE
        With CompSteel
            ' Checks iNum and iHookNum but not iSteelType, sSteelName or iTextNum. Codes use VB
            ' string comparison, where Nothing equals an empty string.
            If sSteelCode <> .sSteelCode Then Return False
            If iGrade <> .iGrade Then Return False
            If sngDiameter <> .sngDiameter Then Return False
            If iHookNum <> .iHookNum Then Return False
            If iNum <> .iNum Then Return False
            If lLs.Item("L1") <> .lLs.Item("L1") Then Return False
            If lLs.Item("L2") <> .lLs.Item("L2") Then Return False
            If lLs.Item("L3") <> .lLs.Item("L3") Then Return False
            If lLs.Item("L4") <> .lLs.Item("L4") Then Return False
            If lLs.Item("L5") <> .lLs.Item("L5") Then Return False
            If lLs.Item("L6") <> .lLs.Item("L6") Then Return False
            If lLs.Item("L7") <> .lLs.Item("L7") Then Return False
            If lLs.Item("L8") <> .lLs.Item("L8") Then Return False
            If lLs.Item("L9") <> .lLs.Item("L9") Then Return False
        End With

        Return True
    End Function

    '添加钢筋时判断钢筋是否重复
    Public Function blnCompSteelAddEqual(ByRef CompSteel As cls_Steel) As Boolean

        '只要有一个相数据不同则返回FALSE
        With CompSteel
            ' Type and name are compared, but iNum and iHookNum are skipped. Two bars equal in
            ' every other field but with counts 4 and 6 therefore count as the same bar.
            If sSteelCode <> .sSteelCode Then Return False
            If iGrade <> .iGrade Then Return False
            If sngDiameter <> .sngDiameter Then Return False
            If iSteelType <> .iSteelType Then Return False
            If sSteelName <> .sSteelName Then Return False
            If lLs.Item("L1") <> .lLs.Item("L1") Then Return False
            If lLs.Item("L2") <> .lLs.Item("L2") Then Return False
            If lLs.Item("L3") <> .lLs.Item("L3") Then Return False
            If lLs.Item("L4") <> .lLs.Item("L4") Then Return False
            If lLs.Item("L5") <> .lLs.Item("L5") Then Return False
            If lLs.Item("L6") <> .lLs.Item("L6") Then Return False
            If lLs.Item("L7") <> .lLs.Item("L7") Then Return False
            If lLs.Item("L8") <> .lLs.Item("L8") Then Return False
            If lLs.Item("L9") <> .lLs.Item("L9") Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' Runs from the constructor. Setting Item on a key the table lacks adds that key.
    ''' </summary>
    Private Sub InitParameter()
        '将hashtable的各个计算长度指定为0
        lLs.Item("L1") = 0
        lLs.Item("L2") = 0
        lLs.Item("L3") = 0
        lLs.Item("L4") = 0
        lLs.Item("L5") = 0
        lLs.Item("L6") = 0
        lLs.Item("L7") = 0
        lLs.Item("L8") = 0
        lLs.Item("L9") = 0
    End Sub

End Class
