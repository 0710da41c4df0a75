' Holds one span of a column: its sizes, lower and upper node types, hook steel list, 大节 settings,
' many steel and length strings, and the scaled sizes, colors and text rectangles used to draw it.
' Setting a size or node type property reruns ReCountHookJMLen. That method derives lTopHookJMLen
' and lDownHookJMLen from sComTHookJMLen and sComHookJMLen. CheckHookJMLen can then raise the
' lower length so it covers the lower 大节 zone. The ReCount methods copy the sCom and lCom values
' into this span's own fields on request. Drawing sizes are computed only when sngDrawScale is
' set, so they show the sizes held at that moment.
Imports ClassGraphics
Imports CompEditControl
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Math

Partial Public Class cls_ColumSpan
    Inherits cls_ParentColum

    '第几跨
    Public iSpanNo As Integer

    '钩头数据
    Public clsHook As System.Collections.ArrayList  '钩头数据列表--用于存储钢筋各种属性
    Public sHookLibName As String  '钩头所用符号库名
    Public arrDyData As System.Collections.Hashtable   '钩头符号动态数据
    Public lHookDis As Long  '钩头中心的位置
    Public lHookJMDis As Integer  '锚固长度标注位置

    ''' <summary>
    ''' Only grades 1 to 4 are ever stored here; iHookGrade ignores other values.
    ''' </summary>
    Private HookGrade As Integer  '钩头级别
    ''' <summary>
    ''' Holds only positive diameters; sngHookDiameter drops zero or negative input.
    ''' </summary>
    Private HookDia As Single  '钩头直径
    Public blnHookAllJM As Boolean ' 钩头是否全部使用锚固长度表示

    '锚固长度
    Public lTopHookJMLen As Long
    ''' <summary>
    ''' Both anchorage lengths are written by ReCountHookJMLen, and CheckHookJMLen may raise
    ''' lDownHookJMLen afterwards.
    ''' </summary>
    Public lDownHookJMLen As Long

    ''' <summary>
    ''' ReCountHookJMLen subtracts this from SpanLen to get the height HN used by the /6 rules.
    ''' </summary>
    Private TopBoardH As Long   '上板高
    Public lDownBoardH As Long  '下板高
    '节点
    Private TopNodeType As Integer  '上节点类型
    Private DownNodeType As Integer  '下节点类型

    Private SpanLen As Long  '跨长
    Private SpanW As Long   '柱宽
    Private SpanH As Long  '柱高

    '大节部分
    Public iAppHookNum As Integer

    Public blnCountBoardHook As Boolean '计算板面钩头
    Public sDownWallLaeLen As String  '墙内下料长度
    Public iDownBaseSteelDis As Integer  '面筋距承台下钢筋的距离
    ''' <summary>
    ''' Added to the length GetDaJieLen gives for sDownDaJieDis, this sets the minimum
    ''' CheckHookJMLen enforces on lDownHookJMLen when iDaJieType is 1.
    ''' </summary>
    Private DownDaJieLen As Long '下节点大节点长度
    Private TopDaJieLen As Long '上节点大节点长度
    Private DownDaJieDis As String  '下节点大节点距
    Private TopDaJieDis As String '上节点大节点距
    ''' <summary>
    ''' SetDaJieJianDis fills this only while it is zero or negative, and ReCountDaJieJianDis always
    ''' overwrites it.
    ''' </summary>
    Public lDaJieJianDis As Long '大节箍筋间距
    Public iDaJieNum As Integer  '锚固数量
    Private DownBaseAnchorLen As String '钩头锚固长度
    Private TopNodeAnchorLen As String  '上节点锚固长度

    Public sDownInsertLen As String
    Public sTopInsertWanGouLen As String
    Public sCornerSteel As String
    Public sHSteel As String
    Public sBSteel As String
    Public sOtherSteel As String

    Public sTDuanSteel As String '上端插筋
    Public sBDuanSteel As String '下端插筋
    Public sADuanSteel As String '其他插筋

    Public sTMaoGuSteel As String '上通长筋
    Public sTMaoGuAppendSteel As String '加强筋
    Public sTWanGouSteel As String '上弯钩
    Public sTQiTaSteel As String '通长筋其他部分

    Public sTMaoGuBMaoGuSteel As String '上通长筋B
    Public sTMaoGuAppendBMaoGuSteel As String '加强筋B
    Public sTWanGouBMaoGuSteel As String '上弯钩B
    Public sTQiTaBMaoGuSteel As String '通长筋其他部分

    Public blnShowHSteel As Boolean
    Public blnShowBSteel As Boolean
    Public blnShowCornerSteel As Boolean
    Public blnShowHookSteel As Boolean
    Public blnShowOtherSteel As Boolean

    Public sTopAncthorLenB As String '上钢筋弯勾锚固
    Public sTopAncthorAppLenB As String '上钢筋锚固
    Public sTopShuiPingWGLenB As String '上钢筋弯钩水平
    Public sTopShuZhiWGLenB As String '上钢筋搭接

    '绘图尺寸
    Public lDrawSpanLen As Long
    ''' <summary>
    ''' The lDraw values and FontSize are written only by the sngDrawScale setter, so later size
    ''' changes do not reach them until the scale is set again.
    ''' </summary>
    Public lDrawSpanW As Long
    Public lDrawSpanH As Long
    Public lDrawTopH As Long
    Public lDrawDownH As Long
    Public lDrawTopBoardW As Long
    Public lDrawTopBoardH As Long
    Public lDrawDownBoardW As Long
    Public lDrawDownBoardH As Long
    Public lDrawSteelDis As Long
    Public lDrawTopDaJieDis As Long
    Public lDrawTopDaJieLenDis As Long
    Public lDrawDownDaJieDis As Long
    Public lDrawDownDaJieLenDis As Long
    Public lDrawTopHookJMLen As Long
    Public lDrawDownHookJMLen As Long
    ''' <summary>
    ''' Zero makes sngDrawScale use its built-in scaling instead of multiplying every size by zero.
    ''' </summary>
    Friend DrawScale As Single
    ''' <summary>
    ''' Lets sngDrawScale choose between sizes taken from the real span (False) and fixed nominal
    ''' sizes (True).
    ''' </summary>
    Friend blnDrawDefault As Boolean

    Public corSteelColor As Color
    Public corColumLineColor As Color
    Public corLineColor As Color
    Public corTxtColor As Color
    Public FontSize As Long
    Public iLineW As Integer
    Public iColumLineW As Integer
    Public iSteelLineW As Integer

    ''' <summary>
    ''' ClearDrawRect resets the size of most of these rectangles.
    ''' </summary>
    Public RectSpan As Rectangle
    Public RectSpanLenTxt As Rectangle
    Public RectTopBoardDeepTxt As Rectangle
    Public RectDownBoardDeepTxt As Rectangle
    Public RectDownWallLaeText As Rectangle
    Public RectTopDaJieDisTxt As Rectangle
    Public RectTopDaJieLenDisTxt As Rectangle
    Public RectDownDaJieDisTxt As Rectangle
    Public RectDownDaJieLenDisTxt As Rectangle
    Public RectTopJMLenTxt As Rectangle
    Public RectDownJMLenTxt As Rectangle
    Public RectDownAnchorLenTxt As Rectangle
    Public RectDownAppHookNum As Rectangle
    Public RectTopAnchorLenTxt As Rectangle
    Public RectDownBaseDisTxt As Rectangle
    Public RectTopAnchorLenTxtB As Rectangle
    Public RectTopAnchorAppLenTxtB As Rectangle
    Public RectTopShuiPinWGTxtB As Rectangle
    Public RectTopShuZhiWGTxtB As Rectangle

    Public blnSelColumSpan As Boolean
    Public ArrNoDaJieSteel As System.Collections.ArrayList
    Public arr10MaGuNoDJSteel As System.Collections.ArrayList
    Public arr10MaGuYCNoDJSteel As System.Collections.ArrayList
    Public arr10WanGouNoDJSteel As System.Collections.ArrayList
    Public arr10ShuiPingNoDJSteel As System.Collections.ArrayList

    Public Property iTopNodeType() As Integer
        Get
            Return TopNodeType
        End Get
        Set(ByVal value As Integer)
            ' Every assignment, even of the same value, reruns ReCountHookJMLen, although that
            ' calculation does not read the upper node type.
            TopNodeType = value
            ReCountHookJMLen()
        End Set
    End Property

    ' 底部节点类型,不同类型,计算锚固长度不同
    Public Property iDownNodeType() As Integer
        Get
            Return DownNodeType
        End Get
        Set(ByVal value As Integer)
            ' On span 1, types 5, 8 and 9 send ReCountHookJMLen to the separate lower-length rule,
            ' so iSpanNo has to hold 1 before this is set for that branch to apply.
            DownNodeType = value
            ReCountHookJMLen()
        End Set
    End Property

    Public Property iHookGrade() As Integer
        Get
            Return HookGrade
        End Get
        Set(ByVal value As Integer)
            ' Values outside 1 to 4 are dropped without notice and the previous grade stays.
            If value > 0 And value < 5 Then
                HookGrade = value
            End If
        End Set
    End Property

    '钩头直径
    Public Property sngHookDiameter() As Single
        Get
            Return HookDia
        End Get
        Set(ByVal Value As Single)
            If Value > 0 Then
                HookDia = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared Integer over a Long field, so values are converted on each get and set. The 柱长边
    ''' rules in ReCountHookJMLen take the larger of lSpanW and lSpanH.
    ''' </summary>
    Public Property lSpanW() As Integer
        Get
            Return SpanW
        End Get
        Set(ByVal Value As Integer)
            SpanW = Value
            ReCountHookJMLen()
        End Set
    End Property

    Public Property lSpanH() As Integer
        Get
            Return SpanH
        End Get
        Set(ByVal value As Integer)
            SpanH = value
            ReCountHookJMLen()
        End Set
    End Property

    Public Property lSpanLen() As Long
        Get
            Return SpanLen
        End Get
        Set(ByVal Value As Long)
            ' Zero or negative lengths are ignored and trigger no recalculation.
            If Value > 0 Then
                SpanLen = Value
                ReCountHookJMLen()
            End If
        End Set
    End Property

    Public Property lTopBoardH() As Long
        Get
            Return TopBoardH
        End Get
        Set(ByVal value As Long)
            ' Zero or negative heights are ignored and trigger no recalculation.
            If value > 0 Then
                TopBoardH = value
                ReCountHookJMLen()
            End If
        End Set
    End Property

    Public Property lDownDaJieLen() As Long
        Get
            Return DownDaJieLen
        End Get
        Set(ByVal value As Long)
            DownDaJieLen = value
            ' A longer lower 大节 may push lDownHookJMLen up. SetDaJieJianDis then fills the spacing
            ' only if it is still unset.
            CheckHookJMLen()
            SetDaJieJianDis()
        End Set
    End Property

    Public Property sDownDaJieDis() As String
        Get
            Return DownDaJieDis
        End Get
        Set(ByVal value As String)
            DownDaJieDis = value
            ' A new spacing text changes the minimum CheckHookJMLen enforces, but an existing
            ' longer lDownHookJMLen is never lowered.
            CheckHookJMLen()
        End Set
    End Property

    '限制下的上大节长
    Public Property lTopDaJieLen() As Long
        Get
            Return TopDaJieLen
        End Get
        Set(ByVal value As Long)
            ' Unlike the lower value, setting this triggers no recalculation and does not feed
            ' CheckHookJMLen.
            TopDaJieLen = value
        End Set
    End Property
    '限制下的上大节距
    Public Property sTopDaJieDis() As String
        Get
            Return TopDaJieDis
        End Get
        Set(ByVal value As String)
            TopDaJieDis = value
        End Set
    End Property

    Public Property sDownBaseAnchorLen() As String
        Get
            Return DownBaseAnchorLen
        End Get
        Set(ByVal Value As String)
            DownBaseAnchorLen = Value
        End Set
    End Property

    Public Property sTopNodeAnchorLen() As String
        Get
            Return TopNodeAnchorLen
        End Get
        Set(ByVal Value As String)
            TopNodeAnchorLen = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the scale recomputes every lDraw size and FontSize in one of four ways. With
    ''' blnDrawDefault False, the real sizes are scaled by a fixed 0.1 when DrawScale is 0 (span
    ''' height by 0.4), or by DrawScale otherwise. With blnDrawDefault True, fixed pixel sizes are
    ''' used for 0, or fixed nominal sizes times DrawScale otherwise.
    ''' </summary>
    Public Property sngDrawScale() As Single
        Get
            Return DrawScale
        End Get
        Set(ByVal Value As Single)
            DrawScale = Value
            If blnDrawDefault = False Then
                If DrawScale = 0 Then
                    ' Example: lSpanLen 3000 gives lDrawSpanLen 300; products are rounded when
                    ' stored in Long.
                    lDrawSpanLen = lSpanLen * 0.1
                    lDrawSpanW = lSpanW * 0.1
                    lDrawSpanH = lSpanH * 0.4
                    ' Drawn top height covers the length GetDaJieLen gives for sTopDaJieDis, plus
                    ' lTopDaJieLen, plus 20, all scaled by 0.1.
                    lDrawTopH = (GetDaJieLen(sTopDaJieDis, 2, 20) + lTopDaJieLen + 20) * 0.1
                    lDrawDownH = (lDownBoardH + 30) * 0.1
                    lDrawTopBoardW = 20
                    lDrawTopBoardH = lTopBoardH * 0.1
                    lDrawDownBoardW = 20
                    lDrawDownBoardH = lDownBoardH * 0.1
                    ' Steel offset is a tenth of the drawn width in every branch; e.g. a 600 wide
                    ' span at 0.1 draws 60 wide with a 6 offset.
                    lDrawSteelDis = lDrawSpanW / 10
                    lDrawTopDaJieDis = GetDaJieLen(sTopDaJieDis, 2, 20) * 0.1
                    lDrawDownDaJieDis = GetDaJieLen(sDownDaJieDis, 2, 20) * 0.1
                    lDrawTopDaJieLenDis = lTopDaJieLen * 0.1
                    lDrawDownDaJieLenDis = lDownDaJieLen * 0.1
                    lDrawTopHookJMLen = lTopHookJMLen * 0.1
                    lDrawDownHookJMLen = lDownHookJMLen * 0.1
                    FontSize = 10
                Else
                    lDrawSpanLen = lSpanLen * DrawScale
                    lDrawSpanW = lSpanW * DrawScale
                    lDrawSpanH = lSpanH * DrawScale
                    ' Same sum as the zero-scale case, but with 50 added instead of 20 before
                    ' scaling.
                    lDrawTopH = (GetDaJieLen(sTopDaJieDis, 2, 20) + lTopDaJieLen + 50) * DrawScale
                    lDrawDownH = (lDownBoardH + 30) * DrawScale
                    lDrawTopBoardW = 20
                    lDrawTopBoardH = lTopBoardH * DrawScale
                    lDrawDownBoardW = 20
                    lDrawDownBoardH = lDownBoardH * DrawScale
                    lDrawSteelDis = lDrawSpanW / 10
                    lDrawTopDaJieDis = GetDaJieLen(sTopDaJieDis, 2, 20) * DrawScale
                    lDrawDownDaJieDis = GetDaJieLen(sDownDaJieDis, 2, 20) * DrawScale
                    lDrawTopDaJieLenDis = lTopDaJieLen * DrawScale
                    lDrawDownDaJieLenDis = lDownDaJieLen * DrawScale
                    lDrawTopHookJMLen = lTopHookJMLen * DrawScale
                    lDrawDownHookJMLen = lDownHookJMLen * DrawScale
                    ' Example: DrawScale 0.1 gives FontSize 10, the same as the zero-scale branch.
                    FontSize = 100 * DrawScale
                End If
            Else
                ' Default mode ignores the real sizes; with scale 0 it takes the pixel sizes
                ' directly.
                If DrawScale = 0 Then
                    lDrawSpanLen = 200
                    lDrawSpanW = 50
                    lDrawSpanH = 50
                    lDrawTopH = 60
                    lDrawDownH = 60
                    lDrawTopBoardW = 40
                    lDrawTopBoardH = 20
                    lDrawDownBoardW = 40
                    lDrawDownBoardH = 20
                    lDrawSteelDis = lDrawSpanW / 10
                    FontSize = 10
                    lDrawTopDaJieDis = 30
                    lDrawDownDaJieDis = 30
                    lDrawTopDaJieLenDis = 30
                    lDrawDownDaJieLenDis = 30
                    lDrawTopHookJMLen = 50
                    lDrawDownHookJMLen = 50
                Else
                    ' Nominal sizes times the scale; at DrawScale 0.1 every value equals the
                    ' zero-scale branch above, e.g. 2000 gives 200 and 500 gives 50.
                    lDrawSpanLen = 2000 * DrawScale
                    lDrawSpanW = 500 * DrawScale
                    lDrawSpanH = 500 * DrawScale
                    lDrawTopH = 600 * DrawScale
                    lDrawDownH = 600 * DrawScale
                    lDrawTopBoardW = 400 * DrawScale
                    lDrawTopBoardH = 200 * DrawScale
                    lDrawDownBoardW = 400 * DrawScale
                    lDrawDownBoardH = 200 * DrawScale
                    lDrawSteelDis = lDrawSpanW / 10
                    lDrawTopDaJieDis = 300 * DrawScale
                    lDrawDownDaJieDis = 300 * DrawScale
                    lDrawTopDaJieLenDis = 300 * DrawScale
                    lDrawDownDaJieLenDis = 300 * DrawScale
                    lDrawTopHookJMLen = 500 * DrawScale
                    lDrawDownHookJMLen = 500 * DrawScale
                    FontSize = 100 * DrawScale
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' A parsed value of 1 or more is the spacing itself, and below 1 it is a fraction of
    ''' lComDaJieLen, e.g. 0.5 with 1000 gives 500. An already positive lDaJieJianDis is kept.
    ''' </summary>
    Private Sub SetDaJieJianDis()
        Dim lValue As Single
        lValue = 0
        lValue = GetFractionValue(sComDaJieJianDis)
        If lValue >= 1 Then
            lDaJieJianDis = IIf(lDaJieJianDis <= 0, lValue, lDaJieJianDis)
        Else
            lDaJieJianDis = IIf(lDaJieJianDis <= 0, lValue * lComDaJieLen, lDaJieJianDis)
        End If
    End Sub
    ''' <summary>
    ''' Same rule as SetDaJieJianDis, but lDaJieJianDis is always overwritten, even when already
    ''' set.
    ''' </summary>
    Public Sub ReCountDaJieJianDis()
        Dim lValue As Single
        lValue = 0
        lValue = GetFractionValue(sComDaJieJianDis)
        If lValue >= 1 Then
            lDaJieJianDis = lValue
        Else
            lDaJieJianDis = lValue * lComDaJieLen
        End If
    End Sub
    Public Sub ReCountDaJieDis()
        ' Goes through the properties, so the lower assignment also runs CheckHookJMLen, while the
        ' upper one does nothing more.
        sTopDaJieDis = Me.sComDaJieDis
        sDownDaJieDis = sComDaJieDis
    End Sub
    Public Sub ReCountAppHookNum()
        iAppHookNum = Me.iComInsertHookNum
    End Sub
    ''' <summary>
    ''' Recomputes both anchorage lengths from the current sizes and the sCom rule strings. It is
    ''' called by every size and node-type setter, and it ends with the 大节 minimum check.
    ''' </summary>
    Public Sub ReCountHookJMLen()
        Dim lValue As Single
        Dim lHeight As Long
        ' Nothing checks that lTopBoardH is below SpanLen; a zero or negative height just loses to
        ' the 500 floor in the MAX rules.
        lHeight = SpanLen - lTopBoardH
        lValue = 0
        ' Used only in the first-span branch: 1 or more is an absolute length, below 1 a fraction
        ' of lHeight, e.g. 0.25 of 3000 gives 750.
        lValue = GetFractionValue(sComHookJMLen)
        ' Only span 1 with lower node type 5, 8 or 9 takes its lower length from sComHookJMLen;
        ' its upper length still follows sComTHookJMLen.
        If iSpanNo = 1 And (iDownNodeType = 5 Or iDownNodeType = 8 Or iDownNodeType = 9) Then
            If lValue >= 1 Then
                lDownHookJMLen = lValue
            Else
                lDownHookJMLen = lValue * lHeight
            End If
            ' Rules are matched as text after trimming and upper-casing. Example: SpanLen 3600 and
            ' lTopBoardH 600 give lHeight 3000 and HN/6 = 500; with lSpanW 600 and lSpanH 400 the
            ' result is 600.
            If sComTHookJMLen.Trim.ToUpper = "MAX{500,柱长边尺寸,HN/6}" Then
                Dim lLen As Long
                lLen = lHeight / 6
                If lSpanW > lLen Then
                    lLen = lSpanW
                End If
                If lSpanH > lLen Then
                    lLen = lSpanH
                End If
                If lLen < 500 Then
                    lLen = 500
                End If
                lTopHookJMLen = lLen
            ElseIf sComTHookJMLen.Trim.ToUpper = "MAX{500,HN/6}" Then
                Dim lLen As Long
                lLen = lHeight / 6
                If lLen < 500 Then
                    lLen = 500
                End If
                lTopHookJMLen = lLen
            ElseIf sComTHookJMLen.Trim.ToUpper = "MAX{500,柱长边尺寸}" Then
                Dim lLen As Long
                lLen = 500
                If lSpanW > lLen Then
                    lLen = lSpanW
                End If
                If lSpanH > lLen Then
                    lLen = lSpanH
                End If
                lTopHookJMLen = lLen
            Else
                ' Any other text is read with Val, so a leading number becomes a fixed length, and
                ' a result of zero or less falls back to 500.
                lTopHookJMLen = Val(sComTHookJMLen)
                If lTopHookJMLen <= 0 Then
                    lTopHookJMLen = 500
                End If
            End If
        Else
            ' Every other span uses one rule for both ends, so lDownHookJMLen equals lTopHookJMLen
            ' until CheckHookJMLen runs.
            If sComTHookJMLen.Trim.ToUpper = "MAX{500,柱长边尺寸,HN/6}" Then
                Dim lLen As Long
                lLen = lHeight / 6
                If lSpanW > lLen Then
                    lLen = lSpanW
                End If
                If lSpanH > lLen Then
                    lLen = lSpanH
                End If
                If lLen < 500 Then
                    lLen = 500
                End If
                lTopHookJMLen = lLen
                lDownHookJMLen = lLen
            ElseIf sComTHookJMLen.Trim.ToUpper = "MAX{500,HN/6}" Then
                Dim lLen As Long
                lLen = lHeight / 6
                If lLen < 500 Then
                    lLen = 500
                End If
                lTopHookJMLen = lLen
                lDownHookJMLen = lLen
            ElseIf sComTHookJMLen.Trim.ToUpper = "MAX{500,柱长边尺寸}" Then
                Dim lLen As Long
                lLen = 500
                If lSpanW > lLen Then
                    lLen = lSpanW
                End If
                If lSpanH > lLen Then
                    lLen = lSpanH
                End If
                lTopHookJMLen = lLen
                lDownHookJMLen = lLen
            Else
                lTopHookJMLen = Val(sComTHookJMLen)
                If lTopHookJMLen <= 0 Then
                    lTopHookJMLen = 500
                End If
                lDownHookJMLen = lTopHookJMLen
            End If
        End If
        ' Runs last so the 大节 minimum can only raise the lower length just computed.
        CheckHookJMLen()
    End Sub
    ''' <summary>
    ''' Only when iDaJieType is 1, the lower anchorage is raised to the lower 大节 spacing length plus
    ''' DownDaJieLen. For example, if GetDaJieLen gives 300 and DownDaJieLen is 500, any shorter
    ''' value becomes 800. The upper length is never checked.
    ''' </summary>
    Public Sub CheckHookJMLen()
        Dim lLen As Long
        If iDaJieType = 1 Then
            lLen = GetDaJieLen(sDownDaJieDis, 2, 20) + DownDaJieLen
            If lDownHookJMLen < lLen Then
                lDownHookJMLen = lLen
            End If
        End If
    End Sub
    Public Sub ReCountDownAnchorLen()
        ' Like the copies below, this writes the field straight from the sCom value without a
        ' property, so nothing is recomputed.
        DownBaseAnchorLen = Me.sComDownAnchorLen.ToString
    End Sub

    Public Sub ReCountTopAnchorLen()
        TopNodeAnchorLen = sComTopAnchorLen.ToString
    End Sub
    Public Sub ReCountDownInsertLen()
        sDownInsertLen = sComInsertLen
    End Sub

    Public Sub ReCountTopInsertWanGouLen()
        sTopInsertWanGouLen = sComInsertWanGouLen
    End Sub

    Public Sub ReCountDaJieLen()
        ' Writes the fields directly, so unlike the lDownDaJieLen property this runs neither
        ' CheckHookJMLen nor SetDaJieJianDis.
        DownDaJieLen = lComDaJieLen
        TopDaJieLen = lComDaJieLen
    End Sub

    '将 跨  输入上的钢筋按规格,数量增保存
    Public Sub SetHookSteel(ByVal clsSteel As cls_SteelHookType)
        Dim i As Object

        ' The count is added to the first entry that blnCompSteelTypeAddEqual reports as matching,
        ' and the loop stops there. Otherwise the item is appended, so matching types stay merged.
        ' clsHook has to be assigned before the call.
        For i = 0 To clsHook.Count - 1
            If CType(clsHook(i), cls_SteelHookType).blnCompSteelTypeAddEqual(clsSteel) = True Then
                CType(clsHook(i), cls_SteelHookType).iHookNum += clsSteel.iHookNum
                Exit Sub
            End If
        Next
        clsHook.Add(clsSteel)
    End Sub

    Private Function ClearDrawRect()
        ' Sets only Width and Height to zero, keeping each Location; the four rectangles whose
        ' names end in B are left untouched.
        RectSpan.Width = 0
        RectSpan.Height = 0
        RectSpanLenTxt.Width = 0
        RectSpanLenTxt.Height = 0
        RectTopBoardDeepTxt.Width = 0
        RectTopBoardDeepTxt.Height = 0
        RectDownBoardDeepTxt.Width = 0
        RectDownBoardDeepTxt.Height = 0
        RectDownWallLaeText.Width = 0
        RectDownWallLaeText.Height = 0
        RectTopDaJieDisTxt.Width = 0
        RectTopDaJieDisTxt.Height = 0
        RectTopDaJieLenDisTxt.Width = 0
        RectTopDaJieLenDisTxt.Height = 0
        RectDownDaJieDisTxt.Width = 0
        RectDownDaJieDisTxt.Height = 0
        RectDownDaJieLenDisTxt.Width = 0
        RectDownDaJieLenDisTxt.Height = 0
        RectTopJMLenTxt.Width = 0
        RectTopJMLenTxt.Height = 0
        RectDownJMLenTxt.Width = 0
        RectDownJMLenTxt.Height = 0
        RectDownAnchorLenTxt.Width = 0
        RectDownAnchorLenTxt.Height = 0
        RectDownAppHookNum.Width = 0
        RectDownAppHookNum.Height = 0
        RectTopAnchorLenTxt.Width = 0
        RectTopAnchorLenTxt.Height = 0
        RectDownBaseDisTxt.Width = 0
        RectDownBaseDisTxt.Height = 0
    End Function

End Class
