Public Class cls_Hollow
    '洞口信息类
    Public iNo As Integer   '孔号

    Public lngX As Long = 0        '取点起始点的x坐标
    Public lngY As Long = 0        '取点起始点的y坐标
    Public lngWidth As Long = 0    '洞口宽 
    Public lngHeigth As Long = 0    '洞口高 
    Public strAppSteelType As String = ""   '弯折钢筋类别

    ''' <summary>
    ''' Equal only when every field matches, including the hole number, so two openings of the same
    ''' place and size with different numbers differ.
    ''' </summary>
    Public Function blnCompHollow(ByRef clsHollow As cls_Hollow) As Boolean
        With clsHollow
            If iNo <> .iNo Then Return False
            If lngX <> .lngX Then Return False
            If lngY <> .lngY Then Return False
            If lngWidth <> .lngWidth Then Return False
            If lngHeigth <> .lngHeigth Then Return False
            If strAppSteelType <> .strAppSteelType Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' A new opening with the same values, so a copied span gets its own.
    ''' </summary>
    Public Function Clone() As cls_Hollow
        Return CType(MemberwiseClone(), cls_Hollow)
    End Function

End Class
