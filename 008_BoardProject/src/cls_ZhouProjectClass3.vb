' Defines serializable data in the same three-level nesting as the arc version, but without a
' radius: cls_ZhouWang holds an angle and an ArrayList, cls_KaiJian holds a type code and an
' ArrayList, and cls_ZhouSpan records a span number, count, width and start and end codes. The
' comparer orders span records by iSpanNo.
#Region "肋板梁类-第三种"

#Region "肋类"
<Serializable()> Public Class cls_ZhouWang
    Public sngZhuanJiao As Single = 0 'sngZhuanJiao:轴线与水平x轴的夹角(轴线与轴线之间的转角)
    Public arrKaiJian As New ArrayList '孔间对象数组  
End Class
#End Region

#Region "孔类"
<Serializable()> Public Class cls_KaiJian
    Public iType As Integer = 0 '0--圆孔; 1--矩形孔
    Public arrZhouSpan As New ArrayList
End Class
#End Region

#Region "跨间类"
<Serializable()> Public Class cls_ZhouSpan
    Public iSpanNo As Integer '跨间编号
    Public iSpanNum As Integer '跨间数量
    Public iSpanWidth As Integer '跨间宽度
    Public sStartNo As String '起始编号  "A3-4-3"  表示第1轴线第1跨第1段
    Public sEndNo As String '终止编号  "A3-4-4"  表示第1轴线第2跨第1段
End Class
#End Region

#Region "排序"
<Serializable()> Public Class clsZhouSpanSortDrop
    Implements IComparer

    Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim cls1 As cls_ZhouSpan, cls2 As cls_ZhouSpan

        Try
            cls1 = obj1
            cls2 = obj2
        Catch ex As Exception

        End Try

        ' Sorts ascending by iSpanNo: 4 against 1 returns 1, so 1 comes first; equal numbers
        ' return 0, so ArrayList.Sort may swap them.
        If cls1.iSpanNo < cls2.iSpanNo Then
            Return -1
        ElseIf cls1.iSpanNo > cls2.iSpanNo Then
            Return 1
        Else
            Return 0
        End If
    End Function
End Class
#End Region

#End Region
