''' <summary>
''' Holds the parameters of a beam-column section and of a wall as expression strings, and
''' separately holds their numeric counterparts. clsSectCoutPara and clsWallCoutPara are
''' serializable and mix plain string fields with properties. Those properties keep their values in
''' a per-instance Hashtable keyed by the property name. Reading such a property when its key is
''' absent stores an empty string under that key, so a Get can change what is later serialized.
''' clsSectHookParaData and clsWallParaData are not marked Serializable and only carry numeric
''' values, strings and ArrayLists.
''' </summary>
<Serializable()> Public Class clsSectCoutPara

    Public sSectHookJMFanWeiExp As String = "" '梁柱节点域内封闭型箍筋范围 考虑加密 
    Public sSectHookFanWeiExp As String = "" '梁柱节点域内范围
    Public sSectHookBHC As String = "" '梁柱节点域内保护层厚度
    Public sSectHookHNT As String = "" '梁柱节点域内混凝土保护层厚度
    ''' <summary>
    ''' Keyed by exact property-name strings; every Get and Set of the Hashtable-backed properties
    ''' in this class reads or writes here, and values come back as Object and are converted to
    ''' String on return.
    ''' </summary>
    Public arrHasPara As New Hashtable '存放哈希表 多自定义钢筋 其他值不存在时 添加值

    Public Property sAppendHookNum() As String
        Get
            ' Contains on a Hashtable tests keys, so a key stored with an empty value still counts
            ' as present.
            If arrHasPara.Contains("sAppendHookNum") = True Then
                Return arrHasPara("sAppendHookNum")
            Else
                ' Registering the empty default on read means later reads and writes take the
                ' Contains branch and the key is kept when the object is serialized.
                arrHasPara.Add("sAppendHookNum", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            ' The Contains check routes existing keys to the indexer; calling Add for a key
            ' already present would throw, so this branch must stay ahead of the Add.
            If arrHasPara.Contains("sAppendHookNum") = True Then
                arrHasPara("sAppendHookNum") = value
            Else
                arrHasPara.Add("sAppendHookNum", value)
            End If

        End Set
    End Property

End Class

''' <summary>
''' Wall counterpart of clsSectCoutPara, following the same split: the fixed fields below are
''' ordinary strings, while the properties further down live in arrHasPara and default to an empty
''' string on first read.
''' </summary>
<Serializable()> Public Class clsWallCoutPara


    Public sWallDeepExp As String = "" '墙长度
    Public sTongLenExp As String = "" '拉通筋
    Public sHideColumExp As String = "" '隐藏柱
    Public sLaJinFanWeiExp As String = "" '拉筋范围 
    Public sLaJinShuiPExp As String = "" '拉筋端部弯曲平段长度
    Public sLaJinShuiZExp As String = "" '拉筋端部弯曲直段长度

    ''' <summary>
    ''' Each instance has its own table; the key literal in every property appears three times, once
    ''' in Get and twice in Set, and all three must match or reads and writes will use different
    ''' entries.
    ''' </summary>
    Public arrHasPara As New Hashtable '存放哈希表
    ''' <summary>
    ''' Same pattern as sAppendHookNum: a Get of an unset value returns "" and adds the key, and a
    ''' Set overwrites or adds.
    ''' </summary>
    Public Property sHideBeamYExp() As String
        Get
            If arrHasPara.Contains("sHideBeamYExp") = True Then
                Return arrHasPara("sHideBeamYExp")
            Else
                arrHasPara.Add("sHideBeamYExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sHideBeamYExp") = True Then
                arrHasPara("sHideBeamYExp") = value
            Else
                arrHasPara.Add("sHideBeamYExp", value)
            End If

        End Set
    End Property

    Public Property sShuZhiJinExp() As String
        Get
            If arrHasPara.Contains("sShuZhiJinExp") = True Then
                Return arrHasPara("sShuZhiJinExp")
            Else
                arrHasPara.Add("sShuZhiJinExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sShuZhiJinExp") = True Then
                arrHasPara("sShuZhiJinExp") = value
            Else
                arrHasPara.Add("sShuZhiJinExp", value)
            End If

        End Set
    End Property

    Public Property sHideBeamExp() As String
        Get
            If arrHasPara.Contains("sHideBeamExp") = True Then
                Return arrHasPara("sHideBeamExp")
            Else
                arrHasPara.Add("sHideBeamExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sHideBeamExp") = True Then
                arrHasPara("sHideBeamExp") = value
            Else
                arrHasPara.Add("sHideBeamExp", value)
            End If

        End Set
    End Property


    Public Property sShuiPingJinExp() As String
        Get
            If arrHasPara.Contains("sShuiPingJinExp") = True Then
                Return arrHasPara("sShuiPingJinExp")
            Else
                arrHasPara.Add("sShuiPingJinExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sShuiPingJinExp") = True Then
                arrHasPara("sShuiPingJinExp") = value
            Else
                arrHasPara.Add("sShuiPingJinExp", value)
            End If

        End Set
    End Property

    Public Property sHollowHeightExp() As String
        Get
            If arrHasPara.Contains("sHollowHeightExp") = True Then
                Return arrHasPara("sHollowHeightExp")
            Else
                arrHasPara.Add("sHollowHeightExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sHollowHeightExp") = True Then
                arrHasPara("sHollowHeightExp") = value
            Else
                arrHasPara.Add("sHollowHeightExp", value)
            End If

        End Set
    End Property


    Public Property sHollowWidthExp() As String
        Get
            If arrHasPara.Contains("sHollowWidthExp") = True Then
                Return arrHasPara("sHollowWidthExp")
            Else
                arrHasPara.Add("sHollowWidthExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sHollowWidthExp") = True Then
                arrHasPara("sHollowWidthExp") = value
            Else
                arrHasPara.Add("sHollowWidthExp", value)
            End If

        End Set
    End Property

    Public Property sHollowXExp() As String
        Get
            If arrHasPara.Contains("sHollowXExp") = True Then
                Return arrHasPara("sHollowXExp")
            Else
                arrHasPara.Add("sHollowXExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sHollowXExp") = True Then
                arrHasPara("sHollowXExp") = value
            Else
                arrHasPara.Add("sHollowXExp", value)
            End If

        End Set
    End Property

    Public Property sHollowYExp() As String
        Get
            If arrHasPara.Contains("sHollowYExp") = True Then
                Return arrHasPara("sHollowYExp")
            Else
                arrHasPara.Add("sHollowYExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sHollowYExp") = True Then
                arrHasPara("sHollowYExp") = value
            Else
                arrHasPara.Add("sHollowYExp", value)
            End If

        End Set
    End Property

    Public Property sShuZhiFanWeiExp() As String
        Get
            If arrHasPara.Contains("sShuZhiFanWeiExp") = True Then
                Return arrHasPara("sShuZhiFanWeiExp")
            Else
                arrHasPara.Add("sShuZhiFanWeiExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sShuZhiFanWeiExp") = True Then
                arrHasPara("sShuZhiFanWeiExp") = value
            Else
                arrHasPara.Add("sShuZhiFanWeiExp", value)
            End If

        End Set
    End Property

    Public Property sShuiPingFanWeiExp() As String
        Get
            If arrHasPara.Contains("sShuiPingFanWeiExp") = True Then
                Return arrHasPara("sShuiPingFanWeiExp")
            Else
                arrHasPara.Add("sShuiPingFanWeiExp", "")
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If arrHasPara.Contains("sShuiPingFanWeiExp") = True Then
                arrHasPara("sShuiPingFanWeiExp") = value
            Else
                arrHasPara.Add("sShuiPingFanWeiExp", value)
            End If

        End Set
    End Property

End Class

''' <summary>
''' Numeric holder for section values, not marked Serializable; the two ArrayLists are untyped and
''' start empty.
''' </summary>
Public Class clsSectHookParaData
    Public arrJMBound As New ArrayList  ' 考虑加密的封闭型范围 From Nothing To  iJiaMiLeng  箍 L1到L3  =126   
    Public arrBound As New ArrayList    ' 从0 （不考虑加密的 封闭型范围 箍 L1到L3  =128
    Public byeBaoHuCengDeep As Byte
    Public byeHunNiTuNo As Byte
    Public iAppendNum As Integer
    ''' <summary>
    ''' Only calls the base constructor; the ArrayLists are already created by their field
    ''' initializers before this runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

End Class


''' <summary>
''' Numeric holder for wall values, matching the expressions in clsWallCoutPara; not marked
''' Serializable, and every Long starts at 0 and every String at Nothing.
''' </summary>
Public Class clsWallParaData

    Public lngWallDeep As Long

    Public lngTongLen As Long

    Public lngHideColum As Long
    Public lngHideBeam As Long
    Public lngHideBeamY As Long


    Public sLaJin As String
    Public lngLaJinShuiP As Long
    Public lngLaJinShuiZ As Long


    Public sShuZhiJin As String
    ''' <summary>
    ''' Untyped list paired with sShuZhiJin; starts empty, just as arrShuiPingBound pairs with
    ''' sShuiPingJin.
    ''' </summary>
    Public arrShuZhiBound As New ArrayList

    Public sShuiPingJin As String
    Public arrShuiPingBound As New ArrayList

    Public lngHollowHeight As Long
    Public lngHollowWidth As Long
    Public lngHollowX As Long
    Public lngHollowY As Long


End Class
