' Defines serializable data nested three levels deep: each cls_ArcZhouWang holds an angle, a
' radius defaulting to 1000 and an untyped ArrayList, each cls_ArcKaiJian holds a type code and
' its own ArrayList, and cls_ArcZhouSpan holds numbered span records. Both lists start as empty
' ArrayLists, so they are not Nothing after construction. The comparer orders span records by iNo.
#Region "弧形肋板梁类-第二种"

#Region "肋类"
<Serializable()> Public Class cls_ArcZhouWang
    Public sngZhuanJiao As Single = 0 'sngZhuanJiao:轴线与水平x轴的夹角(轴线与轴线之间的转角)
    Public sngBanJin As Single = 1000 '板梁半径
    Public arrArcKaiJian As New ArrayList '孔间对象数组
End Class
#End Region

#Region "孔类"
<Serializable()> Public Class cls_ArcKaiJian
    Public iType As Integer = 0 '0--圆孔; 1--矩形孔
    Public arrArcZhouSpan As New ArrayList
End Class
#End Region

#Region "跨间类"
<Serializable()> Public Class cls_ArcZhouSpan
    Public iNo As Integer '编号
    Public iNum As Integer '数量
    Public iData As Integer 'iData:跨间数据
    Public sStartNo As String '起始编号  "A3-4-3"  表示第1轴线第1跨第1段
    Public sEndNo As String '终止编号  "A3-4-4"  表示第1轴线第2跨第1段
End Class
#End Region

#Region "排序"
<Serializable()> Public Class clsArcZhouSpanSortDrop
    Implements IComparer

    Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim cls1 As cls_ArcZhouSpan, cls2 As cls_ArcZhouSpan

        Try
            cls1 = obj1
            cls2 = obj2
        Catch ex As Exception

        End Try

        ' Sorts ascending by iNo: iNo 2 against 7 returns -1, so 2 comes first; equal numbers
        ' return 0, which leaves their relative order unfixed under ArrayList.Sort.
        If cls1.iNo < cls2.iNo Then
            Return -1
        ElseIf cls1.iNo > cls2.iNo Then
            Return 1
        Else
            Return 0
        End If
    End Function
End Class
#End Region

#End Region
