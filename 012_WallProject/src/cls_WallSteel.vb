''' <summary>
''' 功能: 墙体内钢筋信息
''' </summary>
Public Class cls_WallSteel
    ''' <summary>
    ''' Add merges matching steel into an existing entry, so Count counts distinct entries, not
    ''' bars.
    ''' </summary>
    Private ArrColumSteel As ArrayList         '柱内钢筋类(cls_Steel)数组
    Public Sub New()
        ArrColumSteel = New ArrayList()    '柱内钢筋
    End Sub
    ''' <summary>
    ''' Merges into the first entry that blnCompSteelAddEqual matches by adding iNum: for example, 4
    ''' plus an incoming 2 gives 6, and the incoming object is not stored.
    ''' </summary>
    Public Sub Add(ByVal clsSteel As cls_Steel)    'clsSteel;是柱内钢筋对象(它具有自己的编号)
        Dim i As Int32
        Dim clsTmp As cls_Steel
        Dim clsSteeladd As cls_Steel

        For i = 0 To ArrColumSteel.Count - 1                 '查找是否已经的相同的钢筋编号
            clsTmp = CType(ArrColumSteel(i), cls_Steel)
            If clsTmp.blnCompSteelAddEqual(clsSteel) = True Then      '如果有相同，增加原有的数量
                clsSteeladd = clsTmp
                clsSteeladd.iNum = clsSteeladd.iNum + clsSteel.iNum
                Exit Sub
            End If
        Next

        ' Stores the passed object itself, so later merges change its iNum.
        ArrColumSteel.Add(clsSteel)                        '如果没有相同，增加新钢筋
    End Sub
    Public Function Count() As Int32
        Count = ArrColumSteel.Count
    End Function

    Public Function GetclsSteel(ByVal i As Int32) As cls_Steel
        ' Valid indexes run from 0 to Count-1. With 3 entries, i=3 gives 4>3, which shows a
        ' message box and returns Nothing.
        If i + 1 > Me.Count Or i < 0 Then
            MsgBox("超出数据索引范围", MsgBoxStyle.Critical, "错误")
            GetclsSteel = Nothing
        Else
            GetclsSteel = ArrColumSteel(i)
        End If
    End Function
    Public Sub Clear()
        ArrColumSteel.Clear()
    End Sub
End Class
