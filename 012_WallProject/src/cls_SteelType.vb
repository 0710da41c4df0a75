'定义钢筋类
Public Class cls_SteelType
    Inherits cls_Steel
    Public iNo As Integer = 0   '同一钢筋号数
    Public iSteelDis As Long = 0
    Public lngBound As Long = 0    '洞口边缘距墙边的距离
    ''' <summary>
    ''' blnCompSteelTypeEqual does not compare this field, so two entries that differ only here are
    ''' treated as equal.
    ''' </summary>
    Public iBoundType As Integer = 0    '洞口左右边缘和墙的左右边缘的位置关系
    '0:洞口边缘在墙的王主筋检查向内一个箍筋间距范围内
    '1:在箍筋间距的两倍范围内

    '添加时判断钢筋是否重复
    Public Function blnCompSteelTypeEqual(ByVal CompSteel As cls_SteelType)

        '只要有一个相数据不同则返回FALSE
        With CompSteel
            ' No return type is declared, so the result is a boxed Boolean. Besides the base bar
            ' fields, this compares iNo, iSteelDis and lngBound, and it also compares iHookNum.
            ' iNum and iTextNum are left out.
            If iNo <> .iNo Then Return False
            If iHookNum <> .iHookNum Then Return False
            If sSteelCode <> .sSteelCode Then Return False
            If iSteelDis <> .iSteelDis Then Return False
            If iGrade <> .iGrade Then Return False
            If sngDiameter <> .sngDiameter Then Return False
            If iSteelType <> .iSteelType Then Return False
            If iSteelDis <> .iSteelDis Then Return False
            If lngBound <> .lngBound Then Return False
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
    ''' A new bar type with the same values and its own lLs table, so a copied span gets its own.
    ''' </summary>
    Public Function Clone() As cls_SteelType
        ' MemberwiseClone copies only the lLs reference. Without the next line, the copy and the
        ' original would share one table, and changing a length in either would change both.
        ' Hashtable.Clone makes a new table with the same entries.
        Clone = CType(MemberwiseClone(), cls_SteelType)
        Clone.lLs = CType(lLs.Clone(), Hashtable)
    End Function

End Class
